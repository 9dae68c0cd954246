<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCPositionEditor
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

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TextPos As LMUtilRes9.LMTextPos
    Friend WithEvents ButOk As System.Windows.Forms.Button
    Friend WithEvents ButCancel As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.TextPos = New LMUtilRes9.LMTextPos
        Me.ButOk = New System.Windows.Forms.Button
        Me.ButCancel = New System.Windows.Forms.Button
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.TextPos)
        Me.Panel1.Controls.Add(Me.ButOk)
        Me.Panel1.Controls.Add(Me.ButCancel)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(170, 100)
        Me.Panel1.TabIndex = 0
        '
        'TextPos
        '
        Me.TextPos.Location = New System.Drawing.Point(6, 6)
        Me.TextPos.Name = "TextPos"
        Me.TextPos.Size = New System.Drawing.Size(84, 84)
        Me.TextPos.TabIndex = 0
        '
        'ButOk
        '
        Me.ButOk.Location = New System.Drawing.Point(96, 6)
        Me.ButOk.Name = "ButOk"
        Me.ButOk.Size = New System.Drawing.Size(66, 23)
        Me.ButOk.TabIndex = 1
        Me.ButOk.Text = "OK"
        '
        'ButCancel
        '
        Me.ButCancel.Location = New System.Drawing.Point(96, 35)
        Me.ButCancel.Name = "ButCancel"
        Me.ButCancel.Size = New System.Drawing.Size(66, 23)
        Me.ButCancel.TabIndex = 2
        Me.ButCancel.Text = "Cancel"
        '
        'UCPositionEditor
        '
        Me.ClientSize = New System.Drawing.Size(170, 100)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "UCPositionEditor"
        Me.ShowInTaskbar = False
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
