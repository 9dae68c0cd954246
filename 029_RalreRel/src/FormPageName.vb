' Shows a dialog that asks for a page name and accepts it only when the file path built from it
' does not already exist. The constructor makes sure the folder ends with a backslash. Filename
' joins that folder to the typed name and appends ".pag" when needed. The OK handler validates the
' path before closing with DialogResult OK. Escape and Enter are routed to the same Cancel and OK
' handlers, so keyboard use goes through the same checks.
Imports RalreRel.VBHelpers


Public Class FormPageName

    Public Sub New(ByVal pagePath As String, ByRef kern As LMHypKernelWrp9.CLMKernel)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        m_pagePath = pagePath
        ' Normalizing here lets Filename concatenate folder and name directly, so "C:\Pages"
        ' becomes "C:\Pages\".
        If (Not m_pagePath.EndsWith("\")) Then
            m_pagePath = m_pagePath & "\"
        End If

        LMInitControls(Me.Controls, kern)
    End Sub

    Private m_pagePath As String


    Private ResMan As New System.Resources.ResourceManager("RalreRel.strings", [GetType]().Assembly)


    Public ReadOnly Property Filename() As String
        Get
            Dim ret As String
            ret = m_pagePath & txtPageName.Text
            ' The extension test ignores case: "Intro.PAG" is kept as is, while "Intro" becomes
            ' "Intro.pag".
            If (Not ret.ToUpper.EndsWith(".PAG")) Then
                ret = ret & ".pag"
            End If
            Return ret
        End Get
    End Property


    Private Sub ButOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButOk.Click
        If (txtPageName.Text = "") Then
            MsgBox(ResMan.GetString("RES_PAGE_NAME_EMPTY"), MsgBoxStyle.Exclamation, ResMan.GetString("RES_ERROR"))
            Exit Sub
        End If

        Dim fi As System.IO.FileInfo
        Try
            ' The FileInfo constructor throws for malformed paths or invalid characters; its
            ' message is shown and the dialog stays open.
            fi = New System.IO.FileInfo(Filename)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, ResMan.GetString("RES_ERROR"))
            Exit Sub
        End Try
        If (fi.Exists) Then
            MsgBox(ResMan.GetString("RES_PAGE_ALREADY_EXISTS"), MsgBoxStyle.Exclamation, ResMan.GetString("RES_ERROR"))
            Exit Sub
        End If

        ' Assigning DialogResult closes a modally shown form, while the early exits above leave
        ' the dialog open so the name can be corrected.
        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    Private Sub ButCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Protected Overrides Function ProcessDialogKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If keyData = System.Windows.Forms.Keys.Escape Then
            ButCancel_Click(Nothing, Nothing)
            Return True
        End If
        If keyData = System.Windows.Forms.Keys.Enter Then
            ButOk.Focus()
            ' The handler is called directly, so Enter runs the same validation as clicking OK.
            ButOk_Click(Nothing, Nothing)
            Return True
        End If
        Return MyBase.ProcessDialogKey(keyData)
    End Function

End Class
