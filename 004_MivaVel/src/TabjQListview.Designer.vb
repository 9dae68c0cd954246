<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TabjQListview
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TabjQListview))
        Me.txtCaption = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.CheckRoundedCorners = New System.Windows.Forms.CheckBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ImageListPicto = New System.Windows.Forms.ImageList(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.panScroller = New System.Windows.Forms.Panel()
        Me.UcItemEditor1 = New MivaVel.UCItemEditor()
        Me.panProps = New System.Windows.Forms.Panel()
        Me.CheckImgVisible = New System.Windows.Forms.CheckBox()
        Me.UCjQueryIcon1 = New RalreRel.UCjQueryIcon()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.ImagePanel = New System.Windows.Forms.Panel()
        Me.txtFilename = New LMUtilRes9.LMPathBox()
        Me.butFNSelUp = New System.Windows.Forms.Button()
        Me.PanelSplit = New System.Windows.Forms.Panel()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.butLinkRightDelete = New System.Windows.Forms.Button()
        Me.ImageUtilList = New System.Windows.Forms.ImageList(Me.components)
        Me.txtLinkRight = New System.Windows.Forms.TextBox()
        Me.butLinkRight = New System.Windows.Forms.Button()
        Me.butLinkLeftDelete = New System.Windows.Forms.Button()
        Me.PanelBubbleCount = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtBubbleCount = New System.Windows.Forms.TextBox()
        Me.CheckBubbleVisible = New System.Windows.Forms.CheckBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtLinkLeft = New System.Windows.Forms.TextBox()
        Me.butLinkLeft = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.ButPrjH1 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label6 = New Elegant.Ui.Label()
        Me.CheckSplit = New System.Windows.Forms.CheckBox()
        Me.UCStyleCSS1 = New RalreRel.UCLibColorCombo()
        Me.Label7 = New Elegant.Ui.Label()
        Me.CheckAutoCats = New System.Windows.Forms.CheckBox()
        Me.txtSearchQ = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.UCStyleCSS2 = New RalreRel.UCLibColorCombo()
        Me.CheckNumberedItems = New System.Windows.Forms.CheckBox()
        Me.CheckAutoBubbles = New System.Windows.Forms.CheckBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.LmShadowLine2 = New LMUtilRes9.LMShadowLine()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.LmShadowLine1 = New LMUtilRes9.LMShadowLine()
        Me.CheckSearch = New System.Windows.Forms.CheckBox()
        Me.LmShadowLine5 = New LMUtilRes9.LMShadowLine()
        Me.UcManageNameAndAlt1 = New RalreRel.UCManageNameAndAlt()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.panScroller.SuspendLayout()
        Me.panProps.SuspendLayout()
        Me.ImagePanel.SuspendLayout()
        Me.PanelSplit.SuspendLayout()
        Me.PanelBubbleCount.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtCaption
        '
        resources.ApplyResources(Me.txtCaption, "txtCaption")
        Me.txtCaption.Name = "txtCaption"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'CheckRoundedCorners
        '
        resources.ApplyResources(Me.CheckRoundedCorners, "CheckRoundedCorners")
        Me.CheckRoundedCorners.Name = "CheckRoundedCorners"
        Me.CheckRoundedCorners.UseVisualStyleBackColor = True
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'ImageListPicto
        '
        Me.ImageListPicto.ImageStream = CType(resources.GetObject("ImageListPicto.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListPicto.TransparentColor = System.Drawing.Color.Magenta
        Me.ImageListPicto.Images.SetKeyName(0, "none.png")
        Me.ImageListPicto.Images.SetKeyName(1, "arrow-l.png")
        Me.ImageListPicto.Images.SetKeyName(2, "arrow-r.png")
        Me.ImageListPicto.Images.SetKeyName(3, "arrow-u.png")
        Me.ImageListPicto.Images.SetKeyName(4, "arrow-d.png")
        Me.ImageListPicto.Images.SetKeyName(5, "delete.png")
        Me.ImageListPicto.Images.SetKeyName(6, "plus.png")
        Me.ImageListPicto.Images.SetKeyName(7, "minus.png")
        Me.ImageListPicto.Images.SetKeyName(8, "check.png")
        Me.ImageListPicto.Images.SetKeyName(9, "gear.png")
        Me.ImageListPicto.Images.SetKeyName(10, "refresh.png")
        Me.ImageListPicto.Images.SetKeyName(11, "foward.png")
        Me.ImageListPicto.Images.SetKeyName(12, "back.png")
        Me.ImageListPicto.Images.SetKeyName(13, "grid.png")
        Me.ImageListPicto.Images.SetKeyName(14, "star.png")
        Me.ImageListPicto.Images.SetKeyName(15, "alert.png")
        Me.ImageListPicto.Images.SetKeyName(16, "info.png")
        Me.ImageListPicto.Images.SetKeyName(17, "home.png")
        Me.ImageListPicto.Images.SetKeyName(18, "search.png")
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.TabPage1.Controls.Add(Me.panScroller)
        Me.TabPage1.Controls.Add(Me.panProps)
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'panScroller
        '
        resources.ApplyResources(Me.panScroller, "panScroller")
        Me.panScroller.BackColor = System.Drawing.Color.White
        Me.panScroller.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panScroller.Controls.Add(Me.UcItemEditor1)
        Me.panScroller.Name = "panScroller"
        '
        'UcItemEditor1
        '
        resources.ApplyResources(Me.UcItemEditor1, "UcItemEditor1")
        Me.UcItemEditor1.Name = "UcItemEditor1"
        '
        'panProps
        '
        Me.panProps.Controls.Add(Me.CheckImgVisible)
        Me.panProps.Controls.Add(Me.UCjQueryIcon1)
        Me.panProps.Controls.Add(Me.Label15)
        Me.panProps.Controls.Add(Me.ImagePanel)
        Me.panProps.Controls.Add(Me.PanelSplit)
        Me.panProps.Controls.Add(Me.butLinkLeftDelete)
        Me.panProps.Controls.Add(Me.PanelBubbleCount)
        Me.panProps.Controls.Add(Me.txtCaption)
        Me.panProps.Controls.Add(Me.CheckBubbleVisible)
        Me.panProps.Controls.Add(Me.Label5)
        Me.panProps.Controls.Add(Me.Label12)
        Me.panProps.Controls.Add(Me.Label8)
        Me.panProps.Controls.Add(Me.txtLinkLeft)
        Me.panProps.Controls.Add(Me.butLinkLeft)
        resources.ApplyResources(Me.panProps, "panProps")
        Me.panProps.Name = "panProps"
        '
        'CheckImgVisible
        '
        resources.ApplyResources(Me.CheckImgVisible, "CheckImgVisible")
        Me.CheckImgVisible.Name = "CheckImgVisible"
        Me.CheckImgVisible.UseVisualStyleBackColor = True
        '
        'UCjQueryIcon1
        '
        Me.UCjQueryIcon1.Label = "Icône:"
        resources.ApplyResources(Me.UCjQueryIcon1, "UCjQueryIcon1")
        Me.UCjQueryIcon1.Name = "UCjQueryIcon1"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'ImagePanel
        '
        Me.ImagePanel.Controls.Add(Me.txtFilename)
        Me.ImagePanel.Controls.Add(Me.butFNSelUp)
        resources.ApplyResources(Me.ImagePanel, "ImagePanel")
        Me.ImagePanel.Name = "ImagePanel"
        '
        'txtFilename
        '
        resources.ApplyResources(Me.txtFilename, "txtFilename")
        Me.txtFilename.Name = "txtFilename"
        '
        'butFNSelUp
        '
        resources.ApplyResources(Me.butFNSelUp, "butFNSelUp")
        Me.butFNSelUp.Name = "butFNSelUp"
        '
        'PanelSplit
        '
        Me.PanelSplit.Controls.Add(Me.Label14)
        Me.PanelSplit.Controls.Add(Me.butLinkRightDelete)
        Me.PanelSplit.Controls.Add(Me.txtLinkRight)
        Me.PanelSplit.Controls.Add(Me.butLinkRight)
        resources.ApplyResources(Me.PanelSplit, "PanelSplit")
        Me.PanelSplit.Name = "PanelSplit"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'butLinkRightDelete
        '
        resources.ApplyResources(Me.butLinkRightDelete, "butLinkRightDelete")
        Me.butLinkRightDelete.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.butLinkRightDelete.ImageList = Me.ImageUtilList
        Me.butLinkRightDelete.Name = "butLinkRightDelete"
        Me.butLinkRightDelete.UseVisualStyleBackColor = True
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
        Me.ImageUtilList.Images.SetKeyName(6, "pencil.bmp")
        '
        'txtLinkRight
        '
        resources.ApplyResources(Me.txtLinkRight, "txtLinkRight")
        Me.txtLinkRight.Name = "txtLinkRight"
        Me.txtLinkRight.ReadOnly = True
        '
        'butLinkRight
        '
        resources.ApplyResources(Me.butLinkRight, "butLinkRight")
        Me.butLinkRight.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.butLinkRight.ImageList = Me.ImageUtilList
        Me.butLinkRight.Name = "butLinkRight"
        Me.butLinkRight.UseVisualStyleBackColor = True
        '
        'butLinkLeftDelete
        '
        resources.ApplyResources(Me.butLinkLeftDelete, "butLinkLeftDelete")
        Me.butLinkLeftDelete.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.butLinkLeftDelete.ImageList = Me.ImageUtilList
        Me.butLinkLeftDelete.Name = "butLinkLeftDelete"
        Me.butLinkLeftDelete.UseVisualStyleBackColor = True
        '
        'PanelBubbleCount
        '
        Me.PanelBubbleCount.Controls.Add(Me.Label10)
        Me.PanelBubbleCount.Controls.Add(Me.txtBubbleCount)
        resources.ApplyResources(Me.PanelBubbleCount, "PanelBubbleCount")
        Me.PanelBubbleCount.Name = "PanelBubbleCount"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'txtBubbleCount
        '
        resources.ApplyResources(Me.txtBubbleCount, "txtBubbleCount")
        Me.txtBubbleCount.Name = "txtBubbleCount"
        '
        'CheckBubbleVisible
        '
        resources.ApplyResources(Me.CheckBubbleVisible, "CheckBubbleVisible")
        Me.CheckBubbleVisible.Name = "CheckBubbleVisible"
        Me.CheckBubbleVisible.UseVisualStyleBackColor = True
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'txtLinkLeft
        '
        resources.ApplyResources(Me.txtLinkLeft, "txtLinkLeft")
        Me.txtLinkLeft.Name = "txtLinkLeft"
        Me.txtLinkLeft.ReadOnly = True
        '
        'butLinkLeft
        '
        resources.ApplyResources(Me.butLinkLeft, "butLinkLeft")
        Me.butLinkLeft.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.butLinkLeft.ImageList = Me.ImageUtilList
        Me.butLinkLeft.Name = "butLinkLeft"
        Me.butLinkLeft.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.Transparent
        Me.TabPage2.Controls.Add(Me.ButPrjH1)
        Me.TabPage2.Controls.Add(Me.Button1)
        Me.TabPage2.Controls.Add(Me.Label6)
        Me.TabPage2.Controls.Add(Me.CheckSplit)
        Me.TabPage2.Controls.Add(Me.UCStyleCSS1)
        Me.TabPage2.Controls.Add(Me.Label7)
        Me.TabPage2.Controls.Add(Me.CheckAutoCats)
        Me.TabPage2.Controls.Add(Me.txtSearchQ)
        Me.TabPage2.Controls.Add(Me.Label13)
        Me.TabPage2.Controls.Add(Me.UCStyleCSS2)
        Me.TabPage2.Controls.Add(Me.CheckNumberedItems)
        Me.TabPage2.Controls.Add(Me.CheckAutoBubbles)
        Me.TabPage2.Controls.Add(Me.Label9)
        Me.TabPage2.Controls.Add(Me.LmShadowLine2)
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Controls.Add(Me.LmShadowLine1)
        Me.TabPage2.Controls.Add(Me.CheckSearch)
        Me.TabPage2.Controls.Add(Me.CheckRoundedCorners)
        Me.TabPage2.Controls.Add(Me.Label1)
        Me.TabPage2.Controls.Add(Me.LmShadowLine5)
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'ButPrjH1
        '
        resources.ApplyResources(Me.ButPrjH1, "ButPrjH1")
        Me.ButPrjH1.ImageList = Me.ImageUtilList
        Me.ButPrjH1.Name = "ButPrjH1"
        Me.ButPrjH1.UseVisualStyleBackColor = True
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.ImageList = Me.ImageUtilList
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'CheckSplit
        '
        resources.ApplyResources(Me.CheckSplit, "CheckSplit")
        Me.CheckSplit.Name = "CheckSplit"
        Me.CheckSplit.UseVisualStyleBackColor = True
        '
        'UCStyleCSS1
        '
        Me.UCStyleCSS1.CheckBoxTrans = False
        Me.UCStyleCSS1.ComboOffsetX = 64
        Me.UCStyleCSS1.Couleur = "GlobalColor1"
        resources.ApplyResources(Me.UCStyleCSS1, "UCStyleCSS1")
        Me.UCStyleCSS1.HideTrans = False
        Me.UCStyleCSS1.LabelOffsetX = 0
        Me.UCStyleCSS1.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.UCStyleCSS1.MinimumSize = New System.Drawing.Size(20, 22)
        Me.UCStyleCSS1.Name = "UCStyleCSS1"
        Me.UCStyleCSS1.NoPalette = False
        Me.UCStyleCSS1.TransText = Nothing
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'CheckAutoCats
        '
        resources.ApplyResources(Me.CheckAutoCats, "CheckAutoCats")
        Me.CheckAutoCats.Name = "CheckAutoCats"
        Me.CheckAutoCats.UseVisualStyleBackColor = True
        '
        'txtSearchQ
        '
        resources.ApplyResources(Me.txtSearchQ, "txtSearchQ")
        Me.txtSearchQ.Name = "txtSearchQ"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'UCStyleCSS2
        '
        Me.UCStyleCSS2.CheckBoxTrans = False
        Me.UCStyleCSS2.ComboOffsetX = 64
        Me.UCStyleCSS2.Couleur = "GlobalColor1"
        resources.ApplyResources(Me.UCStyleCSS2, "UCStyleCSS2")
        Me.UCStyleCSS2.HideTrans = False
        Me.UCStyleCSS2.LabelOffsetX = 0
        Me.UCStyleCSS2.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.UCStyleCSS2.MinimumSize = New System.Drawing.Size(20, 22)
        Me.UCStyleCSS2.Name = "UCStyleCSS2"
        Me.UCStyleCSS2.NoPalette = False
        Me.UCStyleCSS2.TransText = Nothing
        '
        'CheckNumberedItems
        '
        resources.ApplyResources(Me.CheckNumberedItems, "CheckNumberedItems")
        Me.CheckNumberedItems.Name = "CheckNumberedItems"
        Me.CheckNumberedItems.UseVisualStyleBackColor = True
        '
        'CheckAutoBubbles
        '
        resources.ApplyResources(Me.CheckAutoBubbles, "CheckAutoBubbles")
        Me.CheckAutoBubbles.Name = "CheckAutoBubbles"
        Me.CheckAutoBubbles.UseVisualStyleBackColor = True
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'LmShadowLine2
        '
        resources.ApplyResources(Me.LmShadowLine2, "LmShadowLine2")
        Me.LmShadowLine2.Name = "LmShadowLine2"
        Me.LmShadowLine2.TabStop = False
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'LmShadowLine1
        '
        resources.ApplyResources(Me.LmShadowLine1, "LmShadowLine1")
        Me.LmShadowLine1.Name = "LmShadowLine1"
        Me.LmShadowLine1.TabStop = False
        '
        'CheckSearch
        '
        resources.ApplyResources(Me.CheckSearch, "CheckSearch")
        Me.CheckSearch.Name = "CheckSearch"
        Me.CheckSearch.UseVisualStyleBackColor = True
        '
        'LmShadowLine5
        '
        resources.ApplyResources(Me.LmShadowLine5, "LmShadowLine5")
        Me.LmShadowLine5.Name = "LmShadowLine5"
        Me.LmShadowLine5.TabStop = False
        '
        'UcManageNameAndAlt1
        '
        resources.ApplyResources(Me.UcManageNameAndAlt1, "UcManageNameAndAlt1")
        Me.UcManageNameAndAlt1.Name = "UcManageNameAndAlt1"
        '
        'TabjQListview
        '
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.UcManageNameAndAlt1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label11)
        resources.ApplyResources(Me, "$this")
        Me.Name = "TabjQListview"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.panScroller.ResumeLayout(False)
        Me.panProps.ResumeLayout(False)
        Me.panProps.PerformLayout()
        Me.ImagePanel.ResumeLayout(False)
        Me.PanelSplit.ResumeLayout(False)
        Me.PanelSplit.PerformLayout()
        Me.PanelBubbleCount.ResumeLayout(False)
        Me.PanelBubbleCount.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CheckRoundedCorners As System.Windows.Forms.CheckBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ImageListPicto As System.Windows.Forms.ImageList
    Friend WithEvents UcManageNameAndAlt1 As RalreRel.UCManageNameAndAlt
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents UcItemEditor1 As MivaVel.UCItemEditor
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtCaption As System.Windows.Forms.TextBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents CheckSearch As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents LmShadowLine1 As LMUtilRes9.LMShadowLine
    Friend WithEvents LmShadowLine5 As LMUtilRes9.LMShadowLine
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents butLinkLeft As System.Windows.Forms.Button
    Friend WithEvents txtLinkLeft As System.Windows.Forms.TextBox
    Friend WithEvents CheckAutoBubbles As System.Windows.Forms.CheckBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents LmShadowLine2 As LMUtilRes9.LMShadowLine
    Friend WithEvents ImageUtilList As System.Windows.Forms.ImageList
    Friend WithEvents txtBubbleCount As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtSearchQ As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents CheckNumberedItems As System.Windows.Forms.CheckBox
    Friend WithEvents CheckSplit As System.Windows.Forms.CheckBox
    Friend WithEvents CheckAutoCats As System.Windows.Forms.CheckBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents butLinkRight As System.Windows.Forms.Button
    Friend WithEvents txtLinkRight As System.Windows.Forms.TextBox
    Friend WithEvents panProps As System.Windows.Forms.Panel
    Friend WithEvents panScroller As System.Windows.Forms.Panel
    Friend WithEvents CheckBubbleVisible As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents UCjQueryIcon1 As RalreRel.UCjQueryIcon
    Friend WithEvents PanelBubbleCount As System.Windows.Forms.Panel
    Friend WithEvents butLinkRightDelete As System.Windows.Forms.Button
    Friend WithEvents butLinkLeftDelete As System.Windows.Forms.Button
    Friend WithEvents PanelSplit As System.Windows.Forms.Panel
  Public WithEvents UCStyleCSS1 As RalreRel.UCLibColorCombo
  Public WithEvents UCStyleCSS2 As RalreRel.UCLibColorCombo
  Friend WithEvents Label6 As Elegant.Ui.Label
  Friend WithEvents ButPrjH1 As System.Windows.Forms.Button
  Friend WithEvents Label7 As Elegant.Ui.Label
  Friend WithEvents Button1 As System.Windows.Forms.Button
  Friend WithEvents Label15 As System.Windows.Forms.Label
  Friend WithEvents ImagePanel As System.Windows.Forms.Panel
  Friend WithEvents txtFilename As LMUtilRes9.LMPathBox
  Friend WithEvents butFNSelUp As System.Windows.Forms.Button
  Friend WithEvents CheckImgVisible As System.Windows.Forms.CheckBox
  Friend WithEvents Label3 As System.Windows.Forms.Label

End Class
