Partial Class TabImage
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
    Friend WithEvents PanelBorder As System.Windows.Forms.Panel
    Friend WithEvents CheckBorderPopup As System.Windows.Forms.CheckBox
    Friend WithEvents PanelName As System.Windows.Forms.Panel
    Friend WithEvents UcManageNameAndAlt1 As RalreRel.UCManageNameAndAlt
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents LmShadowLine2 As LMUtilRes9.LMShadowLine
    Friend WithEvents LmShadowLine3 As LMUtilRes9.LMShadowLine
    Friend WithEvents chkCanBeParent As System.Windows.Forms.CheckBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents panMaskColors As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents panBorderParamsWC As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents ComboBoxOutputSize As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents PanelOutputSize As System.Windows.Forms.Panel
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TabImage))
        Me.CheckShadow = New System.Windows.Forms.CheckBox
        Me.CheckBorderRadius = New System.Windows.Forms.CheckBox
        Me.CheckBorderPopup = New System.Windows.Forms.CheckBox
        Me.TextExpHeight = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.TextExpWidth = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.chkExpandOnClick = New System.Windows.Forms.CheckBox
        Me.butUrl = New System.Windows.Forms.Button
        Me.ImageUtilList = New System.Windows.Forms.ImageList(Me.components)
        Me.butMask = New System.Windows.Forms.Button
        Me.txtFilename = New LMUtilRes9.LMPathBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.chkKeepAspect = New System.Windows.Forms.CheckBox
        Me.btnSelFromLib = New System.Windows.Forms.Button
        Me.butFNSelUp = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ComboBorderLineStyle = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.TextBorderThickness = New System.Windows.Forms.TextBox
        Me.PanelBorder = New System.Windows.Forms.Panel
        Me.UcLibColorBorder = New RalreRel.UCLibColorCombo
        Me.chkCanBeParent = New System.Windows.Forms.CheckBox
        Me.LmShadowLine3 = New LMUtilRes9.LMShadowLine
        Me.Label9 = New System.Windows.Forms.Label
        Me.UcLibColorCombo1 = New RalreRel.UCLibColorCombo
        Me.UcLibColorCombo2 = New RalreRel.UCLibColorCombo
        Me.LmShadowLine2 = New LMUtilRes9.LMShadowLine
        Me.PanelName = New System.Windows.Forms.Panel
        Me.UcManageNameAndAlt1 = New RalreRel.UCManageNameAndAlt
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.panMaskColors = New System.Windows.Forms.Panel
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.panBorderParamsWC = New System.Windows.Forms.Panel
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.PanelOutputSize = New System.Windows.Forms.Panel
        Me.ComboBoxOutputSize = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.PanelBorder.SuspendLayout()
        Me.PanelName.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.panMaskColors.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.panBorderParamsWC.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.PanelOutputSize.SuspendLayout()
        Me.SuspendLayout()
        '
        'CheckShadow
        '
        Me.CheckShadow.AccessibleDescription = Nothing
        Me.CheckShadow.AccessibleName = Nothing
        resources.ApplyResources(Me.CheckShadow, "CheckShadow")
        Me.CheckShadow.BackgroundImage = Nothing
        Me.CheckShadow.Checked = True
        Me.CheckShadow.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckShadow.Font = Nothing
        Me.CheckShadow.Name = "CheckShadow"
        Me.ToolTip1.SetToolTip(Me.CheckShadow, resources.GetString("CheckShadow.ToolTip"))
        Me.CheckShadow.UseVisualStyleBackColor = True
        '
        'CheckBorderRadius
        '
        Me.CheckBorderRadius.AccessibleDescription = Nothing
        Me.CheckBorderRadius.AccessibleName = Nothing
        resources.ApplyResources(Me.CheckBorderRadius, "CheckBorderRadius")
        Me.CheckBorderRadius.BackgroundImage = Nothing
        Me.CheckBorderRadius.Checked = True
        Me.CheckBorderRadius.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBorderRadius.Font = Nothing
        Me.CheckBorderRadius.Name = "CheckBorderRadius"
        Me.ToolTip1.SetToolTip(Me.CheckBorderRadius, resources.GetString("CheckBorderRadius.ToolTip"))
        Me.CheckBorderRadius.UseVisualStyleBackColor = True
        '
        'CheckBorderPopup
        '
        Me.CheckBorderPopup.AccessibleDescription = Nothing
        Me.CheckBorderPopup.AccessibleName = Nothing
        resources.ApplyResources(Me.CheckBorderPopup, "CheckBorderPopup")
        Me.CheckBorderPopup.BackgroundImage = Nothing
        Me.CheckBorderPopup.Checked = True
        Me.CheckBorderPopup.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBorderPopup.Font = Nothing
        Me.CheckBorderPopup.Name = "CheckBorderPopup"
        Me.ToolTip1.SetToolTip(Me.CheckBorderPopup, resources.GetString("CheckBorderPopup.ToolTip"))
        Me.CheckBorderPopup.UseVisualStyleBackColor = True
        '
        'TextExpHeight
        '
        Me.TextExpHeight.AccessibleDescription = Nothing
        Me.TextExpHeight.AccessibleName = Nothing
        resources.ApplyResources(Me.TextExpHeight, "TextExpHeight")
        Me.TextExpHeight.BackgroundImage = Nothing
        Me.TextExpHeight.Font = Nothing
        Me.TextExpHeight.Name = "TextExpHeight"
        Me.ToolTip1.SetToolTip(Me.TextExpHeight, resources.GetString("TextExpHeight.ToolTip"))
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
        'TextExpWidth
        '
        Me.TextExpWidth.AccessibleDescription = Nothing
        Me.TextExpWidth.AccessibleName = Nothing
        resources.ApplyResources(Me.TextExpWidth, "TextExpWidth")
        Me.TextExpWidth.BackgroundImage = Nothing
        Me.TextExpWidth.Font = Nothing
        Me.TextExpWidth.Name = "TextExpWidth"
        Me.ToolTip1.SetToolTip(Me.TextExpWidth, resources.GetString("TextExpWidth.ToolTip"))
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
        'chkExpandOnClick
        '
        Me.chkExpandOnClick.AccessibleDescription = Nothing
        Me.chkExpandOnClick.AccessibleName = Nothing
        resources.ApplyResources(Me.chkExpandOnClick, "chkExpandOnClick")
        Me.chkExpandOnClick.BackgroundImage = Nothing
        Me.chkExpandOnClick.Checked = True
        Me.chkExpandOnClick.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkExpandOnClick.Font = Nothing
        Me.chkExpandOnClick.Name = "chkExpandOnClick"
        Me.ToolTip1.SetToolTip(Me.chkExpandOnClick, resources.GetString("chkExpandOnClick.ToolTip"))
        '
        'butUrl
        '
        Me.butUrl.AccessibleDescription = Nothing
        Me.butUrl.AccessibleName = Nothing
        resources.ApplyResources(Me.butUrl, "butUrl")
        Me.butUrl.BackgroundImage = Nothing
        Me.butUrl.Font = Nothing
        Me.butUrl.ImageList = Me.ImageUtilList
        Me.butUrl.Name = "butUrl"
        Me.ToolTip1.SetToolTip(Me.butUrl, resources.GetString("butUrl.ToolTip"))
        '
        'ImageUtilList
        '
        Me.ImageUtilList.ImageStream = CType(resources.GetObject("ImageUtilList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageUtilList.TransparentColor = System.Drawing.Color.Fuchsia
        Me.ImageUtilList.Images.SetKeyName(0, "")
        Me.ImageUtilList.Images.SetKeyName(1, "")
        Me.ImageUtilList.Images.SetKeyName(2, "")
        Me.ImageUtilList.Images.SetKeyName(3, "")
        '
        'butMask
        '
        Me.butMask.AccessibleDescription = Nothing
        Me.butMask.AccessibleName = Nothing
        resources.ApplyResources(Me.butMask, "butMask")
        Me.butMask.BackgroundImage = Nothing
        Me.butMask.Font = Nothing
        Me.butMask.ImageList = Me.ImageUtilList
        Me.butMask.Name = "butMask"
        Me.ToolTip1.SetToolTip(Me.butMask, resources.GetString("butMask.ToolTip"))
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
        'Label11
        '
        Me.Label11.AccessibleDescription = Nothing
        Me.Label11.AccessibleName = Nothing
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Font = Nothing
        Me.Label11.Name = "Label11"
        Me.ToolTip1.SetToolTip(Me.Label11, resources.GetString("Label11.ToolTip"))
        '
        'chkKeepAspect
        '
        Me.chkKeepAspect.AccessibleDescription = Nothing
        Me.chkKeepAspect.AccessibleName = Nothing
        resources.ApplyResources(Me.chkKeepAspect, "chkKeepAspect")
        Me.chkKeepAspect.BackgroundImage = Nothing
        Me.chkKeepAspect.Checked = True
        Me.chkKeepAspect.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkKeepAspect.Font = Nothing
        Me.chkKeepAspect.Name = "chkKeepAspect"
        Me.ToolTip1.SetToolTip(Me.chkKeepAspect, resources.GetString("chkKeepAspect.ToolTip"))
        '
        'btnSelFromLib
        '
        Me.btnSelFromLib.AccessibleDescription = Nothing
        Me.btnSelFromLib.AccessibleName = Nothing
        resources.ApplyResources(Me.btnSelFromLib, "btnSelFromLib")
        Me.btnSelFromLib.BackgroundImage = Nothing
        Me.btnSelFromLib.Font = Nothing
        Me.btnSelFromLib.ImageList = Me.ImageUtilList
        Me.btnSelFromLib.Name = "btnSelFromLib"
        Me.ToolTip1.SetToolTip(Me.btnSelFromLib, resources.GetString("btnSelFromLib.ToolTip"))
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
        'Label1
        '
        Me.Label1.AccessibleDescription = Nothing
        Me.Label1.AccessibleName = Nothing
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Font = Nothing
        Me.Label1.Name = "Label1"
        Me.ToolTip1.SetToolTip(Me.Label1, resources.GetString("Label1.ToolTip"))
        '
        'ComboBorderLineStyle
        '
        Me.ComboBorderLineStyle.AccessibleDescription = Nothing
        Me.ComboBorderLineStyle.AccessibleName = Nothing
        resources.ApplyResources(Me.ComboBorderLineStyle, "ComboBorderLineStyle")
        Me.ComboBorderLineStyle.BackgroundImage = Nothing
        Me.ComboBorderLineStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBorderLineStyle.Font = Nothing
        Me.ComboBorderLineStyle.FormattingEnabled = True
        Me.ComboBorderLineStyle.Items.AddRange(New Object() {resources.GetString("ComboBorderLineStyle.Items"), resources.GetString("ComboBorderLineStyle.Items1"), resources.GetString("ComboBorderLineStyle.Items2"), resources.GetString("ComboBorderLineStyle.Items3"), resources.GetString("ComboBorderLineStyle.Items4"), resources.GetString("ComboBorderLineStyle.Items5"), resources.GetString("ComboBorderLineStyle.Items6"), resources.GetString("ComboBorderLineStyle.Items7"), resources.GetString("ComboBorderLineStyle.Items8")})
        Me.ComboBorderLineStyle.Name = "ComboBorderLineStyle"
        Me.ToolTip1.SetToolTip(Me.ComboBorderLineStyle, resources.GetString("ComboBorderLineStyle.ToolTip"))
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
        'Label4
        '
        Me.Label4.AccessibleDescription = Nothing
        Me.Label4.AccessibleName = Nothing
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Font = Nothing
        Me.Label4.Name = "Label4"
        Me.ToolTip1.SetToolTip(Me.Label4, resources.GetString("Label4.ToolTip"))
        '
        'TextBorderThickness
        '
        Me.TextBorderThickness.AccessibleDescription = Nothing
        Me.TextBorderThickness.AccessibleName = Nothing
        resources.ApplyResources(Me.TextBorderThickness, "TextBorderThickness")
        Me.TextBorderThickness.BackgroundImage = Nothing
        Me.TextBorderThickness.Font = Nothing
        Me.TextBorderThickness.Name = "TextBorderThickness"
        Me.ToolTip1.SetToolTip(Me.TextBorderThickness, resources.GetString("TextBorderThickness.ToolTip"))
        '
        'PanelBorder
        '
        Me.PanelBorder.AccessibleDescription = Nothing
        Me.PanelBorder.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelBorder, "PanelBorder")
        Me.PanelBorder.BackgroundImage = Nothing
        Me.PanelBorder.Controls.Add(Me.Label4)
        Me.PanelBorder.Controls.Add(Me.UcLibColorBorder)
        Me.PanelBorder.Controls.Add(Me.TextBorderThickness)
        Me.PanelBorder.Font = Nothing
        Me.PanelBorder.Name = "PanelBorder"
        Me.ToolTip1.SetToolTip(Me.PanelBorder, resources.GetString("PanelBorder.ToolTip"))
        '
        'UcLibColorBorder
        '
        Me.UcLibColorBorder.AccessibleDescription = Nothing
        Me.UcLibColorBorder.AccessibleName = Nothing
        resources.ApplyResources(Me.UcLibColorBorder, "UcLibColorBorder")
        Me.UcLibColorBorder.BackgroundImage = Nothing
        Me.UcLibColorBorder.CheckBoxTrans = False
        Me.UcLibColorBorder.ComboOffsetX = 64
        Me.UcLibColorBorder.Couleur = "GlobalColor1"
        Me.UcLibColorBorder.HideTrans = False
        Me.UcLibColorBorder.LabelOffsetX = 0
        Me.UcLibColorBorder.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.UcLibColorBorder.MinimumSize = New System.Drawing.Size(20, 22)
        Me.UcLibColorBorder.Name = "UcLibColorBorder"
        Me.UcLibColorBorder.NoPalette = False
        Me.ToolTip1.SetToolTip(Me.UcLibColorBorder, resources.GetString("UcLibColorBorder.ToolTip"))
        Me.UcLibColorBorder.TransText = Nothing
        '
        'chkCanBeParent
        '
        Me.chkCanBeParent.AccessibleDescription = Nothing
        Me.chkCanBeParent.AccessibleName = Nothing
        resources.ApplyResources(Me.chkCanBeParent, "chkCanBeParent")
        Me.chkCanBeParent.BackgroundImage = Nothing
        Me.chkCanBeParent.Checked = True
        Me.chkCanBeParent.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCanBeParent.Font = Nothing
        Me.chkCanBeParent.Name = "chkCanBeParent"
        Me.ToolTip1.SetToolTip(Me.chkCanBeParent, resources.GetString("chkCanBeParent.ToolTip"))
        '
        'LmShadowLine3
        '
        Me.LmShadowLine3.AccessibleDescription = Nothing
        Me.LmShadowLine3.AccessibleName = Nothing
        resources.ApplyResources(Me.LmShadowLine3, "LmShadowLine3")
        Me.LmShadowLine3.BackgroundImage = Nothing
        Me.LmShadowLine3.Font = Nothing
        Me.LmShadowLine3.Name = "LmShadowLine3"
        Me.ToolTip1.SetToolTip(Me.LmShadowLine3, resources.GetString("LmShadowLine3.ToolTip"))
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
        'UcLibColorCombo1
        '
        Me.UcLibColorCombo1.AccessibleDescription = Nothing
        Me.UcLibColorCombo1.AccessibleName = Nothing
        resources.ApplyResources(Me.UcLibColorCombo1, "UcLibColorCombo1")
        Me.UcLibColorCombo1.BackgroundImage = Nothing
        Me.UcLibColorCombo1.CheckBoxTrans = False
        Me.UcLibColorCombo1.ComboOffsetX = 64
        Me.UcLibColorCombo1.Couleur = "GlobalColor1"
        Me.UcLibColorCombo1.HideTrans = False
        Me.UcLibColorCombo1.LabelOffsetX = 0
        Me.UcLibColorCombo1.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.UcLibColorCombo1.MinimumSize = New System.Drawing.Size(20, 22)
        Me.UcLibColorCombo1.Name = "UcLibColorCombo1"
        Me.UcLibColorCombo1.NoPalette = False
        Me.ToolTip1.SetToolTip(Me.UcLibColorCombo1, resources.GetString("UcLibColorCombo1.ToolTip"))
        Me.UcLibColorCombo1.TransText = Nothing
        '
        'UcLibColorCombo2
        '
        Me.UcLibColorCombo2.AccessibleDescription = Nothing
        Me.UcLibColorCombo2.AccessibleName = Nothing
        resources.ApplyResources(Me.UcLibColorCombo2, "UcLibColorCombo2")
        Me.UcLibColorCombo2.BackgroundImage = Nothing
        Me.UcLibColorCombo2.CheckBoxTrans = False
        Me.UcLibColorCombo2.ComboOffsetX = 64
        Me.UcLibColorCombo2.Couleur = "GlobalColor1"
        Me.UcLibColorCombo2.HideTrans = False
        Me.UcLibColorCombo2.LabelOffsetX = 0
        Me.UcLibColorCombo2.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.UcLibColorCombo2.MinimumSize = New System.Drawing.Size(20, 22)
        Me.UcLibColorCombo2.Name = "UcLibColorCombo2"
        Me.UcLibColorCombo2.NoPalette = False
        Me.ToolTip1.SetToolTip(Me.UcLibColorCombo2, resources.GetString("UcLibColorCombo2.ToolTip"))
        Me.UcLibColorCombo2.TransText = Nothing
        '
        'LmShadowLine2
        '
        Me.LmShadowLine2.AccessibleDescription = Nothing
        Me.LmShadowLine2.AccessibleName = Nothing
        resources.ApplyResources(Me.LmShadowLine2, "LmShadowLine2")
        Me.LmShadowLine2.BackgroundImage = Nothing
        Me.LmShadowLine2.Font = Nothing
        Me.LmShadowLine2.Name = "LmShadowLine2"
        Me.ToolTip1.SetToolTip(Me.LmShadowLine2, resources.GetString("LmShadowLine2.ToolTip"))
        '
        'PanelName
        '
        Me.PanelName.AccessibleDescription = Nothing
        Me.PanelName.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelName, "PanelName")
        Me.PanelName.BackgroundImage = Nothing
        Me.PanelName.Controls.Add(Me.Label1)
        Me.PanelName.Controls.Add(Me.txtFilename)
        Me.PanelName.Controls.Add(Me.butFNSelUp)
        Me.PanelName.Controls.Add(Me.btnSelFromLib)
        Me.PanelName.Controls.Add(Me.butUrl)
        Me.PanelName.Controls.Add(Me.butMask)
        Me.PanelName.Font = Nothing
        Me.PanelName.Name = "PanelName"
        Me.ToolTip1.SetToolTip(Me.PanelName, resources.GetString("PanelName.ToolTip"))
        '
        'UcManageNameAndAlt1
        '
        Me.UcManageNameAndAlt1.AccessibleDescription = Nothing
        Me.UcManageNameAndAlt1.AccessibleName = Nothing
        resources.ApplyResources(Me.UcManageNameAndAlt1, "UcManageNameAndAlt1")
        Me.UcManageNameAndAlt1.BackgroundImage = Nothing
        Me.UcManageNameAndAlt1.Font = Nothing
        Me.UcManageNameAndAlt1.Name = "UcManageNameAndAlt1"
        Me.ToolTip1.SetToolTip(Me.UcManageNameAndAlt1, resources.GetString("UcManageNameAndAlt1.ToolTip"))
        '
        'Panel2
        '
        Me.Panel2.AccessibleDescription = Nothing
        Me.Panel2.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.BackgroundImage = Nothing
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.LmShadowLine2)
        Me.Panel2.Controls.Add(Me.ComboBorderLineStyle)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.PanelBorder)
        Me.Panel2.Font = Nothing
        Me.Panel2.Name = "Panel2"
        Me.ToolTip1.SetToolTip(Me.Panel2, resources.GetString("Panel2.ToolTip"))
        '
        'panMaskColors
        '
        Me.panMaskColors.AccessibleDescription = Nothing
        Me.panMaskColors.AccessibleName = Nothing
        resources.ApplyResources(Me.panMaskColors, "panMaskColors")
        Me.panMaskColors.BackgroundImage = Nothing
        Me.panMaskColors.Controls.Add(Me.UcLibColorCombo1)
        Me.panMaskColors.Controls.Add(Me.UcLibColorCombo2)
        Me.panMaskColors.Font = Nothing
        Me.panMaskColors.Name = "panMaskColors"
        Me.ToolTip1.SetToolTip(Me.panMaskColors, resources.GetString("panMaskColors.ToolTip"))
        '
        'Panel4
        '
        Me.Panel4.AccessibleDescription = Nothing
        Me.Panel4.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.BackgroundImage = Nothing
        Me.Panel4.Controls.Add(Me.CheckShadow)
        Me.Panel4.Controls.Add(Me.CheckBorderRadius)
        Me.Panel4.Font = Nothing
        Me.Panel4.Name = "Panel4"
        Me.ToolTip1.SetToolTip(Me.Panel4, resources.GetString("Panel4.ToolTip"))
        '
        'panBorderParamsWC
        '
        Me.panBorderParamsWC.AccessibleDescription = Nothing
        Me.panBorderParamsWC.AccessibleName = Nothing
        resources.ApplyResources(Me.panBorderParamsWC, "panBorderParamsWC")
        Me.panBorderParamsWC.BackgroundImage = Nothing
        Me.panBorderParamsWC.Controls.Add(Me.CheckBorderPopup)
        Me.panBorderParamsWC.Controls.Add(Me.Label5)
        Me.panBorderParamsWC.Controls.Add(Me.TextExpHeight)
        Me.panBorderParamsWC.Controls.Add(Me.TextExpWidth)
        Me.panBorderParamsWC.Controls.Add(Me.Label3)
        Me.panBorderParamsWC.Font = Nothing
        Me.panBorderParamsWC.Name = "panBorderParamsWC"
        Me.ToolTip1.SetToolTip(Me.panBorderParamsWC, resources.GetString("panBorderParamsWC.ToolTip"))
        '
        'Panel6
        '
        Me.Panel6.AccessibleDescription = Nothing
        Me.Panel6.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel6, "Panel6")
        Me.Panel6.BackgroundImage = Nothing
        Me.Panel6.Controls.Add(Me.PanelOutputSize)
        Me.Panel6.Controls.Add(Me.chkExpandOnClick)
        Me.Panel6.Controls.Add(Me.chkKeepAspect)
        Me.Panel6.Controls.Add(Me.Label11)
        Me.Panel6.Controls.Add(Me.chkCanBeParent)
        Me.Panel6.Controls.Add(Me.LmShadowLine3)
        Me.Panel6.Font = Nothing
        Me.Panel6.Name = "Panel6"
        Me.ToolTip1.SetToolTip(Me.Panel6, resources.GetString("Panel6.ToolTip"))
        '
        'PanelOutputSize
        '
        Me.PanelOutputSize.AccessibleDescription = Nothing
        Me.PanelOutputSize.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelOutputSize, "PanelOutputSize")
        Me.PanelOutputSize.BackgroundImage = Nothing
        Me.PanelOutputSize.Controls.Add(Me.ComboBoxOutputSize)
        Me.PanelOutputSize.Controls.Add(Me.Label6)
        Me.PanelOutputSize.Font = Nothing
        Me.PanelOutputSize.Name = "PanelOutputSize"
        Me.ToolTip1.SetToolTip(Me.PanelOutputSize, resources.GetString("PanelOutputSize.ToolTip"))
        '
        'ComboBoxOutputSize
        '
        Me.ComboBoxOutputSize.AccessibleDescription = Nothing
        Me.ComboBoxOutputSize.AccessibleName = Nothing
        resources.ApplyResources(Me.ComboBoxOutputSize, "ComboBoxOutputSize")
        Me.ComboBoxOutputSize.BackgroundImage = Nothing
        Me.ComboBoxOutputSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxOutputSize.Font = Nothing
        Me.ComboBoxOutputSize.FormattingEnabled = True
        Me.ComboBoxOutputSize.Items.AddRange(New Object() {resources.GetString("ComboBoxOutputSize.Items"), resources.GetString("ComboBoxOutputSize.Items1"), resources.GetString("ComboBoxOutputSize.Items2"), resources.GetString("ComboBoxOutputSize.Items3")})
        Me.ComboBoxOutputSize.Name = "ComboBoxOutputSize"
        Me.ToolTip1.SetToolTip(Me.ComboBoxOutputSize, resources.GetString("ComboBoxOutputSize.ToolTip"))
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
        'TabImage
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.panBorderParamsWC)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.panMaskColors)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.PanelName)
        Me.Controls.Add(Me.UcManageNameAndAlt1)
        Me.Name = "TabImage"
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.PanelBorder.ResumeLayout(False)
        Me.PanelBorder.PerformLayout()
        Me.PanelName.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.panMaskColors.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.panBorderParamsWC.ResumeLayout(False)
        Me.panBorderParamsWC.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.PanelOutputSize.ResumeLayout(False)
        Me.PanelOutputSize.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ComboBorderLineStyle As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBorderThickness As System.Windows.Forms.TextBox
    Public WithEvents UcLibColorBorder As RalreRel.UCLibColorCombo
    Friend WithEvents chkExpandOnClick As System.Windows.Forms.CheckBox
    Friend WithEvents TextExpHeight As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextExpWidth As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents CheckShadow As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBorderRadius As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ImageUtilList As System.Windows.Forms.ImageList
    Friend WithEvents btnSelFromLib As System.Windows.Forms.Button
    Friend WithEvents butFNSelUp As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtFilename As LMUtilRes9.LMPathBox
    Friend WithEvents chkKeepAspect As System.Windows.Forms.CheckBox
    Friend WithEvents butMask As System.Windows.Forms.Button
    Public WithEvents UcLibColorCombo2 As RalreRel.UCLibColorCombo
    Public WithEvents UcLibColorCombo1 As RalreRel.UCLibColorCombo
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents butUrl As System.Windows.Forms.Button

End Class
