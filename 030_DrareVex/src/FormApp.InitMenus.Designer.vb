Partial Public Class FormApp
    Inherits System.Windows.Forms.Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormApp))
        Me.NavigationBarGroupItemsContainerSocial.SuspendLayout()
        CType(Me.NavigationBarGroupItemsContainerMultimedia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.NavigationBarGroupItemsContainerMultimedia.SuspendLayout()
        CType(Me.NavigationBarGroupItemsContainerData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.NavigationBarGroupItemsContainerData.SuspendLayout()
        CType(Me.NavigationBarGroupItemsContainer7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PopupMenu10, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BackColor = System.Drawing.Color.AliceBlue
        resources.ApplyResources(Me.SplitContainer1, "SplitContainer1")
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.UcExplorerBrowser1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.ListView1)
        '
        'UcExplorerBrowser1
        '
        resources.ApplyResources(Me.UcExplorerBrowser1, "UcExplorerBrowser1")
        Me.UcExplorerBrowser1.Name = "UcExplorerBrowser1"
        '
        'ListView1
        '
        resources.ApplyResources(Me.ListView1, "ListView1")
        Me.ListView1.LargeImageList = Me.ImageListBrowse
        Me.ListView1.MultiSelect = False
        Me.ListView1.Name = "ListView1"
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'ImageListBrowse
        '
        Me.ImageListBrowse.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
        resources.ApplyResources(Me.ImageListBrowse, "ImageListBrowse")
        Me.ImageListBrowse.TransparentColor = System.Drawing.Color.Transparent
        '
        'ImageList
        '
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList.Images.SetKeyName(0, "")
        '
        'ImageIcons
        '
        Me.ImageIcons.ImageStream = CType(resources.GetObject("ImageIcons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageIcons.TransparentColor = System.Drawing.Color.Magenta
        Me.ImageIcons.Images.SetKeyName(0, "")
        Me.ImageIcons.Images.SetKeyName(1, "")
        Me.ImageIcons.Images.SetKeyName(2, "")
        Me.ImageIcons.Images.SetKeyName(3, "")
        Me.ImageIcons.Images.SetKeyName(4, "")
        Me.ImageIcons.Images.SetKeyName(5, "")
        Me.ImageIcons.Images.SetKeyName(6, "")
        Me.ImageIcons.Images.SetKeyName(7, "")
        Me.ImageIcons.Images.SetKeyName(8, "")
        Me.ImageIcons.Images.SetKeyName(9, "")
        Me.ImageIcons.Images.SetKeyName(10, "")
        Me.ImageIcons.Images.SetKeyName(11, "")
        Me.ImageIcons.Images.SetKeyName(12, "")
        Me.ImageIcons.Images.SetKeyName(13, "")
        Me.ImageIcons.Images.SetKeyName(14, "")
        Me.ImageIcons.Images.SetKeyName(15, "")
        Me.ImageIcons.Images.SetKeyName(16, "")
        Me.ImageIcons.Images.SetKeyName(17, "")
        Me.ImageIcons.Images.SetKeyName(18, "")
        Me.ImageIcons.Images.SetKeyName(19, "")
        Me.ImageIcons.Images.SetKeyName(20, "")
        Me.ImageIcons.Images.SetKeyName(21, "")
        Me.ImageIcons.Images.SetKeyName(22, "")
        Me.ImageIcons.Images.SetKeyName(23, "")
        Me.ImageIcons.Images.SetKeyName(24, "")
        Me.ImageIcons.Images.SetKeyName(25, "")
        Me.ImageIcons.Images.SetKeyName(26, "")
        Me.ImageIcons.Images.SetKeyName(27, "")
        Me.ImageIcons.Images.SetKeyName(28, "")
        Me.ImageIcons.Images.SetKeyName(29, "")
        Me.ImageIcons.Images.SetKeyName(30, "")
        Me.ImageIcons.Images.SetKeyName(31, "")
        Me.ImageIcons.Images.SetKeyName(32, "")
        Me.ImageIcons.Images.SetKeyName(33, "")
        Me.ImageIcons.Images.SetKeyName(34, "")
        Me.ImageIcons.Images.SetKeyName(35, "")
        Me.ImageIcons.Images.SetKeyName(36, "")
        Me.ImageIcons.Images.SetKeyName(37, "")
        Me.ImageIcons.Images.SetKeyName(38, "")
        Me.ImageIcons.Images.SetKeyName(39, "")
        Me.ImageIcons.Images.SetKeyName(40, "")
        Me.ImageIcons.Images.SetKeyName(41, "")
        Me.ImageIcons.Images.SetKeyName(42, "")
        Me.ImageIcons.Images.SetKeyName(43, "")
        Me.ImageIcons.Images.SetKeyName(44, "")
        Me.ImageIcons.Images.SetKeyName(45, "")
        Me.ImageIcons.Images.SetKeyName(46, "")
        Me.ImageIcons.Images.SetKeyName(47, "")
        Me.ImageIcons.Images.SetKeyName(48, "")
        Me.ImageIcons.Images.SetKeyName(49, "")
        Me.ImageIcons.Images.SetKeyName(50, "")
        Me.ImageIcons.Images.SetKeyName(51, "")
        Me.ImageIcons.Images.SetKeyName(52, "")
        Me.ImageIcons.Images.SetKeyName(53, "")
        Me.ImageIcons.Images.SetKeyName(54, "")
        Me.ImageIcons.Images.SetKeyName(55, "flv.jpg")
        Me.ImageIcons.Images.SetKeyName(56, "line.gif")
        Me.ImageIcons.Images.SetKeyName(57, "box.gif")
        '
        'C1CmdHolder
        '
        Me.C1CmdHolder.AutoSaveLayout = False
        Me.C1CmdHolder.Commands.Add(Me.C1MnuFile)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdNewProject)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdNewPage)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdOpen)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdClose)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdSave)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdSaveAs)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdProjectProp)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdCleanUp)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdDistributeProject)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdPrint)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdPreferences)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdLibManager)
        Me.C1CmdHolder.Commands.Add(Me.C1SubRecent)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdExit)
        Me.C1CmdHolder.Commands.Add(Me.C1MnuEdit)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdUndo)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdCut)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdCopy)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdPaste)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdDelete)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdSelectAll)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdLink)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdProperties)
        Me.C1CmdHolder.Commands.Add(Me.C1MnuView)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdOutline)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdShowGrid)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdActivateGrid)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdRefresh)
        Me.C1CmdHolder.Commands.Add(Me.C1MnuInsert)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdButton)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdImage)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdText)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdAnim)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdSound)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdFlash)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdMenu)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdCounter)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdStatus)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdForm)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdFormField)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdPassword)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdEstat)
        Me.C1CmdHolder.Commands.Add(Me.C1MnuFormat)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdToFront)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdToBack)
        Me.C1CmdHolder.Commands.Add(Me.C1SubAlign)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdAlignTop)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdAlignBottom)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdAlignLeft)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdAlignRight)
        Me.C1CmdHolder.Commands.Add(Me.C1SubEnlarge)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdEnlargeTop)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdEnlargeBottom)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdEnlargeLeft)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdEnlargeRight)
        Me.C1CmdHolder.Commands.Add(Me.C1MnuWindow)
        Me.C1CmdHolder.Commands.Add(Me.C1SubArrange)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdTileHorz)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdTileVert)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdCascade)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdIcons)
        Me.C1CmdHolder.Commands.Add(Me.C1SubMdi)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdHelp)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdDidact)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdFAQ)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdHowTemplates)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdHowForm)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdHowHTML)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdUpdate)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdHowUploadSite)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdHowHostSite)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdHowStats)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdWC3Online)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdAbout)
        Me.C1CmdHolder.Commands.Add(Me.C1MnuHelp)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdNoop)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdCheckTime)
        Me.C1CmdHolder.Commands.Add(Me.C1SubAddGroup)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdRemoveFromGroup)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdGroup)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdNewGroup)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdMetaProj)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdMetaPage)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdRemoveGroup)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdGroupSelectAll)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdViewRegen)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdViewPageColor)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdRefreshObjects)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdFollowLink)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdProjectManager)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdUpgrade)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdTxtPresets)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdTxtBold)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdTxtItalic)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdTxtUnderline)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdTxtBulletNum)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdTxtBullet)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdTxtIndentLeft)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdTxtIndentRight)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdTxtLeftJusti)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdTxtCentered)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdTxtRightJusti)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdTxtJustified)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdTxtFont)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdTxtFontSize)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdTxtColor)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdToolbarPages)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdToolbarColors)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdToolbarLib)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdResetToolbars)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdGalerie)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdBlogCalendar)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdBlogViewer)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdRSS)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdSiteMap)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdWebObject)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdCorrecteur)
        Me.C1CmdHolder.Commands.Add(Me.C1SubDictionnaires)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdDefinitions)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdLocutions)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdSynonymes)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdAntonymes)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdCooccurences)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdConjugaison)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdFamille)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdAnalogies)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdCitations)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdAnagrammes)
        Me.C1CmdHolder.Commands.Add(Me.C1SubGuides)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdOrthographe)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdLexique)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdGrammaire)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdSyntaxe)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdPonctuation)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdStyle)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdRedaction)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdTypographie)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdRectifications)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdPointsDeLangue)
        Me.C1CmdHolder.Commands.Add(Me.C1MnuTools)
        Me.C1CmdHolder.Commands.Add(Me.C1SubAntidote)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdDictionnaires)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdGuides)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdNextLink)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdElixir)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdSiteRegen)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdFLV)
        Me.C1CmdHolder.Commands.Add(Me.C1SubDebug)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdMenuSystem)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdBox)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdLine)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdToolFlashConverter)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdToolFTP)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdToolRSS)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdIFrame)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdGoogleMap)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdPopup)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdTranslate)
        Me.C1CmdHolder.Commands.Add(Me.C1SubMultimedia)
        Me.C1CmdHolder.Commands.Add(Me.C1SubSocial)
        Me.C1CmdHolder.Commands.Add(Me.C1SubData)
        Me.C1CmdHolder.Commands.Add(Me.C1SubLayout)
        Me.C1CmdHolder.Commands.Add(Me.C1AlignMiddle)
        Me.C1CmdHolder.Commands.Add(Me.C1AlignCenter)
        Me.C1CmdHolder.Commands.Add(Me.C1SubMakeSameSize)
        Me.C1CmdHolder.Commands.Add(Me.C1SameSizeWidth)
        Me.C1CmdHolder.Commands.Add(Me.C1SameSizeHeight)
        Me.C1CmdHolder.Commands.Add(Me.C1SameSizeBoth)
        Me.C1CmdHolder.Commands.Add(Me.C1SubCenter)
        Me.C1CmdHolder.Commands.Add(Me.C1CenterHorz)
        Me.C1CmdHolder.Commands.Add(Me.C1CenterVert)
        Me.C1CmdHolder.Commands.Add(Me.C1SubSpacing)
        Me.C1CmdHolder.Commands.Add(Me.C1SpacingHorz)
        Me.C1CmdHolder.Commands.Add(Me.C1SpacingVert)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdPanel)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdAccordion)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdAddCreatePanel)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdJavascrit)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdTabs)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdSocial)
        Me.C1CmdHolder.ImageList = Me.ImageIcons
        Me.C1CmdHolder.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1CmdHolder.Owner = Me
        Me.C1CmdHolder.SmoothImages = False
        '
        'C1MnuFile
        '
        Me.C1MnuFile.CommandLinks.Add(Me.C1CommandLink2)
        Me.C1MnuFile.CommandLinks.Add(Me.C1CommandLink16)
        Me.C1MnuFile.CommandLinks.Add(Me.C1CommandLink17)
        Me.C1MnuFile.CommandLinks.Add(Me.C1CommandLink18)
        Me.C1MnuFile.CommandLinks.Add(Me.C1CommandLink19)
        Me.C1MnuFile.CommandLinks.Add(Me.C1CommandLink20)
        Me.C1MnuFile.CommandLinks.Add(Me.C1CommandLink22)
        Me.C1MnuFile.CommandLinks.Add(Me.C1LinkRecent)
        Me.C1MnuFile.CommandLinks.Add(Me.C1CommandLink27)
        Me.C1MnuFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.C1MnuFile.ImageIndex = 10
        Me.C1MnuFile.Name = "C1MnuFile"
        resources.ApplyResources(Me.C1MnuFile, "C1MnuFile")
        '
        'C1CommandLink2
        '
        Me.C1CommandLink2.Command = Me.C1CmdNewProject
        resources.ApplyResources(Me.C1CommandLink2, "C1CommandLink2")
        '
        'C1CmdNewProject
        '
        Me.C1CmdNewProject.Name = "C1CmdNewProject"
        resources.ApplyResources(Me.C1CmdNewProject, "C1CmdNewProject")
        '
        'C1CommandLink16
        '
        Me.C1CommandLink16.Command = Me.C1CmdOpen
        resources.ApplyResources(Me.C1CommandLink16, "C1CommandLink16")
        '
        'C1CmdOpen
        '
        Me.C1CmdOpen.ImageIndex = 11
        Me.C1CmdOpen.Name = "C1CmdOpen"
        resources.ApplyResources(Me.C1CmdOpen, "C1CmdOpen")
        '
        'C1CommandLink17
        '
        Me.C1CommandLink17.Command = Me.C1CmdClose
        resources.ApplyResources(Me.C1CommandLink17, "C1CommandLink17")
        '
        'C1CmdClose
        '
        Me.C1CmdClose.Name = "C1CmdClose"
        resources.ApplyResources(Me.C1CmdClose, "C1CmdClose")
        '
        'C1CommandLink18
        '
        Me.C1CommandLink18.Command = Me.C1CmdSave
        Me.C1CommandLink18.Delimiter = True
        resources.ApplyResources(Me.C1CommandLink18, "C1CommandLink18")
        '
        'C1CmdSave
        '
        Me.C1CmdSave.ImageIndex = 12
        Me.C1CmdSave.Name = "C1CmdSave"
        resources.ApplyResources(Me.C1CmdSave, "C1CmdSave")
        '
        'C1CommandLink19
        '
        Me.C1CommandLink19.Command = Me.C1CmdSaveAs
        resources.ApplyResources(Me.C1CommandLink19, "C1CommandLink19")
        '
        'C1CmdSaveAs
        '
        Me.C1CmdSaveAs.Name = "C1CmdSaveAs"
        resources.ApplyResources(Me.C1CmdSaveAs, "C1CmdSaveAs")
        '
        'C1CommandLink20
        '
        Me.C1CommandLink20.Command = Me.C1CmdProjectProp
        Me.C1CommandLink20.Delimiter = True
        resources.ApplyResources(Me.C1CommandLink20, "C1CommandLink20")
        '
        'C1CmdProjectProp
        '
        Me.C1CmdProjectProp.Name = "C1CmdProjectProp"
        resources.ApplyResources(Me.C1CmdProjectProp, "C1CmdProjectProp")
        '
        'C1CommandLink22
        '
        Me.C1CommandLink22.Command = Me.C1CmdPrint
        Me.C1CommandLink22.Delimiter = True
        resources.ApplyResources(Me.C1CommandLink22, "C1CommandLink22")
        '
        'C1CmdPrint
        '
        Me.C1CmdPrint.ImageIndex = 9
        Me.C1CmdPrint.Name = "C1CmdPrint"
        resources.ApplyResources(Me.C1CmdPrint, "C1CmdPrint")
        '
        'C1LinkRecent
        '
        Me.C1LinkRecent.Command = Me.C1SubRecent
        Me.C1LinkRecent.Delimiter = True
        resources.ApplyResources(Me.C1LinkRecent, "C1LinkRecent")
        '
        'C1SubRecent
        '
        Me.C1SubRecent.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.C1SubRecent.Name = "C1SubRecent"
        resources.ApplyResources(Me.C1SubRecent, "C1SubRecent")
        '
        'C1CommandLink27
        '
        Me.C1CommandLink27.Command = Me.C1CmdExit
        Me.C1CommandLink27.Delimiter = True
        resources.ApplyResources(Me.C1CommandLink27, "C1CommandLink27")
        '
        'C1CmdExit
        '
        Me.C1CmdExit.Name = "C1CmdExit"
        resources.ApplyResources(Me.C1CmdExit, "C1CmdExit")
        '
        'C1CmdNewPage
        '
        Me.C1CmdNewPage.ImageIndex = 21
        Me.C1CmdNewPage.Name = "C1CmdNewPage"
        resources.ApplyResources(Me.C1CmdNewPage, "C1CmdNewPage")
        '
        'C1CmdCleanUp
        '
        Me.C1CmdCleanUp.Name = "C1CmdCleanUp"
        resources.ApplyResources(Me.C1CmdCleanUp, "C1CmdCleanUp")
        '
        'C1CmdDistributeProject
        '
        Me.C1CmdDistributeProject.ImageIndex = 23
        Me.C1CmdDistributeProject.Name = "C1CmdDistributeProject"
        resources.ApplyResources(Me.C1CmdDistributeProject, "C1CmdDistributeProject")
        '
        'C1CmdPreferences
        '
        Me.C1CmdPreferences.Name = "C1CmdPreferences"
        resources.ApplyResources(Me.C1CmdPreferences, "C1CmdPreferences")
        '
        'C1CmdLibManager
        '
        Me.C1CmdLibManager.Name = "C1CmdLibManager"
        resources.ApplyResources(Me.C1CmdLibManager, "C1CmdLibManager")
        Me.C1CmdLibManager.Visible = False
        '
        'C1MnuEdit
        '
        Me.C1MnuEdit.CommandLinks.Add(Me.C1CommandLink4)
        Me.C1MnuEdit.CommandLinks.Add(Me.C1CommandLink26)
        Me.C1MnuEdit.CommandLinks.Add(Me.C1CommandLink29)
        Me.C1MnuEdit.CommandLinks.Add(Me.C1CommandLink30)
        Me.C1MnuEdit.CommandLinks.Add(Me.C1CommandLink31)
        Me.C1MnuEdit.CommandLinks.Add(Me.C1CommandLink32)
        Me.C1MnuEdit.CommandLinks.Add(Me.C1CommandLink149)
        Me.C1MnuEdit.CommandLinks.Add(Me.C1CommandLink160)
        Me.C1MnuEdit.CommandLinks.Add(Me.C1CommandLink165)
        Me.C1MnuEdit.CommandLinks.Add(Me.C1CommandLink159)
        Me.C1MnuEdit.CommandLinks.Add(Me.C1CommandLink166)
        Me.C1MnuEdit.CommandLinks.Add(Me.C1CommandLink33)
        Me.C1MnuEdit.CommandLinks.Add(Me.C1CommandLink34)
        Me.C1MnuEdit.CommandLinks.Add(Me.C1CommandLink35)
        Me.C1MnuEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.C1MnuEdit.Name = "C1MnuEdit"
        resources.ApplyResources(Me.C1MnuEdit, "C1MnuEdit")
        '
        'C1CommandLink4
        '
        Me.C1CommandLink4.Command = Me.C1CmdUndo
        resources.ApplyResources(Me.C1CommandLink4, "C1CommandLink4")
        '
        'C1CmdUndo
        '
        Me.C1CmdUndo.ImageIndex = 3
        Me.C1CmdUndo.Name = "C1CmdUndo"
        resources.ApplyResources(Me.C1CmdUndo, "C1CmdUndo")
        '
        'C1CommandLink26
        '
        Me.C1CommandLink26.Command = Me.C1CmdCut
        Me.C1CommandLink26.Delimiter = True
        resources.ApplyResources(Me.C1CommandLink26, "C1CommandLink26")
        '
        'C1CmdCut
        '
        Me.C1CmdCut.ImageIndex = 4
        Me.C1CmdCut.Name = "C1CmdCut"
        resources.ApplyResources(Me.C1CmdCut, "C1CmdCut")
        '
        'C1CommandLink29
        '
        Me.C1CommandLink29.Command = Me.C1CmdCopy
        resources.ApplyResources(Me.C1CommandLink29, "C1CommandLink29")
        '
        'C1CmdCopy
        '
        Me.C1CmdCopy.ImageIndex = 5
        Me.C1CmdCopy.Name = "C1CmdCopy"
        resources.ApplyResources(Me.C1CmdCopy, "C1CmdCopy")
        '
        'C1CommandLink30
        '
        Me.C1CommandLink30.Command = Me.C1CmdPaste
        resources.ApplyResources(Me.C1CommandLink30, "C1CommandLink30")
        '
        'C1CmdPaste
        '
        Me.C1CmdPaste.ImageIndex = 6
        Me.C1CmdPaste.Name = "C1CmdPaste"
        resources.ApplyResources(Me.C1CmdPaste, "C1CmdPaste")
        '
        'C1CommandLink31
        '
        Me.C1CommandLink31.Command = Me.C1CmdDelete
        resources.ApplyResources(Me.C1CommandLink31, "C1CommandLink31")
        '
        'C1CmdDelete
        '
        Me.C1CmdDelete.ImageIndex = 7
        Me.C1CmdDelete.Name = "C1CmdDelete"
        resources.ApplyResources(Me.C1CmdDelete, "C1CmdDelete")
        '
        'C1CommandLink32
        '
        Me.C1CommandLink32.Command = Me.C1CmdSelectAll
        Me.C1CommandLink32.Delimiter = True
        resources.ApplyResources(Me.C1CommandLink32, "C1CommandLink32")
        '
        'C1CmdSelectAll
        '
        Me.C1CmdSelectAll.Name = "C1CmdSelectAll"
        resources.ApplyResources(Me.C1CmdSelectAll, "C1CmdSelectAll")
        '
        'C1CommandLink149
        '
        Me.C1CommandLink149.Command = Me.C1CmdAddCreatePanel
        Me.C1CommandLink149.Delimiter = True
        '
        'C1CmdAddCreatePanel
        '
        Me.C1CmdAddCreatePanel.Name = "C1CmdAddCreatePanel"
        resources.ApplyResources(Me.C1CmdAddCreatePanel, "C1CmdAddCreatePanel")
        '
        'C1CommandLink160
        '
        Me.C1CommandLink160.Command = Me.C1SubAddGroup
        Me.C1CommandLink160.Delimiter = True
        resources.ApplyResources(Me.C1CommandLink160, "C1CommandLink160")
        '
        'C1SubAddGroup
        '
        Me.C1SubAddGroup.CommandLinks.Add(Me.C1CommandLink155)
        Me.C1SubAddGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.C1SubAddGroup.ImageIndex = 31
        Me.C1SubAddGroup.Name = "C1SubAddGroup"
        '
        'C1CommandLink155
        '
        Me.C1CommandLink155.Command = Me.C1CmdNewGroup
        resources.ApplyResources(Me.C1CommandLink155, "C1CommandLink155")
        '
        'C1CmdNewGroup
        '
        Me.C1CmdNewGroup.Name = "C1CmdNewGroup"
        '
        'C1CommandLink165
        '
        Me.C1CommandLink165.Command = Me.C1CmdRemoveGroup
        resources.ApplyResources(Me.C1CommandLink165, "C1CommandLink165")
        '
        'C1CmdRemoveGroup
        '
        Me.C1CmdRemoveGroup.ImageIndex = 32
        Me.C1CmdRemoveGroup.Name = "C1CmdRemoveGroup"
        '
        'C1CommandLink159
        '
        Me.C1CommandLink159.Command = Me.C1CmdRemoveFromGroup
        resources.ApplyResources(Me.C1CommandLink159, "C1CommandLink159")
        '
        'C1CmdRemoveFromGroup
        '
        Me.C1CmdRemoveFromGroup.ImageIndex = 32
        Me.C1CmdRemoveFromGroup.Name = "C1CmdRemoveFromGroup"
        '
        'C1CommandLink166
        '
        Me.C1CommandLink166.Command = Me.C1CmdGroupSelectAll
        resources.ApplyResources(Me.C1CommandLink166, "C1CommandLink166")
        '
        'C1CmdGroupSelectAll
        '
        Me.C1CmdGroupSelectAll.Name = "C1CmdGroupSelectAll"
        '
        'C1CommandLink33
        '
        Me.C1CommandLink33.Command = Me.C1CmdLink
        Me.C1CommandLink33.Delimiter = True
        resources.ApplyResources(Me.C1CommandLink33, "C1CommandLink33")
        '
        'C1CmdLink
        '
        Me.C1CmdLink.ImageIndex = 8
        Me.C1CmdLink.Name = "C1CmdLink"
        resources.ApplyResources(Me.C1CmdLink, "C1CmdLink")
        '
        'C1CommandLink34
        '
        Me.C1CommandLink34.Command = Me.C1CmdFollowLink
        '
        'C1CmdFollowLink
        '
        Me.C1CmdFollowLink.Name = "C1CmdFollowLink"
        resources.ApplyResources(Me.C1CmdFollowLink, "C1CmdFollowLink")
        '
        'C1CommandLink35
        '
        Me.C1CommandLink35.Command = Me.C1CmdProperties
        resources.ApplyResources(Me.C1CommandLink35, "C1CommandLink35")
        '
        'C1CmdProperties
        '
        Me.C1CmdProperties.ImageIndex = 2
        Me.C1CmdProperties.Name = "C1CmdProperties"
        resources.ApplyResources(Me.C1CmdProperties, "C1CmdProperties")
        '
        'C1MnuView
        '
        Me.C1MnuView.CommandLinks.Add(Me.C1CommandLink38)
        Me.C1MnuView.CommandLinks.Add(Me.C1CommandLink6)
        Me.C1MnuView.CommandLinks.Add(Me.C1CommandLink36)
        Me.C1MnuView.CommandLinks.Add(Me.C1CommandLink37)
        Me.C1MnuView.CommandLinks.Add(Me.C1CommandLink96)
        Me.C1MnuView.CommandLinks.Add(Me.C1CommandLink39)
        Me.C1MnuView.CommandLinks.Add(Me.C1CommandLink40)
        Me.C1MnuView.CommandLinks.Add(Me.C1CommandLink168)
        Me.C1MnuView.CommandLinks.Add(Me.C1CommandLink25)
        Me.C1MnuView.CommandLinks.Add(Me.C1CommandLink41)
        Me.C1MnuView.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.C1MnuView.Name = "C1MnuView"
        resources.ApplyResources(Me.C1MnuView, "C1MnuView")
        '
        'C1CommandLink38
        '
        Me.C1CommandLink38.Command = Me.C1CmdOutline
        Me.C1CommandLink38.Delimiter = True
        resources.ApplyResources(Me.C1CommandLink38, "C1CommandLink38")
        '
        'C1CmdOutline
        '
        Me.C1CmdOutline.CheckAutoToggle = True
        Me.C1CmdOutline.Name = "C1CmdOutline"
        resources.ApplyResources(Me.C1CmdOutline, "C1CmdOutline")
        '
        'C1CommandLink6
        '
        Me.C1CommandLink6.Command = Me.C1CmdToolbarPages
        resources.ApplyResources(Me.C1CommandLink6, "C1CommandLink6")
        '
        'C1CmdToolbarPages
        '
        Me.C1CmdToolbarPages.CheckAutoToggle = True
        Me.C1CmdToolbarPages.Name = "C1CmdToolbarPages"
        resources.ApplyResources(Me.C1CmdToolbarPages, "C1CmdToolbarPages")
        '
        'C1CommandLink36
        '
        Me.C1CommandLink36.Command = Me.C1CmdToolbarColors
        resources.ApplyResources(Me.C1CommandLink36, "C1CommandLink36")
        '
        'C1CmdToolbarColors
        '
        Me.C1CmdToolbarColors.CheckAutoToggle = True
        Me.C1CmdToolbarColors.Name = "C1CmdToolbarColors"
        resources.ApplyResources(Me.C1CmdToolbarColors, "C1CmdToolbarColors")
        '
        'C1CommandLink37
        '
        Me.C1CommandLink37.Command = Me.C1CmdToolbarLib
        resources.ApplyResources(Me.C1CommandLink37, "C1CommandLink37")
        '
        'C1CmdToolbarLib
        '
        Me.C1CmdToolbarLib.CheckAutoToggle = True
        Me.C1CmdToolbarLib.Name = "C1CmdToolbarLib"
        resources.ApplyResources(Me.C1CmdToolbarLib, "C1CmdToolbarLib")
        '
        'C1CommandLink96
        '
        Me.C1CommandLink96.Command = Me.C1CmdResetToolbars
        resources.ApplyResources(Me.C1CommandLink96, "C1CommandLink96")
        '
        'C1CmdResetToolbars
        '
        Me.C1CmdResetToolbars.Name = "C1CmdResetToolbars"
        resources.ApplyResources(Me.C1CmdResetToolbars, "C1CmdResetToolbars")
        '
        'C1CommandLink39
        '
        Me.C1CommandLink39.Command = Me.C1CmdShowGrid
        Me.C1CommandLink39.Delimiter = True
        resources.ApplyResources(Me.C1CommandLink39, "C1CommandLink39")
        '
        'C1CmdShowGrid
        '
        Me.C1CmdShowGrid.CheckAutoToggle = True
        Me.C1CmdShowGrid.Name = "C1CmdShowGrid"
        resources.ApplyResources(Me.C1CmdShowGrid, "C1CmdShowGrid")
        '
        'C1CommandLink40
        '
        Me.C1CommandLink40.Command = Me.C1CmdActivateGrid
        resources.ApplyResources(Me.C1CommandLink40, "C1CommandLink40")
        '
        'C1CmdActivateGrid
        '
        Me.C1CmdActivateGrid.CheckAutoToggle = True
        Me.C1CmdActivateGrid.Name = "C1CmdActivateGrid"
        resources.ApplyResources(Me.C1CmdActivateGrid, "C1CmdActivateGrid")
        '
        'C1CommandLink168
        '
        Me.C1CommandLink168.Command = Me.C1CmdViewRegen
        Me.C1CommandLink168.Delimiter = True
        resources.ApplyResources(Me.C1CommandLink168, "C1CommandLink168")
        '
        'C1CmdViewRegen
        '
        Me.C1CmdViewRegen.ImageIndex = 10
        Me.C1CmdViewRegen.Name = "C1CmdViewRegen"
        '
        'C1CommandLink25
        '
        Me.C1CommandLink25.Command = Me.C1CmdRefreshObjects
        '
        'C1CmdRefreshObjects
        '
        Me.C1CmdRefreshObjects.ImageIndex = 10
        Me.C1CmdRefreshObjects.Name = "C1CmdRefreshObjects"
        resources.ApplyResources(Me.C1CmdRefreshObjects, "C1CmdRefreshObjects")
        '
        'C1CommandLink41
        '
        Me.C1CommandLink41.Command = Me.C1CmdRefresh
        resources.ApplyResources(Me.C1CommandLink41, "C1CommandLink41")
        '
        'C1CmdRefresh
        '
        Me.C1CmdRefresh.Name = "C1CmdRefresh"
        resources.ApplyResources(Me.C1CmdRefresh, "C1CmdRefresh")
        '
        'C1MnuInsert
        '
        Me.C1MnuInsert.CommandLinks.Add(Me.C1CommandLink15)
        Me.C1MnuInsert.CommandLinks.Add(Me.C1CommandLink43)
        Me.C1MnuInsert.CommandLinks.Add(Me.C1CommandLink42)
        Me.C1MnuInsert.CommandLinks.Add(Me.C1CommandLink8)
        Me.C1MnuInsert.CommandLinks.Add(Me.C1CommandLink142)
        Me.C1MnuInsert.CommandLinks.Add(Me.C1CommandLink152)
        Me.C1MnuInsert.CommandLinks.Add(Me.C1CommandLink192)
        Me.C1MnuInsert.CommandLinks.Add(Me.C1CommandLink205)
        Me.C1MnuInsert.CommandLinks.Add(Me.C1CommandLink210)
        Me.C1MnuInsert.CommandLinks.Add(Me.C1CommandLink211)
        Me.C1MnuInsert.CommandLinks.Add(Me.C1CommandLink156)
        Me.C1MnuInsert.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.C1MnuInsert.Name = "C1MnuInsert"
        resources.ApplyResources(Me.C1MnuInsert, "C1MnuInsert")
        '
        'C1CommandLink15
        '
        Me.C1CommandLink15.Command = Me.C1CmdNewPage
        resources.ApplyResources(Me.C1CommandLink15, "C1CommandLink15")
        '
        'C1CommandLink43
        '
        Me.C1CommandLink43.Command = Me.C1CmdText
        Me.C1CommandLink43.Delimiter = True
        resources.ApplyResources(Me.C1CommandLink43, "C1CommandLink43")
        '
        'C1CmdText
        '
        Me.C1CmdText.ImageIndex = 15
        Me.C1CmdText.Name = "C1CmdText"
        resources.ApplyResources(Me.C1CmdText, "C1CmdText")
        '
        'C1CommandLink42
        '
        Me.C1CommandLink42.Command = Me.C1CmdImage
        resources.ApplyResources(Me.C1CommandLink42, "C1CommandLink42")
        '
        'C1CmdImage
        '
        Me.C1CmdImage.ImageIndex = 14
        Me.C1CmdImage.Name = "C1CmdImage"
        resources.ApplyResources(Me.C1CmdImage, "C1CmdImage")
        '
        'C1CommandLink8
        '
        Me.C1CommandLink8.Command = Me.C1CmdButton
        resources.ApplyResources(Me.C1CommandLink8, "C1CommandLink8")
        '
        'C1CmdButton
        '
        Me.C1CmdButton.ImageIndex = 13
        Me.C1CmdButton.Name = "C1CmdButton"
        resources.ApplyResources(Me.C1CmdButton, "C1CmdButton")
        '
        'C1CommandLink142
        '
        Me.C1CommandLink142.Command = Me.C1CmdMenuSystem
        '
        'C1CmdMenuSystem
        '
        Me.C1CmdMenuSystem.ImageIndex = 27
        Me.C1CmdMenuSystem.Name = "C1CmdMenuSystem"
        resources.ApplyResources(Me.C1CmdMenuSystem, "C1CmdMenuSystem")
        '
        'C1CommandLink152
        '
        Me.C1CommandLink152.Command = Me.C1CmdMenu
        resources.ApplyResources(Me.C1CommandLink152, "C1CommandLink152")
        '
        'C1CmdMenu
        '
        Me.C1CmdMenu.ImageIndex = 27
        Me.C1CmdMenu.Name = "C1CmdMenu"
        Me.C1CmdMenu.Visible = False
        '
        'C1CommandLink192
        '
        Me.C1CommandLink192.Command = Me.C1SubMultimedia
        Me.C1CommandLink192.Delimiter = True
        '
        'C1SubMultimedia
        '
        Me.C1SubMultimedia.CommandLinks.Add(Me.C1CommandLink197)
        Me.C1SubMultimedia.CommandLinks.Add(Me.C1CommandLink219)
        Me.C1SubMultimedia.CommandLinks.Add(Me.C1CommandLink198)
        Me.C1SubMultimedia.CommandLinks.Add(Me.C1CommandLink200)
        Me.C1SubMultimedia.CommandLinks.Add(Me.C1CommandLink199)
        Me.C1SubMultimedia.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.C1SubMultimedia.Name = "C1SubMultimedia"
        resources.ApplyResources(Me.C1SubMultimedia, "C1SubMultimedia")
        '
        'C1CommandLink197
        '
        Me.C1CommandLink197.Command = Me.C1CmdGalerie
        '
        'C1CmdGalerie
        '
        Me.C1CmdGalerie.ImageIndex = 48
        Me.C1CmdGalerie.Name = "C1CmdGalerie"
        resources.ApplyResources(Me.C1CmdGalerie, "C1CmdGalerie")
        '
        'C1CommandLink219
        '
        Me.C1CommandLink219.Command = Me.C1CmdGoogleMap
        '
        'C1CmdGoogleMap
        '
        Me.C1CmdGoogleMap.Name = "C1CmdGoogleMap"
        resources.ApplyResources(Me.C1CmdGoogleMap, "C1CmdGoogleMap")
        '
        'C1CommandLink198
        '
        Me.C1CommandLink198.Command = Me.C1CmdFLV
        '
        'C1CmdFLV
        '
        Me.C1CmdFLV.ImageIndex = 55
        Me.C1CmdFLV.Name = "C1CmdFLV"
        resources.ApplyResources(Me.C1CmdFLV, "C1CmdFLV")
        '
        'C1CommandLink200
        '
        Me.C1CommandLink200.Command = Me.C1CmdSound
        '
        'C1CmdSound
        '
        Me.C1CmdSound.ImageIndex = 17
        Me.C1CmdSound.Name = "C1CmdSound"
        resources.ApplyResources(Me.C1CmdSound, "C1CmdSound")
        '
        'C1CommandLink199
        '
        Me.C1CommandLink199.Command = Me.C1CmdFlash
        '
        'C1CmdFlash
        '
        Me.C1CmdFlash.ImageIndex = 24
        Me.C1CmdFlash.Name = "C1CmdFlash"
        resources.ApplyResources(Me.C1CmdFlash, "C1CmdFlash")
        '
        'C1CommandLink205
        '
        Me.C1CommandLink205.Command = Me.C1SubSocial
        '
        'C1SubSocial
        '
        Me.C1SubSocial.CommandLinks.Add(Me.C1CommandLink194)
        Me.C1SubSocial.CommandLinks.Add(Me.C1CommandLink201)
        Me.C1SubSocial.CommandLinks.Add(Me.C1CommandLink202)
        Me.C1SubSocial.CommandLinks.Add(Me.C1CommandLink204)
        Me.C1SubSocial.CommandLinks.Add(Me.C1CommandLink203)
        Me.C1SubSocial.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.C1SubSocial.Name = "C1SubSocial"
        resources.ApplyResources(Me.C1SubSocial, "C1SubSocial")
        '
        'C1CommandLink194
        '
        Me.C1CommandLink194.Command = Me.C1CmdSocial
        '
        'C1CmdSocial
        '
        Me.C1CmdSocial.Name = "C1CmdSocial"
        resources.ApplyResources(Me.C1CmdSocial, "C1CmdSocial")
        '
        'C1CommandLink201
        '
        Me.C1CommandLink201.Command = Me.C1CmdBlogViewer
        Me.C1CommandLink201.Delimiter = True
        '
        'C1CmdBlogViewer
        '
        Me.C1CmdBlogViewer.ImageIndex = 46
        Me.C1CmdBlogViewer.Name = "C1CmdBlogViewer"
        resources.ApplyResources(Me.C1CmdBlogViewer, "C1CmdBlogViewer")
        '
        'C1CommandLink202
        '
        Me.C1CommandLink202.Command = Me.C1CmdBlogCalendar
        '
        'C1CmdBlogCalendar
        '
        Me.C1CmdBlogCalendar.ImageIndex = 47
        Me.C1CmdBlogCalendar.Name = "C1CmdBlogCalendar"
        resources.ApplyResources(Me.C1CmdBlogCalendar, "C1CmdBlogCalendar")
        '
        'C1CommandLink204
        '
        Me.C1CommandLink204.Command = Me.C1CmdRSS
        Me.C1CommandLink204.Delimiter = True
        '
        'C1CmdRSS
        '
        Me.C1CmdRSS.ImageIndex = 50
        Me.C1CmdRSS.Name = "C1CmdRSS"
        resources.ApplyResources(Me.C1CmdRSS, "C1CmdRSS")
        '
        'C1CommandLink203
        '
        Me.C1CommandLink203.Command = Me.C1CmdStatus
        '
        'C1CmdStatus
        '
        Me.C1CmdStatus.ImageIndex = 33
        Me.C1CmdStatus.Name = "C1CmdStatus"
        resources.ApplyResources(Me.C1CmdStatus, "C1CmdStatus")
        '
        'C1CommandLink210
        '
        Me.C1CommandLink210.Command = Me.C1SubLayout
        '
        'C1SubLayout
        '
        Me.C1SubLayout.CommandLinks.Add(Me.C1CommandLink141)
        Me.C1SubLayout.CommandLinks.Add(Me.C1CommandLink208)
        Me.C1SubLayout.CommandLinks.Add(Me.C1CommandLink209)
        Me.C1SubLayout.CommandLinks.Add(Me.C1CommandLink212)
        Me.C1SubLayout.CommandLinks.Add(Me.C1CommandLink213)
        Me.C1SubLayout.CommandLinks.Add(Me.C1CommandLink148)
        Me.C1SubLayout.CommandLinks.Add(Me.C1CommandLink158)
        Me.C1SubLayout.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.C1SubLayout.Name = "C1SubLayout"
        resources.ApplyResources(Me.C1SubLayout, "C1SubLayout")
        '
        'C1CommandLink141
        '
        Me.C1CommandLink141.Command = Me.C1CmdPanel
        '
        'C1CmdPanel
        '
        Me.C1CmdPanel.Name = "C1CmdPanel"
        resources.ApplyResources(Me.C1CmdPanel, "C1CmdPanel")
        '
        'C1CommandLink208
        '
        Me.C1CommandLink208.Command = Me.C1CmdBox
        Me.C1CommandLink208.Delimiter = True
        '
        'C1CmdBox
        '
        Me.C1CmdBox.ImageIndex = 57
        Me.C1CmdBox.Name = "C1CmdBox"
        resources.ApplyResources(Me.C1CmdBox, "C1CmdBox")
        '
        'C1CommandLink209
        '
        Me.C1CommandLink209.Command = Me.C1CmdLine
        '
        'C1CmdLine
        '
        Me.C1CmdLine.ImageIndex = 56
        Me.C1CmdLine.Name = "C1CmdLine"
        resources.ApplyResources(Me.C1CmdLine, "C1CmdLine")
        '
        'C1CommandLink212
        '
        Me.C1CommandLink212.Command = Me.C1CmdIFrame
        Me.C1CommandLink212.Delimiter = True
        '
        'C1CmdIFrame
        '
        Me.C1CmdIFrame.Name = "C1CmdIFrame"
        resources.ApplyResources(Me.C1CmdIFrame, "C1CmdIFrame")
        '
        'C1CommandLink213
        '
        Me.C1CommandLink213.Command = Me.C1CmdPopup
        '
        'C1CmdPopup
        '
        Me.C1CmdPopup.Name = "C1CmdPopup"
        resources.ApplyResources(Me.C1CmdPopup, "C1CmdPopup")
        '
        'C1CommandLink148
        '
        Me.C1CommandLink148.Command = Me.C1CmdAccordion
        '
        'C1CmdAccordion
        '
        Me.C1CmdAccordion.Name = "C1CmdAccordion"
        resources.ApplyResources(Me.C1CmdAccordion, "C1CmdAccordion")
        '
        'C1CommandLink158
        '
        Me.C1CommandLink158.Command = Me.C1CmdTabs
        '
        'C1CmdTabs
        '
        Me.C1CmdTabs.Name = "C1CmdTabs"
        resources.ApplyResources(Me.C1CmdTabs, "C1CmdTabs")
        '
        'C1CommandLink211
        '
        Me.C1CommandLink211.Command = Me.C1SubData
        '
        'C1SubData
        '
        Me.C1SubData.CommandLinks.Add(Me.C1CommandLink216)
        Me.C1SubData.CommandLinks.Add(Me.C1CommandLink220)
        Me.C1SubData.CommandLinks.Add(Me.C1CommandLink207)
        Me.C1SubData.CommandLinks.Add(Me.C1CommandLink214)
        Me.C1SubData.CommandLinks.Add(Me.C1CommandLink217)
        Me.C1SubData.CommandLinks.Add(Me.C1CommandLink218)
        Me.C1SubData.CommandLinks.Add(Me.C1CommandLink215)
        Me.C1SubData.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.C1SubData.Name = "C1SubData"
        resources.ApplyResources(Me.C1SubData, "C1SubData")
        '
        'C1CommandLink216
        '
        Me.C1CommandLink216.Command = Me.C1CmdWebObject
        '
        'C1CmdWebObject
        '
        Me.C1CmdWebObject.ImageIndex = 49
        Me.C1CmdWebObject.Name = "C1CmdWebObject"
        resources.ApplyResources(Me.C1CmdWebObject, "C1CmdWebObject")
        '
        'C1CommandLink220
        '
        Me.C1CommandLink220.Command = Me.C1CmdTranslate
        '
        'C1CmdTranslate
        '
        Me.C1CmdTranslate.Name = "C1CmdTranslate"
        resources.ApplyResources(Me.C1CmdTranslate, "C1CmdTranslate")
        '
        'C1CommandLink207
        '
        Me.C1CommandLink207.Command = Me.C1CmdForm
        Me.C1CommandLink207.Delimiter = True
        '
        'C1CmdForm
        '
        Me.C1CmdForm.ImageIndex = 21
        Me.C1CmdForm.Name = "C1CmdForm"
        resources.ApplyResources(Me.C1CmdForm, "C1CmdForm")
        '
        'C1CommandLink214
        '
        Me.C1CommandLink214.Command = Me.C1CmdFormField
        '
        'C1CmdFormField
        '
        Me.C1CmdFormField.ImageIndex = 22
        Me.C1CmdFormField.Name = "C1CmdFormField"
        resources.ApplyResources(Me.C1CmdFormField, "C1CmdFormField")
        '
        'C1CommandLink217
        '
        Me.C1CommandLink217.Command = Me.C1CmdMetaPage
        Me.C1CommandLink217.Delimiter = True
        '
        'C1CmdMetaPage
        '
        Me.C1CmdMetaPage.ImageIndex = 29
        Me.C1CmdMetaPage.Name = "C1CmdMetaPage"
        resources.ApplyResources(Me.C1CmdMetaPage, "C1CmdMetaPage")
        '
        'C1CommandLink218
        '
        Me.C1CommandLink218.Command = Me.C1CmdMetaProj
        '
        'C1CmdMetaProj
        '
        Me.C1CmdMetaProj.ImageIndex = 29
        Me.C1CmdMetaProj.Name = "C1CmdMetaProj"
        resources.ApplyResources(Me.C1CmdMetaProj, "C1CmdMetaProj")
        '
        'C1CommandLink215
        '
        Me.C1CommandLink215.Command = Me.C1CmdPassword
        Me.C1CommandLink215.Delimiter = True
        '
        'C1CmdPassword
        '
        Me.C1CmdPassword.ImageIndex = 26
        Me.C1CmdPassword.Name = "C1CmdPassword"
        resources.ApplyResources(Me.C1CmdPassword, "C1CmdPassword")
        '
        'C1CommandLink156
        '
        Me.C1CommandLink156.Command = Me.C1CmdGroup
        Me.C1CommandLink156.Delimiter = True
        resources.ApplyResources(Me.C1CommandLink156, "C1CommandLink156")
        '
        'C1CmdGroup
        '
        Me.C1CmdGroup.ImageIndex = 30
        Me.C1CmdGroup.Name = "C1CmdGroup"
        '
        'C1CmdAnim
        '
        Me.C1CmdAnim.ImageIndex = 16
        Me.C1CmdAnim.Name = "C1CmdAnim"
        resources.ApplyResources(Me.C1CmdAnim, "C1CmdAnim")
        '
        'C1CmdCounter
        '
        Me.C1CmdCounter.ImageIndex = 20
        Me.C1CmdCounter.Name = "C1CmdCounter"
        resources.ApplyResources(Me.C1CmdCounter, "C1CmdCounter")
        '
        'C1CmdEstat
        '
        Me.C1CmdEstat.ImageIndex = 25
        Me.C1CmdEstat.Name = "C1CmdEstat"
        resources.ApplyResources(Me.C1CmdEstat, "C1CmdEstat")
        '
        'C1MnuFormat
        '
        Me.C1MnuFormat.CommandLinks.Add(Me.C1CommandLink10)
        Me.C1MnuFormat.CommandLinks.Add(Me.C1CommandLink52)
        Me.C1MnuFormat.CommandLinks.Add(Me.C1CommandLink53)
        Me.C1MnuFormat.CommandLinks.Add(Me.C1CommandLink129)
        Me.C1MnuFormat.CommandLinks.Add(Me.C1CommandLink49)
        Me.C1MnuFormat.CommandLinks.Add(Me.C1CommandLink48)
        Me.C1MnuFormat.CommandLinks.Add(Me.C1CommandLink58)
        Me.C1MnuFormat.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.C1MnuFormat.Name = "C1MnuFormat"
        resources.ApplyResources(Me.C1MnuFormat, "C1MnuFormat")
        '
        'C1CommandLink10
        '
        Me.C1CommandLink10.Command = Me.C1CmdToFront
        resources.ApplyResources(Me.C1CommandLink10, "C1CommandLink10")
        '
        'C1CmdToFront
        '
        Me.C1CmdToFront.Name = "C1CmdToFront"
        resources.ApplyResources(Me.C1CmdToFront, "C1CmdToFront")
        '
        'C1CommandLink52
        '
        Me.C1CommandLink52.Command = Me.C1CmdToBack
        resources.ApplyResources(Me.C1CommandLink52, "C1CommandLink52")
        '
        'C1CmdToBack
        '
        Me.C1CmdToBack.Name = "C1CmdToBack"
        resources.ApplyResources(Me.C1CmdToBack, "C1CmdToBack")
        '
        'C1CommandLink53
        '
        Me.C1CommandLink53.Command = Me.C1SubAlign
        Me.C1CommandLink53.Delimiter = True
        resources.ApplyResources(Me.C1CommandLink53, "C1CommandLink53")
        '
        'C1SubAlign
        '
        Me.C1SubAlign.CommandLinks.Add(Me.C1CommandLink56)
        Me.C1SubAlign.CommandLinks.Add(Me.C1CommandLink46)
        Me.C1SubAlign.CommandLinks.Add(Me.C1CommandLink57)
        Me.C1SubAlign.CommandLinks.Add(Me.C1CommandLink54)
        Me.C1SubAlign.CommandLinks.Add(Me.C1CommandLink47)
        Me.C1SubAlign.CommandLinks.Add(Me.C1CommandLink55)
        Me.C1SubAlign.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.C1SubAlign.Name = "C1SubAlign"
        resources.ApplyResources(Me.C1SubAlign, "C1SubAlign")
        '
        'C1CommandLink56
        '
        Me.C1CommandLink56.Command = Me.C1CmdAlignLeft
        resources.ApplyResources(Me.C1CommandLink56, "C1CommandLink56")
        '
        'C1CmdAlignLeft
        '
        Me.C1CmdAlignLeft.Name = "C1CmdAlignLeft"
        resources.ApplyResources(Me.C1CmdAlignLeft, "C1CmdAlignLeft")
        '
        'C1CommandLink46
        '
        Me.C1CommandLink46.Command = Me.C1AlignCenter
        resources.ApplyResources(Me.C1CommandLink46, "C1CommandLink46")
        '
        'C1AlignCenter
        '
        Me.C1AlignCenter.Name = "C1AlignCenter"
        resources.ApplyResources(Me.C1AlignCenter, "C1AlignCenter")
        '
        'C1CommandLink57
        '
        Me.C1CommandLink57.Command = Me.C1CmdAlignRight
        resources.ApplyResources(Me.C1CommandLink57, "C1CommandLink57")
        '
        'C1CmdAlignRight
        '
        Me.C1CmdAlignRight.Name = "C1CmdAlignRight"
        resources.ApplyResources(Me.C1CmdAlignRight, "C1CmdAlignRight")
        '
        'C1CommandLink54
        '
        Me.C1CommandLink54.Command = Me.C1CmdAlignTop
        Me.C1CommandLink54.Delimiter = True
        resources.ApplyResources(Me.C1CommandLink54, "C1CommandLink54")
        '
        'C1CmdAlignTop
        '
        Me.C1CmdAlignTop.Name = "C1CmdAlignTop"
        resources.ApplyResources(Me.C1CmdAlignTop, "C1CmdAlignTop")
        '
        'C1CommandLink47
        '
        Me.C1CommandLink47.Command = Me.C1AlignMiddle
        resources.ApplyResources(Me.C1CommandLink47, "C1CommandLink47")
        '
        'C1AlignMiddle
        '
        Me.C1AlignMiddle.Name = "C1AlignMiddle"
        resources.ApplyResources(Me.C1AlignMiddle, "C1AlignMiddle")
        '
        'C1CommandLink55
        '
        Me.C1CommandLink55.Command = Me.C1CmdAlignBottom
        resources.ApplyResources(Me.C1CommandLink55, "C1CommandLink55")
        '
        'C1CmdAlignBottom
        '
        Me.C1CmdAlignBottom.Name = "C1CmdAlignBottom"
        resources.ApplyResources(Me.C1CmdAlignBottom, "C1CmdAlignBottom")
        '
        'C1CommandLink129
        '
        Me.C1CommandLink129.Command = Me.C1SubCenter
        '
        'C1SubCenter
        '
        Me.C1SubCenter.CommandLinks.Add(Me.C1CommandLink44)
        Me.C1SubCenter.CommandLinks.Add(Me.C1CommandLink134)
        Me.C1SubCenter.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.C1SubCenter.Name = "C1SubCenter"
        resources.ApplyResources(Me.C1SubCenter, "C1SubCenter")
        '
        'C1CommandLink44
        '
        Me.C1CommandLink44.Command = Me.C1CenterHorz
        '
        'C1CenterHorz
        '
        Me.C1CenterHorz.Name = "C1CenterHorz"
        resources.ApplyResources(Me.C1CenterHorz, "C1CenterHorz")
        '
        'C1CommandLink134
        '
        Me.C1CommandLink134.Command = Me.C1CenterVert
        '
        'C1CenterVert
        '
        Me.C1CenterVert.Name = "C1CenterVert"
        resources.ApplyResources(Me.C1CenterVert, "C1CenterVert")
        '
        'C1CommandLink49
        '
        Me.C1CommandLink49.Command = Me.C1SubSpacing
        '
        'C1SubSpacing
        '
        Me.C1SubSpacing.CommandLinks.Add(Me.C1CommandLink45)
        Me.C1SubSpacing.CommandLinks.Add(Me.C1CommandLink127)
        Me.C1SubSpacing.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.C1SubSpacing.Name = "C1SubSpacing"
        resources.ApplyResources(Me.C1SubSpacing, "C1SubSpacing")
        '
        'C1CommandLink45
        '
        Me.C1CommandLink45.Command = Me.C1SpacingHorz
        '
        'C1SpacingHorz
        '
        Me.C1SpacingHorz.Name = "C1SpacingHorz"
        resources.ApplyResources(Me.C1SpacingHorz, "C1SpacingHorz")
        '
        'C1CommandLink127
        '
        Me.C1CommandLink127.Command = Me.C1SpacingVert
        '
        'C1SpacingVert
        '
        Me.C1SpacingVert.Name = "C1SpacingVert"
        resources.ApplyResources(Me.C1SpacingVert, "C1SpacingVert")
        '
        'C1CommandLink48
        '
        Me.C1CommandLink48.Command = Me.C1SubMakeSameSize
        Me.C1CommandLink48.Delimiter = True
        '
        'C1SubMakeSameSize
        '
        Me.C1SubMakeSameSize.CommandLinks.Add(Me.C1CommandLink28)
        Me.C1SubMakeSameSize.CommandLinks.Add(Me.C1CommandLink50)
        Me.C1SubMakeSameSize.CommandLinks.Add(Me.C1CommandLink76)
        Me.C1SubMakeSameSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.C1SubMakeSameSize.Name = "C1SubMakeSameSize"
        resources.ApplyResources(Me.C1SubMakeSameSize, "C1SubMakeSameSize")
        '
        'C1CommandLink28
        '
        Me.C1CommandLink28.Command = Me.C1SameSizeWidth
        '
        'C1SameSizeWidth
        '
        Me.C1SameSizeWidth.Name = "C1SameSizeWidth"
        resources.ApplyResources(Me.C1SameSizeWidth, "C1SameSizeWidth")
        '
        'C1CommandLink50
        '
        Me.C1CommandLink50.Command = Me.C1SameSizeHeight
        '
        'C1SameSizeHeight
        '
        Me.C1SameSizeHeight.Name = "C1SameSizeHeight"
        resources.ApplyResources(Me.C1SameSizeHeight, "C1SameSizeHeight")
        '
        'C1CommandLink76
        '
        Me.C1CommandLink76.Command = Me.C1SameSizeBoth
        '
        'C1SameSizeBoth
        '
        Me.C1SameSizeBoth.Name = "C1SameSizeBoth"
        resources.ApplyResources(Me.C1SameSizeBoth, "C1SameSizeBoth")
        '
        'C1CommandLink58
        '
        Me.C1CommandLink58.Command = Me.C1SubEnlarge
        resources.ApplyResources(Me.C1CommandLink58, "C1CommandLink58")
        '
        'C1SubEnlarge
        '
        Me.C1SubEnlarge.CommandLinks.Add(Me.C1CommandLink59)
        Me.C1SubEnlarge.CommandLinks.Add(Me.C1CommandLink60)
        Me.C1SubEnlarge.CommandLinks.Add(Me.C1CommandLink61)
        Me.C1SubEnlarge.CommandLinks.Add(Me.C1CommandLink62)
        Me.C1SubEnlarge.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.C1SubEnlarge.Name = "C1SubEnlarge"
        resources.ApplyResources(Me.C1SubEnlarge, "C1SubEnlarge")
        '
        'C1CommandLink59
        '
        Me.C1CommandLink59.Command = Me.C1CmdEnlargeTop
        resources.ApplyResources(Me.C1CommandLink59, "C1CommandLink59")
        '
        'C1CmdEnlargeTop
        '
        Me.C1CmdEnlargeTop.Name = "C1CmdEnlargeTop"
        resources.ApplyResources(Me.C1CmdEnlargeTop, "C1CmdEnlargeTop")
        '
        'C1CommandLink60
        '
        Me.C1CommandLink60.Command = Me.C1CmdEnlargeBottom
        resources.ApplyResources(Me.C1CommandLink60, "C1CommandLink60")
        '
        'C1CmdEnlargeBottom
        '
        Me.C1CmdEnlargeBottom.Name = "C1CmdEnlargeBottom"
        resources.ApplyResources(Me.C1CmdEnlargeBottom, "C1CmdEnlargeBottom")
        '
        'C1CommandLink61
        '
        Me.C1CommandLink61.Command = Me.C1CmdEnlargeLeft
        resources.ApplyResources(Me.C1CommandLink61, "C1CommandLink61")
        '
        'C1CmdEnlargeLeft
        '
        Me.C1CmdEnlargeLeft.Name = "C1CmdEnlargeLeft"
        resources.ApplyResources(Me.C1CmdEnlargeLeft, "C1CmdEnlargeLeft")
        '
        'C1CommandLink62
        '
        Me.C1CommandLink62.Command = Me.C1CmdEnlargeRight
        resources.ApplyResources(Me.C1CommandLink62, "C1CommandLink62")
        '
        'C1CmdEnlargeRight
        '
        Me.C1CmdEnlargeRight.Name = "C1CmdEnlargeRight"
        resources.ApplyResources(Me.C1CmdEnlargeRight, "C1CmdEnlargeRight")
        '
        'C1MnuWindow
        '
        Me.C1MnuWindow.CommandLinks.Add(Me.C1CommandLink63)
        Me.C1MnuWindow.CommandLinks.Add(Me.C1CommandLink68)
        Me.C1MnuWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.C1MnuWindow.Name = "C1MnuWindow"
        resources.ApplyResources(Me.C1MnuWindow, "C1MnuWindow")
        '
        'C1CommandLink63
        '
        Me.C1CommandLink63.Command = Me.C1SubArrange
        resources.ApplyResources(Me.C1CommandLink63, "C1CommandLink63")
        '
        'C1SubArrange
        '
        Me.C1SubArrange.CommandLinks.Add(Me.C1CommandLink64)
        Me.C1SubArrange.CommandLinks.Add(Me.C1CommandLink65)
        Me.C1SubArrange.CommandLinks.Add(Me.C1CommandLink66)
        Me.C1SubArrange.CommandLinks.Add(Me.C1CommandLink67)
        Me.C1SubArrange.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.C1SubArrange.Name = "C1SubArrange"
        resources.ApplyResources(Me.C1SubArrange, "C1SubArrange")
        '
        'C1CommandLink64
        '
        Me.C1CommandLink64.Command = Me.C1CmdTileHorz
        resources.ApplyResources(Me.C1CommandLink64, "C1CommandLink64")
        '
        'C1CmdTileHorz
        '
        Me.C1CmdTileHorz.Name = "C1CmdTileHorz"
        resources.ApplyResources(Me.C1CmdTileHorz, "C1CmdTileHorz")
        '
        'C1CommandLink65
        '
        Me.C1CommandLink65.Command = Me.C1CmdTileVert
        resources.ApplyResources(Me.C1CommandLink65, "C1CommandLink65")
        '
        'C1CmdTileVert
        '
        Me.C1CmdTileVert.Name = "C1CmdTileVert"
        resources.ApplyResources(Me.C1CmdTileVert, "C1CmdTileVert")
        '
        'C1CommandLink66
        '
        Me.C1CommandLink66.Command = Me.C1CmdCascade
        resources.ApplyResources(Me.C1CommandLink66, "C1CommandLink66")
        '
        'C1CmdCascade
        '
        Me.C1CmdCascade.Name = "C1CmdCascade"
        resources.ApplyResources(Me.C1CmdCascade, "C1CmdCascade")
        '
        'C1CommandLink67
        '
        Me.C1CommandLink67.Command = Me.C1CmdIcons
        resources.ApplyResources(Me.C1CommandLink67, "C1CommandLink67")
        '
        'C1CmdIcons
        '
        Me.C1CmdIcons.Name = "C1CmdIcons"
        resources.ApplyResources(Me.C1CmdIcons, "C1CmdIcons")
        '
        'C1CommandLink68
        '
        Me.C1CommandLink68.Command = Me.C1SubMdi
        Me.C1CommandLink68.Delimiter = True
        resources.ApplyResources(Me.C1CommandLink68, "C1CommandLink68")
        '
        'C1SubMdi
        '
        Me.C1SubMdi.Name = "C1SubMdi"
        '
        'C1CmdHelp
        '
        Me.C1CmdHelp.ImageIndex = 18
        Me.C1CmdHelp.Name = "C1CmdHelp"
        resources.ApplyResources(Me.C1CmdHelp, "C1CmdHelp")
        '
        'C1CmdDidact
        '
        Me.C1CmdDidact.Name = "C1CmdDidact"
        resources.ApplyResources(Me.C1CmdDidact, "C1CmdDidact")
        '
        'C1CmdFAQ
        '
        Me.C1CmdFAQ.Name = "C1CmdFAQ"
        resources.ApplyResources(Me.C1CmdFAQ, "C1CmdFAQ")
        '
        'C1CmdHowTemplates
        '
        Me.C1CmdHowTemplates.Name = "C1CmdHowTemplates"
        resources.ApplyResources(Me.C1CmdHowTemplates, "C1CmdHowTemplates")
        '
        'C1CmdHowForm
        '
        Me.C1CmdHowForm.Name = "C1CmdHowForm"
        resources.ApplyResources(Me.C1CmdHowForm, "C1CmdHowForm")
        '
        'C1CmdHowHTML
        '
        Me.C1CmdHowHTML.Name = "C1CmdHowHTML"
        resources.ApplyResources(Me.C1CmdHowHTML, "C1CmdHowHTML")
        '
        'C1CmdUpdate
        '
        Me.C1CmdUpdate.Name = "C1CmdUpdate"
        resources.ApplyResources(Me.C1CmdUpdate, "C1CmdUpdate")
        '
        'C1CmdHowUploadSite
        '
        Me.C1CmdHowUploadSite.Name = "C1CmdHowUploadSite"
        resources.ApplyResources(Me.C1CmdHowUploadSite, "C1CmdHowUploadSite")
        '
        'C1CmdHowHostSite
        '
        Me.C1CmdHowHostSite.Enabled = False
        Me.C1CmdHowHostSite.Name = "C1CmdHowHostSite"
        resources.ApplyResources(Me.C1CmdHowHostSite, "C1CmdHowHostSite")
        Me.C1CmdHowHostSite.Visible = False
        '
        'C1CmdHowStats
        '
        Me.C1CmdHowStats.Name = "C1CmdHowStats"
        resources.ApplyResources(Me.C1CmdHowStats, "C1CmdHowStats")
        '
        'C1CmdWC3Online
        '
        Me.C1CmdWC3Online.Name = "C1CmdWC3Online"
        resources.ApplyResources(Me.C1CmdWC3Online, "C1CmdWC3Online")
        '
        'C1CmdAbout
        '
        Me.C1CmdAbout.Name = "C1CmdAbout"
        resources.ApplyResources(Me.C1CmdAbout, "C1CmdAbout")
        '
        'C1MnuHelp
        '
        Me.C1MnuHelp.CommandLinks.Add(Me.C1CommandLink14)
        Me.C1MnuHelp.CommandLinks.Add(Me.C1CommandLink79)
        Me.C1MnuHelp.CommandLinks.Add(Me.C1CommandLink70)
        Me.C1MnuHelp.CommandLinks.Add(Me.C1CommandLink73)
        Me.C1MnuHelp.CommandLinks.Add(Me.C1CommandLink74)
        Me.C1MnuHelp.CommandLinks.Add(Me.C1CommandLink75)
        Me.C1MnuHelp.CommandLinks.Add(Me.C1CommandLink51)
        Me.C1MnuHelp.CommandLinks.Add(Me.C1CommandLink69)
        Me.C1MnuHelp.CommandLinks.Add(Me.C1CommandLink77)
        Me.C1MnuHelp.CommandLinks.Add(Me.C1CommandLink78)
        Me.C1MnuHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.C1MnuHelp.Name = "C1MnuHelp"
        resources.ApplyResources(Me.C1MnuHelp, "C1MnuHelp")
        '
        'C1CommandLink14
        '
        Me.C1CommandLink14.Command = Me.C1CmdHelp
        resources.ApplyResources(Me.C1CommandLink14, "C1CommandLink14")
        '
        'C1CommandLink79
        '
        Me.C1CommandLink79.Command = Me.C1CmdDidact
        Me.C1CommandLink79.Delimiter = True
        resources.ApplyResources(Me.C1CommandLink79, "C1CommandLink79")
        '
        'C1CommandLink70
        '
        Me.C1CommandLink70.Command = Me.C1CmdFAQ
        resources.ApplyResources(Me.C1CommandLink70, "C1CommandLink70")
        '
        'C1CommandLink73
        '
        Me.C1CommandLink73.Command = Me.C1CmdUpdate
        Me.C1CommandLink73.Delimiter = True
        resources.ApplyResources(Me.C1CommandLink73, "C1CommandLink73")
        '
        'C1CommandLink74
        '
        Me.C1CommandLink74.Command = Me.C1CmdHowUploadSite
        resources.ApplyResources(Me.C1CommandLink74, "C1CommandLink74")
        '
        'C1CommandLink75
        '
        Me.C1CommandLink75.Command = Me.C1CmdHowHostSite
        resources.ApplyResources(Me.C1CommandLink75, "C1CommandLink75")
        '
        'C1CommandLink51
        '
        Me.C1CommandLink51.Command = Me.C1CmdHowStats
        resources.ApplyResources(Me.C1CommandLink51, "C1CommandLink51")
        '
        'C1CommandLink69
        '
        Me.C1CommandLink69.Command = Me.C1CmdUpgrade
        resources.ApplyResources(Me.C1CommandLink69, "C1CommandLink69")
        '
        'C1CmdUpgrade
        '
        Me.C1CmdUpgrade.Name = "C1CmdUpgrade"
        resources.ApplyResources(Me.C1CmdUpgrade, "C1CmdUpgrade")
        '
        'C1CommandLink77
        '
        Me.C1CommandLink77.Command = Me.C1CmdWC3Online
        Me.C1CommandLink77.Delimiter = True
        resources.ApplyResources(Me.C1CommandLink77, "C1CommandLink77")
        '
        'C1CommandLink78
        '
        Me.C1CommandLink78.Command = Me.C1CmdAbout
        Me.C1CommandLink78.Delimiter = True
        resources.ApplyResources(Me.C1CommandLink78, "C1CommandLink78")
        '
        'C1CmdNoop
        '
        Me.C1CmdNoop.Enabled = False
        Me.C1CmdNoop.Name = "C1CmdNoop"
        resources.ApplyResources(Me.C1CmdNoop, "C1CmdNoop")
        '
        'C1CmdCheckTime
        '
        Me.C1CmdCheckTime.ImageIndex = 28
        Me.C1CmdCheckTime.Name = "C1CmdCheckTime"
        resources.ApplyResources(Me.C1CmdCheckTime, "C1CmdCheckTime")
        '
        'C1CmdViewPageColor
        '
        Me.C1CmdViewPageColor.ImageIndex = 34
        Me.C1CmdViewPageColor.Name = "C1CmdViewPageColor"
        resources.ApplyResources(Me.C1CmdViewPageColor, "C1CmdViewPageColor")
        '
        'C1CmdProjectManager
        '
        Me.C1CmdProjectManager.Name = "C1CmdProjectManager"
        resources.ApplyResources(Me.C1CmdProjectManager, "C1CmdProjectManager")
    End Sub

End Class
