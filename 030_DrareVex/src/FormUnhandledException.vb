''' <summary>
''' Shows an unhandled exception's full text in a dialog with a hand icon. On closing, if the report
''' box is checked, it builds a CrashReport from that text.
''' </summary>
Public Class FormUnhandledException

    Public Sub New(ByVal ex As Exception)
        InitializeComponent()

        TextBoxStack.Text = ex.ToString()
        Dim fi3 As New IO.FileInfo(Application.ExecutablePath)
        ' The custom icon is used only when the executable path contains "MOBILE" (in any letter
        ' case) and a mobile.ico file sits beside the executable.
        If fi3.FullName.ToUpper().Contains("MOBILE") AndAlso IO.File.Exists(fi3.Directory.FullName & "\mobile.ico") Then
            Me.Icon = New System.Drawing.Icon(fi3.Directory.FullName & "\mobile.ico")
        End If
    End Sub

    Private Sub PanelHand_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelHand.Paint
        e.Graphics.DrawIcon(SystemIcons.Hand, 0, 0)
    End Sub

    Private Sub FormUnhandledException_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.cboxReportBug.Checked = True Then
            Dim cp As New CrashReport(TextBoxStack.Text)
        End If
    End Sub
End Class
