Partial Public Class FormApp

    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()

        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormApp))
    Me.C1CmdTxtPresets.Name = "C1CmdTxtPresets"
    Me.C1CmdTxtPresets.Visible = False
    Me.C1CmdTxtBold.ImageIndex = 35
    Me.C1CmdTxtBold.Name = "C1CmdTxtBold"
    Me.C1CmdTxtItalic.ImageIndex = 36
    Me.C1CmdTxtItalic.Name = "C1CmdTxtItalic"
    Me.C1CmdTxtUnderline.ImageIndex = 37
    Me.C1CmdTxtUnderline.Name = "C1CmdTxtUnderline"
    Me.C1CmdTxtBulletNum.ImageIndex = 39
    Me.C1CmdTxtBulletNum.Name = "C1CmdTxtBulletNum"
    Me.C1CmdTxtBullet.ImageIndex = 38
    Me.C1CmdTxtBullet.Name = "C1CmdTxtBullet"
    Me.C1CmdTxtIndentLeft.ImageIndex = 44
    Me.C1CmdTxtIndentLeft.Name = "C1CmdTxtIndentLeft"
    Me.C1CmdTxtIndentRight.ImageIndex = 45
    Me.C1CmdTxtIndentRight.Name = "C1CmdTxtIndentRight"
    Me.C1CmdTxtLeftJusti.ImageIndex = 40
    Me.C1CmdTxtLeftJusti.Name = "C1CmdTxtLeftJusti"
    Me.C1CmdTxtCentered.ImageIndex = 41
    Me.C1CmdTxtCentered.Name = "C1CmdTxtCentered"
    Me.C1CmdTxtRightJusti.ImageIndex = 42
    Me.C1CmdTxtRightJusti.Name = "C1CmdTxtRightJusti"
    Me.C1CmdTxtJustified.ImageIndex = 43
    Me.C1CmdTxtJustified.Name = "C1CmdTxtJustified"
    Me.C1CmdTxtFont.Name = "C1CmdTxtFont"
    Me.C1CmdTxtFontSize.Name = "C1CmdTxtFontSize"
    Me.C1CmdTxtColor.Name = "C1CmdTxtColor"
    Me.C1CmdSiteMap.Name = "C1CmdSiteMap"
    resources.ApplyResources(Me.C1CmdSiteMap, "C1CmdSiteMap")
    Me.C1CmdCorrecteur.ImageIndex = 51
    Me.C1CmdCorrecteur.Name = "C1CmdCorrecteur"
    resources.ApplyResources(Me.C1CmdCorrecteur, "C1CmdCorrecteur")
    Me.C1SubDictionnaires.CommandLinks.Add(Me.C1CommandLink153)
    Me.C1SubDictionnaires.CommandLinks.Add(Me.C1CommandLink162)
    Me.C1SubDictionnaires.CommandLinks.Add(Me.C1CommandLink163)
    Me.C1SubDictionnaires.CommandLinks.Add(Me.C1CommandLink164)
    Me.C1SubDictionnaires.CommandLinks.Add(Me.C1CommandLink167)
    Me.C1SubDictionnaires.CommandLinks.Add(Me.C1CommandLink169)
    Me.C1SubDictionnaires.CommandLinks.Add(Me.C1CommandLink170)
    Me.C1SubDictionnaires.CommandLinks.Add(Me.C1CommandLink171)
    Me.C1SubDictionnaires.CommandLinks.Add(Me.C1CommandLink172)
    Me.C1SubDictionnaires.CommandLinks.Add(Me.C1CommandLink173)
    Me.C1SubDictionnaires.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
    Me.C1SubDictionnaires.ImageIndex = 53
    Me.C1SubDictionnaires.Name = "C1SubDictionnaires"
    resources.ApplyResources(Me.C1SubDictionnaires, "C1SubDictionnaires")
    Me.C1CommandLink153.Command = Me.C1CmdDefinitions
    Me.C1CmdDefinitions.Name = "C1CmdDefinitions"
    resources.ApplyResources(Me.C1CmdDefinitions, "C1CmdDefinitions")
    Me.C1CommandLink162.Command = Me.C1CmdLocutions
    Me.C1CmdLocutions.Name = "C1CmdLocutions"
    resources.ApplyResources(Me.C1CmdLocutions, "C1CmdLocutions")
    Me.C1CommandLink163.Command = Me.C1CmdSynonymes
    Me.C1CmdSynonymes.Name = "C1CmdSynonymes"
    resources.ApplyResources(Me.C1CmdSynonymes, "C1CmdSynonymes")
    Me.C1CommandLink164.Command = Me.C1CmdAntonymes
    Me.C1CmdAntonymes.Name = "C1CmdAntonymes"
    resources.ApplyResources(Me.C1CmdAntonymes, "C1CmdAntonymes")
    Me.C1CommandLink167.Command = Me.C1CmdCooccurences
    Me.C1CmdCooccurences.Name = "C1CmdCooccurences"
    resources.ApplyResources(Me.C1CmdCooccurences, "C1CmdCooccurences")
    Me.C1CommandLink169.Command = Me.C1CmdConjugaison
    Me.C1CmdConjugaison.Name = "C1CmdConjugaison"
    resources.ApplyResources(Me.C1CmdConjugaison, "C1CmdConjugaison")
    Me.C1CommandLink170.Command = Me.C1CmdFamille
    Me.C1CmdFamille.Name = "C1CmdFamille"
    resources.ApplyResources(Me.C1CmdFamille, "C1CmdFamille")
    Me.C1CommandLink171.Command = Me.C1CmdAnalogies
    Me.C1CmdAnalogies.Name = "C1CmdAnalogies"
    resources.ApplyResources(Me.C1CmdAnalogies, "C1CmdAnalogies")
    Me.C1CommandLink172.Command = Me.C1CmdCitations
    Me.C1CmdCitations.Name = "C1CmdCitations"
    resources.ApplyResources(Me.C1CmdCitations, "C1CmdCitations")
    Me.C1CommandLink173.Command = Me.C1CmdAnagrammes
    Me.C1CmdAnagrammes.Name = "C1CmdAnagrammes"
    resources.ApplyResources(Me.C1CmdAnagrammes, "C1CmdAnagrammes")
    Me.C1SubGuides.CommandLinks.Add(Me.C1CommandLink154)
    Me.C1SubGuides.CommandLinks.Add(Me.C1CommandLink174)
    Me.C1SubGuides.CommandLinks.Add(Me.C1CommandLink175)
    Me.C1SubGuides.CommandLinks.Add(Me.C1CommandLink176)
    Me.C1SubGuides.CommandLinks.Add(Me.C1CommandLink177)
    Me.C1SubGuides.CommandLinks.Add(Me.C1CommandLink178)
    Me.C1SubGuides.CommandLinks.Add(Me.C1CommandLink179)
    Me.C1SubGuides.CommandLinks.Add(Me.C1CommandLink180)
    Me.C1SubGuides.CommandLinks.Add(Me.C1CommandLink181)
    Me.C1SubGuides.CommandLinks.Add(Me.C1CommandLink182)
    Me.C1SubGuides.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
    Me.C1SubGuides.ImageIndex = 52
    Me.C1SubGuides.Name = "C1SubGuides"
    resources.ApplyResources(Me.C1SubGuides, "C1SubGuides")
    Me.C1CommandLink154.Command = Me.C1CmdOrthographe
    Me.C1CmdOrthographe.Name = "C1CmdOrthographe"
    resources.ApplyResources(Me.C1CmdOrthographe, "C1CmdOrthographe")
    Me.C1CommandLink174.Command = Me.C1CmdLexique
    Me.C1CmdLexique.Name = "C1CmdLexique"
    resources.ApplyResources(Me.C1CmdLexique, "C1CmdLexique")
    Me.C1CommandLink175.Command = Me.C1CmdGrammaire
    Me.C1CmdGrammaire.Name = "C1CmdGrammaire"
    resources.ApplyResources(Me.C1CmdGrammaire, "C1CmdGrammaire")
    Me.C1CommandLink176.Command = Me.C1CmdSyntaxe
    Me.C1CmdSyntaxe.Name = "C1CmdSyntaxe"
    resources.ApplyResources(Me.C1CmdSyntaxe, "C1CmdSyntaxe")
    Me.C1CommandLink177.Command = Me.C1CmdPonctuation
    Me.C1CmdPonctuation.Name = "C1CmdPonctuation"
    resources.ApplyResources(Me.C1CmdPonctuation, "C1CmdPonctuation")
    Me.C1CommandLink178.Command = Me.C1CmdStyle
    Me.C1CmdStyle.Name = "C1CmdStyle"
    resources.ApplyResources(Me.C1CmdStyle, "C1CmdStyle")
    Me.C1CommandLink179.Command = Me.C1CmdRedaction
    Me.C1CmdRedaction.Name = "C1CmdRedaction"
    resources.ApplyResources(Me.C1CmdRedaction, "C1CmdRedaction")
    Me.C1CommandLink180.Command = Me.C1CmdTypographie
    Me.C1CmdTypographie.Name = "C1CmdTypographie"
    resources.ApplyResources(Me.C1CmdTypographie, "C1CmdTypographie")
    Me.C1CommandLink181.Command = Me.C1CmdRectifications
    Me.C1CmdRectifications.Name = "C1CmdRectifications"
    resources.ApplyResources(Me.C1CmdRectifications, "C1CmdRectifications")
    Me.C1CommandLink182.Command = Me.C1CmdPointsDeLangue
    Me.C1CmdPointsDeLangue.Name = "C1CmdPointsDeLangue"
    resources.ApplyResources(Me.C1CmdPointsDeLangue, "C1CmdPointsDeLangue")
    Me.C1MnuTools.CommandLinks.Add(Me.C1CommandLink188)
    Me.C1MnuTools.CommandLinks.Add(Me.C1CommandLink189)
    Me.C1MnuTools.CommandLinks.Add(Me.C1CommandLink24)
    Me.C1MnuTools.CommandLinks.Add(Me.C1CommandLink190)
    Me.C1MnuTools.CommandLinks.Add(Me.C1CommandLink193)
    Me.C1MnuTools.CommandLinks.Add(Me.C1CommandLink157)
    Me.C1MnuTools.CommandLinks.Add(Me.C1CommandLink91)
    Me.C1MnuTools.CommandLinks.Add(Me.C1CommandLink132)
    Me.C1MnuTools.CommandLinks.Add(Me.C1CommandLink196)
    Me.C1MnuTools.CommandLinks.Add(Me.C1CommandLink23)
    Me.C1MnuTools.CommandLinks.Add(Me.C1CommandLink183)
    Me.C1MnuTools.CommandLinks.Add(Me.C1CommandLink191)
    Me.C1MnuTools.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
    Me.C1MnuTools.Name = "C1MnuTools"
    resources.ApplyResources(Me.C1MnuTools, "C1MnuTools")
    Me.C1CommandLink188.Command = Me.C1CmdCheckTime
    Me.C1CommandLink189.Command = Me.C1CmdSiteMap
    Me.C1CommandLink24.Command = Me.C1CmdSiteRegen
    Me.C1CommandLink24.Delimiter = True
    Me.C1CmdSiteRegen.Name = "C1CmdSiteRegen"
    resources.ApplyResources(Me.C1CmdSiteRegen, "C1CmdSiteRegen")
    Me.C1CommandLink190.Command = Me.C1CmdCleanUp
    Me.C1CommandLink193.Command = Me.C1CmdDistributeProject
    Me.C1CommandLink157.Command = Me.C1CmdJavascrit
    Me.C1CommandLink157.Delimiter = True
    Me.C1CmdJavascrit.Name = "C1CmdJavascrit"
    resources.ApplyResources(Me.C1CmdJavascrit, "C1CmdJavascrit")
    Me.C1CommandLink91.Command = Me.C1CmdToolFTP
    Me.C1CommandLink91.Delimiter = True
    Me.C1CmdToolFTP.ImageIndex = 23
    Me.C1CmdToolFTP.Name = "C1CmdToolFTP"
    resources.ApplyResources(Me.C1CmdToolFTP, "C1CmdToolFTP")
    Me.C1CommandLink132.Command = Me.C1CmdToolRSS
    Me.C1CmdToolRSS.ImageIndex = 50
    Me.C1CmdToolRSS.Name = "C1CmdToolRSS"
    resources.ApplyResources(Me.C1CmdToolRSS, "C1CmdToolRSS")
    Me.C1CommandLink196.Command = Me.C1CmdToolFlashConverter
    Me.C1CmdToolFlashConverter.ImageIndex = 55
    Me.C1CmdToolFlashConverter.Name = "C1CmdToolFlashConverter"
    resources.ApplyResources(Me.C1CmdToolFlashConverter, "C1CmdToolFlashConverter")
    Me.C1CommandLink23.Command = Me.C1CmdElixir
    Me.C1CommandLink23.Delimiter = True
    Me.C1CmdElixir.Name = "C1CmdElixir"
    resources.ApplyResources(Me.C1CmdElixir, "C1CmdElixir")
    Me.C1CommandLink183.Command = Me.C1SubAntidote
    Me.C1SubAntidote.CommandLinks.Add(Me.C1CommandLink184)
    Me.C1SubAntidote.CommandLinks.Add(Me.C1CommandLink186)
    Me.C1SubAntidote.CommandLinks.Add(Me.C1CommandLink187)
    Me.C1SubAntidote.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
    Me.C1SubAntidote.Name = "C1SubAntidote"
    resources.ApplyResources(Me.C1SubAntidote, "C1SubAntidote")
    Me.C1CommandLink184.Command = Me.C1CmdCorrecteur
    Me.C1CommandLink186.Command = Me.C1CmdDictionnaires
    Me.C1CmdDictionnaires.ImageIndex = 53
    Me.C1CmdDictionnaires.Name = "C1CmdDictionnaires"
    resources.ApplyResources(Me.C1CmdDictionnaires, "C1CmdDictionnaires")
    Me.C1CommandLink187.Command = Me.C1CmdGuides
    Me.C1CmdGuides.ImageIndex = 52
    Me.C1CmdGuides.Name = "C1CmdGuides"
    resources.ApplyResources(Me.C1CmdGuides, "C1CmdGuides")
    Me.C1CommandLink191.Command = Me.C1CmdPreferences
    Me.C1CommandLink191.Delimiter = True
    Me.C1CmdNextLink.ImageIndex = 54
    Me.C1CmdNextLink.Name = "C1CmdNextLink"
    resources.ApplyResources(Me.C1CmdNextLink, "C1CmdNextLink")
    Me.C1SubDebug.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
    Me.C1SubDebug.Name = "C1SubDebug"
    Me.ribTextFontSizeCombo.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
    Me.ribTextFontSizeCombo.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
    Me.ribTextFontSizeCombo.BackColor = System.Drawing.SystemColors.Control
    Me.ribTextFontSizeCombo.FormattingEnabled = False
    Me.ribTextFontSizeCombo.Id = "56ffb349-7079-4016-96e8-e93527f2d03c"
    Me.ribTextFontSizeCombo.Items.AddRange(New Object() {"6", "8", "9", "10", "11", "12", "13", "14", "16", "18", "20", "22", "24", "28", "32", "36", "40", "48", "56", "64", "72"})
    resources.ApplyResources(Me.ribTextFontSizeCombo, "ribTextFontSizeCombo")
    Me.ribTextFontSizeCombo.Name = "ribTextFontSizeCombo"
    Me.fontRbnGroup.SetShortcutKeys(Me.ribTextFontSizeCombo, System.Windows.Forms.Keys.None)
    Me.ribTextFontSizeCombo.TabStop = False
    Me.ribFormApp.AllowRibbonContextMenu = False
    Me.ribFormApp.ApplicationButtonStyle = CType(8, Elegant.Ui.RibbonApplicationButtonStyle)
    resources.ApplyResources(Me.ribFormApp, "ribFormApp")
    Me.ribFormApp.BackColor = System.Drawing.Color.AntiqueWhite
    Me.ribFormApp.BackstageView = Me.BackstageView1
    Me.ribFormApp.CurrentTabPage = Me.toolTab
    Me.ribFormApp.Id = "fa21cf3b-c4f5-40f6-8ca3-a77ed7e87ec7"
    Me.ribFormApp.Name = "ribFormApp"
    Me.ribFormApp.QuickAccessToolbarControls.AddRange(New Elegant.Ui.Control() {Me.ribFileSave2, Me.GallerySelectPage, Me.ribHomeUndo})
    Me.ribFormApp.QuickAccessToolbarCustomizationDialogEnabled = False
    Me.ribFormApp.QuickAccessToolbarCustomizationEnabled = False
    Me.ribFormApp.QuickAccessToolbarDropDownVisible = False
    Me.ribFormApp.QuickAccessToolbarPlacementMode = CType(1, Elegant.Ui.QuickAccessToolbarPlacementMode)
    Me.ribFormApp.TabPages.AddRange(New Elegant.Ui.RibbonTabPage() {Me.accueilTab, Me.projectTab, Me.pageTab, Me.insertionTab, Me.selectTab, Me.formatTab, Me.webTab, Me.toolTab, Me.helpTab})
    Me.ribFormApp.UseVisualThemeForBackground = False
    Me.ribFormApp.UseVisualThemeForForeground = False
    Me.BackstageView1.CurrentPage = Me.ribFileOpen
    Me.BackstageView1.Id = "e94ed1d2-e8d8-426d-b1c8-3a9d8c2dd7d4"
    Me.BackstageView1.Items.AddRange(New System.Windows.Forms.Control() {Me.ribFileOpen, Me.ribFileNewProject2, Me.ribFileClose2, Me.BackstageViewSeparator4, Me.ribFileNewPage2, Me.BackstageViewSeparator3, Me.ribFileSave2, Me.ribFileSaveAs2, Me.BackstageViewSeparator1, Me.ribFilePrint2, Me.BackstageViewSeparator2, Me.ribFileExit2})
    Me.BackstageView1.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("BackstageView1.LargeImages.Images"), System.Drawing.Image))})
    resources.ApplyResources(Me.BackstageView1, "BackstageView1")
    Me.BackstageView1.Name = "BackstageView1"
    Me.BackstageView1.NavigationBarMaximumWidth = 200
    Me.BackstageView1.NavigationBarMinimumWidth = 200
    Me.BackstageView1.Style = CType(8, Elegant.Ui.BackstageViewStyle)
    Me.ribFileOpen.CommandName = "Open"
    Me.ribFileOpen.Controls.Add(Me.ribTabControlOpen)
    Me.ribFileOpen.Controls.Add(Me.Panel1)
    Me.ribFileOpen.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribFileOpen.LargeImages.Images"), System.Drawing.Image))})
    resources.ApplyResources(Me.ribFileOpen, "ribFileOpen")
    Me.ribFileOpen.Name = "ribFileOpen"
    Me.ribFileOpen.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribFileOpen.SmallImages.Images"), System.Drawing.Image))})
    Me.ribTabControlOpen.BackColor = System.Drawing.Color.Transparent
    resources.ApplyResources(Me.ribTabControlOpen, "ribTabControlOpen")
    Me.ribTabControlOpen.ItemSize = New System.Drawing.Size(200, 40)
    Me.ribTabControlOpen.Name = "ribTabControlOpen"
    Me.ribTabControlOpen.SelectedTabPage = Nothing
    Me.ribTabControlOpen.TabImageDisplayMode = CType(2, Elegant.Ui.TabImageDisplayMode)
    Me.ribTabControlOpen.TabMeasureMode = CType(1, Elegant.Ui.TabMeasureMode)
    Me.ribTabControlOpen.TabPages.AddRange(New Elegant.Ui.TabPage() {Me.ribTabPageRecent, Me.ribTabPageBrowse})
    Me.ribTabPageRecent.ActiveControl = Nothing
    Me.ribTabPageRecent.BackColor = System.Drawing.Color.Transparent
    Me.ribTabPageRecent.Controls.Add(Me.ListViewRecent)
    Me.ribTabPageRecent.KeyTip = Nothing
    Me.ribTabPageRecent.Name = "ribTabPageRecent"
    resources.ApplyResources(Me.ribTabPageRecent, "ribTabPageRecent")
    resources.ApplyResources(Me.ListViewRecent, "ListViewRecent")
    Me.ListViewRecent.HideSelection = False
    Me.ListViewRecent.LargeImageList = Me.ImageListRecent
    Me.ListViewRecent.MultiSelect = False
    Me.ListViewRecent.Name = "ListViewRecent"
    Me.ListViewRecent.UseCompatibleStateImageBehavior = False
    Me.ImageListRecent.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
    resources.ApplyResources(Me.ImageListRecent, "ImageListRecent")
    Me.ImageListRecent.TransparentColor = System.Drawing.Color.Transparent
    Me.ribTabPageBrowse.ActiveControl = Nothing
    Me.ribTabPageBrowse.BackColor = System.Drawing.SystemColors.Control
    Me.ribTabPageBrowse.Controls.Add(Me.SplitContainer1)
    Me.ribTabPageBrowse.KeyTip = Nothing
    Me.ribTabPageBrowse.Name = "ribTabPageBrowse"
    resources.ApplyResources(Me.ribTabPageBrowse, "ribTabPageBrowse")
    Me.Panel1.BackColor = System.Drawing.Color.AliceBlue
    Me.Panel1.Controls.Add(Me.ribButRefresh)
    Me.Panel1.Controls.Add(Me.ribButOpenOK)
    resources.ApplyResources(Me.Panel1, "Panel1")
    Me.Panel1.Name = "Panel1"
    Me.ribButRefresh.Id = "1280c6ff-1996-4965-9e2f-3a83881589ff"
    resources.ApplyResources(Me.ribButRefresh, "ribButRefresh")
    Me.ribButRefresh.Name = "ribButRefresh"
    Me.ribButOpenOK.Id = "d781e4f8-eb2c-4073-ab51-38147a26cd09"
    resources.ApplyResources(Me.ribButOpenOK, "ribButOpenOK")
    Me.ribButOpenOK.Name = "ribButOpenOK"
    Me.ribFileNewProject2.CommandName = "NewProject"
    Me.ribFileNewProject2.Id = "015007e3-13ac-4385-b1bb-76d6afcc2ec5"
    Me.ribFileNewProject2.ImageToTextSpace = 5
    resources.ApplyResources(Me.ribFileNewProject2, "ribFileNewProject2")
    Me.ribFileNewProject2.Name = "ribFileNewProject2"
    Me.ribFileNewProject2.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribFileNewProject2.SmallImages.Images"), System.Drawing.Image))})
    Me.ribFileClose2.CommandName = "Close"
    Me.ribFileClose2.Id = "63501e59-27e0-4980-9b0e-8f23d2324483"
    Me.ribFileClose2.ImageToTextSpace = 5
    resources.ApplyResources(Me.ribFileClose2, "ribFileClose2")
    Me.ribFileClose2.Name = "ribFileClose2"
    Me.ribFileClose2.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribFileClose2.SmallImages.Images"), System.Drawing.Image))})
    Me.BackstageViewSeparator4.Id = "66762318-574b-4aaa-b6f1-999657ed21c2"
    resources.ApplyResources(Me.BackstageViewSeparator4, "BackstageViewSeparator4")
    Me.BackstageViewSeparator4.Name = "BackstageViewSeparator4"
    Me.ribFileNewPage2.CommandName = "NewPage"
    Me.ribFileNewPage2.Id = "2d81d7c0-d85e-41c9-8381-655759722fcb"
    Me.ribFileNewPage2.ImageToTextSpace = 5
    resources.ApplyResources(Me.ribFileNewPage2, "ribFileNewPage2")
    Me.ribFileNewPage2.Name = "ribFileNewPage2"
    Me.ribFileNewPage2.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribFileNewPage2.SmallImages.Images"), System.Drawing.Image))})
    Me.BackstageViewSeparator3.Id = "2bf391fa-8bf9-46d6-82a1-643002eee851"
    resources.ApplyResources(Me.BackstageViewSeparator3, "BackstageViewSeparator3")
    Me.BackstageViewSeparator3.Name = "BackstageViewSeparator3"
    Me.ribFileSave2.CommandName = "Save"
    Me.ribFileSave2.Id = "342c8275-ce64-480c-a773-bc4f3c6f91e4"
    Me.ribFileSave2.ImageToTextSpace = 5
    resources.ApplyResources(Me.ribFileSave2, "ribFileSave2")
    Me.ribFileSave2.Name = "ribFileSave2"
    Me.ribFileSave2.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribFileSave2.SmallImages.Images"), System.Drawing.Image))})
    Me.ribFileSaveAs2.CommandName = "SaveAs"
    Me.ribFileSaveAs2.Id = "dd333de3-cb05-4cee-9d56-d47d182603e6"
    Me.ribFileSaveAs2.ImageToTextSpace = 5
    resources.ApplyResources(Me.ribFileSaveAs2, "ribFileSaveAs2")
    Me.ribFileSaveAs2.Name = "ribFileSaveAs2"
    Me.ribFileSaveAs2.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribFileSaveAs2.SmallImages.Images"), System.Drawing.Image))})
    Me.BackstageViewSeparator1.Id = "a17affb0-efd1-4cfa-a57f-039eb80c0593"
    resources.ApplyResources(Me.BackstageViewSeparator1, "BackstageViewSeparator1")
    Me.BackstageViewSeparator1.Name = "BackstageViewSeparator1"
    Me.ribFilePrint2.CommandName = "Print"
    Me.ribFilePrint2.Id = "2812e070-f1e9-454d-aa87-b0e4526cf397"
    Me.ribFilePrint2.ImageToTextSpace = 5
    resources.ApplyResources(Me.ribFilePrint2, "ribFilePrint2")
    Me.ribFilePrint2.Name = "ribFilePrint2"
    Me.ribFilePrint2.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribFilePrint2.SmallImages.Images"), System.Drawing.Image))})
    Me.BackstageViewSeparator2.Id = "593ca16c-58be-4e77-a0a6-cd3367ea4254"
    resources.ApplyResources(Me.BackstageViewSeparator2, "BackstageViewSeparator2")
    Me.BackstageViewSeparator2.Name = "BackstageViewSeparator2"
    Me.ribFileExit2.CommandName = "ExitApp"
    Me.ribFileExit2.Id = "2c102fb6-632b-4cd0-a0e0-7f7031e62716"
    Me.ribFileExit2.ImageToTextSpace = 5
    resources.ApplyResources(Me.ribFileExit2, "ribFileExit2")
    Me.ribFileExit2.Name = "ribFileExit2"
    Me.ribFileExit2.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribFileExit2.SmallImages.Images"), System.Drawing.Image))})
    Me.accueilTab.Controls.Add(Me.RibbonGroup3)
    Me.accueilTab.Controls.Add(Me.fontRbnGroup)
    Me.accueilTab.Controls.Add(Me.RibbonGroup23)
    Me.accueilTab.Controls.Add(Me.ribBulletGroup)
    Me.accueilTab.Controls.Add(Me.RibbonGroup33)
    Me.accueilTab.Controls.Add(Me.RibbonGroupDimensionsAuto)
    Me.accueilTab.Controls.Add(Me.RibbonGroupDimensions)
    Me.accueilTab.Controls.Add(Me.RibbonGroupParentAlignment)
    Me.accueilTab.Controls.Add(Me.RibbonGroupContentAlignment)
    Me.accueilTab.Controls.Add(Me.RibbonGroupRelativeAlignment)
    Me.accueilTab.Controls.Add(Me.RibbonGroupDocking)
    Me.accueilTab.Controls.Add(Me.RibbonGroupMargin)
    Me.accueilTab.Controls.Add(Me.RibbonGroupPadding)
    Me.accueilTab.Controls.Add(Me.RibbonGroup32)
    resources.ApplyResources(Me.accueilTab, "accueilTab")
    Me.accueilTab.KeyTip = Nothing
    Me.accueilTab.MinimumSize = New System.Drawing.Size(1924, 93)
    Me.accueilTab.Name = "accueilTab"
    Me.RibbonGroup3.Controls.Add(Me.ribHomeUndo)
    Me.RibbonGroup3.Controls.Add(Me.Separator6)
    Me.RibbonGroup3.Controls.Add(Me.ribHomeCut)
    Me.RibbonGroup3.Controls.Add(Me.ribHomeCopy)
    Me.RibbonGroup3.Controls.Add(Me.ribHomePaste)
    Me.RibbonGroup3.Controls.Add(Me.Separator7)
    Me.RibbonGroup3.Controls.Add(Me.ribHomeDelete)
    Me.RibbonGroup3.Controls.Add(Me.ribHomeSelectAll)
    Me.RibbonGroup3.DialogLauncherButtonEnabled = False
    Me.RibbonGroup3.DialogLauncherButtonVisible = False
    Me.RibbonGroup3.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupInformativenessLevel:Expanded"
    Me.RibbonGroup3.InformativenessMinimumLevel = "Elegant.Ui.RibbonGroupInformativenessLevel:Expanded"
    resources.ApplyResources(Me.RibbonGroup3, "RibbonGroup3")
    Me.RibbonGroup3.Name = "RibbonGroup3"
    Me.ribHomeUndo.CommandName = "Undo"
    Me.ribHomeUndo.Id = "599c04cc-51e8-409a-aa03-ce2c88ed56fa"
    Me.ribHomeUndo.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribHomeUndo.LargeImages.Images"), System.Drawing.Image))})
    resources.ApplyResources(Me.ribHomeUndo, "ribHomeUndo")
    Me.ribHomeUndo.Name = "ribHomeUndo"
    Me.RibbonGroup3.SetShortcutKeys(Me.ribHomeUndo, System.Windows.Forms.Keys.None)
    Me.ribHomeUndo.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribHomeUndo.SmallImages.Images"), System.Drawing.Image))})
    Me.Separator6.Id = "1901e4e5-678b-4887-b815-0698e5450e3e"
    resources.ApplyResources(Me.Separator6, "Separator6")
    Me.Separator6.Name = "Separator6"
    Me.RibbonGroup3.SetShortcutKeys(Me.Separator6, System.Windows.Forms.Keys.None)
    Me.ribHomeCut.Id = "1f38d4d3-702b-401e-aef4-0432cff6936b"
    Me.ribHomeCut.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
    resources.ApplyResources(Me.ribHomeCut, "ribHomeCut")
    Me.ribHomeCut.Name = "ribHomeCut"
    Me.RibbonGroup3.SetShortcutKeys(Me.ribHomeCut, System.Windows.Forms.Keys.None)
    Me.ribHomeCut.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribHomeCut.SmallImages.Images"), System.Drawing.Image))})
    Me.ribHomeCopy.Id = "194c131d-4e81-46bb-a85b-a2ec68856711"
    Me.ribHomeCopy.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
    resources.ApplyResources(Me.ribHomeCopy, "ribHomeCopy")
    Me.ribHomeCopy.Name = "ribHomeCopy"
    Me.RibbonGroup3.SetShortcutKeys(Me.ribHomeCopy, System.Windows.Forms.Keys.None)
    Me.ribHomeCopy.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribHomeCopy.SmallImages.Images"), System.Drawing.Image))})
    Me.ribHomeCopy.TextAlign = System.Drawing.ContentAlignment.TopCenter
    Me.ribHomePaste.Id = "fc4ccda3-72e7-4f07-a8e6-707856d62321"
    Me.ribHomePaste.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
    Me.ribHomePaste.InformativenessMinimumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
    resources.ApplyResources(Me.ribHomePaste, "ribHomePaste")
    Me.ribHomePaste.Name = "ribHomePaste"
    Me.RibbonGroup3.SetShortcutKeys(Me.ribHomePaste, System.Windows.Forms.Keys.None)
    Me.ribHomePaste.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribHomePaste.SmallImages.Images"), System.Drawing.Image))})
    Me.Separator7.Id = "c8a2e164-3ca7-4746-b926-365a6f073706"
    resources.ApplyResources(Me.Separator7, "Separator7")
    Me.Separator7.Name = "Separator7"
    Me.RibbonGroup3.SetShortcutKeys(Me.Separator7, System.Windows.Forms.Keys.None)
    Me.ribHomeDelete.Id = "ae1d316b-24e7-4c31-916a-04beb015066d"
    Me.ribHomeDelete.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
    resources.ApplyResources(Me.ribHomeDelete, "ribHomeDelete")
    Me.ribHomeDelete.Name = "ribHomeDelete"
    Me.RibbonGroup3.SetShortcutKeys(Me.ribHomeDelete, System.Windows.Forms.Keys.None)
    Me.ribHomeDelete.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribHomeDelete.SmallImages.Images"), System.Drawing.Image))})
    Me.ribHomeSelectAll.Id = "ffb8cddc-5e7a-4395-986a-c5598f209198"
    Me.ribHomeSelectAll.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
    resources.ApplyResources(Me.ribHomeSelectAll, "ribHomeSelectAll")
    Me.ribHomeSelectAll.Name = "ribHomeSelectAll"
    Me.RibbonGroup3.SetShortcutKeys(Me.ribHomeSelectAll, System.Windows.Forms.Keys.None)
    Me.ribHomeSelectAll.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribHomeSelectAll.SmallImages.Images"), System.Drawing.Image))})
    Me.fontRbnGroup.Controls.Add(Me.ribTextFontCombo)
    Me.fontRbnGroup.Controls.Add(Me.ribTextFontSizeCombo)
    Me.fontRbnGroup.Controls.Add(Me.ribTextColorCombo)
    Me.fontRbnGroup.Controls.Add(Me.ribTextBold)
    Me.fontRbnGroup.Controls.Add(Me.ribTextItalic)
    Me.fontRbnGroup.Controls.Add(Me.ribTextUnderline)
    Me.fontRbnGroup.DialogLauncherButtonVisible = False
    Me.fontRbnGroup.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupInformativenessLevel:Expanded"
    Me.fontRbnGroup.InformativenessMinimumLevel = "Elegant.Ui.RibbonGroupInformativenessLevel:Expanded"
    resources.ApplyResources(Me.fontRbnGroup, "fontRbnGroup")
    Me.fontRbnGroup.Name = "fontRbnGroup"
    Me.ribTextFontCombo.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
    Me.ribTextFontCombo.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
    Me.ribTextFontCombo.FormattingEnabled = False
    Me.ribTextFontCombo.Id = "7190dfe7-cc41-4628-80a8-134bd988750f"
    resources.ApplyResources(Me.ribTextFontCombo, "ribTextFontCombo")
    Me.ribTextFontCombo.Name = "ribTextFontCombo"
    Me.fontRbnGroup.SetShortcutKeys(Me.ribTextFontCombo, System.Windows.Forms.Keys.None)
    Me.ribTextColorCombo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
    Me.ribTextColorCombo.Editable = False
    Me.ribTextColorCombo.FormattingEnabled = False
    Me.ribTextColorCombo.Id = "33473643-9329-404a-82fa-c375c1f42159"
    Me.ribTextColorCombo.ItemHeight = 15
    resources.ApplyResources(Me.ribTextColorCombo, "ribTextColorCombo")
    Me.ribTextColorCombo.Name = "ribTextColorCombo"
    Me.fontRbnGroup.SetShortcutKeys(Me.ribTextColorCombo, System.Windows.Forms.Keys.None)
    Me.ribTextBold.Id = "22971844-861a-4466-b12c-b6d6da3ec88e"
    Me.ribTextBold.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
    resources.ApplyResources(Me.ribTextBold, "ribTextBold")
    Me.ribTextBold.Name = "ribTextBold"
    Me.fontRbnGroup.SetShortcutKeys(Me.ribTextBold, System.Windows.Forms.Keys.None)
    Me.ribTextBold.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribTextBold.SmallImages.Images"), System.Drawing.Image))})
    Me.ribTextItalic.Id = "027d8e96-f1b9-4159-8987-e5a468620e67"
    Me.ribTextItalic.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
    resources.ApplyResources(Me.ribTextItalic, "ribTextItalic")
    Me.ribTextItalic.Name = "ribTextItalic"
    Me.fontRbnGroup.SetShortcutKeys(Me.ribTextItalic, System.Windows.Forms.Keys.None)
    Me.ribTextItalic.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribTextItalic.SmallImages.Images"), System.Drawing.Image))})
    Me.ribTextUnderline.Id = "3f3e1d30-c21d-4ffb-af0b-b1b506891452"
    Me.ribTextUnderline.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
    resources.ApplyResources(Me.ribTextUnderline, "ribTextUnderline")
    Me.ribTextUnderline.Name = "ribTextUnderline"
    Me.fontRbnGroup.SetShortcutKeys(Me.ribTextUnderline, System.Windows.Forms.Keys.None)
    Me.ribTextUnderline.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribTextUnderline.SmallImages.Images"), System.Drawing.Image))})
    Me.RibbonGroup23.Controls.Add(Me.ribTextAlignLeft)
    Me.RibbonGroup23.Controls.Add(Me.ribTextAlignCenter)
    Me.RibbonGroup23.Controls.Add(Me.ribTextAlignRight)
    Me.RibbonGroup23.Controls.Add(Me.ribTextAlignJustify)
    Me.RibbonGroup23.DialogLauncherButtonVisible = False
    Me.RibbonGroup23.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupInformativenessLevel:Expanded"
    Me.RibbonGroup23.InformativenessMinimumLevel = "Elegant.Ui.RibbonGroupInformativenessLevel:Expanded"
    resources.ApplyResources(Me.RibbonGroup23, "RibbonGroup23")
    Me.RibbonGroup23.Name = "RibbonGroup23"
    Me.ribTextAlignLeft.Id = "3287dcde-c4f2-4d2d-a311-a50b468726cd"
    Me.ribTextAlignLeft.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
    Me.RibbonGroup23.SetLayoutGroupName(Me.ribTextAlignLeft, "textaligngrp")
    resources.ApplyResources(Me.ribTextAlignLeft, "ribTextAlignLeft")
    Me.ribTextAlignLeft.Name = "ribTextAlignLeft"
    Me.RibbonGroup23.SetShortcutKeys(Me.ribTextAlignLeft, System.Windows.Forms.Keys.None)
    Me.ribTextAlignLeft.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribTextAlignLeft.SmallImages.Images"), System.Drawing.Image))})
    Me.ribTextAlignCenter.Id = "4f3beac7-0e81-4466-81ad-a2a099fe6cbb"
    Me.ribTextAlignCenter.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
    Me.RibbonGroup23.SetLayoutGroupName(Me.ribTextAlignCenter, "textaligngrp")
    resources.ApplyResources(Me.ribTextAlignCenter, "ribTextAlignCenter")
    Me.ribTextAlignCenter.Name = "ribTextAlignCenter"
    Me.RibbonGroup23.SetShortcutKeys(Me.ribTextAlignCenter, System.Windows.Forms.Keys.None)
    Me.ribTextAlignCenter.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribTextAlignCenter.SmallImages.Images"), System.Drawing.Image))})
    Me.ribTextAlignRight.Id = "d7d3f35e-3b1c-4d4c-a26a-8187e478b6f5"
    Me.ribTextAlignRight.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
    Me.RibbonGroup23.SetLayoutGroupName(Me.ribTextAlignRight, "textaligngrp")
    resources.ApplyResources(Me.ribTextAlignRight, "ribTextAlignRight")
    Me.ribTextAlignRight.Name = "ribTextAlignRight"
    Me.RibbonGroup23.SetShortcutKeys(Me.ribTextAlignRight, System.Windows.Forms.Keys.None)
    Me.ribTextAlignRight.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribTextAlignRight.SmallImages.Images"), System.Drawing.Image))})
    Me.ribTextAlignJustify.Id = "000bc261-22f7-4b86-8ae5-b10632d67234"
    Me.ribTextAlignJustify.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
    Me.RibbonGroup23.SetLayoutGroupName(Me.ribTextAlignJustify, "textaligngrp")
    resources.ApplyResources(Me.ribTextAlignJustify, "ribTextAlignJustify")
    Me.ribTextAlignJustify.Name = "ribTextAlignJustify"
    Me.RibbonGroup23.SetShortcutKeys(Me.ribTextAlignJustify, System.Windows.Forms.Keys.None)
    Me.ribTextAlignJustify.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribTextAlignJustify.SmallImages.Images"), System.Drawing.Image))})
    Me.ribBulletGroup.Controls.Add(Me.ribTextBullet)
    Me.ribBulletGroup.Controls.Add(Me.ribTextNumbered)
    Me.ribBulletGroup.DialogLauncherButtonVisible = False
    Me.ribBulletGroup.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupInformativenessLevel:Expanded"
    Me.ribBulletGroup.InformativenessMinimumLevel = "Elegant.Ui.RibbonGroupInformativenessLevel:Expanded"
    resources.ApplyResources(Me.ribBulletGroup, "ribBulletGroup")
    Me.ribBulletGroup.Name = "ribBulletGroup"
    Me.ribTextBullet.Id = "9a3460c2-b0eb-4376-a227-fa4d4ef2029f"
    Me.ribTextBullet.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
    resources.ApplyResources(Me.ribTextBullet, "ribTextBullet")
    Me.ribTextBullet.Name = "ribTextBullet"
    Me.ribBulletGroup.SetShortcutKeys(Me.ribTextBullet, System.Windows.Forms.Keys.None)
    Me.ribTextBullet.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribTextBullet.SmallImages.Images"), System.Drawing.Image))})
    Me.ribTextNumbered.Id = "4660db29-0a5b-4444-9dff-701368e24108"
    Me.ribTextNumbered.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
    resources.ApplyResources(Me.ribTextNumbered, "ribTextNumbered")
    Me.ribTextNumbered.Name = "ribTextNumbered"
    Me.ribBulletGroup.SetShortcutKeys(Me.ribTextNumbered, System.Windows.Forms.Keys.None)
    Me.ribTextNumbered.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribTextNumbered.SmallImages.Images"), System.Drawing.Image))})
    Me.RibbonGroup33.Controls.Add(Me.ribTextIndentLeft)
    Me.RibbonGroup33.Controls.Add(Me.ribTextIndentRight)
    Me.RibbonGroup33.DialogLauncherButtonVisible = False
    Me.RibbonGroup33.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupInformativenessLevel:Expanded"
    Me.RibbonGroup33.InformativenessMinimumLevel = "Elegant.Ui.RibbonGroupInformativenessLevel:Expanded"
    resources.ApplyResources(Me.RibbonGroup33, "RibbonGroup33")
    Me.RibbonGroup33.Name = "RibbonGroup33"
    Me.ribTextIndentLeft.Id = "6f14475f-28e0-497e-bf27-6206ff2373a4"
    Me.ribTextIndentLeft.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
    resources.ApplyResources(Me.ribTextIndentLeft, "ribTextIndentLeft")
    Me.ribTextIndentLeft.Name = "ribTextIndentLeft"
    Me.RibbonGroup33.SetShortcutKeys(Me.ribTextIndentLeft, System.Windows.Forms.Keys.None)
    Me.ribTextIndentLeft.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribTextIndentLeft.SmallImages.Images"), System.Drawing.Image))})
    Me.ribTextIndentRight.Id = "c39b3456-0269-4179-b902-99eeaff522db"
    Me.ribTextIndentRight.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
    resources.ApplyResources(Me.ribTextIndentRight, "ribTextIndentRight")
    Me.ribTextIndentRight.Name = "ribTextIndentRight"
    Me.RibbonGroup33.SetShortcutKeys(Me.ribTextIndentRight, System.Windows.Forms.Keys.None)
    Me.ribTextIndentRight.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribTextIndentRight.SmallImages.Images"), System.Drawing.Image))})
    Me.RibbonGroupDimensionsAuto.Controls.Add(Me.ribDimensionsFullWidth)
    Me.RibbonGroupDimensionsAuto.Controls.Add(Me.ribDimensionsAutoHeight)
    Me.RibbonGroupDimensionsAuto.DialogLauncherButtonVisible = False
    Me.RibbonGroupDimensionsAuto.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupInformativenessLevel:Expanded"
    Me.RibbonGroupDimensionsAuto.InformativenessMinimumLevel = "Elegant.Ui.RibbonGroupInformativenessLevel:Expanded"
    resources.ApplyResources(Me.RibbonGroupDimensionsAuto, "RibbonGroupDimensionsAuto")
    Me.RibbonGroupDimensionsAuto.Name = "RibbonGroupDimensionsAuto"
    Me.ribDimensionsFullWidth.Id = "dfb6eb0a-d8c3-474d-8bef-9206a07365ce"
    Me.ribDimensionsFullWidth.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
    resources.ApplyResources(Me.ribDimensionsFullWidth, "ribDimensionsFullWidth")
    Me.ribDimensionsFullWidth.Name = "ribDimensionsFullWidth"
    Me.RibbonGroupDimensionsAuto.SetShortcutKeys(Me.ribDimensionsFullWidth, System.Windows.Forms.Keys.None)
    Me.ribDimensionsFullWidth.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribDimensionsFullWidth.SmallImages.Images"), System.Drawing.Image))})
    Me.ribDimensionsAutoHeight.Id = "effee4c5-17f0-491b-bebc-e90c5dda5dd6"
    Me.ribDimensionsAutoHeight.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
    resources.ApplyResources(Me.ribDimensionsAutoHeight, "ribDimensionsAutoHeight")
    Me.ribDimensionsAutoHeight.Name = "ribDimensionsAutoHeight"
    Me.RibbonGroupDimensionsAuto.SetShortcutKeys(Me.ribDimensionsAutoHeight, System.Windows.Forms.Keys.None)
    Me.ribDimensionsAutoHeight.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribDimensionsAutoHeight.SmallImages.Images"), System.Drawing.Image))})
    Me.RibbonGroupDimensions.Controls.Add(Me.Panel7)
    Me.RibbonGroupDimensions.DialogLauncherButtonVisible = False
    Me.RibbonGroupDimensions.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupInformativenessLevel:Expanded"
    Me.RibbonGroupDimensions.InformativenessMinimumLevel = "Elegant.Ui.RibbonGroupInformativenessLevel:Expanded"
    resources.ApplyResources(Me.RibbonGroupDimensions, "RibbonGroupDimensions")
    Me.RibbonGroupDimensions.Name = "RibbonGroupDimensions"
    Me.Panel7.BackColor = System.Drawing.Color.Transparent
    Me.Panel7.Controls.Add(Me.Label13)
    Me.Panel7.Controls.Add(Me.Label17)
    Me.Panel7.Controls.Add(Me.ribHeight)
    Me.Panel7.Controls.Add(Me.ribWidth)
    resources.ApplyResources(Me.Panel7, "Panel7")
    Me.Panel7.Name = "Panel7"
    Me.RibbonGroupDimensions.SetShortcutKeys(Me.Panel7, System.Windows.Forms.Keys.None)
    resources.ApplyResources(Me.Label13, "Label13")
    Me.Label13.Name = "Label13"
    Me.RibbonGroupDimensions.SetShortcutKeys(Me.Label13, System.Windows.Forms.Keys.None)
    Me.Label13.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
    resources.ApplyResources(Me.Label17, "Label17")
    Me.Label17.Name = "Label17"
    Me.RibbonGroupDimensions.SetShortcutKeys(Me.Label17, System.Windows.Forms.Keys.None)
    Me.Label17.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
    Me.ribHeight.BannerTextStyle = System.Drawing.FontStyle.Regular
    resources.ApplyResources(Me.ribHeight, "ribHeight")
    Me.ribHeight.Id = "db9ab5e0-ddd0-4214-954c-6652c3f4c2b3"
    Me.ribHeight.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
    Me.ribHeight.Name = "ribHeight"
    Me.RibbonGroupDimensions.SetShortcutKeys(Me.ribHeight, System.Windows.Forms.Keys.None)
    Me.ribHeight.TextEditorWidth = 39
    Me.ribWidth.BannerTextStyle = System.Drawing.FontStyle.Regular
    resources.ApplyResources(Me.ribWidth, "ribWidth")
    Me.ribWidth.Id = "bb7494a8-7628-43c1-bae2-c47f0fab2d01"
    End Sub

End Class
