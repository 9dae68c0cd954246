' Asks for the name of a new menu file and accepts it only when it can become a new .MNU file in
' the folder passed to the constructor. The caller shows the form and, after an OK result, reads
' Filename for the full path. ButOk_Click checks the name and sets DialogResult only on success.
' ProcessDialogKey sends Enter and Escape through the same handlers as the buttons.
Imports VB = Microsoft.VisualBasic
Imports System.IO

Public Class FormMenuName
    Inherits System.Windows.Forms.Form

    Private ResMan As System.Resources.ResourceManager = New System.Resources.ResourceManager("RalreRel.strings", Me.GetType().Assembly())

    Private m_menuPath As String
    Private m_kernel As LMHypKernelWrp9.CLMKernel

    Public Sub New(ByVal menuPath As String, ByRef kern As LMHypKernelWrp9.CLMKernel)
        MyBase.New()

        'Cet appel est requis par le Concepteur Windows Form.
        InitializeComponent()

        'Ajoutez une initialisation quelconque après l'appel InitializeComponent()
        m_menuPath = menuPath
        m_kernel = kern

        LMInitControls(Me.Controls, m_kernel)
    End Sub

    Public ReadOnly Property Filename() As String
        Get
            ' The folder is joined without adding a separator, so m_menuPath needs its trailing
            ' backslash: "C:\Menus\" plus "main" gives "C:\Menus\main.MNU". "Main.mnu" is kept as
            ' typed because the check uppercases first.
            Dim sFile As String = m_menuPath & txtMenuName.Text
            If Not sFile.ToUpper.EndsWith(".MNU") Then sFile &= ".MNU"
            Return sFile
        End Get
    End Property

    Private Sub ButOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButOk.Click
        If txtMenuName.Text = "" Then
            MsgBox(ResMan.GetString("RES_MENU_NAME_EMPTY"), MsgBoxStyle.Exclamation, ResMan.GetString("RES_ERROR"))
            Exit Sub
        End If

        Dim sFile As FileInfo
        Try
            ' Building the FileInfo throws for a malformed path; the message is shown and the
            ' dialog stays open.
            sFile = New FileInfo(Me.Filename)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, ResMan.GetString("RES_ERROR"))
            Exit Sub
        End Try

        If sFile.Exists Then
            MsgBox(ResMan.GetString("RES_MENU_ALREADY_EXISTS"), MsgBoxStyle.Exclamation, ResMan.GetString("RES_ERROR"))
            Exit Sub
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub ButCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Protected Overrides Function ProcessDialogKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Select Case keyData
            Case System.Windows.Forms.Keys.Escape
                ButCancel_Click(Nothing, Nothing)

                Return True
            Case System.Windows.Forms.Keys.Enter
                ButOk.Focus()
                ' Enter runs the same checks as clicking OK, so the dialog still closes only on
                ' success.
                ButOk_Click(Nothing, Nothing)

                Return True
            Case Else
                Return MyBase.ProcessDialogKey(keyData)
        End Select
    End Function
End Class
