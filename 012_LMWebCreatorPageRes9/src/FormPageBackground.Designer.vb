<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormPageBackground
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

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ButOk As System.Windows.Forms.Button
    Friend WithEvents ButCancel As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents RadioColor As System.Windows.Forms.RadioButton
    Friend WithEvents btnSelFromLib As System.Windows.Forms.Button
    Friend WithEvents butFNSelUp As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ImageUtilList As System.Windows.Forms.ImageList
    Friend WithEvents RadioBkFilename As System.Windows.Forms.RadioButton
    Friend WithEvents LmBackgroundFile As LMUtilRes9.LMPathBox
    Friend WithEvents butMask As System.Windows.Forms.Button
    Public WithEvents UcLibColorCombo2 As RalreRel.UCLibColorCombo
    Public WithEvents UcLibColorCombo1 As RalreRel.UCLibColorCombo
    Friend WithEvents PanelGrpBkFile As System.Windows.Forms.Panel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents UcLibBGColor As RalreRel.UCLibColorCombo
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormPageBackground))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.ButOk = New System.Windows.Forms.Button
        Me.ButCancel = New System.Windows.Forms.Button
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.RadioColor = New System.Windows.Forms.RadioButton
        Me.PanelGrpBkFile = New System.Windows.Forms.Panel
        Me.butFNSelUp = New System.Windows.Forms.Button
        Me.ImageUtilList = New System.Windows.Forms.ImageList(Me.components)
        Me.Label8 = New System.Windows.Forms.Label
        Me.UcLibColorCombo2 = New RalreRel.UCLibColorCombo
        Me.butMask = New System.Windows.Forms.Button
        Me.UcLibColorCombo1 = New RalreRel.UCLibColorCombo
        Me.btnSelFromLib = New System.Windows.Forms.Button
        Me.LmBackgroundFile = New LMUtilRes9.LMPathBox
        Me.RadioBkFilename = New System.Windows.Forms.RadioButton
        Me.UcLibBGColor = New RalreRel.UCLibColorCombo
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.PanelGrpBkFile.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.AccessibleDescription = Nothing
        Me.Panel1.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BackgroundImage = Nothing
        Me.Panel1.Controls.Add(Me.ButOk)
        Me.Panel1.Controls.Add(Me.ButCancel)
        Me.Panel1.Font = Nothing
        Me.Panel1.Name = "Panel1"
        Me.ToolTip1.SetToolTip(Me.Panel1, resources.GetString("Panel1.ToolTip"))
        '
        'ButOk
        '
        Me.ButOk.AccessibleDescription = Nothing
        Me.ButOk.AccessibleName = Nothing
        resources.ApplyResources(Me.ButOk, "ButOk")
        Me.ButOk.BackgroundImage = Nothing
        Me.ButOk.Font = Nothing
        Me.ButOk.Name = "ButOk"
        Me.ToolTip1.SetToolTip(Me.ButOk, resources.GetString("ButOk.ToolTip"))
        '
        'ButCancel
        '
        Me.ButCancel.AccessibleDescription = Nothing
        Me.ButCancel.AccessibleName = Nothing
        resources.ApplyResources(Me.ButCancel, "ButCancel")
        Me.ButCancel.BackgroundImage = Nothing
        Me.ButCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButCancel.Font = Nothing
        Me.ButCancel.Name = "ButCancel"
        Me.ToolTip1.SetToolTip(Me.ButCancel, resources.GetString("ButCancel.ToolTip"))
        '
        'Panel3
        '
        Me.Panel3.AccessibleDescription = Nothing
        Me.Panel3.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.BackgroundImage = Nothing
        Me.Panel3.Controls.Add(Me.RadioColor)
        Me.Panel3.Controls.Add(Me.PanelGrpBkFile)
        Me.Panel3.Controls.Add(Me.RadioBkFilename)
        Me.Panel3.Controls.Add(Me.UcLibBGColor)
        Me.Panel3.Font = Nothing
        Me.Panel3.Name = "Panel3"
        Me.ToolTip1.SetToolTip(Me.Panel3, resources.GetString("Panel3.ToolTip"))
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
        Me.UcLibColorCombo2.CheckBoxTrans = False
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
        Me.UcLibColorCombo1.CheckBoxTrans = False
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
        'FormPageBackground
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = Nothing
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormPageBackground"
        Me.ShowInTaskbar = False
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.Panel1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.PanelGrpBkFile.ResumeLayout(False)
        Me.PanelGrpBkFile.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
