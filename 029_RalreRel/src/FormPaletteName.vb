' Shows a dialog that asks for a palette name and accepts it only when the resulting file does not
' already exist. The constructor stores the folder. Filename appends the typed name and, if
' missing, an ".LMPAL" extension. The OK handler checks for an empty name, a malformed path and an
' existing file before closing with DialogResult OK. Escape and Enter are redirected to the Cancel
' and OK handlers so that keyboard use follows the same checks.
Imports RalreRel.VBHelpers

Public Class FormPaletteName

    Public Sub New(ByVal palettePath As String, ByRef kern As LMHypKernelWrp9.CLMKernel)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' The folder is stored unchanged, and Filename concatenates it directly with the typed
        ' name, so "C:\Pal\" and "warm" give "C:\Pal\warm.LMPAL".
        m_palettePath = palettePath

        LMInitControls(Me.Controls, kern)
    End Sub

    Private m_palettePath As String


    Private ResMan As New System.Resources.ResourceManager("RalreRel.strings", [GetType]().Assembly)


    Public ReadOnly Property Filename() As String
        Get
            Dim ret As String
            ret = m_palettePath & txtPaletteName.Text
            ' The comparison is case-insensitive, so "warm.lmpal" is left unchanged and no second
            ' extension is added.
            If (Not ret.ToUpper.EndsWith(".LMPAL")) Then
                ret = ret & ".LMPAL"
            End If
            Return ret
        End Get
    End Property


    Private Sub ButOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButOk.Click
        If (txtPaletteName.Text = "") Then
            MsgBox(ResMan.GetString("RES_PALETTE_NAME_EMPTY"), MsgBoxStyle.Exclamation, ResMan.GetString("RES_ERROR"))
            Exit Sub
        End If

        Dim fi As System.IO.FileInfo
        Try
            ' A path the FileInfo constructor rejects raises an exception whose message is shown,
            ' keeping the dialog open.
            fi = New System.IO.FileInfo(Filename)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, ResMan.GetString("RES_ERROR"))
            Exit Sub
        End Try
        If (fi.Exists) Then
            MsgBox(ResMan.GetString("RES_PALETTE_ALREADY_EXISTS"), MsgBoxStyle.Exclamation, ResMan.GetString("RES_ERROR"))
            Exit Sub
        End If

        ' This is the only place OK is set, reached only after all three checks pass; setting it
        ' closes a modally shown form.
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
            ' Calling the handler directly makes Enter apply the same validation as clicking OK.
            ButOk_Click(Nothing, Nothing)
            Return True
        End If
        Return MyBase.ProcessDialogKey(keyData)
    End Function
End Class
