' Shows a modal choice that ends as OK or Cancel through DialogResult, with no checks of its own;
' Enter and Escape are mapped to the same two handlers as the buttons. The constructor sets up the
' controls with the kernel. When the kernel's mobile flag is set, it also loads mobile.ico from
' the executable's folder as the form icon.
Imports VB = Microsoft.VisualBasic

Public Class FormNewPageFolder
    Inherits System.Windows.Forms.Form

    Public Sub New(ByRef kern As LMHypKernelWrp9.CLMKernel)
        MyBase.New()

        'Cet appel est requis par le Concepteur Windows Form.
        InitializeComponent()
        LMInitControls(Me.Controls, kern)
        ' icône de la boite de dialogue
        If kern.isjQueryMobileVersion Then
            Dim sInfo As New IO.FileInfo(System.Windows.Forms.Application.ExecutablePath)
            Icon = New Icon(sInfo.Directory.FullName & "\mobile.ico")
        End If

    End Sub

    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOK.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Returning True marks Enter and Escape as handled, so the base form does not act on them
    ''' again.
    ''' </summary>
    Protected Overrides Function ProcessDialogKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Select Case keyData
            Case System.Windows.Forms.Keys.Escape
                butCancel_Click(Nothing, Nothing)

                Return True
            Case System.Windows.Forms.Keys.Enter
                butOK_Click(Nothing, Nothing)

                Return True
            Case Else
                Return MyBase.ProcessDialogKey(keyData)
        End Select
    End Function

    Private Sub FormNewPageFolder_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
