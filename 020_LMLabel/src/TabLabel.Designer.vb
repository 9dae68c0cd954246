<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TabLabel
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PanelName = New System.Windows.Forms.Panel
        Me.UcManageNameAndAlt1 = New RalreRel.UCManageNameAndAlt
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblHeading = New System.Windows.Forms.Label
        Me.ComboHeading = New System.Windows.Forms.ComboBox
        Me.lblText = New System.Windows.Forms.Label
        Me.txtText = New System.Windows.Forms.TextBox
        Me.lblPreview = New System.Windows.Forms.Label
        Me.PanelName.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelName
        '
        Me.PanelName.Controls.Add(Me.UcManageNameAndAlt1)
        Me.PanelName.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelName.Location = New System.Drawing.Point(0, 0)
        Me.PanelName.Name = "PanelName"
        Me.PanelName.Size = New System.Drawing.Size(340, 126)
        Me.PanelName.TabIndex = 0
        '
        'UcManageNameAndAlt1
        '
        Me.UcManageNameAndAlt1.Location = New System.Drawing.Point(8, 8)
        Me.UcManageNameAndAlt1.Name = "UcManageNameAndAlt1"
        Me.UcManageNameAndAlt1.Size = New System.Drawing.Size(324, 110)
        Me.UcManageNameAndAlt1.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblHeading)
        Me.Panel1.Controls.Add(Me.ComboHeading)
        Me.Panel1.Controls.Add(Me.lblText)
        Me.Panel1.Controls.Add(Me.txtText)
        Me.Panel1.Controls.Add(Me.lblPreview)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Name = "Panel1"
        Me.Panel1.TabIndex = 1
        '
        'lblHeading
        '
        Me.lblHeading.AutoSize = True
        Me.lblHeading.Location = New System.Drawing.Point(12, 15)
        Me.lblHeading.Name = "lblHeading"
        Me.lblHeading.Text = "Heading level:"
        '
        'ComboHeading
        '
        Me.ComboHeading.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboHeading.Items.AddRange(New Object() {"H1 - Heading 1", "H2 - Heading 2", "H3 - Heading 3", "H4 - Heading 4", "H5 - Heading 5", "H6 - Heading 6"})
        Me.ComboHeading.Location = New System.Drawing.Point(110, 12)
        Me.ComboHeading.Name = "ComboHeading"
        Me.ComboHeading.Size = New System.Drawing.Size(220, 21)
        Me.ComboHeading.TabIndex = 0
        '
        'lblText
        '
        Me.lblText.AutoSize = True
        Me.lblText.Location = New System.Drawing.Point(12, 45)
        Me.lblText.Name = "lblText"
        Me.lblText.Text = "Text:"
        '
        'txtText
        '
        Me.txtText.Location = New System.Drawing.Point(110, 42)
        Me.txtText.Name = "txtText"
        Me.txtText.Size = New System.Drawing.Size(220, 20)
        Me.txtText.TabIndex = 1
        '
        'lblPreview
        '
        Me.lblPreview.AutoEllipsis = True
        Me.lblPreview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPreview.Location = New System.Drawing.Point(12, 75)
        Me.lblPreview.Name = "lblPreview"
        Me.lblPreview.Size = New System.Drawing.Size(318, 60)
        '
        'TabLabel
        '
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.PanelName)
        Me.Name = "TabLabel"
        Me.Size = New System.Drawing.Size(340, 290)
        Me.PanelName.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelName As System.Windows.Forms.Panel
    Friend WithEvents UcManageNameAndAlt1 As RalreRel.UCManageNameAndAlt
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblHeading As System.Windows.Forms.Label
    Friend WithEvents ComboHeading As System.Windows.Forms.ComboBox
    Friend WithEvents lblText As System.Windows.Forms.Label
    Friend WithEvents txtText As System.Windows.Forms.TextBox
    Friend WithEvents lblPreview As System.Windows.Forms.Label

End Class
