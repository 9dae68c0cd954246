<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormImportedConnections
    Inherits System.Windows.Forms.Form

    Private Sub InitializeComponent()
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.ButOK = New System.Windows.Forms.Button
        Me.ButCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        Me.ListView1.Location = New System.Drawing.Point(12, 12)
        Me.ListView1.Size = New System.Drawing.Size(420, 200)
        Me.ListView1.View = System.Windows.Forms.View.Details
        Me.ListView1.FullRowSelect = True
        Me.ListView1.MultiSelect = False
        Me.ListView1.HideSelection = False
        Me.ListView1.Columns.Add("Connection", 150)
        Me.ListView1.Columns.Add("Host", 150)
        Me.ListView1.Columns.Add("Project", 110)
        Me.ButOK.Location = New System.Drawing.Point(276, 222)
        Me.ButOK.Size = New System.Drawing.Size(75, 25)
        Me.ButOK.Text = "Import"
        Me.ButCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButCancel.Location = New System.Drawing.Point(357, 222)
        Me.ButCancel.Size = New System.Drawing.Size(75, 25)
        Me.ButCancel.Text = "Cancel"
        Me.AcceptButton = Me.ButOK
        Me.CancelButton = Me.ButCancel
        Me.ClientSize = New System.Drawing.Size(444, 259)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.ListView1, Me.ButOK, Me.ButCancel})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Import a connection"
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ButOK As System.Windows.Forms.Button
    Friend WithEvents ButCancel As System.Windows.Forms.Button
End Class
