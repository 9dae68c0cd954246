<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TabjQIconButton
    Inherits System.Windows.Forms.UserControl

    'UserControl remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    ''' <summary>
    ''' Le conteneur des composants requis par le concepteur
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TabjQIconButton))
        Me.txtRaised = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.CheckShadow = New System.Windows.Forms.CheckBox()
        Me.CheckRoundedCorners = New System.Windows.Forms.CheckBox()
        Me.CheckDisabled = New System.Windows.Forms.CheckBox()
        Me.CheckIconShadow = New System.Windows.Forms.CheckBox()
        Me.CheckMini = New System.Windows.Forms.CheckBox()
        Me.ButPrjH1 = New System.Windows.Forms.Button()
        Me.ImageUtilList = New System.Windows.Forms.ImageList(Me.components)
        Me.Label2 = New System.Windows.Forms.Label()
        Me.IconPositionSelection = New System.Windows.Forms.ComboBox()
        Me.IconSizeSelection = New System.Windows.Forms.ComboBox()
        Me.IconPanel = New System.Windows.Forms.Panel()
        Me.IconColorSelection = New RalreRel.UCLibColorCombo()
        Me.IconSelectionComboBox = New System.Windows.Forms.ComboBox()
        Me.ImagePanel = New System.Windows.Forms.Panel()
        Me.txtFilename = New LMUtilRes9.LMPathBox()
        Me.butFNSelUp = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.LibraryRadio = New System.Windows.Forms.RadioButton()
        Me.ImageRadio = New System.Windows.Forms.RadioButton()
        Me.ButtonSizeSelection = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.iconSizeLabel = New System.Windows.Forms.Label()
        Me.UCStyleCSS1 = New RalreRel.UCLibColorCombo()
        Me.UCjQueryIconPos = New RalreRel.UCjQueryIconPos()
        Me.UCjQueryIcon = New RalreRel.UCjQueryIcon()
        Me.UcManageNameAndAlt1 = New RalreRel.UCManageNameAndAlt()
        Me.LmShadowLine1 = New LMUtilRes9.LMShadowLine()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.LmShadowLine2 = New LMUtilRes9.LMShadowLine()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.LmShadowLine3 = New LMUtilRes9.LMShadowLine()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.LmShadowLine4 = New LMUtilRes9.LMShadowLine()
        Me.NoneRadio = New System.Windows.Forms.RadioButton()
        Me.IconPanel.SuspendLayout()
        Me.ImagePanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtRaised
        '
        Me.txtRaised.AccessibleDescription = Nothing
        Me.txtRaised.AccessibleName = Nothing
        resources.ApplyResources(Me.txtRaised, "txtRaised")
        Me.txtRaised.BackgroundImage = Nothing
        Me.txtRaised.Font = Nothing
        Me.txtRaised.Name = "txtRaised"
        '
        'Label6
        '
        Me.Label6.AccessibleDescription = Nothing
        Me.Label6.AccessibleName = Nothing
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Font = Nothing
        Me.Label6.Name = "Label6"
        '
        'CheckShadow
        '
        Me.CheckShadow.AccessibleDescription = Nothing
        Me.CheckShadow.AccessibleName = Nothing
        resources.ApplyResources(Me.CheckShadow, "CheckShadow")
        Me.CheckShadow.BackgroundImage = Nothing
        Me.CheckShadow.Font = Nothing
        Me.CheckShadow.Name = "CheckShadow"
        Me.CheckShadow.UseVisualStyleBackColor = True
        '
        'CheckRoundedCorners
        '
        Me.CheckRoundedCorners.AccessibleDescription = Nothing
        Me.CheckRoundedCorners.AccessibleName = Nothing
        resources.ApplyResources(Me.CheckRoundedCorners, "CheckRoundedCorners")
        Me.CheckRoundedCorners.BackgroundImage = Nothing
        Me.CheckRoundedCorners.Font = Nothing
        Me.CheckRoundedCorners.Name = "CheckRoundedCorners"
        Me.CheckRoundedCorners.UseVisualStyleBackColor = True
        '
        'CheckDisabled
        '
        Me.CheckDisabled.AccessibleDescription = Nothing
        Me.CheckDisabled.AccessibleName = Nothing
        resources.ApplyResources(Me.CheckDisabled, "CheckDisabled")
        Me.CheckDisabled.BackgroundImage = Nothing
        Me.CheckDisabled.Font = Nothing
        Me.CheckDisabled.Name = "CheckDisabled"
        Me.CheckDisabled.UseVisualStyleBackColor = True
        '
        'CheckIconShadow
        '
        Me.CheckIconShadow.AccessibleDescription = Nothing
        Me.CheckIconShadow.AccessibleName = Nothing
        resources.ApplyResources(Me.CheckIconShadow, "CheckIconShadow")
        Me.CheckIconShadow.BackgroundImage = Nothing
        Me.CheckIconShadow.Font = Nothing
        Me.CheckIconShadow.Name = "CheckIconShadow"
        Me.CheckIconShadow.UseVisualStyleBackColor = True
        '
        'CheckMini
        '
        Me.CheckMini.AccessibleDescription = Nothing
        Me.CheckMini.AccessibleName = Nothing
        resources.ApplyResources(Me.CheckMini, "CheckMini")
        Me.CheckMini.BackgroundImage = Nothing
        Me.CheckMini.Font = Nothing
        Me.CheckMini.Name = "CheckMini"
        Me.CheckMini.UseVisualStyleBackColor = True
        '
        'ButPrjH1
        '
        Me.ButPrjH1.AccessibleDescription = Nothing
        Me.ButPrjH1.AccessibleName = Nothing
        resources.ApplyResources(Me.ButPrjH1, "ButPrjH1")
        Me.ButPrjH1.BackgroundImage = Nothing
        Me.ButPrjH1.Font = Nothing
        Me.ButPrjH1.ImageList = Me.ImageUtilList
        Me.ButPrjH1.Name = "ButPrjH1"
        Me.ButPrjH1.UseVisualStyleBackColor = True
        '
        'ImageUtilList
        '
        Me.ImageUtilList.ImageStream = CType(resources.GetObject("ImageUtilList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageUtilList.TransparentColor = System.Drawing.Color.Fuchsia
        Me.ImageUtilList.Images.SetKeyName(0, "font.bmp")
        '
        'Label2
        '
        Me.Label2.AccessibleDescription = Nothing
        Me.Label2.AccessibleName = Nothing
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Font = Nothing
        Me.Label2.Name = "Label2"
        '
        'IconPositionSelection
        '
        Me.IconPositionSelection.AccessibleDescription = Nothing
        Me.IconPositionSelection.AccessibleName = Nothing
        resources.ApplyResources(Me.IconPositionSelection, "IconPositionSelection")
        Me.IconPositionSelection.BackgroundImage = Nothing
        Me.IconPositionSelection.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.IconPositionSelection.Font = Nothing
        Me.IconPositionSelection.FormattingEnabled = True
        Me.IconPositionSelection.Name = "IconPositionSelection"
        '
        'IconSizeSelection
        '
        Me.IconSizeSelection.AccessibleDescription = Nothing
        Me.IconSizeSelection.AccessibleName = Nothing
        resources.ApplyResources(Me.IconSizeSelection, "IconSizeSelection")
        Me.IconSizeSelection.BackgroundImage = Nothing
        Me.IconSizeSelection.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.IconSizeSelection.Font = Nothing
        Me.IconSizeSelection.FormattingEnabled = True
        Me.IconSizeSelection.Name = "IconSizeSelection"
        '
        'IconPanel
        '
        Me.IconPanel.AccessibleDescription = Nothing
        Me.IconPanel.AccessibleName = Nothing
        resources.ApplyResources(Me.IconPanel, "IconPanel")
        Me.IconPanel.BackgroundImage = Nothing
        Me.IconPanel.Controls.Add(Me.IconColorSelection)
        Me.IconPanel.Controls.Add(Me.IconSelectionComboBox)
        Me.IconPanel.Controls.Add(Me.ImagePanel)
        Me.IconPanel.Controls.Add(Me.Label1)
        Me.IconPanel.Font = Nothing
        Me.IconPanel.Name = "IconPanel"
        '
        'IconColorSelection
        '
        Me.IconColorSelection.AccessibleDescription = Nothing
        Me.IconColorSelection.AccessibleName = Nothing
        resources.ApplyResources(Me.IconColorSelection, "IconColorSelection")
        Me.IconColorSelection.BackgroundImage = Nothing
        Me.IconColorSelection.CheckBoxTrans = False
        Me.IconColorSelection.ComboOffsetX = 64
        Me.IconColorSelection.Couleur = "GlobalColor1"
        Me.IconColorSelection.HideTrans = False
        Me.IconColorSelection.LabelOffsetX = 0
        Me.IconColorSelection.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.IconColorSelection.MinimumSize = New System.Drawing.Size(20, 22)
        Me.IconColorSelection.Name = "IconColorSelection"
        Me.IconColorSelection.NoPalette = False
        Me.IconColorSelection.TransText = Nothing
        '
        'IconSelectionComboBox
        '
        Me.IconSelectionComboBox.AccessibleDescription = Nothing
        Me.IconSelectionComboBox.AccessibleName = Nothing
        resources.ApplyResources(Me.IconSelectionComboBox, "IconSelectionComboBox")
        Me.IconSelectionComboBox.BackgroundImage = Nothing
        Me.IconSelectionComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.IconSelectionComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.IconSelectionComboBox.FormattingEnabled = True
        Me.IconSelectionComboBox.Name = "IconSelectionComboBox"
        '
        'ImagePanel
        '
        Me.ImagePanel.AccessibleDescription = Nothing
        Me.ImagePanel.AccessibleName = Nothing
        resources.ApplyResources(Me.ImagePanel, "ImagePanel")
        Me.ImagePanel.BackgroundImage = Nothing
        Me.ImagePanel.Controls.Add(Me.txtFilename)
        Me.ImagePanel.Controls.Add(Me.butFNSelUp)
        Me.ImagePanel.Font = Nothing
        Me.ImagePanel.Name = "ImagePanel"
        '
        'txtFilename
        '
        Me.txtFilename.AccessibleDescription = Nothing
        Me.txtFilename.AccessibleName = Nothing
        resources.ApplyResources(Me.txtFilename, "txtFilename")
        Me.txtFilename.BackgroundImage = Nothing
        Me.txtFilename.Font = Nothing
        Me.txtFilename.Name = "txtFilename"
        '
        'butFNSelUp
        '
        Me.butFNSelUp.AccessibleDescription = Nothing
        Me.butFNSelUp.AccessibleName = Nothing
        resources.ApplyResources(Me.butFNSelUp, "butFNSelUp")
        Me.butFNSelUp.BackgroundImage = Nothing
        Me.butFNSelUp.Font = Nothing
        Me.butFNSelUp.Name = "butFNSelUp"
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = Nothing
        Me.Label1.AccessibleName = Nothing
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Font = Nothing
        Me.Label1.Name = "Label1"
        '
        'Label5
        '
        Me.Label5.AccessibleDescription = Nothing
        Me.Label5.AccessibleName = Nothing
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Font = Nothing
        Me.Label5.Name = "Label5"
        '
        'LibraryRadio
        '
        Me.LibraryRadio.AccessibleDescription = Nothing
        Me.LibraryRadio.AccessibleName = Nothing
        resources.ApplyResources(Me.LibraryRadio, "LibraryRadio")
        Me.LibraryRadio.BackgroundImage = Nothing
        Me.LibraryRadio.Font = Nothing
        Me.LibraryRadio.Name = "LibraryRadio"
        Me.LibraryRadio.TabStop = True
        Me.LibraryRadio.UseVisualStyleBackColor = True
        '
        'ImageRadio
        '
        Me.ImageRadio.AccessibleDescription = Nothing
        Me.ImageRadio.AccessibleName = Nothing
        resources.ApplyResources(Me.ImageRadio, "ImageRadio")
        Me.ImageRadio.BackgroundImage = Nothing
        Me.ImageRadio.Font = Nothing
        Me.ImageRadio.Name = "ImageRadio"
        Me.ImageRadio.TabStop = True
        Me.ImageRadio.UseVisualStyleBackColor = True
        '
        'ButtonSizeSelection
        '
        Me.ButtonSizeSelection.AccessibleDescription = Nothing
        Me.ButtonSizeSelection.AccessibleName = Nothing
        resources.ApplyResources(Me.ButtonSizeSelection, "ButtonSizeSelection")
        Me.ButtonSizeSelection.BackgroundImage = Nothing
        Me.ButtonSizeSelection.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ButtonSizeSelection.Font = Nothing
        Me.ButtonSizeSelection.FormattingEnabled = True
        Me.ButtonSizeSelection.Name = "ButtonSizeSelection"
        '
        'Label3
        '
        Me.Label3.AccessibleDescription = Nothing
        Me.Label3.AccessibleName = Nothing
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Font = Nothing
        Me.Label3.Name = "Label3"
        '
        'iconSizeLabel
        '
        Me.iconSizeLabel.AccessibleDescription = Nothing
        Me.iconSizeLabel.AccessibleName = Nothing
        resources.ApplyResources(Me.iconSizeLabel, "iconSizeLabel")
        Me.iconSizeLabel.Font = Nothing
        Me.iconSizeLabel.Name = "iconSizeLabel"
        '
        'UCStyleCSS1
        '
        Me.UCStyleCSS1.AccessibleDescription = Nothing
        Me.UCStyleCSS1.AccessibleName = Nothing
        resources.ApplyResources(Me.UCStyleCSS1, "UCStyleCSS1")
        Me.UCStyleCSS1.BackgroundImage = Nothing
        Me.UCStyleCSS1.CheckBoxTrans = False
        Me.UCStyleCSS1.ComboOffsetX = 64
        Me.UCStyleCSS1.Couleur = "GlobalColor1"
        Me.UCStyleCSS1.HideTrans = False
        Me.UCStyleCSS1.LabelOffsetX = 0
        Me.UCStyleCSS1.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.UCStyleCSS1.MinimumSize = New System.Drawing.Size(20, 22)
        Me.UCStyleCSS1.Name = "UCStyleCSS1"
        Me.UCStyleCSS1.NoPalette = False
        Me.UCStyleCSS1.TransText = Nothing
        '
        'UCjQueryIconPos
        '
        Me.UCjQueryIconPos.AccessibleDescription = Nothing
        Me.UCjQueryIconPos.AccessibleName = Nothing
        resources.ApplyResources(Me.UCjQueryIconPos, "UCjQueryIconPos")
        Me.UCjQueryIconPos.BackgroundImage = Nothing
        Me.UCjQueryIconPos.Font = Nothing
        Me.UCjQueryIconPos.Label = "Position:"
        Me.UCjQueryIconPos.Name = "UCjQueryIconPos"
        '
        'UCjQueryIcon
        '
        Me.UCjQueryIcon.AccessibleDescription = Nothing
        Me.UCjQueryIcon.AccessibleName = Nothing
        resources.ApplyResources(Me.UCjQueryIcon, "UCjQueryIcon")
        Me.UCjQueryIcon.BackgroundImage = Nothing
        Me.UCjQueryIcon.Font = Nothing
        Me.UCjQueryIcon.Label = "Image:"
        Me.UCjQueryIcon.Name = "UCjQueryIcon"
        '
        'UcManageNameAndAlt1
        '
        Me.UcManageNameAndAlt1.AccessibleDescription = Nothing
        Me.UcManageNameAndAlt1.AccessibleName = Nothing
        resources.ApplyResources(Me.UcManageNameAndAlt1, "UcManageNameAndAlt1")
        Me.UcManageNameAndAlt1.BackgroundImage = Nothing
        Me.UcManageNameAndAlt1.Font = Nothing
        Me.UcManageNameAndAlt1.Name = "UcManageNameAndAlt1"
        '
        'LmShadowLine1
        '
        Me.LmShadowLine1.AccessibleDescription = Nothing
        Me.LmShadowLine1.AccessibleName = Nothing
        resources.ApplyResources(Me.LmShadowLine1, "LmShadowLine1")
        Me.LmShadowLine1.BackgroundImage = Nothing
        Me.LmShadowLine1.Font = Nothing
        Me.LmShadowLine1.Name = "LmShadowLine1"
        '
        'Label4
        '
        Me.Label4.AccessibleDescription = Nothing
        Me.Label4.AccessibleName = Nothing
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Font = Nothing
        Me.Label4.Name = "Label4"
        '
        'LmShadowLine2
        '
        Me.LmShadowLine2.AccessibleDescription = Nothing
        Me.LmShadowLine2.AccessibleName = Nothing
        resources.ApplyResources(Me.LmShadowLine2, "LmShadowLine2")
        Me.LmShadowLine2.BackgroundImage = Nothing
        Me.LmShadowLine2.Font = Nothing
        Me.LmShadowLine2.Name = "LmShadowLine2"
        '
        'Label8
        '
        Me.Label8.AccessibleDescription = Nothing
        Me.Label8.AccessibleName = Nothing
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Font = Nothing
        Me.Label8.Name = "Label8"
        '
        'Label9
        '
        Me.Label9.AccessibleDescription = Nothing
        Me.Label9.AccessibleName = Nothing
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Font = Nothing
        Me.Label9.Name = "Label9"
        '
        'LmShadowLine3
        '
        Me.LmShadowLine3.AccessibleDescription = Nothing
        Me.LmShadowLine3.AccessibleName = Nothing
        resources.ApplyResources(Me.LmShadowLine3, "LmShadowLine3")
        Me.LmShadowLine3.BackgroundImage = Nothing
        Me.LmShadowLine3.Font = Nothing
        Me.LmShadowLine3.Name = "LmShadowLine3"
        '
        'Label10
        '
        Me.Label10.AccessibleDescription = Nothing
        Me.Label10.AccessibleName = Nothing
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Font = Nothing
        Me.Label10.Name = "Label10"
        '
        'LmShadowLine4
        '
        Me.LmShadowLine4.AccessibleDescription = Nothing
        Me.LmShadowLine4.AccessibleName = Nothing
        resources.ApplyResources(Me.LmShadowLine4, "LmShadowLine4")
        Me.LmShadowLine4.BackgroundImage = Nothing
        Me.LmShadowLine4.Font = Nothing
        Me.LmShadowLine4.Name = "LmShadowLine4"
        '
        'NoneRadio
        '
        Me.NoneRadio.AccessibleDescription = Nothing
        Me.NoneRadio.AccessibleName = Nothing
        resources.ApplyResources(Me.NoneRadio, "NoneRadio")
        Me.NoneRadio.BackgroundImage = Nothing
        Me.NoneRadio.Font = Nothing
        Me.NoneRadio.Name = "NoneRadio"
        Me.NoneRadio.TabStop = True
        Me.NoneRadio.UseVisualStyleBackColor = True
        '
        'TabjQIconButton
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.NoneRadio)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.LmShadowLine4)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.ImageRadio)
        Me.Controls.Add(Me.LmShadowLine3)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.LmShadowLine2)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.LmShadowLine1)
        Me.Controls.Add(Me.iconSizeLabel)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.IconSizeSelection)
        Me.Controls.Add(Me.ButtonSizeSelection)
        Me.Controls.Add(Me.LibraryRadio)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.IconPanel)
        Me.Controls.Add(Me.ButPrjH1)
        Me.Controls.Add(Me.IconPositionSelection)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.UCStyleCSS1)
        Me.Controls.Add(Me.UCjQueryIconPos)
        Me.Controls.Add(Me.UCjQueryIcon)
        Me.Controls.Add(Me.UcManageNameAndAlt1)
        Me.Controls.Add(Me.CheckIconShadow)
        Me.Controls.Add(Me.CheckMini)
        Me.Controls.Add(Me.CheckDisabled)
        Me.Controls.Add(Me.CheckShadow)
        Me.Controls.Add(Me.txtRaised)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.CheckRoundedCorners)
        Me.Name = "TabjQIconButton"
        Me.IconPanel.ResumeLayout(False)
        Me.IconPanel.PerformLayout()
        Me.ImagePanel.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtRaised As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents CheckShadow As System.Windows.Forms.CheckBox
    Friend WithEvents CheckRoundedCorners As System.Windows.Forms.CheckBox
    Friend WithEvents CheckDisabled As System.Windows.Forms.CheckBox
    Friend WithEvents CheckIconShadow As System.Windows.Forms.CheckBox
    Friend WithEvents CheckMini As System.Windows.Forms.CheckBox
    Friend WithEvents UcManageNameAndAlt1 As RalreRel.UCManageNameAndAlt
    Friend WithEvents UCjQueryIcon As RalreRel.UCjQueryIcon
    Friend WithEvents UCjQueryIconPos As RalreRel.UCjQueryIconPos
    Friend WithEvents ButPrjH1 As System.Windows.Forms.Button
    Friend WithEvents ImageUtilList As System.Windows.Forms.ImageList
    Public WithEvents IconColorSelection As RalreRel.UCLibColorCombo
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents IconPositionSelection As System.Windows.Forms.ComboBox
    Friend WithEvents IconSizeSelection As System.Windows.Forms.ComboBox
    Friend WithEvents IconPanel As System.Windows.Forms.Panel
    Friend WithEvents ImagePanel As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents LibraryRadio As System.Windows.Forms.RadioButton
    Friend WithEvents ImageRadio As System.Windows.Forms.RadioButton
    Friend WithEvents txtFilename As LMUtilRes9.LMPathBox
    Friend WithEvents butFNSelUp As System.Windows.Forms.Button
    Friend WithEvents IconSelectionComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ButtonSizeSelection As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents iconSizeLabel As System.Windows.Forms.Label
    Friend WithEvents LmShadowLine1 As LMUtilRes9.LMShadowLine
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents LmShadowLine2 As LMUtilRes9.LMShadowLine
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents LmShadowLine3 As LMUtilRes9.LMShadowLine
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents LmShadowLine4 As LMUtilRes9.LMShadowLine
    Friend WithEvents NoneRadio As System.Windows.Forms.RadioButton
    Public WithEvents UCStyleCSS1 As RalreRel.UCLibColorCombo
End Class
