Partial Class FormPages
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents CheckPreview As System.Windows.Forms.CheckBox
    Friend WithEvents ButOK As System.Windows.Forms.Button
    Friend WithEvents PanelBack As System.Windows.Forms.Panel
    Friend WithEvents PanelListbox As System.Windows.Forms.Panel
    Friend WithEvents ListBoxPages As System.Windows.Forms.ListBox
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents butCopyPage As System.Windows.Forms.Button
    Friend WithEvents butGotoPage As System.Windows.Forms.Button
    Friend WithEvents butNewPage As System.Windows.Forms.Button
    Friend WithEvents butDeletePage As System.Windows.Forms.Button
    Friend WithEvents ContextMenu2 As System.Windows.Forms.ContextMenu
    Friend WithEvents ImageListMenuPage As System.Windows.Forms.ImageList
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents butRenamePage As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormPages))
        Me.PanelBack = New System.Windows.Forms.Panel
        Me.PanelListbox = New System.Windows.Forms.Panel
        Me.ListBoxPages = New System.Windows.Forms.ListBox
        Me.ContextMenu2 = New System.Windows.Forms.ContextMenu
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.butRenamePage = New System.Windows.Forms.Button
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.butCopyPage = New System.Windows.Forms.Button
        Me.butGotoPage = New System.Windows.Forms.Button
        Me.butNewPage = New System.Windows.Forms.Button
        Me.butDeletePage = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.ButOK = New System.Windows.Forms.Button
        Me.CheckPreview = New System.Windows.Forms.CheckBox
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.ImageListMenuPage = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Splitter2 = New System.Windows.Forms.Splitter
        Me.PanelBack.SuspendLayout()
        Me.PanelListbox.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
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
        Me.PanelListbox.Controls.Add(Me.ListBoxPages)
        Me.PanelListbox.Controls.Add(Me.Panel2)
        Me.PanelListbox.Controls.Add(Me.Panel1)
        Me.PanelListbox.Font = Nothing
        Me.PanelListbox.Name = "PanelListbox"
        Me.ToolTip1.SetToolTip(Me.PanelListbox, resources.GetString("PanelListbox.ToolTip"))
        '
        'ListBoxPages
        '
        Me.ListBoxPages.AccessibleDescription = Nothing
        Me.ListBoxPages.AccessibleName = Nothing
        resources.ApplyResources(Me.ListBoxPages, "ListBoxPages")
        Me.ListBoxPages.BackgroundImage = Nothing
        Me.ListBoxPages.ContextMenu = Me.ContextMenu2
        Me.ListBoxPages.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ListBoxPages.Font = Nothing
        Me.ListBoxPages.Name = "ListBoxPages"
        Me.ListBoxPages.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.ToolTip1.SetToolTip(Me.ListBoxPages, resources.GetString("ListBoxPages.ToolTip"))
        '
        'ContextMenu2
        '
        resources.ApplyResources(Me.ContextMenu2, "ContextMenu2")
        '
        'Panel2
        '
        Me.Panel2.AccessibleDescription = Nothing
        Me.Panel2.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.Panel2.BackgroundImage = Nothing
        Me.Panel2.Controls.Add(Me.TextBox1)
        Me.Panel2.Controls.Add(Me.butRenamePage)
        Me.Panel2.Controls.Add(Me.butCopyPage)
        Me.Panel2.Controls.Add(Me.butGotoPage)
        Me.Panel2.Controls.Add(Me.butNewPage)
        Me.Panel2.Controls.Add(Me.butDeletePage)
        Me.Panel2.Font = Nothing
        Me.Panel2.Name = "Panel2"
        Me.ToolTip1.SetToolTip(Me.Panel2, resources.GetString("Panel2.ToolTip"))
        '
        'TextBox1
        '
        Me.TextBox1.AccessibleDescription = Nothing
        Me.TextBox1.AccessibleName = Nothing
        resources.ApplyResources(Me.TextBox1, "TextBox1")
        Me.TextBox1.BackgroundImage = Nothing
        Me.TextBox1.Font = Nothing
        Me.TextBox1.Name = "TextBox1"
        Me.ToolTip1.SetToolTip(Me.TextBox1, resources.GetString("TextBox1.ToolTip"))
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
        Me.Panel1.Controls.Add(Me.ButOK)
        Me.Panel1.Controls.Add(Me.CheckPreview)
        Me.Panel1.Font = Nothing
        Me.Panel1.Name = "Panel1"
        Me.ToolTip1.SetToolTip(Me.Panel1, resources.GetString("Panel1.ToolTip"))
        '
        'ButOK
        '
        Me.ButOK.AccessibleDescription = Nothing
        Me.ButOK.AccessibleName = Nothing
        resources.ApplyResources(Me.ButOK, "ButOK")
        Me.ButOK.BackgroundImage = Nothing
        Me.ButOK.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButOK.Font = Nothing
        Me.ButOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButOK.Name = "ButOK"
        Me.ToolTip1.SetToolTip(Me.ButOK, resources.GetString("ButOK.ToolTip"))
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
        'ContextMenu1
        '
        resources.ApplyResources(Me.ContextMenu1, "ContextMenu1")
        '
        'ImageListMenuPage
        '
        Me.ImageListMenuPage.ImageStream = CType(resources.GetObject("ImageListMenuPage.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListMenuPage.TransparentColor = System.Drawing.Color.Fuchsia
        Me.ImageListMenuPage.Images.SetKeyName(0, "")
        Me.ImageListMenuPage.Images.SetKeyName(1, "")
        Me.ImageListMenuPage.Images.SetKeyName(2, "")
        Me.ImageListMenuPage.Images.SetKeyName(3, "")
        Me.ImageListMenuPage.Images.SetKeyName(4, "")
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
        'FormPages
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.CancelButton = Me.ButOK
        Me.Controls.Add(Me.Splitter2)
        Me.Controls.Add(Me.PanelBack)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = Nothing
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormPages"
        Me.ShowInTaskbar = False
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.PanelBack.ResumeLayout(False)
        Me.PanelListbox.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
