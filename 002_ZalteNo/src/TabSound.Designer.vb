<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TabSound
    Inherits System.Windows.Forms.UserControl

    'UserControl Überschreibungen bereinigen die Komponentenliste.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TabSound))
        Me.panPreview2 = New System.Windows.Forms.Panel
        Me.panPreview = New System.Windows.Forms.Panel
        Me.Label40 = New System.Windows.Forms.Label
        Me.butUrl = New System.Windows.Forms.Button
        Me.ImageUtilList = New System.Windows.Forms.ImageList(Me.components)
        Me.txtFilename = New LMUtilRes9.LMPathBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.btnSelFromLib = New System.Windows.Forms.Button
        Me.butFNSelUp = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.PanelSetting = New System.Windows.Forms.Panel
        Me.chkControlBar = New System.Windows.Forms.CheckBox
        Me.chkContextMenu = New System.Windows.Forms.CheckBox
        Me.chkLoop = New System.Windows.Forms.CheckBox
        Me.chkAutoStart = New System.Windows.Forms.CheckBox
        Me.RadioQuickTime = New System.Windows.Forms.RadioButton
        Me.RadioWMP = New System.Windows.Forms.RadioButton
        Me.RadioFlashVideo = New System.Windows.Forms.RadioButton
        Me.RadioHTML5Video = New System.Windows.Forms.RadioButton
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.PanelName = New System.Windows.Forms.Panel
        Me.UcManageNameAndAlt1 = New RalreRel.UCManageNameAndAlt
        Me.panPreview2.SuspendLayout()
        Me.PanelSetting.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.PanelName.SuspendLayout()
        Me.SuspendLayout()
        '
        'panPreview2
        '
        Me.panPreview2.AccessibleDescription = Nothing
        Me.panPreview2.AccessibleName = Nothing
        resources.ApplyResources(Me.panPreview2, "panPreview2")
        Me.panPreview2.BackgroundImage = Nothing
        Me.panPreview2.Controls.Add(Me.panPreview)
        Me.panPreview2.Controls.Add(Me.Label40)
        Me.panPreview2.Font = Nothing
        Me.panPreview2.Name = "panPreview2"
        Me.ToolTip1.SetToolTip(Me.panPreview2, resources.GetString("panPreview2.ToolTip"))
        '
        'panPreview
        '
        Me.panPreview.AccessibleDescription = Nothing
        Me.panPreview.AccessibleName = Nothing
        resources.ApplyResources(Me.panPreview, "panPreview")
        Me.panPreview.BackgroundImage = Nothing
        Me.panPreview.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panPreview.Font = Nothing
        Me.panPreview.Name = "panPreview"
        Me.ToolTip1.SetToolTip(Me.panPreview, resources.GetString("panPreview.ToolTip"))
        '
        'Label40
        '
        Me.Label40.AccessibleDescription = Nothing
        Me.Label40.AccessibleName = Nothing
        resources.ApplyResources(Me.Label40, "Label40")
        Me.Label40.Font = Nothing
        Me.Label40.Name = "Label40"
        Me.ToolTip1.SetToolTip(Me.Label40, resources.GetString("Label40.ToolTip"))
        '
        'butUrl
        '
        Me.butUrl.AccessibleDescription = Nothing
        Me.butUrl.AccessibleName = Nothing
        resources.ApplyResources(Me.butUrl, "butUrl")
        Me.butUrl.BackgroundImage = Nothing
        Me.butUrl.Font = Nothing
        Me.butUrl.ForeColor = System.Drawing.SystemColors.Control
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
        Me.ImageUtilList.Images.SetKeyName(4, "")
        Me.ImageUtilList.Images.SetKeyName(5, "")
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
        'Label35
        '
        Me.Label35.AccessibleDescription = Nothing
        Me.Label35.AccessibleName = Nothing
        resources.ApplyResources(Me.Label35, "Label35")
        Me.Label35.Font = Nothing
        Me.Label35.Name = "Label35"
        Me.ToolTip1.SetToolTip(Me.Label35, resources.GetString("Label35.ToolTip"))
        '
        'btnSelFromLib
        '
        Me.btnSelFromLib.AccessibleDescription = Nothing
        Me.btnSelFromLib.AccessibleName = Nothing
        resources.ApplyResources(Me.btnSelFromLib, "btnSelFromLib")
        Me.btnSelFromLib.BackgroundImage = Nothing
        Me.btnSelFromLib.Font = Nothing
        Me.btnSelFromLib.ForeColor = System.Drawing.SystemColors.Control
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
        Me.butFNSelUp.ForeColor = System.Drawing.SystemColors.Control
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
        'PanelSetting
        '
        Me.PanelSetting.AccessibleDescription = Nothing
        Me.PanelSetting.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelSetting, "PanelSetting")
        Me.PanelSetting.BackgroundImage = Nothing
        Me.PanelSetting.Controls.Add(Me.chkControlBar)
        Me.PanelSetting.Controls.Add(Me.chkContextMenu)
        Me.PanelSetting.Controls.Add(Me.chkLoop)
        Me.PanelSetting.Controls.Add(Me.chkAutoStart)
        Me.PanelSetting.Controls.Add(Me.RadioQuickTime)
        Me.PanelSetting.Controls.Add(Me.RadioWMP)
        Me.PanelSetting.Controls.Add(Me.RadioFlashVideo)
        Me.PanelSetting.Controls.Add(Me.RadioHTML5Video)
        Me.PanelSetting.Font = Nothing
        Me.PanelSetting.Name = "PanelSetting"
        Me.ToolTip1.SetToolTip(Me.PanelSetting, resources.GetString("PanelSetting.ToolTip"))
        '
        'chkControlBar
        '
        Me.chkControlBar.AccessibleDescription = Nothing
        Me.chkControlBar.AccessibleName = Nothing
        resources.ApplyResources(Me.chkControlBar, "chkControlBar")
        Me.chkControlBar.BackgroundImage = Nothing
        Me.chkControlBar.Font = Nothing
        Me.chkControlBar.Name = "chkControlBar"
        Me.ToolTip1.SetToolTip(Me.chkControlBar, resources.GetString("chkControlBar.ToolTip"))
        '
        'chkContextMenu
        '
        Me.chkContextMenu.AccessibleDescription = Nothing
        Me.chkContextMenu.AccessibleName = Nothing
        resources.ApplyResources(Me.chkContextMenu, "chkContextMenu")
        Me.chkContextMenu.BackgroundImage = Nothing
        Me.chkContextMenu.Font = Nothing
        Me.chkContextMenu.Name = "chkContextMenu"
        Me.ToolTip1.SetToolTip(Me.chkContextMenu, resources.GetString("chkContextMenu.ToolTip"))
        '
        'chkLoop
        '
        Me.chkLoop.AccessibleDescription = Nothing
        Me.chkLoop.AccessibleName = Nothing
        resources.ApplyResources(Me.chkLoop, "chkLoop")
        Me.chkLoop.BackgroundImage = Nothing
        Me.chkLoop.Font = Nothing
        Me.chkLoop.Name = "chkLoop"
        Me.ToolTip1.SetToolTip(Me.chkLoop, resources.GetString("chkLoop.ToolTip"))
        '
        'chkAutoStart
        '
        Me.chkAutoStart.AccessibleDescription = Nothing
        Me.chkAutoStart.AccessibleName = Nothing
        resources.ApplyResources(Me.chkAutoStart, "chkAutoStart")
        Me.chkAutoStart.BackgroundImage = Nothing
        Me.chkAutoStart.Font = Nothing
        Me.chkAutoStart.Name = "chkAutoStart"
        Me.ToolTip1.SetToolTip(Me.chkAutoStart, resources.GetString("chkAutoStart.ToolTip"))
        '
        'RadioQuickTime
        '
        Me.RadioQuickTime.AccessibleDescription = Nothing
        Me.RadioQuickTime.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioQuickTime, "RadioQuickTime")
        Me.RadioQuickTime.BackgroundImage = Nothing
        Me.RadioQuickTime.Font = Nothing
        Me.RadioQuickTime.Name = "RadioQuickTime"
        Me.ToolTip1.SetToolTip(Me.RadioQuickTime, resources.GetString("RadioQuickTime.ToolTip"))
        '
        'RadioWMP
        '
        Me.RadioWMP.AccessibleDescription = Nothing
        Me.RadioWMP.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioWMP, "RadioWMP")
        Me.RadioWMP.BackgroundImage = Nothing
        Me.RadioWMP.Font = Nothing
        Me.RadioWMP.Name = "RadioWMP"
        Me.ToolTip1.SetToolTip(Me.RadioWMP, resources.GetString("RadioWMP.ToolTip"))
        '
        'RadioFlashVideo
        '
        Me.RadioFlashVideo.AccessibleDescription = Nothing
        Me.RadioFlashVideo.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioFlashVideo, "RadioFlashVideo")
        Me.RadioFlashVideo.BackgroundImage = Nothing
        Me.RadioFlashVideo.Font = Nothing
        Me.RadioFlashVideo.Name = "RadioFlashVideo"
        Me.ToolTip1.SetToolTip(Me.RadioFlashVideo, resources.GetString("RadioFlashVideo.ToolTip"))
        '
        'RadioHTML5Video
        '
        Me.RadioHTML5Video.AccessibleDescription = Nothing
        Me.RadioHTML5Video.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioHTML5Video, "RadioHTML5Video")
        Me.RadioHTML5Video.BackgroundImage = Nothing
        Me.RadioHTML5Video.Font = Nothing
        Me.RadioHTML5Video.Name = "RadioHTML5Video"
        Me.ToolTip1.SetToolTip(Me.RadioHTML5Video, resources.GetString("RadioHTML5Video.ToolTip"))
        '
        'Panel1
        '
        Me.Panel1.AccessibleDescription = Nothing
        Me.Panel1.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BackgroundImage = Nothing
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.panPreview2)
        Me.Panel1.Controls.Add(Me.butFNSelUp)
        Me.Panel1.Controls.Add(Me.butUrl)
        Me.Panel1.Controls.Add(Me.btnSelFromLib)
        Me.Panel1.Controls.Add(Me.txtFilename)
        Me.Panel1.Controls.Add(Me.PanelSetting)
        Me.Panel1.Controls.Add(Me.Label35)
        Me.Panel1.Font = Nothing
        Me.Panel1.Name = "Panel1"
        Me.ToolTip1.SetToolTip(Me.Panel1, resources.GetString("Panel1.ToolTip"))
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
        'TabSound
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.PanelName)
        Me.Name = "TabSound"
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.panPreview2.ResumeLayout(False)
        Me.panPreview2.PerformLayout()
        Me.PanelSetting.ResumeLayout(False)
        Me.PanelSetting.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.PanelName.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents RadioFlashVideo As System.Windows.Forms.RadioButton
    Friend WithEvents RadioQuickTime As System.Windows.Forms.RadioButton
    Friend WithEvents RadioWMP As System.Windows.Forms.RadioButton
    Friend WithEvents chkLoop As System.Windows.Forms.CheckBox
    Friend WithEvents chkControlBar As System.Windows.Forms.CheckBox
    Friend WithEvents chkContextMenu As System.Windows.Forms.CheckBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents btnSelFromLib As System.Windows.Forms.Button
    Friend WithEvents butFNSelUp As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents txtFilename As LMUtilRes9.LMPathBox
    Friend WithEvents PanelSetting As System.Windows.Forms.Panel
    Friend WithEvents chkAutoStart As System.Windows.Forms.CheckBox
    Friend WithEvents panPreview As System.Windows.Forms.Panel
    Friend WithEvents ImageUtilList As System.Windows.Forms.ImageList
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents butUrl As System.Windows.Forms.Button
    Friend WithEvents panPreview2 As System.Windows.Forms.Panel
    Friend WithEvents RadioHTML5Video As System.Windows.Forms.RadioButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PanelName As System.Windows.Forms.Panel
    Friend WithEvents UcManageNameAndAlt1 As RalreRel.UCManageNameAndAlt
End Class
