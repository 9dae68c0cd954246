<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormSubDomain
    Inherits System.Windows.Forms.Form

    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtSubDomain = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtEmail = New System.Windows.Forms.TextBox
        Me.ButOK = New System.Windows.Forms.Button
        Me.ButCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Size = New System.Drawing.Size(130, 20)
        Me.Label1.Text = "Subdomain:"
        Me.txtSubDomain.Location = New System.Drawing.Point(150, 12)
        Me.txtSubDomain.Size = New System.Drawing.Size(220, 20)
        Me.Label2.Location = New System.Drawing.Point(12, 45)
        Me.Label2.Size = New System.Drawing.Size(130, 20)
        Me.Label2.Text = "E-mail:"
        Me.txtEmail.Location = New System.Drawing.Point(150, 42)
        Me.txtEmail.Size = New System.Drawing.Size(220, 20)
        Me.ButOK.Location = New System.Drawing.Point(214, 80)
        Me.ButOK.Size = New System.Drawing.Size(75, 25)
        Me.ButOK.Text = "Request"
        Me.ButCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButCancel.Location = New System.Drawing.Point(295, 80)
        Me.ButCancel.Size = New System.Drawing.Size(75, 25)
        Me.ButCancel.Text = "Cancel"
        Me.AcceptButton = Me.ButOK
        Me.CancelButton = Me.ButCancel
        Me.ClientSize = New System.Drawing.Size(384, 117)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.txtSubDomain, Me.Label2, Me.txtEmail, Me.ButOK, Me.ButCancel})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Demo hosting plan"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtSubDomain As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents ButOK As System.Windows.Forms.Button
    Friend WithEvents ButCancel As System.Windows.Forms.Button
End Class
