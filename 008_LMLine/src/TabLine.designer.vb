Imports RalreRel

Partial Class TabLine
    Inherits System.Windows.Forms.UserControl

    'UserControl remplace la méthode Dispose pour nettoyer la liste des composants.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents PanelSetting As System.Windows.Forms.Panel
    Friend WithEvents ImageUtilList As System.Windows.Forms.ImageList
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PanelName As System.Windows.Forms.Panel
    Friend WithEvents UcManageNameAndAlt1 As RalreRel.UCManageNameAndAlt
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxEnableShadow As System.Windows.Forms.CheckBox
    Friend WithEvents PanelShadowSettings As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbDashStyle As System.Windows.Forms.ComboBox
    Public WithEvents UcLibShadowColor As RalreRel.UCLibColorCombo
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtShadowBlur As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtElevation As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtLightAngle As System.Windows.Forms.TextBox
    Public WithEvents UcLibGradientColor2 As RalreRel.UCLibColorCombo
    Public WithEvents UcLibGradientColor1 As RalreRel.UCLibColorCombo
    Friend WithEvents txtThickness As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents cbEndCap As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cbStartCap As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cbDashCap As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TabLine))
        Me.PanelSetting = New System.Windows.Forms.Panel()
        Me.PanelShadowSettings = New System.Windows.Forms.Panel()
        Me.UcLibShadowColor = New RalreRel.UCLibColorCombo()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtLightAngle = New System.Windows.Forms.TextBox()
        Me.txtElevation = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtShadowBlur = New System.Windows.Forms.TextBox()
        Me.CheckBoxEnableShadow = New System.Windows.Forms.CheckBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cbEndCap = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cbStartCap = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cbDashCap = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtThickness = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.UcLibGradientColor2 = New RalreRel.UCLibColorCombo()
        Me.UcLibGradientColor1 = New RalreRel.UCLibColorCombo()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cbDashStyle = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ImageUtilList = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PanelName = New System.Windows.Forms.Panel()
        Me.UcManageNameAndAlt1 = New RalreRel.UCManageNameAndAlt()
        Me.PanelSetting.SuspendLayout()
        Me.PanelShadowSettings.SuspendLayout()
        Me.PanelName.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelSetting
        '
        Me.PanelSetting.AccessibleDescription = Nothing
        Me.PanelSetting.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelSetting, "PanelSetting")
        Me.PanelSetting.BackgroundImage = Nothing
        Me.PanelSetting.Controls.Add(Me.PanelShadowSettings)
        Me.PanelSetting.Controls.Add(Me.CheckBoxEnableShadow)
        Me.PanelSetting.Controls.Add(Me.Label10)
        Me.PanelSetting.Controls.Add(Me.Label9)
        Me.PanelSetting.Controls.Add(Me.cbEndCap)
        Me.PanelSetting.Controls.Add(Me.Label8)
        Me.PanelSetting.Controls.Add(Me.cbStartCap)
        Me.PanelSetting.Controls.Add(Me.Label3)
        Me.PanelSetting.Controls.Add(Me.cbDashCap)
        Me.PanelSetting.Controls.Add(Me.Label2)
        Me.PanelSetting.Controls.Add(Me.txtThickness)
        Me.PanelSetting.Controls.Add(Me.Label20)
        Me.PanelSetting.Controls.Add(Me.UcLibGradientColor2)
        Me.PanelSetting.Controls.Add(Me.UcLibGradientColor1)
        Me.PanelSetting.Controls.Add(Me.Label7)
        Me.PanelSetting.Controls.Add(Me.cbDashStyle)
        Me.PanelSetting.Controls.Add(Me.Label1)
        Me.PanelSetting.Font = Nothing
        Me.PanelSetting.Name = "PanelSetting"
        Me.ToolTip1.SetToolTip(Me.PanelSetting, resources.GetString("PanelSetting.ToolTip"))
        '
        'PanelShadowSettings
        '
        Me.PanelShadowSettings.AccessibleDescription = Nothing
        Me.PanelShadowSettings.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelShadowSettings, "PanelShadowSettings")
        Me.PanelShadowSettings.BackgroundImage = Nothing
        Me.PanelShadowSettings.Controls.Add(Me.UcLibShadowColor)
        Me.PanelShadowSettings.Controls.Add(Me.Label5)
        Me.PanelShadowSettings.Controls.Add(Me.Label4)
        Me.PanelShadowSettings.Controls.Add(Me.txtLightAngle)
        Me.PanelShadowSettings.Controls.Add(Me.txtElevation)
        Me.PanelShadowSettings.Controls.Add(Me.Label6)
        Me.PanelShadowSettings.Controls.Add(Me.txtShadowBlur)
        Me.PanelShadowSettings.Font = Nothing
        Me.PanelShadowSettings.Name = "PanelShadowSettings"
        Me.ToolTip1.SetToolTip(Me.PanelShadowSettings, resources.GetString("PanelShadowSettings.ToolTip"))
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
        'Label5
        '
        Me.Label5.AccessibleDescription = Nothing
        Me.Label5.AccessibleName = Nothing
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Font = Nothing
        Me.Label5.Name = "Label5"
        Me.ToolTip1.SetToolTip(Me.Label5, resources.GetString("Label5.ToolTip"))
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
        'Label6
        '
        Me.Label6.AccessibleDescription = Nothing
        Me.Label6.AccessibleName = Nothing
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Font = Nothing
        Me.Label6.Name = "Label6"
        Me.ToolTip1.SetToolTip(Me.Label6, resources.GetString("Label6.ToolTip"))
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
        'CheckBoxEnableShadow
        '
        Me.CheckBoxEnableShadow.AccessibleDescription = Nothing
        Me.CheckBoxEnableShadow.AccessibleName = Nothing
        resources.ApplyResources(Me.CheckBoxEnableShadow, "CheckBoxEnableShadow")
        Me.CheckBoxEnableShadow.BackgroundImage = Nothing
        Me.CheckBoxEnableShadow.Font = Nothing
        Me.CheckBoxEnableShadow.Name = "CheckBoxEnableShadow"
        Me.ToolTip1.SetToolTip(Me.CheckBoxEnableShadow, resources.GetString("CheckBoxEnableShadow.ToolTip"))
        Me.CheckBoxEnableShadow.UseVisualStyleBackColor = True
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
        'Label9
        '
        Me.Label9.AccessibleDescription = Nothing
        Me.Label9.AccessibleName = Nothing
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Font = Nothing
        Me.Label9.Name = "Label9"
        Me.ToolTip1.SetToolTip(Me.Label9, resources.GetString("Label9.ToolTip"))
        '
        'cbEndCap
        '
        Me.cbEndCap.AccessibleDescription = Nothing
        Me.cbEndCap.AccessibleName = Nothing
        resources.ApplyResources(Me.cbEndCap, "cbEndCap")
        Me.cbEndCap.BackgroundImage = Nothing
        Me.cbEndCap.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbEndCap.Font = Nothing
        Me.cbEndCap.FormattingEnabled = True
        Me.cbEndCap.Items.AddRange(New Object() {resources.GetString("cbEndCap.Items"), resources.GetString("cbEndCap.Items1"), resources.GetString("cbEndCap.Items2"), resources.GetString("cbEndCap.Items3"), resources.GetString("cbEndCap.Items4"), resources.GetString("cbEndCap.Items5"), resources.GetString("cbEndCap.Items6"), resources.GetString("cbEndCap.Items7"), resources.GetString("cbEndCap.Items8")})
        Me.cbEndCap.Name = "cbEndCap"
        Me.ToolTip1.SetToolTip(Me.cbEndCap, resources.GetString("cbEndCap.ToolTip"))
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
        'cbStartCap
        '
        Me.cbStartCap.AccessibleDescription = Nothing
        Me.cbStartCap.AccessibleName = Nothing
        resources.ApplyResources(Me.cbStartCap, "cbStartCap")
        Me.cbStartCap.BackgroundImage = Nothing
        Me.cbStartCap.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbStartCap.Font = Nothing
        Me.cbStartCap.FormattingEnabled = True
        Me.cbStartCap.Items.AddRange(New Object() {resources.GetString("cbStartCap.Items"), resources.GetString("cbStartCap.Items1"), resources.GetString("cbStartCap.Items2"), resources.GetString("cbStartCap.Items3"), resources.GetString("cbStartCap.Items4"), resources.GetString("cbStartCap.Items5"), resources.GetString("cbStartCap.Items6"), resources.GetString("cbStartCap.Items7"), resources.GetString("cbStartCap.Items8")})
        Me.cbStartCap.Name = "cbStartCap"
        Me.ToolTip1.SetToolTip(Me.cbStartCap, resources.GetString("cbStartCap.ToolTip"))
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
        'cbDashCap
        '
        Me.cbDashCap.AccessibleDescription = Nothing
        Me.cbDashCap.AccessibleName = Nothing
        resources.ApplyResources(Me.cbDashCap, "cbDashCap")
        Me.cbDashCap.BackgroundImage = Nothing
        Me.cbDashCap.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDashCap.Font = Nothing
        Me.cbDashCap.FormattingEnabled = True
        Me.cbDashCap.Items.AddRange(New Object() {resources.GetString("cbDashCap.Items"), resources.GetString("cbDashCap.Items1"), resources.GetString("cbDashCap.Items2")})
        Me.cbDashCap.Name = "cbDashCap"
        Me.ToolTip1.SetToolTip(Me.cbDashCap, resources.GetString("cbDashCap.ToolTip"))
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
        'txtThickness
        '
        Me.txtThickness.AccessibleDescription = Nothing
        Me.txtThickness.AccessibleName = Nothing
        resources.ApplyResources(Me.txtThickness, "txtThickness")
        Me.txtThickness.BackgroundImage = Nothing
        Me.txtThickness.Font = Nothing
        Me.txtThickness.Name = "txtThickness"
        Me.ToolTip1.SetToolTip(Me.txtThickness, resources.GetString("txtThickness.ToolTip"))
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
        'UcLibGradientColor2
        '
        Me.UcLibGradientColor2.AccessibleDescription = Nothing
        Me.UcLibGradientColor2.AccessibleName = Nothing
        resources.ApplyResources(Me.UcLibGradientColor2, "UcLibGradientColor2")
        Me.UcLibGradientColor2.BackgroundImage = Nothing
        Me.UcLibGradientColor2.CheckBoxTrans = False
        Me.UcLibGradientColor2.ComboOffsetX = 64
        Me.UcLibGradientColor2.Couleur = "GlobalColor1"
        Me.UcLibGradientColor2.HideTrans = False
        Me.UcLibGradientColor2.LabelOffsetX = 0
        Me.UcLibGradientColor2.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.UcLibGradientColor2.MinimumSize = New System.Drawing.Size(20, 22)
        Me.UcLibGradientColor2.Name = "UcLibGradientColor2"
        Me.UcLibGradientColor2.NoPalette = False
        Me.ToolTip1.SetToolTip(Me.UcLibGradientColor2, resources.GetString("UcLibGradientColor2.ToolTip"))
        Me.UcLibGradientColor2.TransText = Nothing
        '
        'UcLibGradientColor1
        '
        Me.UcLibGradientColor1.AccessibleDescription = Nothing
        Me.UcLibGradientColor1.AccessibleName = Nothing
        resources.ApplyResources(Me.UcLibGradientColor1, "UcLibGradientColor1")
        Me.UcLibGradientColor1.BackgroundImage = Nothing
        Me.UcLibGradientColor1.CheckBoxTrans = False
        Me.UcLibGradientColor1.ComboOffsetX = 64
        Me.UcLibGradientColor1.Couleur = "GlobalColor1"
        Me.UcLibGradientColor1.HideTrans = False
        Me.UcLibGradientColor1.LabelOffsetX = 0
        Me.UcLibGradientColor1.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.UcLibGradientColor1.MinimumSize = New System.Drawing.Size(20, 22)
        Me.UcLibGradientColor1.Name = "UcLibGradientColor1"
        Me.UcLibGradientColor1.NoPalette = False
        Me.ToolTip1.SetToolTip(Me.UcLibGradientColor1, resources.GetString("UcLibGradientColor1.ToolTip"))
        Me.UcLibGradientColor1.TransText = Nothing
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
        'cbDashStyle
        '
        Me.cbDashStyle.AccessibleDescription = Nothing
        Me.cbDashStyle.AccessibleName = Nothing
        resources.ApplyResources(Me.cbDashStyle, "cbDashStyle")
        Me.cbDashStyle.BackgroundImage = Nothing
        Me.cbDashStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDashStyle.Font = Nothing
        Me.cbDashStyle.FormattingEnabled = True
        Me.cbDashStyle.Items.AddRange(New Object() {resources.GetString("cbDashStyle.Items"), resources.GetString("cbDashStyle.Items1"), resources.GetString("cbDashStyle.Items2"), resources.GetString("cbDashStyle.Items3"), resources.GetString("cbDashStyle.Items4")})
        Me.cbDashStyle.Name = "cbDashStyle"
        Me.ToolTip1.SetToolTip(Me.cbDashStyle, resources.GetString("cbDashStyle.ToolTip"))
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
        '
        'PanelName
        '
        Me.PanelName.AccessibleDescription = Nothing
        Me.PanelName.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelName, "PanelName")
        Me.PanelName.BackgroundImage = Nothing
        Me.PanelName.Controls.Add(Me.UcManageNameAndAlt1)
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
        'TabLine
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.PanelSetting)
        Me.Controls.Add(Me.PanelName)
        Me.Name = "TabLine"
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.PanelSetting.ResumeLayout(False)
        Me.PanelSetting.PerformLayout()
        Me.PanelShadowSettings.ResumeLayout(False)
        Me.PanelShadowSettings.PerformLayout()
        Me.PanelName.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
