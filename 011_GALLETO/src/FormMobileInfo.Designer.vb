<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMobileInfo
    Inherits System.Windows.Forms.Form

    Private Sub InitializeComponent()
        Me.lblInfo = New System.Windows.Forms.Label
        Me.LinkUpdates = New System.Windows.Forms.LinkLabel
        Me.ButBuy = New System.Windows.Forms.Button
        Me.ButClose = New System.Windows.Forms.Button
        Me.SuspendLayout()
        Me.lblInfo.Location = New System.Drawing.Point(12, 12)
        Me.lblInfo.Size = New System.Drawing.Size(360, 80)
        Me.LinkUpdates.Location = New System.Drawing.Point(12, 100)
        Me.LinkUpdates.Size = New System.Drawing.Size(360, 20)
        Me.LinkUpdates.Text = "More information"
        Me.ButBuy.Location = New System.Drawing.Point(216, 130)
        Me.ButBuy.Size = New System.Drawing.Size(75, 25)
        Me.ButClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButClose.Location = New System.Drawing.Point(297, 130)
        Me.ButClose.Size = New System.Drawing.Size(75, 25)
        Me.ButClose.Text = "Close"
        Me.CancelButton = Me.ButClose
        Me.ClientSize = New System.Drawing.Size(384, 167)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblInfo, Me.LinkUpdates, Me.ButBuy, Me.ButClose})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Device detection"
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents LinkUpdates As System.Windows.Forms.LinkLabel
    Friend WithEvents ButBuy As System.Windows.Forms.Button
    Friend WithEvents ButClose As System.Windows.Forms.Button
End Class
