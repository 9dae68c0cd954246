''' <summary>
''' Dialog showing a file name that was not found, together with the page and object names passed
''' in. The OK and Cancel buttons set DialogResult before closing, so a caller using ShowDialog can
''' read which button the user chose.
''' </summary>
Public Class FormFileNotFound
    Inherits System.Windows.Forms.Form

    Sub New(ByVal Filename As String, ByVal PageName As String, ByVal ObjectName As String, ByVal lang As String)
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        TextFileNotFile.Text = Filename
        TextPageName.Text = PageName
        TextObjectName.Text = ObjectName
    End Sub

    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOK.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
