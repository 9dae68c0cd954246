Partial Public Class TabBox
    Inherits System.Windows.Forms.UserControl

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtFilename As LMUtilRes9.LMPathBox
    Friend WithEvents butFNSelUp As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ButDelete As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents LmShadowLine1 As LMUtilRes9.LMShadowLine
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents LmShadowLine4 As LMUtilRes9.LMShadowLine
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents LmShadowLine2 As LMUtilRes9.LMShadowLine
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents chkShadow As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbShape As System.Windows.Forms.ComboBox
    Public WithEvents UcLibBorderColor As RalreRel.UCLibColorCombo
    Friend WithEvents txtBorderThickness As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Public WithEvents UcLibShadowColor As RalreRel.UCLibColorCombo
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtShadowBlur As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtElevation As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtLightAngle As System.Windows.Forms.TextBox
    Public WithEvents UcLibBodyGradientColor2 As RalreRel.UCLibColorCombo
    Public WithEvents UcLibBodyGradientColor1 As RalreRel.UCLibColorCombo
    Friend WithEvents cbBodyGradientStyle As System.Windows.Forms.ComboBox
    Friend WithEvents LabelRoundess As System.Windows.Forms.Label
    Friend WithEvents txtCornerRoundness As System.Windows.Forms.TextBox
    Friend WithEvents PanelHeader As System.Windows.Forms.Panel
    Public WithEvents UcLibHeaderGradientColor2 As RalreRel.UCLibColorCombo
    Public WithEvents UcLibHeaderGradientColor1 As RalreRel.UCLibColorCombo
    Friend WithEvents cbHeaderGradientStyle As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chbHeader As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtHeaderHeight As System.Windows.Forms.TextBox
    Friend WithEvents chbFooter As System.Windows.Forms.CheckBox
    Friend WithEvents PanelFooter As System.Windows.Forms.Panel
    Friend WithEvents txtFooterHeight As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents UcLibFooterGradientColor2 As RalreRel.UCLibColorCombo
    Friend WithEvents cbFooterGradientStyle As System.Windows.Forms.ComboBox
    Public WithEvents UcLibFooterGradientColor1 As RalreRel.UCLibColorCombo
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents PanelSetting As System.Windows.Forms.Panel
    Friend WithEvents ImageUtilList As System.Windows.Forms.ImageList
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TabBox))
        Me.PanelSetting = New System.Windows.Forms.Panel
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.chbHeader = New System.Windows.Forms.CheckBox
        Me.PanelHeader = New System.Windows.Forms.Panel
        Me.txtHeaderHeight = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.UcLibHeaderGradientColor2 = New RalreRel.UCLibColorCombo
        Me.cbHeaderGradientStyle = New System.Windows.Forms.ComboBox
        Me.UcLibHeaderGradientColor1 = New RalreRel.UCLibColorCombo
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.chbFooter = New System.Windows.Forms.CheckBox
        Me.PanelFooter = New System.Windows.Forms.Panel
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtFooterHeight = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.UcLibFooterGradientColor2 = New RalreRel.UCLibColorCombo
        Me.cbFooterGradientStyle = New System.Windows.Forms.ComboBox
        Me.UcLibFooterGradientColor1 = New RalreRel.UCLibColorCombo
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.txtShadowBlur = New System.Windows.Forms.TextBox
        Me.txtLightAngle = New System.Windows.Forms.TextBox
        Me.UcLibShadowColor = New RalreRel.UCLibColorCombo
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtElevation = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.chkShadow = New System.Windows.Forms.CheckBox
        Me.txtCornerRoundness = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.LabelRoundess = New System.Windows.Forms.Label
        Me.LmShadowLine2 = New LMUtilRes9.LMShadowLine
        Me.butFNSelUp = New System.Windows.Forms.Button
        Me.ImageUtilList = New System.Windows.Forms.ImageList(Me.components)
        Me.Label8 = New System.Windows.Forms.Label
        Me.LmShadowLine1 = New LMUtilRes9.LMShadowLine
        Me.UcLibBorderColor = New RalreRel.UCLibColorCombo
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtFilename = New LMUtilRes9.LMPathBox
        Me.LmShadowLine4 = New LMUtilRes9.LMShadowLine
        Me.UcLibBodyGradientColor2 = New RalreRel.UCLibColorCombo
        Me.ButDelete = New System.Windows.Forms.Button
        Me.txtBorderThickness = New System.Windows.Forms.TextBox
        Me.UcLibBodyGradientColor1 = New RalreRel.UCLibColorCombo
        Me.cbBodyGradientStyle = New System.Windows.Forms.ComboBox
        Me.cbShape = New System.Windows.Forms.ComboBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PanelSetting.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.PanelHeader.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.PanelFooter.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelSetting
        '
        Me.PanelSetting.AccessibleDescription = Nothing
        Me.PanelSetting.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelSetting, "PanelSetting")
        Me.PanelSetting.BackgroundImage = Nothing
        Me.PanelSetting.Controls.Add(Me.TabControl1)
        Me.PanelSetting.Controls.Add(Me.Panel1)
        Me.PanelSetting.Controls.Add(Me.Label15)
        Me.PanelSetting.Controls.Add(Me.chkShadow)
        Me.PanelSetting.Controls.Add(Me.txtCornerRoundness)
        Me.PanelSetting.Controls.Add(Me.Label11)
        Me.PanelSetting.Controls.Add(Me.LabelRoundess)
        Me.PanelSetting.Controls.Add(Me.LmShadowLine2)
        Me.PanelSetting.Controls.Add(Me.butFNSelUp)
        Me.PanelSetting.Controls.Add(Me.Label8)
        Me.PanelSetting.Controls.Add(Me.LmShadowLine1)
        Me.PanelSetting.Controls.Add(Me.UcLibBorderColor)
        Me.PanelSetting.Controls.Add(Me.Label14)
        Me.PanelSetting.Controls.Add(Me.txtFilename)
        Me.PanelSetting.Controls.Add(Me.LmShadowLine4)
        Me.PanelSetting.Controls.Add(Me.UcLibBodyGradientColor2)
        Me.PanelSetting.Controls.Add(Me.ButDelete)
        Me.PanelSetting.Controls.Add(Me.txtBorderThickness)
        Me.PanelSetting.Controls.Add(Me.UcLibBodyGradientColor1)
        Me.PanelSetting.Controls.Add(Me.cbBodyGradientStyle)
        Me.PanelSetting.Controls.Add(Me.cbShape)
        Me.PanelSetting.Controls.Add(Me.Label20)
        Me.PanelSetting.Controls.Add(Me.Label1)
        Me.PanelSetting.Controls.Add(Me.Label7)
        Me.PanelSetting.Font = Nothing
        Me.PanelSetting.Name = "PanelSetting"
        Me.ToolTip1.SetToolTip(Me.PanelSetting, resources.GetString("PanelSetting.ToolTip"))
        '
        'TabControl1
        '
        Me.TabControl1.AccessibleDescription = Nothing
        Me.TabControl1.AccessibleName = Nothing
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.BackgroundImage = Nothing
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.ToolTip1.SetToolTip(Me.TabControl1, resources.GetString("TabControl1.ToolTip"))
        '
        'TabPage1
        '
        Me.TabPage1.AccessibleDescription = Nothing
        Me.TabPage1.AccessibleName = Nothing
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.BackColor = System.Drawing.Color.Transparent
        Me.TabPage1.BackgroundImage = Nothing
        Me.TabPage1.Controls.Add(Me.chbHeader)
        Me.TabPage1.Controls.Add(Me.PanelHeader)
        Me.TabPage1.Font = Nothing
        Me.TabPage1.Name = "TabPage1"
        Me.ToolTip1.SetToolTip(Me.TabPage1, resources.GetString("TabPage1.ToolTip"))
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'chbHeader
        '
        Me.chbHeader.AccessibleDescription = Nothing
        Me.chbHeader.AccessibleName = Nothing
        resources.ApplyResources(Me.chbHeader, "chbHeader")
        Me.chbHeader.BackgroundImage = Nothing
        Me.chbHeader.Font = Nothing
        Me.chbHeader.Name = "chbHeader"
        Me.ToolTip1.SetToolTip(Me.chbHeader, resources.GetString("chbHeader.ToolTip"))
        Me.chbHeader.UseVisualStyleBackColor = True
        '
        'PanelHeader
        '
        Me.PanelHeader.AccessibleDescription = Nothing
        Me.PanelHeader.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelHeader, "PanelHeader")
        Me.PanelHeader.BackgroundImage = Nothing
        Me.PanelHeader.Controls.Add(Me.txtHeaderHeight)
        Me.PanelHeader.Controls.Add(Me.Label3)
        Me.PanelHeader.Controls.Add(Me.Label2)
        Me.PanelHeader.Controls.Add(Me.UcLibHeaderGradientColor2)
        Me.PanelHeader.Controls.Add(Me.cbHeaderGradientStyle)
        Me.PanelHeader.Controls.Add(Me.UcLibHeaderGradientColor1)
        Me.PanelHeader.Font = Nothing
        Me.PanelHeader.Name = "PanelHeader"
        Me.ToolTip1.SetToolTip(Me.PanelHeader, resources.GetString("PanelHeader.ToolTip"))
        '
        'txtHeaderHeight
        '
        Me.txtHeaderHeight.AccessibleDescription = Nothing
        Me.txtHeaderHeight.AccessibleName = Nothing
        resources.ApplyResources(Me.txtHeaderHeight, "txtHeaderHeight")
        Me.txtHeaderHeight.BackgroundImage = Nothing
        Me.txtHeaderHeight.Font = Nothing
        Me.txtHeaderHeight.Name = "txtHeaderHeight"
        Me.ToolTip1.SetToolTip(Me.txtHeaderHeight, resources.GetString("txtHeaderHeight.ToolTip"))
        '
        'Label3
        '
        Me.Label3.AccessibleDescription = Nothing
        Me.Label3.AccessibleName = Nothing
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Font = Nothing
        Me.Label3.Name = "Label3"
        Me.ToolTip1.SetToolTip(Me.Label3, resources.GetString("Label3.ToolTip"))
        '
        'Label2
        '
        Me.Label2.AccessibleDescription = Nothing
        Me.Label2.AccessibleName = Nothing
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Font = Nothing
        Me.Label2.Name = "Label2"
        Me.ToolTip1.SetToolTip(Me.Label2, resources.GetString("Label2.ToolTip"))
        '
        'UcLibHeaderGradientColor2
        '
        Me.UcLibHeaderGradientColor2.AccessibleDescription = Nothing
        Me.UcLibHeaderGradientColor2.AccessibleName = Nothing
        resources.ApplyResources(Me.UcLibHeaderGradientColor2, "UcLibHeaderGradientColor2")
        Me.UcLibHeaderGradientColor2.BackgroundImage = Nothing
        Me.UcLibHeaderGradientColor2.CheckBoxTrans = False
        Me.UcLibHeaderGradientColor2.ComboOffsetX = 64
        Me.UcLibHeaderGradientColor2.Couleur = "GlobalColor1"
        Me.UcLibHeaderGradientColor2.HideTrans = False
        Me.UcLibHeaderGradientColor2.LabelOffsetX = 0
        Me.UcLibHeaderGradientColor2.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.UcLibHeaderGradientColor2.MinimumSize = New System.Drawing.Size(20, 22)
        Me.UcLibHeaderGradientColor2.Name = "UcLibHeaderGradientColor2"
        Me.UcLibHeaderGradientColor2.NoPalette = False
        Me.ToolTip1.SetToolTip(Me.UcLibHeaderGradientColor2, resources.GetString("UcLibHeaderGradientColor2.ToolTip"))
        Me.UcLibHeaderGradientColor2.TransText = Nothing
        '
        'cbHeaderGradientStyle
        '
        Me.cbHeaderGradientStyle.AccessibleDescription = Nothing
        Me.cbHeaderGradientStyle.AccessibleName = Nothing
        resources.ApplyResources(Me.cbHeaderGradientStyle, "cbHeaderGradientStyle")
        Me.cbHeaderGradientStyle.BackgroundImage = Nothing
        Me.cbHeaderGradientStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbHeaderGradientStyle.Font = Nothing
        Me.cbHeaderGradientStyle.FormattingEnabled = True
        Me.cbHeaderGradientStyle.Items.AddRange(New Object() {resources.GetString("cbHeaderGradientStyle.Items"), resources.GetString("cbHeaderGradientStyle.Items1"), resources.GetString("cbHeaderGradientStyle.Items2"), resources.GetString("cbHeaderGradientStyle.Items3"), resources.GetString("cbHeaderGradientStyle.Items4"), resources.GetString("cbHeaderGradientStyle.Items5")})
        Me.cbHeaderGradientStyle.Name = "cbHeaderGradientStyle"
        Me.ToolTip1.SetToolTip(Me.cbHeaderGradientStyle, resources.GetString("cbHeaderGradientStyle.ToolTip"))
        '
        'UcLibHeaderGradientColor1
        '
        Me.UcLibHeaderGradientColor1.AccessibleDescription = Nothing
        Me.UcLibHeaderGradientColor1.AccessibleName = Nothing
        resources.ApplyResources(Me.UcLibHeaderGradientColor1, "UcLibHeaderGradientColor1")
        Me.UcLibHeaderGradientColor1.BackgroundImage = Nothing
        Me.UcLibHeaderGradientColor1.CheckBoxTrans = False
        Me.UcLibHeaderGradientColor1.ComboOffsetX = 64
        Me.UcLibHeaderGradientColor1.Couleur = "GlobalColor1"
        Me.UcLibHeaderGradientColor1.HideTrans = False
        Me.UcLibHeaderGradientColor1.LabelOffsetX = 0
        Me.UcLibHeaderGradientColor1.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.UcLibHeaderGradientColor1.MinimumSize = New System.Drawing.Size(20, 22)
        Me.UcLibHeaderGradientColor1.Name = "UcLibHeaderGradientColor1"
        Me.UcLibHeaderGradientColor1.NoPalette = False
        Me.ToolTip1.SetToolTip(Me.UcLibHeaderGradientColor1, resources.GetString("UcLibHeaderGradientColor1.ToolTip"))
        Me.UcLibHeaderGradientColor1.TransText = Nothing
        '
        'TabPage2
        '
        Me.TabPage2.AccessibleDescription = Nothing
        Me.TabPage2.AccessibleName = Nothing
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.BackColor = System.Drawing.Color.Transparent
        Me.TabPage2.BackgroundImage = Nothing
        Me.TabPage2.Controls.Add(Me.chbFooter)
        Me.TabPage2.Controls.Add(Me.PanelFooter)
        Me.TabPage2.Font = Nothing
        Me.TabPage2.Name = "TabPage2"
        Me.ToolTip1.SetToolTip(Me.TabPage2, resources.GetString("TabPage2.ToolTip"))
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'chbFooter
        '
        Me.chbFooter.AccessibleDescription = Nothing
        Me.chbFooter.AccessibleName = Nothing
        resources.ApplyResources(Me.chbFooter, "chbFooter")
        Me.chbFooter.BackgroundImage = Nothing
        Me.chbFooter.Font = Nothing
        Me.chbFooter.Name = "chbFooter"
        Me.ToolTip1.SetToolTip(Me.chbFooter, resources.GetString("chbFooter.ToolTip"))
        Me.chbFooter.UseVisualStyleBackColor = True
        '
        'PanelFooter
        '
        Me.PanelFooter.AccessibleDescription = Nothing
        Me.PanelFooter.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelFooter, "PanelFooter")
        Me.PanelFooter.BackgroundImage = Nothing
        Me.PanelFooter.Controls.Add(Me.Label10)
        Me.PanelFooter.Controls.Add(Me.txtFooterHeight)
        Me.PanelFooter.Controls.Add(Me.Label9)
        Me.PanelFooter.Controls.Add(Me.UcLibFooterGradientColor2)
        Me.PanelFooter.Controls.Add(Me.cbFooterGradientStyle)
        Me.PanelFooter.Controls.Add(Me.UcLibFooterGradientColor1)
        Me.PanelFooter.Font = Nothing
        Me.PanelFooter.Name = "PanelFooter"
        Me.ToolTip1.SetToolTip(Me.PanelFooter, resources.GetString("PanelFooter.ToolTip"))
        '
        'Label10
        '
        Me.Label10.AccessibleDescription = Nothing
        Me.Label10.AccessibleName = Nothing
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Font = Nothing
        Me.Label10.Name = "Label10"
        Me.ToolTip1.SetToolTip(Me.Label10, resources.GetString("Label10.ToolTip"))
        '
        'txtFooterHeight
        '
        Me.txtFooterHeight.AccessibleDescription = Nothing
        Me.txtFooterHeight.AccessibleName = Nothing
        resources.ApplyResources(Me.txtFooterHeight, "txtFooterHeight")
        Me.txtFooterHeight.BackgroundImage = Nothing
        Me.txtFooterHeight.Font = Nothing
        Me.txtFooterHeight.Name = "txtFooterHeight"
        Me.ToolTip1.SetToolTip(Me.txtFooterHeight, resources.GetString("txtFooterHeight.ToolTip"))
        '
        'Label9
        '
        Me.Label9.AccessibleDescription = Nothing
        Me.Label9.AccessibleName = Nothing
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Font = Nothing
        Me.Label9.Name = "Label9"
        Me.ToolTip1.SetToolTip(Me.Label9, resources.GetString("Label9.ToolTip"))
        '
        'UcLibFooterGradientColor2
        '
        Me.UcLibFooterGradientColor2.AccessibleDescription = Nothing
        Me.UcLibFooterGradientColor2.AccessibleName = Nothing
        resources.ApplyResources(Me.UcLibFooterGradientColor2, "UcLibFooterGradientColor2")
        Me.UcLibFooterGradientColor2.BackgroundImage = Nothing
        Me.UcLibFooterGradientColor2.CheckBoxTrans = False
        Me.UcLibFooterGradientColor2.ComboOffsetX = 64
        Me.UcLibFooterGradientColor2.Couleur = "GlobalColor1"
        Me.UcLibFooterGradientColor2.HideTrans = False
        Me.UcLibFooterGradientColor2.LabelOffsetX = 0
        Me.UcLibFooterGradientColor2.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.UcLibFooterGradientColor2.MinimumSize = New System.Drawing.Size(20, 22)
        Me.UcLibFooterGradientColor2.Name = "UcLibFooterGradientColor2"
        Me.UcLibFooterGradientColor2.NoPalette = False
        Me.ToolTip1.SetToolTip(Me.UcLibFooterGradientColor2, resources.GetString("UcLibFooterGradientColor2.ToolTip"))
        Me.UcLibFooterGradientColor2.TransText = Nothing
        '
        'cbFooterGradientStyle
        '
        Me.cbFooterGradientStyle.AccessibleDescription = Nothing
        Me.cbFooterGradientStyle.AccessibleName = Nothing
        resources.ApplyResources(Me.cbFooterGradientStyle, "cbFooterGradientStyle")
        Me.cbFooterGradientStyle.BackgroundImage = Nothing
        Me.cbFooterGradientStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbFooterGradientStyle.Font = Nothing
        Me.cbFooterGradientStyle.FormattingEnabled = True
        Me.cbFooterGradientStyle.Items.AddRange(New Object() {resources.GetString("cbFooterGradientStyle.Items"), resources.GetString("cbFooterGradientStyle.Items1"), resources.GetString("cbFooterGradientStyle.Items2"), resources.GetString("cbFooterGradientStyle.Items3"), resources.GetString("cbFooterGradientStyle.Items4"), resources.GetString("cbFooterGradientStyle.Items5")})
        Me.cbFooterGradientStyle.Name = "cbFooterGradientStyle"
        Me.ToolTip1.SetToolTip(Me.cbFooterGradientStyle, resources.GetString("cbFooterGradientStyle.ToolTip"))
        '
        'UcLibFooterGradientColor1
        '
        Me.UcLibFooterGradientColor1.AccessibleDescription = Nothing
        Me.UcLibFooterGradientColor1.AccessibleName = Nothing
        resources.ApplyResources(Me.UcLibFooterGradientColor1, "UcLibFooterGradientColor1")
        Me.UcLibFooterGradientColor1.BackgroundImage = Nothing
        Me.UcLibFooterGradientColor1.CheckBoxTrans = False
        Me.UcLibFooterGradientColor1.ComboOffsetX = 64
        Me.UcLibFooterGradientColor1.Couleur = "GlobalColor1"
        Me.UcLibFooterGradientColor1.HideTrans = False
        Me.UcLibFooterGradientColor1.LabelOffsetX = 0
        Me.UcLibFooterGradientColor1.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.UcLibFooterGradientColor1.MinimumSize = New System.Drawing.Size(20, 22)
        Me.UcLibFooterGradientColor1.Name = "UcLibFooterGradientColor1"
        Me.UcLibFooterGradientColor1.NoPalette = False
        Me.ToolTip1.SetToolTip(Me.UcLibFooterGradientColor1, resources.GetString("UcLibFooterGradientColor1.ToolTip"))
        Me.UcLibFooterGradientColor1.TransText = Nothing
        '
        'Panel1
        '
        Me.Panel1.AccessibleDescription = Nothing
        Me.Panel1.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BackgroundImage = Nothing
        Me.Panel1.Controls.Add(Me.txtShadowBlur)
        Me.Panel1.Controls.Add(Me.txtLightAngle)
        Me.Panel1.Controls.Add(Me.UcLibShadowColor)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.txtElevation)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Font = Nothing
        Me.Panel1.Name = "Panel1"
        Me.ToolTip1.SetToolTip(Me.Panel1, resources.GetString("Panel1.ToolTip"))
        '
        'txtShadowBlur
        '
        Me.txtShadowBlur.AccessibleDescription = Nothing
        Me.txtShadowBlur.AccessibleName = Nothing
        resources.ApplyResources(Me.txtShadowBlur, "txtShadowBlur")
        Me.txtShadowBlur.BackgroundImage = Nothing
        Me.txtShadowBlur.Font = Nothing
        Me.txtShadowBlur.Name = "txtShadowBlur"
        Me.ToolTip1.SetToolTip(Me.txtShadowBlur, resources.GetString("txtShadowBlur.ToolTip"))
        '
        'txtLightAngle
        '
        Me.txtLightAngle.AccessibleDescription = Nothing
        Me.txtLightAngle.AccessibleName = Nothing
        resources.ApplyResources(Me.txtLightAngle, "txtLightAngle")
        Me.txtLightAngle.BackgroundImage = Nothing
        Me.txtLightAngle.Font = Nothing
        Me.txtLightAngle.Name = "txtLightAngle"
        Me.ToolTip1.SetToolTip(Me.txtLightAngle, resources.GetString("txtLightAngle.ToolTip"))
        '
        'UcLibShadowColor
        '
        Me.UcLibShadowColor.AccessibleDescription = Nothing
        Me.UcLibShadowColor.AccessibleName = Nothing
        resources.ApplyResources(Me.UcLibShadowColor, "UcLibShadowColor")
        Me.UcLibShadowColor.BackgroundImage = Nothing
        Me.UcLibShadowColor.CheckBoxTrans = False
        Me.UcLibShadowColor.ComboOffsetX = 64
        Me.UcLibShadowColor.Couleur = "GlobalColor1"
        Me.UcLibShadowColor.HideTrans = False
        Me.UcLibShadowColor.LabelOffsetX = 0
        Me.UcLibShadowColor.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.UcLibShadowColor.MinimumSize = New System.Drawing.Size(20, 22)
        Me.UcLibShadowColor.Name = "UcLibShadowColor"
        Me.UcLibShadowColor.NoPalette = False
        Me.ToolTip1.SetToolTip(Me.UcLibShadowColor, resources.GetString("UcLibShadowColor.ToolTip"))
        Me.UcLibShadowColor.TransText = Nothing
        '
        'Label6
        '
        Me.Label6.AccessibleDescription = Nothing
        Me.Label6.AccessibleName = Nothing
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Font = Nothing
        Me.Label6.Name = "Label6"
        Me.ToolTip1.SetToolTip(Me.Label6, resources.GetString("Label6.ToolTip"))
        '
        'txtElevation
        '
        Me.txtElevation.AccessibleDescription = Nothing
        Me.txtElevation.AccessibleName = Nothing
        resources.ApplyResources(Me.txtElevation, "txtElevation")
        Me.txtElevation.BackgroundImage = Nothing
        Me.txtElevation.Font = Nothing
        Me.txtElevation.Name = "txtElevation"
        Me.ToolTip1.SetToolTip(Me.txtElevation, resources.GetString("txtElevation.ToolTip"))
        '
        'Label4
        '
        Me.Label4.AccessibleDescription = Nothing
        Me.Label4.AccessibleName = Nothing
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Font = Nothing
        Me.Label4.Name = "Label4"
        Me.ToolTip1.SetToolTip(Me.Label4, resources.GetString("Label4.ToolTip"))
        '
        'Label5
        '
        Me.Label5.AccessibleDescription = Nothing
        Me.Label5.AccessibleName = Nothing
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Font = Nothing
        Me.Label5.Name = "Label5"
        Me.ToolTip1.SetToolTip(Me.Label5, resources.GetString("Label5.ToolTip"))
        '
        'Label15
        '
        Me.Label15.AccessibleDescription = Nothing
        Me.Label15.AccessibleName = Nothing
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        Me.ToolTip1.SetToolTip(Me.Label15, resources.GetString("Label15.ToolTip"))
        '
        'chkShadow
        '
        Me.chkShadow.AccessibleDescription = Nothing
        Me.chkShadow.AccessibleName = Nothing
        resources.ApplyResources(Me.chkShadow, "chkShadow")
        Me.chkShadow.BackgroundImage = Nothing
        Me.chkShadow.Font = Nothing
        Me.chkShadow.Name = "chkShadow"
        Me.ToolTip1.SetToolTip(Me.chkShadow, resources.GetString("chkShadow.ToolTip"))
        Me.chkShadow.UseVisualStyleBackColor = True
        '
        'txtCornerRoundness
        '
        Me.txtCornerRoundness.AccessibleDescription = Nothing
        Me.txtCornerRoundness.AccessibleName = Nothing
        resources.ApplyResources(Me.txtCornerRoundness, "txtCornerRoundness")
        Me.txtCornerRoundness.BackgroundImage = Nothing
        Me.txtCornerRoundness.Font = Nothing
        Me.txtCornerRoundness.Name = "txtCornerRoundness"
        Me.ToolTip1.SetToolTip(Me.txtCornerRoundness, resources.GetString("txtCornerRoundness.ToolTip"))
        '
        'Label11
        '
        Me.Label11.AccessibleDescription = Nothing
        Me.Label11.AccessibleName = Nothing
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        Me.ToolTip1.SetToolTip(Me.Label11, resources.GetString("Label11.ToolTip"))
        '
        'LabelRoundess
        '
        Me.LabelRoundess.AccessibleDescription = Nothing
        Me.LabelRoundess.AccessibleName = Nothing
        resources.ApplyResources(Me.LabelRoundess, "LabelRoundess")
        Me.LabelRoundess.Font = Nothing
        Me.LabelRoundess.Name = "LabelRoundess"
        Me.ToolTip1.SetToolTip(Me.LabelRoundess, resources.GetString("LabelRoundess.ToolTip"))
        '
        'LmShadowLine2
        '
        Me.LmShadowLine2.AccessibleDescription = Nothing
        Me.LmShadowLine2.AccessibleName = Nothing
        resources.ApplyResources(Me.LmShadowLine2, "LmShadowLine2")
        Me.LmShadowLine2.BackgroundImage = Nothing
        Me.LmShadowLine2.Font = Nothing
        Me.LmShadowLine2.Name = "LmShadowLine2"
        Me.LmShadowLine2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.LmShadowLine2, resources.GetString("LmShadowLine2.ToolTip"))
        '
        'butFNSelUp
        '
        Me.butFNSelUp.AccessibleDescription = Nothing
        Me.butFNSelUp.AccessibleName = Nothing
        resources.ApplyResources(Me.butFNSelUp, "butFNSelUp")
        Me.butFNSelUp.BackgroundImage = Nothing
        Me.butFNSelUp.Font = Nothing
        Me.butFNSelUp.ImageList = Me.ImageUtilList
        Me.butFNSelUp.Name = "butFNSelUp"
        Me.ToolTip1.SetToolTip(Me.butFNSelUp, resources.GetString("butFNSelUp.ToolTip"))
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
        Me.ImageUtilList.Images.SetKeyName(6, "delete.gif")
        '
        'Label8
        '
        Me.Label8.AccessibleDescription = Nothing
        Me.Label8.AccessibleName = Nothing
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Font = Nothing
        Me.Label8.Name = "Label8"
        Me.ToolTip1.SetToolTip(Me.Label8, resources.GetString("Label8.ToolTip"))
        '
        'LmShadowLine1
        '
        Me.LmShadowLine1.AccessibleDescription = Nothing
        Me.LmShadowLine1.AccessibleName = Nothing
        resources.ApplyResources(Me.LmShadowLine1, "LmShadowLine1")
        Me.LmShadowLine1.BackgroundImage = Nothing
        Me.LmShadowLine1.Font = Nothing
        Me.LmShadowLine1.Name = "LmShadowLine1"
        Me.LmShadowLine1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.LmShadowLine1, resources.GetString("LmShadowLine1.ToolTip"))
        '
        'UcLibBorderColor
        '
        Me.UcLibBorderColor.AccessibleDescription = Nothing
        Me.UcLibBorderColor.AccessibleName = Nothing
        resources.ApplyResources(Me.UcLibBorderColor, "UcLibBorderColor")
        Me.UcLibBorderColor.BackgroundImage = Nothing
        Me.UcLibBorderColor.CheckBoxTrans = False
        Me.UcLibBorderColor.ComboOffsetX = 64
        Me.UcLibBorderColor.Couleur = "GlobalColor1"
        Me.UcLibBorderColor.HideTrans = False
        Me.UcLibBorderColor.LabelOffsetX = 0
        Me.UcLibBorderColor.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.UcLibBorderColor.MinimumSize = New System.Drawing.Size(20, 22)
        Me.UcLibBorderColor.Name = "UcLibBorderColor"
        Me.UcLibBorderColor.NoPalette = False
        Me.ToolTip1.SetToolTip(Me.UcLibBorderColor, resources.GetString("UcLibBorderColor.ToolTip"))
        Me.UcLibBorderColor.TransText = Nothing
        '
        'Label14
        '
        Me.Label14.AccessibleDescription = Nothing
        Me.Label14.AccessibleName = Nothing
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        Me.ToolTip1.SetToolTip(Me.Label14, resources.GetString("Label14.ToolTip"))
        '
        'txtFilename
        '
        Me.txtFilename.AccessibleDescription = Nothing
        Me.txtFilename.AccessibleName = Nothing
        resources.ApplyResources(Me.txtFilename, "txtFilename")
        Me.txtFilename.BackgroundImage = Nothing
        Me.txtFilename.Font = Nothing
        Me.txtFilename.Name = "txtFilename"
        Me.ToolTip1.SetToolTip(Me.txtFilename, resources.GetString("txtFilename.ToolTip"))
        '
        'LmShadowLine4
        '
        Me.LmShadowLine4.AccessibleDescription = Nothing
        Me.LmShadowLine4.AccessibleName = Nothing
        resources.ApplyResources(Me.LmShadowLine4, "LmShadowLine4")
        Me.LmShadowLine4.BackgroundImage = Nothing
        Me.LmShadowLine4.Font = Nothing
        Me.LmShadowLine4.Name = "LmShadowLine4"
        Me.LmShadowLine4.TabStop = False
        Me.ToolTip1.SetToolTip(Me.LmShadowLine4, resources.GetString("LmShadowLine4.ToolTip"))
        '
        'UcLibBodyGradientColor2
        '
        Me.UcLibBodyGradientColor2.AccessibleDescription = Nothing
        Me.UcLibBodyGradientColor2.AccessibleName = Nothing
        resources.ApplyResources(Me.UcLibBodyGradientColor2, "UcLibBodyGradientColor2")
        Me.UcLibBodyGradientColor2.BackgroundImage = Nothing
        Me.UcLibBodyGradientColor2.CheckBoxTrans = False
        Me.UcLibBodyGradientColor2.ComboOffsetX = 64
        Me.UcLibBodyGradientColor2.Couleur = "GlobalColor1"
        Me.UcLibBodyGradientColor2.HideTrans = False
        Me.UcLibBodyGradientColor2.LabelOffsetX = 0
        Me.UcLibBodyGradientColor2.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.UcLibBodyGradientColor2.MinimumSize = New System.Drawing.Size(20, 22)
        Me.UcLibBodyGradientColor2.Name = "UcLibBodyGradientColor2"
        Me.UcLibBodyGradientColor2.NoPalette = False
        Me.ToolTip1.SetToolTip(Me.UcLibBodyGradientColor2, resources.GetString("UcLibBodyGradientColor2.ToolTip"))
        Me.UcLibBodyGradientColor2.TransText = Nothing
        '
        'ButDelete
        '
        Me.ButDelete.AccessibleDescription = Nothing
        Me.ButDelete.AccessibleName = Nothing
        resources.ApplyResources(Me.ButDelete, "ButDelete")
        Me.ButDelete.BackgroundImage = Nothing
        Me.ButDelete.Font = Nothing
        Me.ButDelete.ImageList = Me.ImageUtilList
        Me.ButDelete.Name = "ButDelete"
        Me.ToolTip1.SetToolTip(Me.ButDelete, resources.GetString("ButDelete.ToolTip"))
        '
        'txtBorderThickness
        '
        Me.txtBorderThickness.AccessibleDescription = Nothing
        Me.txtBorderThickness.AccessibleName = Nothing
        resources.ApplyResources(Me.txtBorderThickness, "txtBorderThickness")
        Me.txtBorderThickness.BackgroundImage = Nothing
        Me.txtBorderThickness.Font = Nothing
        Me.txtBorderThickness.Name = "txtBorderThickness"
        Me.ToolTip1.SetToolTip(Me.txtBorderThickness, resources.GetString("txtBorderThickness.ToolTip"))
        '
        'UcLibBodyGradientColor1
        '
        Me.UcLibBodyGradientColor1.AccessibleDescription = Nothing
        Me.UcLibBodyGradientColor1.AccessibleName = Nothing
        resources.ApplyResources(Me.UcLibBodyGradientColor1, "UcLibBodyGradientColor1")
        Me.UcLibBodyGradientColor1.BackgroundImage = Nothing
        Me.UcLibBodyGradientColor1.CheckBoxTrans = False
        Me.UcLibBodyGradientColor1.ComboOffsetX = 64
        Me.UcLibBodyGradientColor1.Couleur = "GlobalColor1"
        Me.UcLibBodyGradientColor1.HideTrans = False
        Me.UcLibBodyGradientColor1.LabelOffsetX = 0
        Me.UcLibBodyGradientColor1.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.UcLibBodyGradientColor1.MinimumSize = New System.Drawing.Size(20, 22)
        Me.UcLibBodyGradientColor1.Name = "UcLibBodyGradientColor1"
        Me.UcLibBodyGradientColor1.NoPalette = False
        Me.ToolTip1.SetToolTip(Me.UcLibBodyGradientColor1, resources.GetString("UcLibBodyGradientColor1.ToolTip"))
        Me.UcLibBodyGradientColor1.TransText = Nothing
        '
        'cbBodyGradientStyle
        '
        Me.cbBodyGradientStyle.AccessibleDescription = Nothing
        Me.cbBodyGradientStyle.AccessibleName = Nothing
        resources.ApplyResources(Me.cbBodyGradientStyle, "cbBodyGradientStyle")
        Me.cbBodyGradientStyle.BackgroundImage = Nothing
        Me.cbBodyGradientStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbBodyGradientStyle.Font = Nothing
        Me.cbBodyGradientStyle.FormattingEnabled = True
        Me.cbBodyGradientStyle.Items.AddRange(New Object() {resources.GetString("cbBodyGradientStyle.Items"), resources.GetString("cbBodyGradientStyle.Items1"), resources.GetString("cbBodyGradientStyle.Items2"), resources.GetString("cbBodyGradientStyle.Items3"), resources.GetString("cbBodyGradientStyle.Items4"), resources.GetString("cbBodyGradientStyle.Items5")})
        Me.cbBodyGradientStyle.Name = "cbBodyGradientStyle"
        Me.ToolTip1.SetToolTip(Me.cbBodyGradientStyle, resources.GetString("cbBodyGradientStyle.ToolTip"))
        '
        'cbShape
        '
        Me.cbShape.AccessibleDescription = Nothing
        Me.cbShape.AccessibleName = Nothing
        resources.ApplyResources(Me.cbShape, "cbShape")
        Me.cbShape.BackgroundImage = Nothing
        Me.cbShape.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbShape.Font = Nothing
        Me.cbShape.FormattingEnabled = True
        Me.cbShape.Items.AddRange(New Object() {resources.GetString("cbShape.Items"), resources.GetString("cbShape.Items1"), resources.GetString("cbShape.Items2"), resources.GetString("cbShape.Items3")})
        Me.cbShape.Name = "cbShape"
        Me.ToolTip1.SetToolTip(Me.cbShape, resources.GetString("cbShape.ToolTip"))
        '
        'Label20
        '
        Me.Label20.AccessibleDescription = Nothing
        Me.Label20.AccessibleName = Nothing
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Font = Nothing
        Me.Label20.Name = "Label20"
        Me.ToolTip1.SetToolTip(Me.Label20, resources.GetString("Label20.ToolTip"))
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = Nothing
        Me.Label1.AccessibleName = Nothing
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Font = Nothing
        Me.Label1.Name = "Label1"
        Me.ToolTip1.SetToolTip(Me.Label1, resources.GetString("Label1.ToolTip"))
        '
        'Label7
        '
        Me.Label7.AccessibleDescription = Nothing
        Me.Label7.AccessibleName = Nothing
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Font = Nothing
        Me.Label7.Name = "Label7"
        Me.ToolTip1.SetToolTip(Me.Label7, resources.GetString("Label7.ToolTip"))
        '
        'TabBox
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.PanelSetting)
        Me.Name = "TabBox"
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.PanelSetting.ResumeLayout(False)
        Me.PanelSetting.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.PanelHeader.ResumeLayout(False)
        Me.PanelHeader.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.PanelFooter.ResumeLayout(False)
        Me.PanelFooter.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
