Partial Class FormListElements
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ButUStrlTabElemToPopup As System.Windows.Forms.Button
    Friend WithEvents panTitle As System.Windows.Forms.Panel
    Friend WithEvents PanelShowPopup As System.Windows.Forms.Panel
    Friend WithEvents ButShowPopup As System.Windows.Forms.Button
    Friend WithEvents panTitleButtons As System.Windows.Forms.Panel
    Friend WithEvents butClose As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents butUnpin As System.Windows.Forms.PictureBox
    Friend WithEvents panTitleInner As System.Windows.Forms.Panel
    Friend WithEvents UcObjectTree1 As UCObjectTree
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    Friend WithEvents cboView As System.Windows.Forms.ComboBox
    Friend WithEvents panTree As System.Windows.Forms.Panel
    Friend WithEvents panProperties As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblResetToolbars As System.Windows.Forms.LinkLabel
    Friend WithEvents ImageUtilList As System.Windows.Forms.ImageList
    Friend WithEvents ImageListPG As System.Windows.Forms.ImageList
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents TimerClickDown As System.Windows.Forms.Timer
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ImageListStyleThumbs As System.Windows.Forms.ImageList
    Friend WithEvents ImageListOeilCadenas As System.Windows.Forms.ImageList
    Friend WithEvents ImageListPlusMoins As System.Windows.Forms.ImageList

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormListElements))
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.panTree = New System.Windows.Forms.Panel
        Me.UcObjectTree1 = New UCObjectTree
        Me.ListBox2 = New System.Windows.Forms.ListBox
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.cboView = New System.Windows.Forms.ComboBox
        Me.PanelShowPopup = New System.Windows.Forms.Panel
        Me.ButShowPopup = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblResetToolbars = New System.Windows.Forms.LinkLabel
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.panProperties = New System.Windows.Forms.Panel
        Me.ButUStrlTabElemToPopup = New System.Windows.Forms.Button
        Me.panTitle = New System.Windows.Forms.Panel
        Me.panTitleInner = New System.Windows.Forms.Panel
        Me.lblTitle = New System.Windows.Forms.Label
        Me.panTitleButtons = New System.Windows.Forms.Panel
        Me.butClose = New System.Windows.Forms.PictureBox
        Me.butUnpin = New System.Windows.Forms.PictureBox
        Me.ImageUtilList = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageListPG = New System.Windows.Forms.ImageList(Me.components)
        Me.TimerClickDown = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ImageListStyleThumbs = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageListOeilCadenas = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageListPlusMoins = New System.Windows.Forms.ImageList(Me.components)
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.panTree.SuspendLayout()
        Me.PanelShowPopup.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.panProperties.SuspendLayout()
        Me.panTitle.SuspendLayout()
        Me.panTitleInner.SuspendLayout()
        Me.panTitleButtons.SuspendLayout()
        CType(Me.butClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.butUnpin, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.AccessibleDescription = Nothing
        Me.SplitContainer1.AccessibleName = Nothing
        resources.ApplyResources(Me.SplitContainer1, "SplitContainer1")
        Me.SplitContainer1.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainer1.BackgroundImage = Nothing
        Me.SplitContainer1.Font = Nothing
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.AccessibleDescription = Nothing
        Me.SplitContainer1.Panel1.AccessibleName = Nothing
        resources.ApplyResources(Me.SplitContainer1.Panel1, "SplitContainer1.Panel1")
        Me.SplitContainer1.Panel1.BackgroundImage = Nothing
        Me.SplitContainer1.Panel1.Controls.Add(Me.panTree)
        Me.SplitContainer1.Panel1.Font = Nothing
        Me.ToolTip1.SetToolTip(Me.SplitContainer1.Panel1, resources.GetString("SplitContainer1.Panel1.ToolTip"))
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.AccessibleDescription = Nothing
        Me.SplitContainer1.Panel2.AccessibleName = Nothing
        resources.ApplyResources(Me.SplitContainer1.Panel2, "SplitContainer1.Panel2")
        Me.SplitContainer1.Panel2.BackgroundImage = Nothing
        Me.SplitContainer1.Panel2.Controls.Add(Me.panProperties)
        Me.SplitContainer1.Panel2.Font = Nothing
        Me.ToolTip1.SetToolTip(Me.SplitContainer1.Panel2, resources.GetString("SplitContainer1.Panel2.ToolTip"))
        Me.ToolTip1.SetToolTip(Me.SplitContainer1, resources.GetString("SplitContainer1.ToolTip"))
        '
        'panTree
        '
        Me.panTree.AccessibleDescription = Nothing
        Me.panTree.AccessibleName = Nothing
        resources.ApplyResources(Me.panTree, "panTree")
        Me.panTree.BackgroundImage = Nothing
        Me.panTree.Controls.Add(Me.UcObjectTree1)
        Me.panTree.Controls.Add(Me.ListBox2)
        Me.panTree.Controls.Add(Me.cboView)
        Me.panTree.Controls.Add(Me.PanelShowPopup)
        Me.panTree.Controls.Add(Me.Panel2)
        Me.panTree.Font = Nothing
        Me.panTree.Name = "panTree"
        Me.ToolTip1.SetToolTip(Me.panTree, resources.GetString("panTree.ToolTip"))
        '
        'UcObjectTree1
        '
        Me.UcObjectTree1.AccessibleDescription = Nothing
        Me.UcObjectTree1.AccessibleName = Nothing
        resources.ApplyResources(Me.UcObjectTree1, "UcObjectTree1")
        Me.UcObjectTree1.BackColor = System.Drawing.SystemColors.Control
        Me.UcObjectTree1.BackgroundImage = Nothing
        Me.UcObjectTree1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.UcObjectTree1.Font = Nothing
        Me.UcObjectTree1.GroupMode = False
        Me.UcObjectTree1.Name = "UcObjectTree1"
        Me.ToolTip1.SetToolTip(Me.UcObjectTree1, resources.GetString("UcObjectTree1.ToolTip"))
        '
        'ListBox2
        '
        Me.ListBox2.AccessibleDescription = Nothing
        Me.ListBox2.AccessibleName = Nothing
        Me.ListBox2.AllowDrop = True
        resources.ApplyResources(Me.ListBox2, "ListBox2")
        Me.ListBox2.BackgroundImage = Nothing
        Me.ListBox2.ContextMenu = Me.ContextMenu1
        Me.ListBox2.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.ToolTip1.SetToolTip(Me.ListBox2, resources.GetString("ListBox2.ToolTip"))
        '
        'ContextMenu1
        '
        resources.ApplyResources(Me.ContextMenu1, "ContextMenu1")
        '
        'cboView
        '
        Me.cboView.AccessibleDescription = Nothing
        Me.cboView.AccessibleName = Nothing
        resources.ApplyResources(Me.cboView, "cboView")
        Me.cboView.BackgroundImage = Nothing
        Me.cboView.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboView.Font = Nothing
        Me.cboView.FormattingEnabled = True
        Me.cboView.Items.AddRange(New Object() {resources.GetString("cboView.Items"), resources.GetString("cboView.Items1")})
        Me.cboView.Name = "cboView"
        Me.ToolTip1.SetToolTip(Me.cboView, resources.GetString("cboView.ToolTip"))
        '
        'PanelShowPopup
        '
        Me.PanelShowPopup.AccessibleDescription = Nothing
        Me.PanelShowPopup.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelShowPopup, "PanelShowPopup")
        Me.PanelShowPopup.BackgroundImage = Nothing
        Me.PanelShowPopup.Controls.Add(Me.ButShowPopup)
        Me.PanelShowPopup.Font = Nothing
        Me.PanelShowPopup.Name = "PanelShowPopup"
        Me.ToolTip1.SetToolTip(Me.PanelShowPopup, resources.GetString("PanelShowPopup.ToolTip"))
        '
        'ButShowPopup
        '
        Me.ButShowPopup.AccessibleDescription = Nothing
        Me.ButShowPopup.AccessibleName = Nothing
        resources.ApplyResources(Me.ButShowPopup, "ButShowPopup")
        Me.ButShowPopup.BackgroundImage = Nothing
        Me.ButShowPopup.Font = Nothing
        Me.ButShowPopup.Name = "ButShowPopup"
        Me.ToolTip1.SetToolTip(Me.ButShowPopup, resources.GetString("ButShowPopup.ToolTip"))
        Me.ButShowPopup.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.AccessibleDescription = Nothing
        Me.Panel2.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Panel2.BackgroundImage = Nothing
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.Panel1)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Font = Nothing
        Me.Panel2.Name = "Panel2"
        Me.ToolTip1.SetToolTip(Me.Panel2, resources.GetString("Panel2.ToolTip"))
        '
        'Panel1
        '
        Me.Panel1.AccessibleDescription = Nothing
        Me.Panel1.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BackgroundImage = Nothing
        Me.Panel1.Controls.Add(Me.lblResetToolbars)
        Me.Panel1.Font = Nothing
        Me.Panel1.Name = "Panel1"
        Me.ToolTip1.SetToolTip(Me.Panel1, resources.GetString("Panel1.ToolTip"))
        '
        'lblResetToolbars
        '
        Me.lblResetToolbars.AccessibleDescription = Nothing
        Me.lblResetToolbars.AccessibleName = Nothing
        resources.ApplyResources(Me.lblResetToolbars, "lblResetToolbars")
        Me.lblResetToolbars.Name = "lblResetToolbars"
        Me.lblResetToolbars.TabStop = True
        Me.ToolTip1.SetToolTip(Me.lblResetToolbars, resources.GetString("lblResetToolbars.ToolTip"))
        '
        'Label2
        '
        Me.Label2.AccessibleDescription = Nothing
        Me.Label2.AccessibleName = Nothing
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        Me.ToolTip1.SetToolTip(Me.Label2, resources.GetString("Label2.ToolTip"))
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = Nothing
        Me.Label1.AccessibleName = Nothing
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        Me.ToolTip1.SetToolTip(Me.Label1, resources.GetString("Label1.ToolTip"))
        '
        'panProperties
        '
        Me.panProperties.AccessibleDescription = Nothing
        Me.panProperties.AccessibleName = Nothing
        resources.ApplyResources(Me.panProperties, "panProperties")
        Me.panProperties.BackgroundImage = Nothing
        Me.panProperties.Controls.Add(Me.ButUStrlTabElemToPopup)
        Me.panProperties.Controls.Add(Me.panTitle)
        Me.panProperties.Font = Nothing
        Me.panProperties.Name = "panProperties"
        Me.ToolTip1.SetToolTip(Me.panProperties, resources.GetString("panProperties.ToolTip"))
        '
        'ButUStrlTabElemToPopup
        '
        Me.ButUStrlTabElemToPopup.AccessibleDescription = Nothing
        Me.ButUStrlTabElemToPopup.AccessibleName = Nothing
        resources.ApplyResources(Me.ButUStrlTabElemToPopup, "ButUStrlTabElemToPopup")
        Me.ButUStrlTabElemToPopup.BackgroundImage = Nothing
        Me.ButUStrlTabElemToPopup.Font = Nothing
        Me.ButUStrlTabElemToPopup.Name = "ButUStrlTabElemToPopup"
        Me.ToolTip1.SetToolTip(Me.ButUStrlTabElemToPopup, resources.GetString("ButUStrlTabElemToPopup.ToolTip"))
        Me.ButUStrlTabElemToPopup.UseVisualStyleBackColor = True
        '
        'panTitle
        '
        Me.panTitle.AccessibleDescription = Nothing
        Me.panTitle.AccessibleName = Nothing
        resources.ApplyResources(Me.panTitle, "panTitle")
        Me.panTitle.BackColor = System.Drawing.SystemColors.Control
        Me.panTitle.BackgroundImage = Nothing
        Me.panTitle.Controls.Add(Me.panTitleInner)
        Me.panTitle.Font = Nothing
        Me.panTitle.Name = "panTitle"
        Me.ToolTip1.SetToolTip(Me.panTitle, resources.GetString("panTitle.ToolTip"))
        '
        'panTitleInner
        '
        Me.panTitleInner.AccessibleDescription = Nothing
        Me.panTitleInner.AccessibleName = Nothing
        resources.ApplyResources(Me.panTitleInner, "panTitleInner")
        Me.panTitleInner.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.panTitleInner.BackgroundImage = Nothing
        Me.panTitleInner.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panTitleInner.Controls.Add(Me.lblTitle)
        Me.panTitleInner.Controls.Add(Me.panTitleButtons)
        Me.panTitleInner.Font = Nothing
        Me.panTitleInner.Name = "panTitleInner"
        Me.ToolTip1.SetToolTip(Me.panTitleInner, resources.GetString("panTitleInner.ToolTip"))
        '
        'lblTitle
        '
        Me.lblTitle.AccessibleDescription = Nothing
        Me.lblTitle.AccessibleName = Nothing
        resources.ApplyResources(Me.lblTitle, "lblTitle")
        Me.lblTitle.Name = "lblTitle"
        Me.ToolTip1.SetToolTip(Me.lblTitle, resources.GetString("lblTitle.ToolTip"))
        '
        'panTitleButtons
        '
        Me.panTitleButtons.AccessibleDescription = Nothing
        Me.panTitleButtons.AccessibleName = Nothing
        resources.ApplyResources(Me.panTitleButtons, "panTitleButtons")
        Me.panTitleButtons.BackgroundImage = Nothing
        Me.panTitleButtons.Controls.Add(Me.butClose)
        Me.panTitleButtons.Controls.Add(Me.butUnpin)
        Me.panTitleButtons.Font = Nothing
        Me.panTitleButtons.Name = "panTitleButtons"
        Me.ToolTip1.SetToolTip(Me.panTitleButtons, resources.GetString("panTitleButtons.ToolTip"))
        '
        'butClose
        '
        Me.butClose.AccessibleDescription = Nothing
        Me.butClose.AccessibleName = Nothing
        resources.ApplyResources(Me.butClose, "butClose")
        Me.butClose.BackgroundImage = Nothing
        Me.butClose.Font = Nothing
        Me.butClose.ImageLocation = Nothing
        Me.butClose.Name = "butClose"
        Me.butClose.TabStop = False
        Me.ToolTip1.SetToolTip(Me.butClose, resources.GetString("butClose.ToolTip"))
        '
        'butUnpin
        '
        Me.butUnpin.AccessibleDescription = Nothing
        Me.butUnpin.AccessibleName = Nothing
        resources.ApplyResources(Me.butUnpin, "butUnpin")
        Me.butUnpin.BackgroundImage = Nothing
        Me.butUnpin.Font = Nothing
        Me.butUnpin.ImageLocation = Nothing
        Me.butUnpin.Name = "butUnpin"
        Me.butUnpin.TabStop = False
        Me.ToolTip1.SetToolTip(Me.butUnpin, resources.GetString("butUnpin.ToolTip"))
        '
        'ImageUtilList
        '
        Me.ImageUtilList.ImageStream = CType(resources.GetObject("ImageUtilList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageUtilList.TransparentColor = System.Drawing.Color.Fuchsia
        Me.ImageUtilList.Images.SetKeyName(0, "")
        Me.ImageUtilList.Images.SetKeyName(1, "")
        Me.ImageUtilList.Images.SetKeyName(2, "")
        Me.ImageUtilList.Images.SetKeyName(3, "")
        Me.ImageUtilList.Images.SetKeyName(4, "")
        Me.ImageUtilList.Images.SetKeyName(5, "")
        Me.ImageUtilList.Images.SetKeyName(6, "")
        '
        'ImageListPG
        '
        Me.ImageListPG.ImageStream = CType(resources.GetObject("ImageListPG.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListPG.TransparentColor = System.Drawing.Color.Magenta
        Me.ImageListPG.Images.SetKeyName(0, "")
        Me.ImageListPG.Images.SetKeyName(1, "")
        Me.ImageListPG.Images.SetKeyName(2, "")
        Me.ImageListPG.Images.SetKeyName(3, "")
        '
        'TimerClickDown
        '
        Me.TimerClickDown.Interval = 50
        '
        'ImageListStyleThumbs
        '
        Me.ImageListStyleThumbs.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        resources.ApplyResources(Me.ImageListStyleThumbs, "ImageListStyleThumbs")
        Me.ImageListStyleThumbs.TransparentColor = System.Drawing.Color.Transparent
        '
        'ImageListOeilCadenas
        '
        Me.ImageListOeilCadenas.ImageStream = CType(resources.GetObject("ImageListOeilCadenas.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListOeilCadenas.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListOeilCadenas.Images.SetKeyName(0, "")
        Me.ImageListOeilCadenas.Images.SetKeyName(1, "")
        Me.ImageListOeilCadenas.Images.SetKeyName(2, "")
        Me.ImageListOeilCadenas.Images.SetKeyName(3, "")
        '
        'ImageListPlusMoins
        '
        Me.ImageListPlusMoins.ImageStream = CType(resources.GetObject("ImageListPlusMoins.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListPlusMoins.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListPlusMoins.Images.SetKeyName(0, "")
        Me.ImageListPlusMoins.Images.SetKeyName(1, "")
        '
        'FormListElements
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.SplitContainer1)
        Me.Icon = Nothing
        Me.MaximizeBox = False
        Me.Name = "FormListElements"
        Me.ShowInTaskbar = False
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.TopMost = True
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.panTree.ResumeLayout(False)
        Me.PanelShowPopup.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.panProperties.ResumeLayout(False)
        Me.panTitle.ResumeLayout(False)
        Me.panTitleInner.ResumeLayout(False)
        Me.panTitleInner.PerformLayout()
        Me.panTitleButtons.ResumeLayout(False)
        CType(Me.butClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.butUnpin, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
