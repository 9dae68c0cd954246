Partial Class TabTxt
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
    Public WithEvents UcLibBackgroundColor As RalreRel.UCLibColorCombo
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PanelName As System.Windows.Forms.Panel
    Friend WithEvents UcManageNameAndAlt1 As RalreRel.UCManageNameAndAlt
    Friend WithEvents Label4 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TabTxt))
        Me.UcLibBackgroundColor = New RalreRel.UCLibColorCombo()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ButChooseTextColor = New System.Windows.Forms.Button()
        Me.ImageUtilList = New System.Windows.Forms.ImageList(Me.components)
        Me.CheckUnderline = New System.Windows.Forms.CheckBox()
        Me.CheckItalic = New System.Windows.Forms.CheckBox()
        Me.CheckBold = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CheckMarquee = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LmShadowLine3 = New LMUtilRes9.LMShadowLine()
        Me.LmShadowLine1 = New LMUtilRes9.LMShadowLine()
        Me.LmShadowLine4 = New LMUtilRes9.LMShadowLine()
        Me.CheckALink = New System.Windows.Forms.CheckBox()
        Me.PanelALinkPreview = New System.Windows.Forms.Panel()
        Me.PanelALinkBKColor = New System.Windows.Forms.Panel()
        Me.PanelALinkColor = New System.Windows.Forms.Panel()
        Me.ButALinkBKColor = New System.Windows.Forms.Button()
        Me.CheckAUnderline = New System.Windows.Forms.CheckBox()
        Me.CheckAStrike = New System.Windows.Forms.CheckBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ButALinkColor = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.CheckATransBKColor = New System.Windows.Forms.CheckBox()
        Me.PanelALink = New System.Windows.Forms.Panel()
        Me.PanelVLinkPreview = New System.Windows.Forms.Panel()
        Me.PanelVLinkBKColor = New System.Windows.Forms.Panel()
        Me.PanelVLinkColor = New System.Windows.Forms.Panel()
        Me.ButVLinkBKColor = New System.Windows.Forms.Button()
        Me.CheckVUnderline = New System.Windows.Forms.CheckBox()
        Me.CheckVStrike = New System.Windows.Forms.CheckBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.ButVLinkColor = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.CheckVTransBKColor = New System.Windows.Forms.CheckBox()
        Me.PanelVLink = New System.Windows.Forms.Panel()
        Me.CheckVLink = New System.Windows.Forms.CheckBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PanelName = New System.Windows.Forms.Panel()
        Me.UcManageNameAndAlt1 = New RalreRel.UCManageNameAndAlt()
        Me.Panel1.SuspendLayout()
        Me.PanelName.SuspendLayout()
        Me.SuspendLayout()
        '
        'UcLibBackgroundColor
        '
        Me.UcLibBackgroundColor.AccessibleDescription = Nothing
        Me.UcLibBackgroundColor.AccessibleName = Nothing
        resources.ApplyResources(Me.UcLibBackgroundColor, "UcLibBackgroundColor")
        Me.UcLibBackgroundColor.BackgroundImage = Nothing
        Me.UcLibBackgroundColor.CheckBoxTrans = False
        Me.UcLibBackgroundColor.ComboOffsetX = 64
        Me.UcLibBackgroundColor.Couleur = "GlobalColor1"
        Me.UcLibBackgroundColor.HideTrans = False
        Me.UcLibBackgroundColor.LabelOffsetX = 0
        Me.UcLibBackgroundColor.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.UcLibBackgroundColor.MinimumSize = New System.Drawing.Size(20, 22)
        Me.UcLibBackgroundColor.Name = "UcLibBackgroundColor"
        Me.UcLibBackgroundColor.NoPalette = False
        Me.ToolTip1.SetToolTip(Me.UcLibBackgroundColor, resources.GetString("UcLibBackgroundColor.ToolTip"))
        Me.UcLibBackgroundColor.TransText = Nothing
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
        'ButChooseTextColor
        '
        Me.ButChooseTextColor.AccessibleDescription = Nothing
        Me.ButChooseTextColor.AccessibleName = Nothing
        resources.ApplyResources(Me.ButChooseTextColor, "ButChooseTextColor")
        Me.ButChooseTextColor.BackgroundImage = Nothing
        Me.ButChooseTextColor.Font = Nothing
        Me.ButChooseTextColor.ImageList = Me.ImageUtilList
        Me.ButChooseTextColor.Name = "ButChooseTextColor"
        Me.ToolTip1.SetToolTip(Me.ButChooseTextColor, resources.GetString("ButChooseTextColor.ToolTip"))
        '
        'ImageUtilList
        '
        Me.ImageUtilList.ImageStream = CType(resources.GetObject("ImageUtilList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageUtilList.TransparentColor = System.Drawing.Color.Fuchsia
        Me.ImageUtilList.Images.SetKeyName(0, "")
        '
        'CheckUnderline
        '
        Me.CheckUnderline.AccessibleDescription = Nothing
        Me.CheckUnderline.AccessibleName = Nothing
        resources.ApplyResources(Me.CheckUnderline, "CheckUnderline")
        Me.CheckUnderline.BackgroundImage = Nothing
        Me.CheckUnderline.Font = Nothing
        Me.CheckUnderline.Name = "CheckUnderline"
        Me.ToolTip1.SetToolTip(Me.CheckUnderline, resources.GetString("CheckUnderline.ToolTip"))
        '
        'CheckItalic
        '
        Me.CheckItalic.AccessibleDescription = Nothing
        Me.CheckItalic.AccessibleName = Nothing
        resources.ApplyResources(Me.CheckItalic, "CheckItalic")
        Me.CheckItalic.BackgroundImage = Nothing
        Me.CheckItalic.Font = Nothing
        Me.CheckItalic.Name = "CheckItalic"
        Me.ToolTip1.SetToolTip(Me.CheckItalic, resources.GetString("CheckItalic.ToolTip"))
        '
        'CheckBold
        '
        Me.CheckBold.AccessibleDescription = Nothing
        Me.CheckBold.AccessibleName = Nothing
        resources.ApplyResources(Me.CheckBold, "CheckBold")
        Me.CheckBold.BackgroundImage = Nothing
        Me.CheckBold.Font = Nothing
        Me.CheckBold.Name = "CheckBold"
        Me.ToolTip1.SetToolTip(Me.CheckBold, resources.GetString("CheckBold.ToolTip"))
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
        'CheckMarquee
        '
        Me.CheckMarquee.AccessibleDescription = Nothing
        Me.CheckMarquee.AccessibleName = Nothing
        resources.ApplyResources(Me.CheckMarquee, "CheckMarquee")
        Me.CheckMarquee.BackgroundImage = Nothing
        Me.CheckMarquee.Font = Nothing
        Me.CheckMarquee.Name = "CheckMarquee"
        Me.ToolTip1.SetToolTip(Me.CheckMarquee, resources.GetString("CheckMarquee.ToolTip"))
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
        'Label2
        '
        Me.Label2.AccessibleDescription = Nothing
        Me.Label2.AccessibleName = Nothing
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Font = Nothing
        Me.Label2.Name = "Label2"
        Me.ToolTip1.SetToolTip(Me.Label2, resources.GetString("Label2.ToolTip"))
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
        'LmShadowLine1
        '
        Me.LmShadowLine1.AccessibleDescription = Nothing
        Me.LmShadowLine1.AccessibleName = Nothing
        resources.ApplyResources(Me.LmShadowLine1, "LmShadowLine1")
        Me.LmShadowLine1.BackgroundImage = Nothing
        Me.LmShadowLine1.Font = Nothing
        Me.LmShadowLine1.Name = "LmShadowLine1"
        Me.ToolTip1.SetToolTip(Me.LmShadowLine1, resources.GetString("LmShadowLine1.ToolTip"))
        '
        'LmShadowLine4
        '
        Me.LmShadowLine4.AccessibleDescription = Nothing
        Me.LmShadowLine4.AccessibleName = Nothing
        resources.ApplyResources(Me.LmShadowLine4, "LmShadowLine4")
        Me.LmShadowLine4.BackgroundImage = Nothing
        Me.LmShadowLine4.Font = Nothing
        Me.LmShadowLine4.Name = "LmShadowLine4"
        Me.ToolTip1.SetToolTip(Me.LmShadowLine4, resources.GetString("LmShadowLine4.ToolTip"))
        '
        'CheckALink
        '
        Me.CheckALink.AccessibleDescription = Nothing
        Me.CheckALink.AccessibleName = Nothing
        resources.ApplyResources(Me.CheckALink, "CheckALink")
        Me.CheckALink.BackgroundImage = Nothing
        Me.CheckALink.Font = Nothing
        Me.CheckALink.Name = "CheckALink"
        Me.ToolTip1.SetToolTip(Me.CheckALink, resources.GetString("CheckALink.ToolTip"))
        '
        'PanelALinkPreview
        '
        Me.PanelALinkPreview.AccessibleDescription = Nothing
        Me.PanelALinkPreview.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelALinkPreview, "PanelALinkPreview")
        Me.PanelALinkPreview.BackgroundImage = Nothing
        Me.PanelALinkPreview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelALinkPreview.Font = Nothing
        Me.PanelALinkPreview.Name = "PanelALinkPreview"
        Me.ToolTip1.SetToolTip(Me.PanelALinkPreview, resources.GetString("PanelALinkPreview.ToolTip"))
        '
        'PanelALinkBKColor
        '
        Me.PanelALinkBKColor.AccessibleDescription = Nothing
        Me.PanelALinkBKColor.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelALinkBKColor, "PanelALinkBKColor")
        Me.PanelALinkBKColor.BackgroundImage = Nothing
        Me.PanelALinkBKColor.Font = Nothing
        Me.PanelALinkBKColor.Name = "PanelALinkBKColor"
        Me.ToolTip1.SetToolTip(Me.PanelALinkBKColor, resources.GetString("PanelALinkBKColor.ToolTip"))
        '
        'PanelALinkColor
        '
        Me.PanelALinkColor.AccessibleDescription = Nothing
        Me.PanelALinkColor.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelALinkColor, "PanelALinkColor")
        Me.PanelALinkColor.BackgroundImage = Nothing
        Me.PanelALinkColor.Font = Nothing
        Me.PanelALinkColor.Name = "PanelALinkColor"
        Me.ToolTip1.SetToolTip(Me.PanelALinkColor, resources.GetString("PanelALinkColor.ToolTip"))
        '
        'ButALinkBKColor
        '
        Me.ButALinkBKColor.AccessibleDescription = Nothing
        Me.ButALinkBKColor.AccessibleName = Nothing
        resources.ApplyResources(Me.ButALinkBKColor, "ButALinkBKColor")
        Me.ButALinkBKColor.BackgroundImage = Nothing
        Me.ButALinkBKColor.Font = Nothing
        Me.ButALinkBKColor.ImageList = Me.ImageUtilList
        Me.ButALinkBKColor.Name = "ButALinkBKColor"
        Me.ToolTip1.SetToolTip(Me.ButALinkBKColor, resources.GetString("ButALinkBKColor.ToolTip"))
        '
        'CheckAUnderline
        '
        Me.CheckAUnderline.AccessibleDescription = Nothing
        Me.CheckAUnderline.AccessibleName = Nothing
        resources.ApplyResources(Me.CheckAUnderline, "CheckAUnderline")
        Me.CheckAUnderline.BackgroundImage = Nothing
        Me.CheckAUnderline.Font = Nothing
        Me.CheckAUnderline.Name = "CheckAUnderline"
        Me.ToolTip1.SetToolTip(Me.CheckAUnderline, resources.GetString("CheckAUnderline.ToolTip"))
        '
        'CheckAStrike
        '
        Me.CheckAStrike.AccessibleDescription = Nothing
        Me.CheckAStrike.AccessibleName = Nothing
        resources.ApplyResources(Me.CheckAStrike, "CheckAStrike")
        Me.CheckAStrike.BackgroundImage = Nothing
        Me.CheckAStrike.Font = Nothing
        Me.CheckAStrike.Name = "CheckAStrike"
        Me.ToolTip1.SetToolTip(Me.CheckAStrike, resources.GetString("CheckAStrike.ToolTip"))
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
        'ButALinkColor
        '
        Me.ButALinkColor.AccessibleDescription = Nothing
        Me.ButALinkColor.AccessibleName = Nothing
        resources.ApplyResources(Me.ButALinkColor, "ButALinkColor")
        Me.ButALinkColor.BackgroundImage = Nothing
        Me.ButALinkColor.Font = Nothing
        Me.ButALinkColor.ImageList = Me.ImageUtilList
        Me.ButALinkColor.Name = "ButALinkColor"
        Me.ToolTip1.SetToolTip(Me.ButALinkColor, resources.GetString("ButALinkColor.ToolTip"))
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
        'CheckATransBKColor
        '
        Me.CheckATransBKColor.AccessibleDescription = Nothing
        Me.CheckATransBKColor.AccessibleName = Nothing
        resources.ApplyResources(Me.CheckATransBKColor, "CheckATransBKColor")
        Me.CheckATransBKColor.BackgroundImage = Nothing
        Me.CheckATransBKColor.Font = Nothing
        Me.CheckATransBKColor.Name = "CheckATransBKColor"
        Me.ToolTip1.SetToolTip(Me.CheckATransBKColor, resources.GetString("CheckATransBKColor.ToolTip"))
        '
        'PanelALink
        '
        Me.PanelALink.AccessibleDescription = Nothing
        Me.PanelALink.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelALink, "PanelALink")
        Me.PanelALink.BackgroundImage = Nothing
        Me.PanelALink.Font = Nothing
        Me.PanelALink.Name = "PanelALink"
        Me.ToolTip1.SetToolTip(Me.PanelALink, resources.GetString("PanelALink.ToolTip"))
        '
        'PanelVLinkPreview
        '
        Me.PanelVLinkPreview.AccessibleDescription = Nothing
        Me.PanelVLinkPreview.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelVLinkPreview, "PanelVLinkPreview")
        Me.PanelVLinkPreview.BackgroundImage = Nothing
        Me.PanelVLinkPreview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelVLinkPreview.Font = Nothing
        Me.PanelVLinkPreview.Name = "PanelVLinkPreview"
        Me.ToolTip1.SetToolTip(Me.PanelVLinkPreview, resources.GetString("PanelVLinkPreview.ToolTip"))
        '
        'PanelVLinkBKColor
        '
        Me.PanelVLinkBKColor.AccessibleDescription = Nothing
        Me.PanelVLinkBKColor.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelVLinkBKColor, "PanelVLinkBKColor")
        Me.PanelVLinkBKColor.BackgroundImage = Nothing
        Me.PanelVLinkBKColor.Font = Nothing
        Me.PanelVLinkBKColor.Name = "PanelVLinkBKColor"
        Me.ToolTip1.SetToolTip(Me.PanelVLinkBKColor, resources.GetString("PanelVLinkBKColor.ToolTip"))
        '
        'PanelVLinkColor
        '
        Me.PanelVLinkColor.AccessibleDescription = Nothing
        Me.PanelVLinkColor.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelVLinkColor, "PanelVLinkColor")
        Me.PanelVLinkColor.BackgroundImage = Nothing
        Me.PanelVLinkColor.Font = Nothing
        Me.PanelVLinkColor.Name = "PanelVLinkColor"
        Me.ToolTip1.SetToolTip(Me.PanelVLinkColor, resources.GetString("PanelVLinkColor.ToolTip"))
        '
        'ButVLinkBKColor
        '
        Me.ButVLinkBKColor.AccessibleDescription = Nothing
        Me.ButVLinkBKColor.AccessibleName = Nothing
        resources.ApplyResources(Me.ButVLinkBKColor, "ButVLinkBKColor")
        Me.ButVLinkBKColor.BackgroundImage = Nothing
        Me.ButVLinkBKColor.Font = Nothing
        Me.ButVLinkBKColor.ImageList = Me.ImageUtilList
        Me.ButVLinkBKColor.Name = "ButVLinkBKColor"
        Me.ToolTip1.SetToolTip(Me.ButVLinkBKColor, resources.GetString("ButVLinkBKColor.ToolTip"))
        '
        'CheckVUnderline
        '
        Me.CheckVUnderline.AccessibleDescription = Nothing
        Me.CheckVUnderline.AccessibleName = Nothing
        resources.ApplyResources(Me.CheckVUnderline, "CheckVUnderline")
        Me.CheckVUnderline.BackgroundImage = Nothing
        Me.CheckVUnderline.Font = Nothing
        Me.CheckVUnderline.Name = "CheckVUnderline"
        Me.ToolTip1.SetToolTip(Me.CheckVUnderline, resources.GetString("CheckVUnderline.ToolTip"))
        '
        'CheckVStrike
        '
        Me.CheckVStrike.AccessibleDescription = Nothing
        Me.CheckVStrike.AccessibleName = Nothing
        resources.ApplyResources(Me.CheckVStrike, "CheckVStrike")
        Me.CheckVStrike.BackgroundImage = Nothing
        Me.CheckVStrike.Font = Nothing
        Me.CheckVStrike.Name = "CheckVStrike"
        Me.ToolTip1.SetToolTip(Me.CheckVStrike, resources.GetString("CheckVStrike.ToolTip"))
        '
        'Label12
        '
        Me.Label12.AccessibleDescription = Nothing
        Me.Label12.AccessibleName = Nothing
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Font = Nothing
        Me.Label12.Name = "Label12"
        Me.ToolTip1.SetToolTip(Me.Label12, resources.GetString("Label12.ToolTip"))
        '
        'ButVLinkColor
        '
        Me.ButVLinkColor.AccessibleDescription = Nothing
        Me.ButVLinkColor.AccessibleName = Nothing
        resources.ApplyResources(Me.ButVLinkColor, "ButVLinkColor")
        Me.ButVLinkColor.BackgroundImage = Nothing
        Me.ButVLinkColor.Font = Nothing
        Me.ButVLinkColor.ImageList = Me.ImageUtilList
        Me.ButVLinkColor.Name = "ButVLinkColor"
        Me.ToolTip1.SetToolTip(Me.ButVLinkColor, resources.GetString("ButVLinkColor.ToolTip"))
        '
        'Label13
        '
        Me.Label13.AccessibleDescription = Nothing
        Me.Label13.AccessibleName = Nothing
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Font = Nothing
        Me.Label13.Name = "Label13"
        Me.ToolTip1.SetToolTip(Me.Label13, resources.GetString("Label13.ToolTip"))
        '
        'CheckVTransBKColor
        '
        Me.CheckVTransBKColor.AccessibleDescription = Nothing
        Me.CheckVTransBKColor.AccessibleName = Nothing
        resources.ApplyResources(Me.CheckVTransBKColor, "CheckVTransBKColor")
        Me.CheckVTransBKColor.BackgroundImage = Nothing
        Me.CheckVTransBKColor.Font = Nothing
        Me.CheckVTransBKColor.Name = "CheckVTransBKColor"
        Me.ToolTip1.SetToolTip(Me.CheckVTransBKColor, resources.GetString("CheckVTransBKColor.ToolTip"))
        '
        'PanelVLink
        '
        Me.PanelVLink.AccessibleDescription = Nothing
        Me.PanelVLink.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelVLink, "PanelVLink")
        Me.PanelVLink.BackgroundImage = Nothing
        Me.PanelVLink.Font = Nothing
        Me.PanelVLink.Name = "PanelVLink"
        Me.ToolTip1.SetToolTip(Me.PanelVLink, resources.GetString("PanelVLink.ToolTip"))
        '
        'CheckVLink
        '
        Me.CheckVLink.AccessibleDescription = Nothing
        Me.CheckVLink.AccessibleName = Nothing
        resources.ApplyResources(Me.CheckVLink, "CheckVLink")
        Me.CheckVLink.BackgroundImage = Nothing
        Me.CheckVLink.Font = Nothing
        Me.CheckVLink.Name = "CheckVLink"
        Me.ToolTip1.SetToolTip(Me.CheckVLink, resources.GetString("CheckVLink.ToolTip"))
        '
        'Panel1
        '
        Me.Panel1.AccessibleDescription = Nothing
        Me.Panel1.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BackgroundImage = Nothing
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.CheckMarquee)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.CheckBold)
        Me.Panel1.Controls.Add(Me.UcLibBackgroundColor)
        Me.Panel1.Controls.Add(Me.LmShadowLine3)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.CheckItalic)
        Me.Panel1.Controls.Add(Me.LmShadowLine1)
        Me.Panel1.Controls.Add(Me.ButChooseTextColor)
        Me.Panel1.Controls.Add(Me.CheckUnderline)
        Me.Panel1.Controls.Add(Me.LmShadowLine4)
        Me.Panel1.Font = Nothing
        Me.Panel1.Name = "Panel1"
        Me.ToolTip1.SetToolTip(Me.Panel1, resources.GetString("Panel1.ToolTip"))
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
        'TabTxt
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.PanelName)
        Me.Name = "TabTxt"
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.PanelName.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ImageUtilList As System.Windows.Forms.ImageList
    Friend WithEvents LmShadowLine1 As LMUtilRes9.LMShadowLine
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents LmShadowLine3 As LMUtilRes9.LMShadowLine
    Friend WithEvents CheckALink As System.Windows.Forms.CheckBox
    Friend WithEvents PanelALinkPreview As System.Windows.Forms.Panel
    Friend WithEvents PanelALinkBKColor As System.Windows.Forms.Panel
    Friend WithEvents PanelALinkColor As System.Windows.Forms.Panel
    Friend WithEvents ButALinkBKColor As System.Windows.Forms.Button
    Friend WithEvents CheckAUnderline As System.Windows.Forms.CheckBox
    Friend WithEvents CheckAStrike As System.Windows.Forms.CheckBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents ButALinkColor As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents CheckATransBKColor As System.Windows.Forms.CheckBox
    Friend WithEvents PanelALink As System.Windows.Forms.Panel
    Friend WithEvents PanelVLinkPreview As System.Windows.Forms.Panel
    Friend WithEvents PanelVLinkBKColor As System.Windows.Forms.Panel
    Friend WithEvents PanelVLinkColor As System.Windows.Forms.Panel
    Friend WithEvents ButVLinkBKColor As System.Windows.Forms.Button
    Friend WithEvents CheckVUnderline As System.Windows.Forms.CheckBox
    Friend WithEvents CheckVStrike As System.Windows.Forms.CheckBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents ButVLinkColor As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents CheckVTransBKColor As System.Windows.Forms.CheckBox
    Friend WithEvents PanelVLink As System.Windows.Forms.Panel
    Friend WithEvents CheckVLink As System.Windows.Forms.CheckBox
    Friend WithEvents CheckMarquee As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LmShadowLine4 As LMUtilRes9.LMShadowLine
    Friend WithEvents CheckBold As System.Windows.Forms.CheckBox
    Friend WithEvents CheckItalic As System.Windows.Forms.CheckBox
    Friend WithEvents CheckUnderline As System.Windows.Forms.CheckBox
    Friend WithEvents ButChooseTextColor As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label

End Class
