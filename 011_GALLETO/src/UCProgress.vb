Option Strict Off
Public Class UCProgress
    Inherits System.Windows.Forms.UserControl
    Private m_complete As Boolean = False
    Public ResMan As New System.Resources.ResourceManager("GALLETO.strings", Me.GetType().Assembly)
    Private m_frmMain As FormMain2

    Public Sub New(ByRef frmMain As FormMain2)
        m_frmMain = frmMain

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Gets or Sets the Flag as to wether the transfer has completed
    ''' </summary>
    Public Property TransferComplete() As Boolean
        Get
            Return m_complete
        End Get
        Set(ByVal Value As Boolean)
            m_complete = Value
            If Value = True Then
                'change label colour
                lblFilename.ForeColor = System.Drawing.Color.FromArgb(0, 100, 0)
                lblFilename.Font = New System.Drawing.Font(System.Windows.Forms.Control.DefaultFont, System.Drawing.FontStyle.Bold)
                lblFilename.Text = ResMan.GetString("TransferComplete")
                ' The complete state swaps Abort for Close; setting False swaps them back.
                butAbort.Visible = False
                ButClose.Visible = True
                'zero all the labels
                With Me
                    .lblCurrentSpeed.Text = "0 " & ResMan.GetString("KBS")
                    .lblAllTime.Text = "0 " & ResMan.GetString("Hours") & "  0 " & ResMan.GetString("Minutes") & "  0 " & ResMan.GetString("Seconds")
                    .lblCurrentTime.Text = "0 " & ResMan.GetString("Hours") & "  0 " & ResMan.GetString("Minutes") & "  0 " & ResMan.GetString("Seconds")
                    ' Both bars are set to Maximum so they read full whatever range was in use.
                    .pbAll.Value = .pbAll.Maximum
                    .pbCurrent.Value = .pbCurrent.Maximum
                End With
                m_complete = True
            Else
                'change label colour again
                lblFilename.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
                lblFilename.Font = System.Windows.Forms.Control.DefaultFont
                butAbort.Visible = True
                ButClose.Visible = False
            End If
        End Set
    End Property

    Private Sub butAbort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAbort.Click
        ' Once complete, Abort just calls ToggleTransferWindow(False) without trying to abort.
        If m_complete = True Then
            m_frmMain.ToggleTransferWindow(False)
        Else
            ' When AbortFtpOperation returns False, ToggleTransferWindow(False) is skipped.
            If m_frmMain.AbortFtpOperation(True) = True Then
                'minimise the progress window
                m_frmMain.ToggleTransferWindow(False)
            End If
        End If
    End Sub

    Private Sub ButClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButClose.Click
        m_frmMain.ToggleTransferWindow(False)
    End Sub

    ''' <summary>
    ''' The hidden label no longer draws itself, so each text change must repaint the group box.
    ''' </summary>
    Private Sub lblFilename_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblFilename.TextChanged

        'need to refresh the group box which will then trigger a paint event
        GroupBox1.Refresh()
    End Sub

    ''' <summary>
    ''' Draws the file name in the label's place on one line, trimming long paths with an ellipsis;
    ''' the label is hidden and only supplies text, font and colour.
    ''' </summary>
    Private Sub GroupBox1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GroupBox1.Paint
        'hide the label as we will write the text ourselves
        lblFilename.Visible = False
        Using theFormat As New System.Drawing.StringFormat(System.Drawing.StringFormatFlags.NoWrap), theBrush As New System.Drawing.SolidBrush(lblFilename.ForeColor)
            theFormat.Trimming = System.Drawing.StringTrimming.EllipsisPath
            e.Graphics.DrawString(lblFilename.Text, lblFilename.Font, theBrush, New System.Drawing.RectangleF(lblFilename.Left, lblFilename.Top, lblFilename.Width, lblFilename.Height), theFormat)
        End Using
    End Sub
End Class
