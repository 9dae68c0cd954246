Partial Class TabPage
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

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtFilename As LMUtilRes9.LMPathBox
    Friend WithEvents TextTitle As System.Windows.Forms.TextBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents RadioColor As System.Windows.Forms.RadioButton
    Friend WithEvents btnSelFromLib As System.Windows.Forms.Button
    Friend WithEvents butFNSelUp As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ImageUtilList As System.Windows.Forms.ImageList
    Friend WithEvents RadioBkFilename As System.Windows.Forms.RadioButton
    Friend WithEvents LmBackgroundFile As LMUtilRes9.LMPathBox
    Friend WithEvents chkBlockRightClick As System.Windows.Forms.CheckBox
    Friend WithEvents butMask As System.Windows.Forms.Button
    Public WithEvents UcLibColorCombo2 As RalreRel.UCLibColorCombo
    Public WithEvents UcLibColorCombo1 As RalreRel.UCLibColorCombo
    Friend WithEvents PanelGrpBkFile As System.Windows.Forms.Panel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents UcLibBGColor As RalreRel.UCLibColorCombo
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ComboWebResLang As System.Windows.Forms.ComboBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents PanelGradient As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents UcLibBGColor2 As RalreRel.UCLibColorCombo
    Friend WithEvents cbBodyGradientStyle As System.Windows.Forms.ComboBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TabPage))
        Me.ImageUtilList = New System.Windows.Forms.ImageList(Me.components)
        Me.ComboWebResLang = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.PanelGrpBkFile = New System.Windows.Forms.Panel
        Me.butFNSelUp = New System.Windows.Forms.Button
        Me.Label8 = New System.Windows.Forms.Label
        Me.UcLibColorCombo2 = New RalreRel.UCLibColorCombo
        Me.butMask = New System.Windows.Forms.Button
        Me.UcLibColorCombo1 = New RalreRel.UCLibColorCombo
        Me.btnSelFromLib = New System.Windows.Forms.Button
        Me.LmBackgroundFile = New LMUtilRes9.LMPathBox
        Me.RadioBkFilename = New System.Windows.Forms.RadioButton
        Me.PanelGradient = New System.Windows.Forms.Panel
        Me.Label7 = New System.Windows.Forms.Label
        Me.UcLibBGColor2 = New RalreRel.UCLibColorCombo
        Me.cbBodyGradientStyle = New System.Windows.Forms.ComboBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.RadioColor = New System.Windows.Forms.RadioButton
        Me.UcLibBGColor = New RalreRel.UCLibColorCombo
        Me.chkBlockRightClick = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.TextTitle = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtFilename = New LMUtilRes9.LMPathBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.PanelGrpBkFile.SuspendLayout()
        Me.PanelGradient.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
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
        Me.ImageUtilList.Images.SetKeyName(6, "font.bmp")
        '
        'ComboWebResLang
        '
        Me.ComboWebResLang.AccessibleDescription = Nothing
        Me.ComboWebResLang.AccessibleName = Nothing
        resources.ApplyResources(Me.ComboWebResLang, "ComboWebResLang")
        Me.ComboWebResLang.BackgroundImage = Nothing
        Me.ComboWebResLang.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboWebResLang.Font = Nothing
        Me.ComboWebResLang.Name = "ComboWebResLang"
        Me.ComboWebResLang.Sorted = True
        Me.ToolTip1.SetToolTip(Me.ComboWebResLang, resources.GetString("ComboWebResLang.ToolTip"))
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
        'Panel3
        '
        Me.Panel3.AccessibleDescription = Nothing
        Me.Panel3.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.BackgroundImage = Nothing
        Me.Panel3.Controls.Add(Me.Panel2)
        Me.Panel3.Controls.Add(Me.PanelGradient)
        Me.Panel3.Controls.Add(Me.Panel1)
        Me.Panel3.Font = Nothing
        Me.Panel3.Name = "Panel3"
        Me.ToolTip1.SetToolTip(Me.Panel3, resources.GetString("Panel3.ToolTip"))
        '
        'Panel2
        '
        Me.Panel2.AccessibleDescription = Nothing
        Me.Panel2.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.BackgroundImage = Nothing
        Me.Panel2.Controls.Add(Me.PanelGrpBkFile)
        Me.Panel2.Controls.Add(Me.RadioBkFilename)
        Me.Panel2.Font = Nothing
        Me.Panel2.Name = "Panel2"
        Me.ToolTip1.SetToolTip(Me.Panel2, resources.GetString("Panel2.ToolTip"))
        '
        'PanelGrpBkFile
        '
        Me.PanelGrpBkFile.AccessibleDescription = Nothing
        Me.PanelGrpBkFile.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelGrpBkFile, "PanelGrpBkFile")
        Me.PanelGrpBkFile.BackgroundImage = Nothing
        Me.PanelGrpBkFile.Controls.Add(Me.butFNSelUp)
        Me.PanelGrpBkFile.Controls.Add(Me.Label8)
        Me.PanelGrpBkFile.Controls.Add(Me.UcLibColorCombo2)
        Me.PanelGrpBkFile.Controls.Add(Me.butMask)
        Me.PanelGrpBkFile.Controls.Add(Me.UcLibColorCombo1)
        Me.PanelGrpBkFile.Controls.Add(Me.btnSelFromLib)
        Me.PanelGrpBkFile.Controls.Add(Me.LmBackgroundFile)
        Me.PanelGrpBkFile.Font = Nothing
        Me.PanelGrpBkFile.Name = "PanelGrpBkFile"
        Me.ToolTip1.SetToolTip(Me.PanelGrpBkFile, resources.GetString("PanelGrpBkFile.ToolTip"))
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
        'Label8
        '
        Me.Label8.AccessibleDescription = Nothing
        Me.Label8.AccessibleName = Nothing
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Font = Nothing
        Me.Label8.Name = "Label8"
        Me.ToolTip1.SetToolTip(Me.Label8, resources.GetString("Label8.ToolTip"))
        '
        'UcLibColorCombo2
        '
        Me.UcLibColorCombo2.AccessibleDescription = Nothing
        Me.UcLibColorCombo2.AccessibleName = Nothing
        resources.ApplyResources(Me.UcLibColorCombo2, "UcLibColorCombo2")
        Me.UcLibColorCombo2.BackgroundImage = Nothing
        Me.UcLibColorCombo2.CheckBoxTrans = True
        Me.UcLibColorCombo2.ComboOffsetX = 64
        Me.UcLibColorCombo2.Couleur = "GlobalColor1"
        Me.UcLibColorCombo2.HideTrans = True
        Me.UcLibColorCombo2.LabelOffsetX = 8
        Me.UcLibColorCombo2.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.UcLibColorCombo2.MinimumSize = New System.Drawing.Size(20, 22)
        Me.UcLibColorCombo2.Name = "UcLibColorCombo2"
        Me.UcLibColorCombo2.NoPalette = False
        Me.ToolTip1.SetToolTip(Me.UcLibColorCombo2, resources.GetString("UcLibColorCombo2.ToolTip"))
        Me.UcLibColorCombo2.TransText = Nothing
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
        'UcLibColorCombo1
        '
        Me.UcLibColorCombo1.AccessibleDescription = Nothing
        Me.UcLibColorCombo1.AccessibleName = Nothing
        resources.ApplyResources(Me.UcLibColorCombo1, "UcLibColorCombo1")
        Me.UcLibColorCombo1.BackgroundImage = Nothing
        Me.UcLibColorCombo1.CheckBoxTrans = True
        Me.UcLibColorCombo1.ComboOffsetX = 64
        Me.UcLibColorCombo1.Couleur = "GlobalColor1"
        Me.UcLibColorCombo1.HideTrans = True
        Me.UcLibColorCombo1.LabelOffsetX = 8
        Me.UcLibColorCombo1.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.UcLibColorCombo1.MinimumSize = New System.Drawing.Size(20, 22)
        Me.UcLibColorCombo1.Name = "UcLibColorCombo1"
        Me.UcLibColorCombo1.NoPalette = False
        Me.ToolTip1.SetToolTip(Me.UcLibColorCombo1, resources.GetString("UcLibColorCombo1.ToolTip"))
        Me.UcLibColorCombo1.TransText = Nothing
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
        'LmBackgroundFile
        '
        Me.LmBackgroundFile.AccessibleDescription = Nothing
        Me.LmBackgroundFile.AccessibleName = Nothing
        resources.ApplyResources(Me.LmBackgroundFile, "LmBackgroundFile")
        Me.LmBackgroundFile.BackgroundImage = Nothing
        Me.LmBackgroundFile.Font = Nothing
        Me.LmBackgroundFile.Name = "LmBackgroundFile"
        Me.ToolTip1.SetToolTip(Me.LmBackgroundFile, resources.GetString("LmBackgroundFile.ToolTip"))
        '
        'RadioBkFilename
        '
        Me.RadioBkFilename.AccessibleDescription = Nothing
        Me.RadioBkFilename.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioBkFilename, "RadioBkFilename")
        Me.RadioBkFilename.BackgroundImage = Nothing
        Me.RadioBkFilename.Font = Nothing
        Me.RadioBkFilename.Name = "RadioBkFilename"
        Me.ToolTip1.SetToolTip(Me.RadioBkFilename, resources.GetString("RadioBkFilename.ToolTip"))
        '
        'PanelGradient
        '
        Me.PanelGradient.AccessibleDescription = Nothing
        Me.PanelGradient.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelGradient, "PanelGradient")
        Me.PanelGradient.BackgroundImage = Nothing
        Me.PanelGradient.Controls.Add(Me.Label7)
        Me.PanelGradient.Controls.Add(Me.UcLibBGColor2)
        Me.PanelGradient.Controls.Add(Me.cbBodyGradientStyle)
        Me.PanelGradient.Font = Nothing
        Me.PanelGradient.Name = "PanelGradient"
        Me.ToolTip1.SetToolTip(Me.PanelGradient, resources.GetString("PanelGradient.ToolTip"))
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
        'UcLibBGColor2
        '
        Me.UcLibBGColor2.AccessibleDescription = Nothing
        Me.UcLibBGColor2.AccessibleName = Nothing
        resources.ApplyResources(Me.UcLibBGColor2, "UcLibBGColor2")
        Me.UcLibBGColor2.BackgroundImage = Nothing
        Me.UcLibBGColor2.CheckBoxTrans = True
        Me.UcLibBGColor2.ComboOffsetX = 70
        Me.UcLibBGColor2.Couleur = "GlobalColor1"
        Me.UcLibBGColor2.HideTrans = False
        Me.UcLibBGColor2.LabelOffsetX = 0
        Me.UcLibBGColor2.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.UcLibBGColor2.MinimumSize = New System.Drawing.Size(20, 22)
        Me.UcLibBGColor2.Name = "UcLibBGColor2"
        Me.UcLibBGColor2.NoPalette = False
        Me.ToolTip1.SetToolTip(Me.UcLibBGColor2, resources.GetString("UcLibBGColor2.ToolTip"))
        Me.UcLibBGColor2.TransText = Nothing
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
        Me.cbBodyGradientStyle.Items.AddRange(New Object() {resources.GetString("cbBodyGradientStyle.Items"), resources.GetString("cbBodyGradientStyle.Items1"), resources.GetString("cbBodyGradientStyle.Items2")})
        Me.cbBodyGradientStyle.Name = "cbBodyGradientStyle"
        Me.ToolTip1.SetToolTip(Me.cbBodyGradientStyle, resources.GetString("cbBodyGradientStyle.ToolTip"))
        '
        'Panel1
        '
        Me.Panel1.AccessibleDescription = Nothing
        Me.Panel1.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BackgroundImage = Nothing
        Me.Panel1.Controls.Add(Me.RadioColor)
        Me.Panel1.Controls.Add(Me.UcLibBGColor)
        Me.Panel1.Font = Nothing
        Me.Panel1.Name = "Panel1"
        Me.ToolTip1.SetToolTip(Me.Panel1, resources.GetString("Panel1.ToolTip"))
        '
        'RadioColor
        '
        Me.RadioColor.AccessibleDescription = Nothing
        Me.RadioColor.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioColor, "RadioColor")
        Me.RadioColor.BackgroundImage = Nothing
        Me.RadioColor.Font = Nothing
        Me.RadioColor.Name = "RadioColor"
        Me.ToolTip1.SetToolTip(Me.RadioColor, resources.GetString("RadioColor.ToolTip"))
        '
        'UcLibBGColor
        '
        Me.UcLibBGColor.AccessibleDescription = Nothing
        Me.UcLibBGColor.AccessibleName = Nothing
        resources.ApplyResources(Me.UcLibBGColor, "UcLibBGColor")
        Me.UcLibBGColor.BackgroundImage = Nothing
        Me.UcLibBGColor.CheckBoxTrans = True
        Me.UcLibBGColor.ComboOffsetX = 70
        Me.UcLibBGColor.Couleur = "GlobalColor1"
        Me.UcLibBGColor.HideTrans = False
        Me.UcLibBGColor.LabelOffsetX = 0
        Me.UcLibBGColor.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.UcLibBGColor.MinimumSize = New System.Drawing.Size(20, 22)
        Me.UcLibBGColor.Name = "UcLibBGColor"
        Me.UcLibBGColor.NoPalette = False
        Me.ToolTip1.SetToolTip(Me.UcLibBGColor, resources.GetString("UcLibBGColor.ToolTip"))
        Me.UcLibBGColor.TransText = Nothing
        '
        'chkBlockRightClick
        '
        Me.chkBlockRightClick.AccessibleDescription = Nothing
        Me.chkBlockRightClick.AccessibleName = Nothing
        resources.ApplyResources(Me.chkBlockRightClick, "chkBlockRightClick")
        Me.chkBlockRightClick.BackgroundImage = Nothing
        Me.chkBlockRightClick.Font = Nothing
        Me.chkBlockRightClick.Name = "chkBlockRightClick"
        Me.ToolTip1.SetToolTip(Me.chkBlockRightClick, resources.GetString("chkBlockRightClick.ToolTip"))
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
        'TextTitle
        '
        Me.TextTitle.AccessibleDescription = Nothing
        Me.TextTitle.AccessibleName = Nothing
        resources.ApplyResources(Me.TextTitle, "TextTitle")
        Me.TextTitle.BackgroundImage = Nothing
        Me.TextTitle.Font = Nothing
        Me.TextTitle.Name = "TextTitle"
        Me.ToolTip1.SetToolTip(Me.TextTitle, resources.GetString("TextTitle.ToolTip"))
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
        'Label1
        '
        Me.Label1.AccessibleDescription = Nothing
        Me.Label1.AccessibleName = Nothing
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Font = Nothing
        Me.Label1.Name = "Label1"
        Me.ToolTip1.SetToolTip(Me.Label1, resources.GetString("Label1.ToolTip"))
        '
        'TabPage
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.ComboWebResLang)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.txtFilename)
        Me.Controls.Add(Me.chkBlockRightClick)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextTitle)
        Me.Name = "TabPage"
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.PanelGrpBkFile.ResumeLayout(False)
        Me.PanelGrpBkFile.PerformLayout()
        Me.PanelGradient.ResumeLayout(False)
        Me.PanelGradient.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
