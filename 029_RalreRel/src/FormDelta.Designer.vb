<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormDelta
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblQuestion As System.Windows.Forms.Label
    Friend WithEvents ButChanged As System.Windows.Forms.Button
    Friend WithEvents ButAll As System.Windows.Forms.Button
    Friend WithEvents ButCancel As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblQuestion = New System.Windows.Forms.Label
        Me.ButChanged = New System.Windows.Forms.Button
        Me.ButAll = New System.Windows.Forms.Button
        Me.ButCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblQuestion
        '
        Me.lblQuestion.Location = New System.Drawing.Point(12, 12)
        Me.lblQuestion.Name = "lblQuestion"
        Me.lblQuestion.Size = New System.Drawing.Size(370, 40)
        Me.lblQuestion.TabIndex = 0
        Me.lblQuestion.Text = "Publish only the files changed since the last publication, or every file of the site?"
        '
        'ButChanged
        '
        Me.ButChanged.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ButChanged.Location = New System.Drawing.Point(12, 60)
        Me.ButChanged.Name = "ButChanged"
        Me.ButChanged.Size = New System.Drawing.Size(120, 23)
        Me.ButChanged.TabIndex = 1
        Me.ButChanged.Text = "Changed files"
        '
        'ButAll
        '
        Me.ButAll.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.ButAll.Location = New System.Drawing.Point(138, 60)
        Me.ButAll.Name = "ButAll"
        Me.ButAll.Size = New System.Drawing.Size(120, 23)
        Me.ButAll.TabIndex = 2
        Me.ButAll.Text = "All files"
        '
        'ButCancel
        '
        Me.ButCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButCancel.Location = New System.Drawing.Point(264, 60)
        Me.ButCancel.Name = "ButCancel"
        Me.ButCancel.Size = New System.Drawing.Size(118, 23)
        Me.ButCancel.TabIndex = 3
        Me.ButCancel.Text = "Cancel"
        '
        'FormDelta
        '
        Me.AcceptButton = Me.ButChanged
        Me.CancelButton = Me.ButCancel
        Me.ClientSize = New System.Drawing.Size(394, 95)
        Me.Controls.Add(Me.lblQuestion)
        Me.Controls.Add(Me.ButChanged)
        Me.Controls.Add(Me.ButAll)
        Me.Controls.Add(Me.ButCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormDelta"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Publish the site"
        Me.ResumeLayout(False)

    End Sub

End Class
