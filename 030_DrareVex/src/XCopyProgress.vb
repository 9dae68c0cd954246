''' <summary>
''' Shows the current file name and records a cancel request. PushFilename stores the name and
''' invalidates the panel, whose Paint handler draws it on one line with path ellipsis; the Cancel
''' button only sets the flag that UserCancelled returns.
''' </summary>
Public Class XCopyProgress
    Private m_cancel As Boolean = False
    Private m_filename As String = "N/A"

    Public Sub PushFilename(ByVal filename As String)
        m_filename = filename
        panFilename.Invalidate()
        ' Processing pending messages lets the repaint and Cancel clicks run while the caller
        ' keeps the UI thread busy.
        Application.DoEvents()
    End Sub

    Public ReadOnly Property UserCancelled() As Boolean
        Get
            Return m_cancel
        End Get
    End Property

    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click
        m_cancel = True
    End Sub

    Private Sub panFilename_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles panFilename.Paint
        Using fmt As New StringFormat(StringFormatFlags.NoWrap), brush As New SolidBrush(Label1.ForeColor)
            fmt.Trimming = StringTrimming.EllipsisPath
            e.Graphics.DrawString(m_filename, Label1.Font, brush, New RectangleF(0, 0, panFilename.Width, panFilename.Height), fmt)
        End Using
    End Sub
End Class
