<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormPages2
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents CheckPreview As System.Windows.Forms.CheckBox
    Friend WithEvents ButClose As System.Windows.Forms.Button
    Friend WithEvents ListViewPages As System.Windows.Forms.ListView
    Friend WithEvents ImageListPages As System.Windows.Forms.ImageList
    Friend WithEvents PanelBack As System.Windows.Forms.Panel
    Friend WithEvents PanelListbox As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents butCopyPage As System.Windows.Forms.Button
    Friend WithEvents butGotoPage As System.Windows.Forms.Button
    Friend WithEvents butNewPage As System.Windows.Forms.Button
    Friend WithEvents butDeletePage As System.Windows.Forms.Button
    Friend WithEvents ImageListMenuPages As System.Windows.Forms.ImageList
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents butRenamePage As System.Windows.Forms.Button
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormPages2))
        Me.PanelBack = New System.Windows.Forms.Panel
        Me.PanelListbox = New System.Windows.Forms.Panel
        Me.ListViewPages = New System.Windows.Forms.ListView
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.butRenamePage = New System.Windows.Forms.Button
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.butCopyPage = New System.Windows.Forms.Button
        Me.butGotoPage = New System.Windows.Forms.Button
        Me.butNewPage = New System.Windows.Forms.Button
        Me.butDeletePage = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.ButClose = New System.Windows.Forms.Button
        Me.CheckPreview = New System.Windows.Forms.CheckBox
        Me.ImageListMenuPages = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Splitter2 = New System.Windows.Forms.Splitter
        Me.ImageListPages = New System.Windows.Forms.ImageList(Me.components)
        Me.PanelBack.SuspendLayout()
        Me.PanelListbox.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelBack
        '
        Me.PanelBack.AccessibleDescription = Nothing
        Me.PanelBack.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelBack, "PanelBack")
        Me.PanelBack.BackColor = System.Drawing.SystemColors.ControlLight
        Me.PanelBack.BackgroundImage = Nothing
        Me.PanelBack.Controls.Add(Me.PanelListbox)
        Me.PanelBack.Font = Nothing
        Me.PanelBack.ForeColor = System.Drawing.SystemColors.Control
        Me.PanelBack.Name = "PanelBack"
        Me.ToolTip1.SetToolTip(Me.PanelBack, resources.GetString("PanelBack.ToolTip"))
        '
        'PanelListbox
        '
        Me.PanelListbox.AccessibleDescription = Nothing
        Me.PanelListbox.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelListbox, "PanelListbox")
        Me.PanelListbox.BackgroundImage = Nothing
        Me.PanelListbox.Controls.Add(Me.ListViewPages)
        Me.PanelListbox.Controls.Add(Me.Panel2)
        Me.PanelListbox.Controls.Add(Me.Panel1)
        Me.PanelListbox.Font = Nothing
        Me.PanelListbox.Name = "PanelListbox"
        Me.ToolTip1.SetToolTip(Me.PanelListbox, resources.GetString("PanelListbox.ToolTip"))
        '
        'ListViewPages
        '
        Me.ListViewPages.AccessibleDescription = Nothing
        Me.ListViewPages.AccessibleName = Nothing
        resources.ApplyResources(Me.ListViewPages, "ListViewPages")
        Me.ListViewPages.BackgroundImage = Nothing
        Me.ListViewPages.Name = "ListViewPages"
        Me.ListViewPages.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.ToolTip1.SetToolTip(Me.ListViewPages, resources.GetString("ListViewPages.ToolTip"))
        Me.ListViewPages.UseCompatibleStateImageBehavior = False
        '
        'Panel2
        '
        Me.Panel2.AccessibleDescription = Nothing
        Me.Panel2.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.Panel2.BackgroundImage = Nothing
        Me.Panel2.Controls.Add(Me.butRenamePage)
        Me.Panel2.Controls.Add(Me.butCopyPage)
        Me.Panel2.Controls.Add(Me.butGotoPage)
        Me.Panel2.Controls.Add(Me.butNewPage)
        Me.Panel2.Controls.Add(Me.butDeletePage)
        Me.Panel2.Font = Nothing
        Me.Panel2.Name = "Panel2"
        Me.ToolTip1.SetToolTip(Me.Panel2, resources.GetString("Panel2.ToolTip"))
        '
        'butRenamePage
        '
        Me.butRenamePage.AccessibleDescription = Nothing
        Me.butRenamePage.AccessibleName = Nothing
        resources.ApplyResources(Me.butRenamePage, "butRenamePage")
        Me.butRenamePage.BackgroundImage = Nothing
        Me.butRenamePage.Font = Nothing
        Me.butRenamePage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.butRenamePage.ImageList = Me.ImageList1
        Me.butRenamePage.Name = "butRenamePage"
        Me.ToolTip1.SetToolTip(Me.butRenamePage, resources.GetString("butRenamePage.ToolTip"))
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Fuchsia
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        Me.ImageList1.Images.SetKeyName(3, "")
        Me.ImageList1.Images.SetKeyName(4, "")
        Me.ImageList1.Images.SetKeyName(5, "")
        '
        'butCopyPage
        '
        Me.butCopyPage.AccessibleDescription = Nothing
        Me.butCopyPage.AccessibleName = Nothing
        resources.ApplyResources(Me.butCopyPage, "butCopyPage")
        Me.butCopyPage.BackgroundImage = Nothing
        Me.butCopyPage.Font = Nothing
        Me.butCopyPage.ImageList = Me.ImageList1
        Me.butCopyPage.Name = "butCopyPage"
        Me.ToolTip1.SetToolTip(Me.butCopyPage, resources.GetString("butCopyPage.ToolTip"))
        '
        'butGotoPage
        '
        Me.butGotoPage.AccessibleDescription = Nothing
        Me.butGotoPage.AccessibleName = Nothing
        resources.ApplyResources(Me.butGotoPage, "butGotoPage")
        Me.butGotoPage.BackgroundImage = Nothing
        Me.butGotoPage.Font = Nothing
        Me.butGotoPage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.butGotoPage.ImageList = Me.ImageList1
        Me.butGotoPage.Name = "butGotoPage"
        Me.ToolTip1.SetToolTip(Me.butGotoPage, resources.GetString("butGotoPage.ToolTip"))
        '
        'butNewPage
        '
        Me.butNewPage.AccessibleDescription = Nothing
        Me.butNewPage.AccessibleName = Nothing
        resources.ApplyResources(Me.butNewPage, "butNewPage")
        Me.butNewPage.BackgroundImage = Nothing
        Me.butNewPage.Font = Nothing
        Me.butNewPage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.butNewPage.ImageList = Me.ImageList1
        Me.butNewPage.Name = "butNewPage"
        Me.ToolTip1.SetToolTip(Me.butNewPage, resources.GetString("butNewPage.ToolTip"))
        '
        'butDeletePage
        '
        Me.butDeletePage.AccessibleDescription = Nothing
        Me.butDeletePage.AccessibleName = Nothing
        resources.ApplyResources(Me.butDeletePage, "butDeletePage")
        Me.butDeletePage.BackgroundImage = Nothing
        Me.butDeletePage.Font = Nothing
        Me.butDeletePage.ImageList = Me.ImageList1
        Me.butDeletePage.Name = "butDeletePage"
        Me.ToolTip1.SetToolTip(Me.butDeletePage, resources.GetString("butDeletePage.ToolTip"))
        '
        'Panel1
        '
        Me.Panel1.AccessibleDescription = Nothing
        Me.Panel1.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.BackgroundImage = Nothing
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Controls.Add(Me.CheckPreview)
        Me.Panel1.Font = Nothing
        Me.Panel1.Name = "Panel1"
        Me.ToolTip1.SetToolTip(Me.Panel1, resources.GetString("Panel1.ToolTip"))
        '
        'Panel3
        '
        Me.Panel3.AccessibleDescription = Nothing
        Me.Panel3.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.BackgroundImage = Nothing
        Me.Panel3.Controls.Add(Me.ButClose)
        Me.Panel3.Font = Nothing
        Me.Panel3.Name = "Panel3"
        Me.ToolTip1.SetToolTip(Me.Panel3, resources.GetString("Panel3.ToolTip"))
        '
        'ButClose
        '
        Me.ButClose.AccessibleDescription = Nothing
        Me.ButClose.AccessibleName = Nothing
        resources.ApplyResources(Me.ButClose, "ButClose")
        Me.ButClose.BackgroundImage = Nothing
        Me.ButClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButClose.Font = Nothing
        Me.ButClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButClose.Name = "ButClose"
        Me.ToolTip1.SetToolTip(Me.ButClose, resources.GetString("ButClose.ToolTip"))
        '
        'CheckPreview
        '
        Me.CheckPreview.AccessibleDescription = Nothing
        Me.CheckPreview.AccessibleName = Nothing
        resources.ApplyResources(Me.CheckPreview, "CheckPreview")
        Me.CheckPreview.BackgroundImage = Nothing
        Me.CheckPreview.Checked = True
        Me.CheckPreview.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckPreview.Font = Nothing
        Me.CheckPreview.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.CheckPreview.Name = "CheckPreview"
        Me.ToolTip1.SetToolTip(Me.CheckPreview, resources.GetString("CheckPreview.ToolTip"))
        Me.CheckPreview.UseVisualStyleBackColor = True
        '
        'ImageListMenuPages
        '
        Me.ImageListMenuPages.ImageStream = CType(resources.GetObject("ImageListMenuPages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListMenuPages.TransparentColor = System.Drawing.Color.Fuchsia
        Me.ImageListMenuPages.Images.SetKeyName(0, "")
        Me.ImageListMenuPages.Images.SetKeyName(1, "")
        Me.ImageListMenuPages.Images.SetKeyName(2, "")
        Me.ImageListMenuPages.Images.SetKeyName(3, "")
        Me.ImageListMenuPages.Images.SetKeyName(4, "")
        '
        'Splitter2
        '
        Me.Splitter2.AccessibleDescription = Nothing
        Me.Splitter2.AccessibleName = Nothing
        resources.ApplyResources(Me.Splitter2, "Splitter2")
        Me.Splitter2.BackgroundImage = Nothing
        Me.Splitter2.Font = Nothing
        Me.Splitter2.Name = "Splitter2"
        Me.Splitter2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.Splitter2, resources.GetString("Splitter2.ToolTip"))
        '
        'ImageListPages
        '
        Me.ImageListPages.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        resources.ApplyResources(Me.ImageListPages, "ImageListPages")
        Me.ImageListPages.TransparentColor = System.Drawing.Color.Transparent
        '
        'FormPages2
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.CancelButton = Me.ButClose
        Me.Controls.Add(Me.Splitter2)
        Me.Controls.Add(Me.PanelBack)
        Me.MinimizeBox = False
        Me.Name = "FormPages2"
        Me.ShowInTaskbar = False
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.PanelBack.ResumeLayout(False)
        Me.PanelListbox.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
