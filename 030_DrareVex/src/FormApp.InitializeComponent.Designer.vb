Imports System.ComponentModel
Imports C1.Win.C1Command
Imports RalreRel
Imports LMWebCreatorTxtRes9
Imports Elegant.Ui

Partial Public Class FormApp
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.UcExplorerBrowser1 = New RalreRel.UCExplorerBrowser
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.ImageListBrowse = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.C1CmdHolder = New C1.Win.C1Command.C1CommandHolder
        Me.C1MnuFile = New C1.Win.C1Command.C1CommandMenu
        Me.C1CommandLink2 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdNewProject = New C1.Win.C1Command.C1Command
        Me.C1CommandLink16 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdOpen = New C1.Win.C1Command.C1Command
        Me.C1CommandLink17 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdClose = New C1.Win.C1Command.C1Command
        Me.C1CommandLink18 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdSave = New C1.Win.C1Command.C1Command
        Me.C1CommandLink19 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdSaveAs = New C1.Win.C1Command.C1Command
        Me.C1CommandLink20 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdProjectProp = New C1.Win.C1Command.C1Command
        Me.C1CommandLink22 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdPrint = New C1.Win.C1Command.C1Command
        Me.C1LinkRecent = New C1.Win.C1Command.C1CommandLink
        Me.C1SubRecent = New C1.Win.C1Command.C1CommandMenu
        Me.C1CommandLink27 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdExit = New C1.Win.C1Command.C1Command
        Me.C1CmdNewPage = New C1.Win.C1Command.C1Command
        Me.C1CmdCleanUp = New C1.Win.C1Command.C1Command
        Me.C1CmdDistributeProject = New C1.Win.C1Command.C1Command
        Me.C1CmdPreferences = New C1.Win.C1Command.C1Command
        Me.C1CmdLibManager = New C1.Win.C1Command.C1Command
        Me.C1MnuEdit = New C1.Win.C1Command.C1CommandMenu
        Me.C1CommandLink4 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdUndo = New C1.Win.C1Command.C1Command
        Me.C1CommandLink26 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdCut = New C1.Win.C1Command.C1Command
        Me.C1CommandLink29 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdCopy = New C1.Win.C1Command.C1Command
        Me.C1CommandLink30 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdPaste = New C1.Win.C1Command.C1Command
        Me.C1CommandLink31 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdDelete = New C1.Win.C1Command.C1Command
        Me.C1CommandLink32 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdSelectAll = New C1.Win.C1Command.C1Command
        Me.C1CommandLink149 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdAddCreatePanel = New C1.Win.C1Command.C1Command
        Me.C1CommandLink160 = New C1.Win.C1Command.C1CommandLink
        Me.C1SubAddGroup = New C1.Win.C1Command.C1CommandMenu
        Me.C1CommandLink155 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdNewGroup = New C1.Win.C1Command.C1Command
        Me.C1CommandLink165 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdRemoveGroup = New C1.Win.C1Command.C1Command
        Me.C1CommandLink159 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdRemoveFromGroup = New C1.Win.C1Command.C1Command
        Me.C1CommandLink166 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdGroupSelectAll = New C1.Win.C1Command.C1Command
        Me.C1CommandLink33 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdLink = New C1.Win.C1Command.C1Command
        Me.C1CommandLink34 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdFollowLink = New C1.Win.C1Command.C1Command
        Me.C1CommandLink35 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdProperties = New C1.Win.C1Command.C1Command
        Me.C1MnuView = New C1.Win.C1Command.C1CommandMenu
        Me.C1CommandLink38 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdOutline = New C1.Win.C1Command.C1Command
        Me.C1CommandLink6 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdToolbarPages = New C1.Win.C1Command.C1Command
        Me.C1CommandLink36 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdToolbarColors = New C1.Win.C1Command.C1Command
        Me.C1CommandLink37 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdToolbarLib = New C1.Win.C1Command.C1Command
        Me.C1CommandLink96 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdResetToolbars = New C1.Win.C1Command.C1Command
        Me.C1CommandLink39 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdShowGrid = New C1.Win.C1Command.C1Command
        Me.C1CommandLink40 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdActivateGrid = New C1.Win.C1Command.C1Command
        Me.C1CommandLink168 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdViewRegen = New C1.Win.C1Command.C1Command
        Me.C1CommandLink25 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdRefreshObjects = New C1.Win.C1Command.C1Command
        Me.C1CommandLink41 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdRefresh = New C1.Win.C1Command.C1Command
        Me.C1MnuInsert = New C1.Win.C1Command.C1CommandMenu
        Me.C1CommandLink15 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink43 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdText = New C1.Win.C1Command.C1Command
        Me.C1CommandLink42 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdImage = New C1.Win.C1Command.C1Command
        Me.C1CommandLink8 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdButton = New C1.Win.C1Command.C1Command
        Me.C1CommandLink142 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdMenuSystem = New C1.Win.C1Command.C1Command
        Me.C1CommandLink152 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdMenu = New C1.Win.C1Command.C1Command
        Me.C1CommandLink192 = New C1.Win.C1Command.C1CommandLink
        Me.C1SubMultimedia = New C1.Win.C1Command.C1CommandMenu
        Me.C1CommandLink197 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdGalerie = New C1.Win.C1Command.C1Command
        Me.C1CommandLink219 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdGoogleMap = New C1.Win.C1Command.C1Command
        Me.C1CommandLink198 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdFLV = New C1.Win.C1Command.C1Command
        Me.C1CommandLink200 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdSound = New C1.Win.C1Command.C1Command
        Me.C1CommandLink199 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdFlash = New C1.Win.C1Command.C1Command
        Me.C1CommandLink205 = New C1.Win.C1Command.C1CommandLink
        Me.C1SubSocial = New C1.Win.C1Command.C1CommandMenu
        Me.C1CommandLink194 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdSocial = New C1.Win.C1Command.C1Command
        Me.C1CommandLink201 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdBlogViewer = New C1.Win.C1Command.C1Command
        Me.C1CommandLink202 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdBlogCalendar = New C1.Win.C1Command.C1Command
        Me.C1CommandLink204 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdRSS = New C1.Win.C1Command.C1Command
        Me.C1CommandLink203 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdStatus = New C1.Win.C1Command.C1Command
        Me.C1CommandLink210 = New C1.Win.C1Command.C1CommandLink
        Me.C1SubLayout = New C1.Win.C1Command.C1CommandMenu
        Me.C1CommandLink141 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdPanel = New C1.Win.C1Command.C1Command
        Me.C1CommandLink208 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdBox = New C1.Win.C1Command.C1Command
        Me.C1CommandLink209 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdLine = New C1.Win.C1Command.C1Command
        Me.C1CommandLink212 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdIFrame = New C1.Win.C1Command.C1Command
        Me.C1CommandLink213 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdPopup = New C1.Win.C1Command.C1Command
        Me.C1CommandLink148 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdAccordion = New C1.Win.C1Command.C1Command
        Me.C1CommandLink158 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdTabs = New C1.Win.C1Command.C1Command
        Me.C1CommandLink211 = New C1.Win.C1Command.C1CommandLink
        Me.C1SubData = New C1.Win.C1Command.C1CommandMenu
        Me.C1CommandLink216 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdWebObject = New C1.Win.C1Command.C1Command
        Me.C1CommandLink220 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdTranslate = New C1.Win.C1Command.C1Command
        Me.C1CommandLink207 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdForm = New C1.Win.C1Command.C1Command
        Me.C1CommandLink214 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdFormField = New C1.Win.C1Command.C1Command
        Me.C1CommandLink217 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdMetaPage = New C1.Win.C1Command.C1Command
        Me.C1CommandLink218 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdMetaProj = New C1.Win.C1Command.C1Command
        Me.C1CommandLink215 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdPassword = New C1.Win.C1Command.C1Command
        Me.C1CommandLink156 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdGroup = New C1.Win.C1Command.C1Command
        Me.C1CmdAnim = New C1.Win.C1Command.C1Command
        Me.C1CmdCounter = New C1.Win.C1Command.C1Command
        Me.C1CmdEstat = New C1.Win.C1Command.C1Command
        Me.C1MnuFormat = New C1.Win.C1Command.C1CommandMenu
        Me.C1CommandLink10 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdToFront = New C1.Win.C1Command.C1Command
        Me.C1CommandLink52 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdToBack = New C1.Win.C1Command.C1Command
        Me.C1CommandLink53 = New C1.Win.C1Command.C1CommandLink
        Me.C1SubAlign = New C1.Win.C1Command.C1CommandMenu
        Me.C1CommandLink56 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdAlignLeft = New C1.Win.C1Command.C1Command
        Me.C1CommandLink46 = New C1.Win.C1Command.C1CommandLink
        Me.C1AlignCenter = New C1.Win.C1Command.C1Command
        Me.C1CommandLink57 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdAlignRight = New C1.Win.C1Command.C1Command
        Me.C1CommandLink54 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdAlignTop = New C1.Win.C1Command.C1Command
        Me.C1CommandLink47 = New C1.Win.C1Command.C1CommandLink
        Me.C1AlignMiddle = New C1.Win.C1Command.C1Command
        Me.C1CommandLink55 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdAlignBottom = New C1.Win.C1Command.C1Command
        Me.C1CommandLink129 = New C1.Win.C1Command.C1CommandLink
        Me.C1SubCenter = New C1.Win.C1Command.C1CommandMenu
        Me.C1CommandLink44 = New C1.Win.C1Command.C1CommandLink
        Me.C1CenterHorz = New C1.Win.C1Command.C1Command
        Me.C1CommandLink134 = New C1.Win.C1Command.C1CommandLink
        Me.C1CenterVert = New C1.Win.C1Command.C1Command
        Me.C1CommandLink49 = New C1.Win.C1Command.C1CommandLink
        Me.C1SubSpacing = New C1.Win.C1Command.C1CommandMenu
        Me.C1CommandLink45 = New C1.Win.C1Command.C1CommandLink
        Me.C1SpacingHorz = New C1.Win.C1Command.C1Command
        Me.C1CommandLink127 = New C1.Win.C1Command.C1CommandLink
        Me.C1SpacingVert = New C1.Win.C1Command.C1Command
        Me.C1CommandLink48 = New C1.Win.C1Command.C1CommandLink
        Me.C1SubMakeSameSize = New C1.Win.C1Command.C1CommandMenu
        Me.C1CommandLink28 = New C1.Win.C1Command.C1CommandLink
        Me.C1SameSizeWidth = New C1.Win.C1Command.C1Command
        Me.C1CommandLink50 = New C1.Win.C1Command.C1CommandLink
        Me.C1SameSizeHeight = New C1.Win.C1Command.C1Command
        Me.C1CommandLink76 = New C1.Win.C1Command.C1CommandLink
        Me.C1SameSizeBoth = New C1.Win.C1Command.C1Command
        Me.C1CommandLink58 = New C1.Win.C1Command.C1CommandLink
        Me.C1SubEnlarge = New C1.Win.C1Command.C1CommandMenu
        Me.C1CommandLink59 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdEnlargeTop = New C1.Win.C1Command.C1Command
        Me.C1CommandLink60 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdEnlargeBottom = New C1.Win.C1Command.C1Command
        Me.C1CommandLink61 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdEnlargeLeft = New C1.Win.C1Command.C1Command
        Me.C1CommandLink62 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdEnlargeRight = New C1.Win.C1Command.C1Command
        Me.C1MnuWindow = New C1.Win.C1Command.C1CommandMenu
        Me.C1CommandLink63 = New C1.Win.C1Command.C1CommandLink
        Me.C1SubArrange = New C1.Win.C1Command.C1CommandMenu
        Me.C1CommandLink64 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdTileHorz = New C1.Win.C1Command.C1Command
        Me.C1CommandLink65 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdTileVert = New C1.Win.C1Command.C1Command
        Me.C1CommandLink66 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdCascade = New C1.Win.C1Command.C1Command
        Me.C1CommandLink67 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdIcons = New C1.Win.C1Command.C1Command
        Me.C1CommandLink68 = New C1.Win.C1Command.C1CommandLink
        Me.C1SubMdi = New C1.Win.C1Command.C1CommandMdiList
        Me.C1CmdHelp = New C1.Win.C1Command.C1Command
        Me.C1CmdDidact = New C1.Win.C1Command.C1Command
        Me.C1CmdFAQ = New C1.Win.C1Command.C1Command
        Me.C1CmdHowTemplates = New C1.Win.C1Command.C1Command
        Me.C1CmdHowForm = New C1.Win.C1Command.C1Command
        Me.C1CmdHowHTML = New C1.Win.C1Command.C1Command
        Me.C1CmdUpdate = New C1.Win.C1Command.C1Command
        Me.C1CmdHowUploadSite = New C1.Win.C1Command.C1Command
        Me.C1CmdHowHostSite = New C1.Win.C1Command.C1Command
        Me.C1CmdHowStats = New C1.Win.C1Command.C1Command
        Me.C1CmdWC3Online = New C1.Win.C1Command.C1Command
        Me.C1CmdAbout = New C1.Win.C1Command.C1Command
        Me.C1MnuHelp = New C1.Win.C1Command.C1CommandMenu
        Me.C1CommandLink14 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink79 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink70 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink73 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink74 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink75 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink51 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink69 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdUpgrade = New C1.Win.C1Command.C1Command
        Me.C1CommandLink77 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink78 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdNoop = New C1.Win.C1Command.C1Command
        Me.C1CmdCheckTime = New C1.Win.C1Command.C1Command
        Me.C1CmdViewPageColor = New C1.Win.C1Command.C1Command
        Me.C1CmdProjectManager = New C1.Win.C1Command.C1Command
        Me.C1CmdTxtPresets = New C1.Win.C1Command.C1Command
        Me.C1CmdTxtBold = New C1.Win.C1Command.C1Command
        Me.C1CmdTxtItalic = New C1.Win.C1Command.C1Command
        Me.C1CmdTxtUnderline = New C1.Win.C1Command.C1Command
        Me.C1CmdTxtBulletNum = New C1.Win.C1Command.C1Command
        Me.C1CmdTxtBullet = New C1.Win.C1Command.C1Command
        Me.C1CmdTxtIndentLeft = New C1.Win.C1Command.C1Command
        Me.C1CmdTxtIndentRight = New C1.Win.C1Command.C1Command
        Me.C1CmdTxtLeftJusti = New C1.Win.C1Command.C1Command
        Me.C1CmdTxtCentered = New C1.Win.C1Command.C1Command
        Me.C1CmdTxtRightJusti = New C1.Win.C1Command.C1Command
        Me.C1CmdTxtJustified = New C1.Win.C1Command.C1Command
        Me.C1CmdTxtFont = New C1.Win.C1Command.C1CommandControl
        Me.C1CmdTxtFontSize = New C1.Win.C1Command.C1CommandControl
        Me.C1CmdTxtColor = New C1.Win.C1Command.C1CommandControl
        Me.C1CmdSiteMap = New C1.Win.C1Command.C1Command
        Me.C1CmdCorrecteur = New C1.Win.C1Command.C1Command
        Me.C1SubDictionnaires = New C1.Win.C1Command.C1CommandMenu
        Me.C1CommandLink153 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdDefinitions = New C1.Win.C1Command.C1Command
        Me.C1CommandLink162 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdLocutions = New C1.Win.C1Command.C1Command
        Me.C1CommandLink163 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdSynonymes = New C1.Win.C1Command.C1Command
        Me.C1CommandLink164 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdAntonymes = New C1.Win.C1Command.C1Command
        Me.C1CommandLink167 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdCooccurences = New C1.Win.C1Command.C1Command
        Me.C1CommandLink169 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdConjugaison = New C1.Win.C1Command.C1Command
        Me.C1CommandLink170 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdFamille = New C1.Win.C1Command.C1Command
        Me.C1CommandLink171 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdAnalogies = New C1.Win.C1Command.C1Command
        Me.C1CommandLink172 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdCitations = New C1.Win.C1Command.C1Command
        Me.C1CommandLink173 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdAnagrammes = New C1.Win.C1Command.C1Command
        Me.C1SubGuides = New C1.Win.C1Command.C1CommandMenu
        Me.C1CommandLink154 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdOrthographe = New C1.Win.C1Command.C1Command
        Me.C1CommandLink174 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdLexique = New C1.Win.C1Command.C1Command
        Me.C1CommandLink175 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdGrammaire = New C1.Win.C1Command.C1Command
        Me.C1CommandLink176 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdSyntaxe = New C1.Win.C1Command.C1Command
        Me.C1CommandLink177 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdPonctuation = New C1.Win.C1Command.C1Command
        Me.C1CommandLink178 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdStyle = New C1.Win.C1Command.C1Command
        Me.C1CommandLink179 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdRedaction = New C1.Win.C1Command.C1Command
        Me.C1CommandLink180 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdTypographie = New C1.Win.C1Command.C1Command
        Me.C1CommandLink181 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdRectifications = New C1.Win.C1Command.C1Command
        Me.C1CommandLink182 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdPointsDeLangue = New C1.Win.C1Command.C1Command
        Me.C1MnuTools = New C1.Win.C1Command.C1CommandMenu
        Me.C1CommandLink188 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink189 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink24 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdSiteRegen = New C1.Win.C1Command.C1Command
        Me.C1CommandLink190 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink193 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink157 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdJavascrit = New C1.Win.C1Command.C1Command
        Me.C1CommandLink91 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdToolFTP = New C1.Win.C1Command.C1Command
        Me.C1CommandLink132 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdToolRSS = New C1.Win.C1Command.C1Command
        Me.C1CommandLink196 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdToolFlashConverter = New C1.Win.C1Command.C1Command
        Me.C1CommandLink23 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdElixir = New C1.Win.C1Command.C1Command
        Me.C1CommandLink183 = New C1.Win.C1Command.C1CommandLink
        Me.C1SubAntidote = New C1.Win.C1Command.C1CommandMenu
        Me.C1CommandLink184 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink186 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdDictionnaires = New C1.Win.C1Command.C1Command
        Me.C1CommandLink187 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdGuides = New C1.Win.C1Command.C1Command
        Me.C1CommandLink191 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdNextLink = New C1.Win.C1Command.C1Command
        Me.C1SubDebug = New C1.Win.C1Command.C1CommandMenu
        Me.ribTextFontSizeCombo = New Elegant.Ui.ComboBox
        Me.ribFormApp = New Elegant.Ui.Ribbon
        Me.BackstageView1 = New Elegant.Ui.BackstageView
        Me.ribFileOpen = New Elegant.Ui.BackstageViewPage
        Me.ribTabControlOpen = New Elegant.Ui.TabControl
        Me.ribTabPageRecent = New Elegant.Ui.TabPage
        Me.ListViewRecent = New System.Windows.Forms.ListView
        Me.ImageListRecent = New System.Windows.Forms.ImageList(Me.components)
        Me.ribTabPageBrowse = New Elegant.Ui.TabPage
        Me.Panel1 = New Elegant.Ui.Panel
        Me.ribButRefresh = New Elegant.Ui.Button
        Me.ribButOpenOK = New Elegant.Ui.Button
        Me.ribFileNewProject2 = New Elegant.Ui.BackstageViewButton
        Me.ribFileClose2 = New Elegant.Ui.BackstageViewButton
        Me.BackstageViewSeparator4 = New Elegant.Ui.BackstageViewSeparator
        Me.ribFileNewPage2 = New Elegant.Ui.BackstageViewButton
        Me.BackstageViewSeparator3 = New Elegant.Ui.BackstageViewSeparator
        Me.ribFileSave2 = New Elegant.Ui.BackstageViewButton
        Me.ribFileSaveAs2 = New Elegant.Ui.BackstageViewButton
        Me.BackstageViewSeparator1 = New Elegant.Ui.BackstageViewSeparator
        Me.ribFilePrint2 = New Elegant.Ui.BackstageViewButton
        Me.BackstageViewSeparator2 = New Elegant.Ui.BackstageViewSeparator
        Me.ribFileExit2 = New Elegant.Ui.BackstageViewButton
        Me.accueilTab = New Elegant.Ui.RibbonTabPage
        Me.RibbonGroup3 = New Elegant.Ui.RibbonGroup
        Me.ribHomeUndo = New Elegant.Ui.Button
        Me.Separator6 = New Elegant.Ui.Separator
        Me.ribHomeCut = New Elegant.Ui.Button
        Me.ribHomeCopy = New Elegant.Ui.Button
        Me.ribHomePaste = New Elegant.Ui.Button
        Me.Separator7 = New Elegant.Ui.Separator
        Me.ribHomeDelete = New Elegant.Ui.Button
        Me.ribHomeSelectAll = New Elegant.Ui.Button
        Me.fontRbnGroup = New Elegant.Ui.RibbonGroup
        Me.ribTextFontCombo = New Elegant.Ui.ComboBox
        Me.ribTextColorCombo = New Elegant.Ui.ComboBox
        Me.ribTextBold = New Elegant.Ui.ToggleButton
        Me.ribTextItalic = New Elegant.Ui.ToggleButton
        Me.ribTextUnderline = New Elegant.Ui.ToggleButton
        Me.RibbonGroup23 = New Elegant.Ui.RibbonGroup
        Me.ribTextAlignLeft = New Elegant.Ui.ToggleButton
        Me.ribTextAlignCenter = New Elegant.Ui.ToggleButton
        Me.ribTextAlignRight = New Elegant.Ui.ToggleButton
        Me.ribTextAlignJustify = New Elegant.Ui.ToggleButton
        Me.ribBulletGroup = New Elegant.Ui.RibbonGroup
        Me.ribTextBullet = New Elegant.Ui.ToggleButton
        Me.ribTextNumbered = New Elegant.Ui.ToggleButton
        Me.RibbonGroup33 = New Elegant.Ui.RibbonGroup
        Me.ribTextIndentLeft = New Elegant.Ui.Button
        Me.ribTextIndentRight = New Elegant.Ui.Button
        Me.RibbonGroupDimensionsAuto = New Elegant.Ui.RibbonGroup
        Me.ribDimensionsFullWidth = New Elegant.Ui.ToggleButton
        Me.ribDimensionsAutoHeight = New Elegant.Ui.ToggleButton
        Me.RibbonGroupDimensions = New Elegant.Ui.RibbonGroup
        Me.Panel7 = New Elegant.Ui.Panel
        Me.Label13 = New Elegant.Ui.Label
        Me.Label17 = New Elegant.Ui.Label
        Me.ribHeight = New Elegant.Ui.NumericUpDown
        Me.ribWidth = New Elegant.Ui.NumericUpDown
        Me.RibbonGroupParentAlignment = New Elegant.Ui.RibbonGroup
        Me.ribParentAlignmentLabel = New Elegant.Ui.Label
        Me.ribParentAlignmentNone = New Elegant.Ui.ToggleButton
        Me.ribParentAlignmentCenter = New Elegant.Ui.ToggleButton
        Me.Label12 = New Elegant.Ui.Label
        Me.ribParentAlignmentLeft = New Elegant.Ui.ToggleButton
        Me.ribParentAlignmentRight = New Elegant.Ui.ToggleButton
        Me.RibbonGroupContentAlignment = New Elegant.Ui.RibbonGroup
        Me.ribContentAlignmentNone = New Elegant.Ui.ToggleButton
        Me.ribContentAlignmentCenter = New Elegant.Ui.ToggleButton
        Me.Label14 = New Elegant.Ui.Label
        Me.ribContentAlignmentLeft = New Elegant.Ui.ToggleButton
        Me.ribContentAlignmentRight = New Elegant.Ui.ToggleButton
        Me.RibbonGroupRelativeAlignment = New Elegant.Ui.RibbonGroup
        Me.Panel8 = New Elegant.Ui.Panel
        Me.ribRelativeAlignmentLeft = New Elegant.Ui.ToggleButton
        Me.ribRelativeAlignmentCenter = New Elegant.Ui.ToggleButton
        Me.ribRelativeAlignmentRight = New Elegant.Ui.ToggleButton
        Me.ribRelativeAlignmentLineBreak = New Elegant.Ui.ToggleButton
        Me.RibbonGroupDocking = New Elegant.Ui.RibbonGroup
        Me.ribRelativeAlignmentTop = New Elegant.Ui.ToggleButton
        Me.ribRelativeAlignmentNone = New Elegant.Ui.ToggleButton
        Me.ribRelativeAlignmentBottom = New Elegant.Ui.ToggleButton
        Me.RibbonGroupMargin = New Elegant.Ui.RibbonGroup
        Me.Panel4 = New Elegant.Ui.Panel
        Me.Label6 = New Elegant.Ui.Label
        Me.Label5 = New Elegant.Ui.Label
        Me.Label4 = New Elegant.Ui.Label
        Me.Label3 = New Elegant.Ui.Label
        Me.ribMarginLeft = New Elegant.Ui.NumericUpDown
        Me.ribMarginRight = New Elegant.Ui.NumericUpDown
        Me.ribMarginBottom = New Elegant.Ui.NumericUpDown
        Me.ribMarginTop = New Elegant.Ui.NumericUpDown
        Me.RibbonGroupPadding = New Elegant.Ui.RibbonGroup
        Me.Panel5 = New Elegant.Ui.Panel
        Me.Label8 = New Elegant.Ui.Label
        Me.Label9 = New Elegant.Ui.Label
        Me.Label10 = New Elegant.Ui.Label
        Me.Label11 = New Elegant.Ui.Label
        Me.ribPaddingLeft = New Elegant.Ui.NumericUpDown
        Me.ribPaddingRight = New Elegant.Ui.NumericUpDown
        Me.ribPaddingBottom = New Elegant.Ui.NumericUpDown
        Me.ribPaddingTop = New Elegant.Ui.NumericUpDown
        Me.RibbonGroup32 = New Elegant.Ui.RibbonGroup
        Me.ribHomeLink = New Elegant.Ui.Button
        Me.ribTextNextLink = New Elegant.Ui.Button
        Me.Separator5 = New Elegant.Ui.Separator
        Me.ribTextStripEncoding = New Elegant.Ui.Button
        Me.GallerySelectPage = New Elegant.Ui.Gallery
        Me.projectTab = New Elegant.Ui.RibbonTabPage
        Me.ribBrowserAlignGrp = New Elegant.Ui.RibbonGroup
        Me.ribProjectLeft = New Elegant.Ui.ToggleButton
        Me.ribProjectCenter = New Elegant.Ui.ToggleButton
        Me.ribProjectRight = New Elegant.Ui.ToggleButton
        Me.RibbonGroup16 = New Elegant.Ui.RibbonGroup
        Me.ribProjectHomepageLABEL = New Elegant.Ui.Label
        Me.ribProjectHomepage = New Elegant.Ui.ComboBox
        Me.Separator10 = New Elegant.Ui.Separator
        Me.ribProjectIndexLABEL = New Elegant.Ui.Label
        Me.ribProjectIndex = New Elegant.Ui.ComboBox
        Me.RibbonGroup18 = New Elegant.Ui.RibbonGroup
        Me.ribProjectFTP = New Elegant.Ui.Button
        Me.RibbonGroup17 = New Elegant.Ui.RibbonGroup
        Me.ribProjectAdminEnabled = New Elegant.Ui.CheckBox
        Me.ribProjectAdminUserLABEL = New Elegant.Ui.Label
        Me.ribProjectAdminUser = New Elegant.Ui.TextBox
        Me.Label7 = New Elegant.Ui.Label
        Me.ribProjectAdminPasswordLABEL = New Elegant.Ui.Label
        Me.ribProjectAdminPassword = New Elegant.Ui.MaskedTextBox
        Me.RibbonGroup21 = New Elegant.Ui.RibbonGroup
        Me.ribProjectBackupCreator = New Elegant.Ui.Button
        Me.pageTab = New Elegant.Ui.RibbonTabPage
        Me.RibbonGroup35 = New Elegant.Ui.RibbonGroup
        Me.ButtonNewPage = New Elegant.Ui.Button
        Me.ButtonManagePage = New Elegant.Ui.Button
        Me.RibbonGroup2 = New Elegant.Ui.RibbonGroup
        Me.ButPageProperties = New Elegant.Ui.Button
        Me.ribHomeRefresh = New Elegant.Ui.Button
        Me.ribHomeReload = New Elegant.Ui.Button
        Me.Separator11 = New Elegant.Ui.Separator
        Me.ButDeviceDetection = New Elegant.Ui.Button
        Me.ButPassword = New Elegant.Ui.Button
        Me.RibbonGroup31 = New Elegant.Ui.RibbonGroup
        Me.GalleryPalette = New Elegant.Ui.Gallery
        Me.ButManagePalette = New Elegant.Ui.Button
        Me.ButModifyPaletteColors = New Elegant.Ui.Button
        Me.insertionTab = New Elegant.Ui.RibbonTabPage
        Me.RibbonGroup25 = New Elegant.Ui.RibbonGroup
        Me.GalleryElements = New Elegant.Ui.Gallery
        Me.RibbonGroup37 = New Elegant.Ui.RibbonGroup
        Me.GalleryImages = New Elegant.Ui.Gallery
        Me.GalleryVideos = New Elegant.Ui.Gallery
        Me.GallerySounds = New Elegant.Ui.Gallery
        Me.GalleryFlashs = New Elegant.Ui.Gallery
        Me.selectTab = New Elegant.Ui.RibbonTabPage
        Me.RibbonGroup15 = New Elegant.Ui.RibbonGroup
        Me.ribSelectionCut = New Elegant.Ui.Button
        Me.ribSelectionCopy = New Elegant.Ui.Button
        Me.ribSelectDelete = New Elegant.Ui.Button
        Me.Separator8 = New Elegant.Ui.Separator
        Me.ribSelectRefresh = New Elegant.Ui.Button
        Me.Separator9 = New Elegant.Ui.Separator
        Me.ribSelectLink = New Elegant.Ui.Button
        Me.ribSelectFollowLink = New Elegant.Ui.Button
        Me.RibbonGroup8 = New Elegant.Ui.RibbonGroup
        Me.ribSelectBringToFront = New Elegant.Ui.Button
        Me.ribSelectSendToBack = New Elegant.Ui.Button
        Me.RibGroupes = New Elegant.Ui.RibbonGroup
        Me.ribSelectAddToGroup = New Elegant.Ui.SplitButton
        Me.PopupMenu1 = New Elegant.Ui.PopupMenu(Me.components)
        Me.ribSelectAddToNewGroup = New Elegant.Ui.Button
        Me.ribSelectRemoveFromGroup = New Elegant.Ui.Button
        Me.RibbonGroup7 = New Elegant.Ui.RibbonGroup
        Me.ribSelectAddToParent = New Elegant.Ui.SplitButton
        Me.PopupMenu6 = New Elegant.Ui.PopupMenu(Me.components)
        Me.ribSelectAddToNewPanel = New Elegant.Ui.Button
        Me.formatTab = New Elegant.Ui.RibbonTabPage
        Me.RibbonGroup12 = New Elegant.Ui.RibbonGroup
        Me.ribSelectCenterHorz = New Elegant.Ui.Button
        Me.ribSelectCenterVert = New Elegant.Ui.Button
        Me.RibbonGroup14 = New Elegant.Ui.RibbonGroup
        Me.ribSelectAlignTop = New Elegant.Ui.Button
        Me.ribSelectAlignMiddle = New Elegant.Ui.Button
        Me.ribSelectAlignBottom = New Elegant.Ui.Button
        Me.Separator2 = New Elegant.Ui.Separator
        Me.ribSelectAlignLeft = New Elegant.Ui.Button
        Me.ribSelectAlignCenter = New Elegant.Ui.Button
        Me.ribSelectAlignRight = New Elegant.Ui.Button
        Me.RibbonGroup13 = New Elegant.Ui.RibbonGroup
        Me.ribSelectSameWidth = New Elegant.Ui.Button
        Me.ribSelectSameHeight = New Elegant.Ui.Button
        Me.ribSelectSameSizeBoth = New Elegant.Ui.Button
        Me.RibbonGroup9 = New Elegant.Ui.RibbonGroup
        Me.ribSelectEnlargeTop = New Elegant.Ui.Button
        Me.ribSelectEnlargeBottom = New Elegant.Ui.Button
        Me.Separator1 = New Elegant.Ui.Separator
        Me.ribSelectEnlargeLeft = New Elegant.Ui.Button
        Me.ribSelectEnlargeRight = New Elegant.Ui.Button
        Me.RibbonGroup11 = New Elegant.Ui.RibbonGroup
        Me.ribSelectSpaceHorz = New Elegant.Ui.Button
        Me.ribSelectSpaceVert = New Elegant.Ui.Button
        Me.webTab = New Elegant.Ui.RibbonTabPage
        Me.browserGrp = New Elegant.Ui.RibbonGroup
        Me.ribWebAddBrowser = New Elegant.Ui.Button
        Me.ribWebEditBrowser = New Elegant.Ui.DropDown
        Me.PopupMenu5 = New Elegant.Ui.PopupMenu(Me.components)
        Me.ribWebRemoveBrowser = New Elegant.Ui.DropDown
        Me.RibbonGroup24 = New Elegant.Ui.RibbonGroup
        Me.ribHomeCustomCode = New Elegant.Ui.Button
        Me.ribHomePageWeight = New Elegant.Ui.Button
        Me.RibbonGroup4 = New Elegant.Ui.RibbonGroup
        Me.ribWebMetatags = New Elegant.Ui.Button
        Me.ribWebHeaders = New Elegant.Ui.Button
        Me.ribWebGoogleAnalytics = New Elegant.Ui.Button
        Me.ribWebSitemap = New Elegant.Ui.Button
        Me.RibbonGroup5 = New Elegant.Ui.RibbonGroup
        Me.ribWebOptimize = New Elegant.Ui.Button
        Me.ribWebRebuild = New Elegant.Ui.Button
        Me.ribWebUpload = New Elegant.Ui.Button
        Me.ButDeviceDetection2 = New Elegant.Ui.Button
        Me.RibbonGroup34 = New Elegant.Ui.RibbonGroup
        Me.ribWebBrowserList = New Elegant.Ui.DropDown
        Me.toolTab = New Elegant.Ui.RibbonTabPage
        Me.RibbonGroup20 = New Elegant.Ui.RibbonGroup
        Me.ribToolsSiteUploader = New Elegant.Ui.Button
        Me.ribToolsSiteManager = New Elegant.Ui.Button
        Me.ribToolsFlashConverter = New Elegant.Ui.Button
        Me.ribToolsRSSEditor = New Elegant.Ui.Button
        Me.ribDruide = New Elegant.Ui.RibbonGroup
        Me.dictRbnBtn = New Elegant.Ui.SplitButton
        Me.PopupMenu3 = New Elegant.Ui.PopupMenu(Me.components)
        Me.defdictBtn = New Elegant.Ui.Button
        Me.locutdictBtn = New Elegant.Ui.Button
        Me.syndictBtn = New Elegant.Ui.Button
        Me.antodictBtn = New Elegant.Ui.Button
        Me.cooccurdictBtn = New Elegant.Ui.Button
        Me.conjugdictBtn = New Elegant.Ui.Button
        Me.famdictBtn = New Elegant.Ui.Button
        Me.analogdictBtn = New Elegant.Ui.Button
        Me.citedictBtn = New Elegant.Ui.Button
        Me.anagramdictBtn = New Elegant.Ui.Button
        Me.guideRbnBtn = New Elegant.Ui.SplitButton
        Me.PopupMenu4 = New Elegant.Ui.PopupMenu(Me.components)
        Me.orthoguideBtn = New Elegant.Ui.Button
        Me.lexguideBtn = New Elegant.Ui.Button
        Me.gramguideBtn = New Elegant.Ui.Button
        Me.synguideBtn = New Elegant.Ui.Button
        Me.poncguideBtn = New Elegant.Ui.Button
        Me.styleguideBtn = New Elegant.Ui.Button
        Me.redacguideBtn = New Elegant.Ui.Button
        Me.typeguideBtn = New Elegant.Ui.Button
        Me.rectiguideBtn = New Elegant.Ui.Button
        Me.pointsguideBtn = New Elegant.Ui.Button
        Me.Separator4 = New Elegant.Ui.Separator
        Me.correctRbnBtn = New Elegant.Ui.Button
        Me.Separator3 = New Elegant.Ui.Separator
        Me.ribToolsWebElixir = New Elegant.Ui.Button
        Me.ribGridPanel = New Elegant.Ui.RibbonGroup
        Me.ribHomeGridVisible = New Elegant.Ui.ToggleButton
        Me.ribHomeGridActive = New Elegant.Ui.ToggleButton
        Me.ribHomeGridColor = New Elegant.Ui.ComboBox
        Me.Panel2 = New Elegant.Ui.Panel
        Me.ribHomeGridHeight = New Elegant.Ui.TextBox
        Me.ribHomeGridWidth = New Elegant.Ui.TextBox
        Me.Label2 = New Elegant.Ui.Label
        Me.Label1 = New Elegant.Ui.Label
        Me.RibbonGroup27 = New Elegant.Ui.RibbonGroup
        Me.ribToolsToggleNavbar = New Elegant.Ui.ToggleButton
        Me.ribHomeResetToolbars = New Elegant.Ui.Button
        Me.RibbonGroup1 = New Elegant.Ui.RibbonGroup
        Me.ribMCRegenerate = New Elegant.Ui.Button
        Me.helpTab = New Elegant.Ui.RibbonTabPage
        Me.RibbonGroup29 = New Elegant.Ui.RibbonGroup
        Me.helpRbnBtn = New Elegant.Ui.Button
        Me.updatesRbnBtn = New Elegant.Ui.Button
        Me.stepsRbnBtn = New Elegant.Ui.Button
        Me.tipsRbnBtn = New Elegant.Ui.Button
        Me.Separator12 = New Elegant.Ui.Separator
        Me.helpcenterRbnBtn = New Elegant.Ui.Button
        Me.RibbonGroup28 = New Elegant.Ui.RibbonGroup
        Me.aboutRbnBtn = New Elegant.Ui.Button
        Me.ApplicationMenu1 = New Elegant.Ui.ApplicationMenu(Me.components)
        Me.DropDown1 = New Elegant.Ui.DropDown
        Me.ApplicationMenuRightPanePopupMenu1 = New Elegant.Ui.ApplicationMenuRightPanePopupMenu(Me.components)
        Me.Button3 = New Elegant.Ui.Button
        Me.Button4 = New Elegant.Ui.Button
        Me.Button5 = New Elegant.Ui.Button
        Me.Button1 = New Elegant.Ui.Button
        Me.Separator13 = New Elegant.Ui.Separator
        Me.Button6 = New Elegant.Ui.Button
        Me.Button7 = New Elegant.Ui.Button
        Me.Separator14 = New Elegant.Ui.Separator
        Me.Button8 = New Elegant.Ui.Button
        Me.ribTabPageProject = New Elegant.Ui.TabPage
        Me.ribFileNewProject = New Elegant.Ui.Button
        Me.C1CommandLink101 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink102 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink103 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink104 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink105 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink106 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink107 = New C1.Win.C1Command.C1CommandLink
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.StatusBarPanelMousePos = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanelObjSize = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanelLink = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarProject = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPageFilename = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPagename = New System.Windows.Forms.StatusBarPanel
        Me.C1CommandLink126 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink125 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink128 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink116 = New C1.Win.C1Command.C1CommandLink
        Me.ImageListToolbar = New System.Windows.Forms.ImageList(Me.components)
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.formFrameSkinner = New Elegant.Ui.FormFrameSkinner
        Me.ribNavBarObjets = New Elegant.Ui.GroupedNavigationBar
        Me.NavigationBarGroupCommon = New Elegant.Ui.NavigationBarGroup
        Me.NavigationBarGroupItemsContainerCommon = New Elegant.Ui.NavigationBarGroupItemsContainer
        Me.ribObjPage = New Elegant.Ui.NavigationBarItem
        Me.ribObjText = New Elegant.Ui.NavigationBarItem
        Me.ribObjImage = New Elegant.Ui.NavigationBarItem
        Me.ribObjButton = New Elegant.Ui.NavigationBarItem
        Me.ribObjMenu = New Elegant.Ui.NavigationBarItem
        Me.ribObjNavBar = New Elegant.Ui.NavigationBarItem
        Me.NavigationBarGroupLayout = New Elegant.Ui.NavigationBarGroup
        Me.NavigationBarGroupItemsContainerLayout = New Elegant.Ui.NavigationBarGroupItemsContainer
        Me.ribObjPanel = New Elegant.Ui.NavigationBarItem
        Me.ribObjBox = New Elegant.Ui.NavigationBarItem
        Me.ribObjLine = New Elegant.Ui.NavigationBarItem
        Me.ribObjIFrame = New Elegant.Ui.NavigationBarItem
        Me.ribObjAccordion = New Elegant.Ui.NavigationBarItem
        Me.ribObjTabCtl = New Elegant.Ui.NavigationBarItem
        Me.ribObjLabel = New Elegant.Ui.NavigationBarItem
        Me.ribObjPopup = New Elegant.Ui.NavigationBarItem
        Me.ribObjListView = New Elegant.Ui.NavigationBarItem
        Me.ribObjHeader = New Elegant.Ui.NavigationBarItem
        Me.ribObjFooter = New Elegant.Ui.NavigationBarItem
        Me.NavigationBarGroupSocial = New Elegant.Ui.NavigationBarGroup
        Me.NavigationBarGroupItemsContainerSocial = New Elegant.Ui.NavigationBarGroupItemsContainer
        Me.ribObjSocial = New Elegant.Ui.NavigationBarItem
        Me.ribObjBlog = New Elegant.Ui.NavigationBarItem
        Me.ribObjCalendar = New Elegant.Ui.NavigationBarItem
        Me.ribObjRSS = New Elegant.Ui.NavigationBarItem
        Me.ribObjMessage = New Elegant.Ui.NavigationBarItem
        Me.NavigationBarGroupMultimedia = New Elegant.Ui.NavigationBarGroup
        Me.NavigationBarGroupItemsContainerMultimedia = New Elegant.Ui.NavigationBarGroupItemsContainer
        Me.ribObjGallery = New Elegant.Ui.NavigationBarItem
        Me.ribObjVideo = New Elegant.Ui.NavigationBarItem
        Me.ribObjSound = New Elegant.Ui.NavigationBarItem
        Me.ribObjFlash = New Elegant.Ui.NavigationBarItem
        Me.ribObjGoogleMap = New Elegant.Ui.NavigationBarItem
        Me.NavigationBarGroupData = New Elegant.Ui.NavigationBarGroup
        Me.NavigationBarGroupItemsContainerData = New Elegant.Ui.NavigationBarGroupItemsContainer
        Me.ribObjPaypal = New Elegant.Ui.NavigationBarItem
        Me.ribObjWeb = New Elegant.Ui.NavigationBarItem
        Me.ribObjGoogleTranslate = New Elegant.Ui.NavigationBarItem
        Me.ribObjForm = New Elegant.Ui.NavigationBarItem
        Me.ribObjFormField = New Elegant.Ui.NavigationBarItem
        Me.ribObjCounter = New Elegant.Ui.NavigationBarItem
        Me.ImageListBrowsers = New System.Windows.Forms.ImageList(Me.components)
        Me.NavigationBarGroupItemsContainer7 = New Elegant.Ui.NavigationBarGroupItemsContainer
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Button28 = New Elegant.Ui.Button
        Me.Button27 = New Elegant.Ui.Button
        Me.Button26 = New Elegant.Ui.Button
        Me.DropDown6 = New Elegant.Ui.DropDown
        Me.PopupMenu10 = New Elegant.Ui.PopupMenu(Me.components)
        Me.Button25 = New Elegant.Ui.Button
        Me.Panel3 = New Elegant.Ui.Panel
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.ContextMenuExtenderProvider1 = New Elegant.Ui.ContextMenuExtenderProvider(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Dim ThemeSelector1 As Elegant.Ui.ThemeSelector = New Elegant.Ui.ThemeSelector(Me.components)
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.C1CmdHolder, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ribFormApp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BackstageView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ribFileOpen.SuspendLayout()
        CType(Me.ribTabControlOpen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ribTabPageRecent.SuspendLayout()
        Me.ribTabPageBrowse.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.accueilTab, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.accueilTab.SuspendLayout()
        CType(Me.RibbonGroup3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RibbonGroup3.SuspendLayout()
        CType(Me.fontRbnGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fontRbnGroup.SuspendLayout()
        CType(Me.RibbonGroup23, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RibbonGroup23.SuspendLayout()
        CType(Me.ribBulletGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ribBulletGroup.SuspendLayout()
        CType(Me.RibbonGroup33, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RibbonGroup33.SuspendLayout()
        CType(Me.RibbonGroupDimensionsAuto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RibbonGroupDimensionsAuto.SuspendLayout()
        CType(Me.RibbonGroupDimensions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RibbonGroupDimensions.SuspendLayout()
        Me.Panel7.SuspendLayout()
        CType(Me.ribHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ribWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RibbonGroupParentAlignment, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RibbonGroupParentAlignment.SuspendLayout()
        CType(Me.RibbonGroupContentAlignment, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RibbonGroupContentAlignment.SuspendLayout()
        CType(Me.RibbonGroupRelativeAlignment, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RibbonGroupRelativeAlignment.SuspendLayout()
        Me.Panel8.SuspendLayout()
        CType(Me.RibbonGroupDocking, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RibbonGroupDocking.SuspendLayout()
        CType(Me.RibbonGroupMargin, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RibbonGroupMargin.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.ribMarginLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ribMarginRight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ribMarginBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ribMarginTop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RibbonGroupPadding, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RibbonGroupPadding.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.ribPaddingLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ribPaddingRight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ribPaddingBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ribPaddingTop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RibbonGroup32, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RibbonGroup32.SuspendLayout()
        CType(Me.GallerySelectPage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GallerySelectPage.Popup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.projectTab, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.projectTab.SuspendLayout()
        CType(Me.ribBrowserAlignGrp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ribBrowserAlignGrp.SuspendLayout()
        CType(Me.RibbonGroup16, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RibbonGroup16.SuspendLayout()
        CType(Me.RibbonGroup18, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RibbonGroup18.SuspendLayout()
        CType(Me.RibbonGroup17, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RibbonGroup17.SuspendLayout()
        CType(Me.RibbonGroup21, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RibbonGroup21.SuspendLayout()
        CType(Me.pageTab, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pageTab.SuspendLayout()
        CType(Me.RibbonGroup35, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RibbonGroup35.SuspendLayout()
        CType(Me.RibbonGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RibbonGroup2.SuspendLayout()
        CType(Me.RibbonGroup31, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RibbonGroup31.SuspendLayout()
        CType(Me.GalleryPalette, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GalleryPalette.Popup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.insertionTab, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.insertionTab.SuspendLayout()
        CType(Me.RibbonGroup25, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RibbonGroup25.SuspendLayout()
        CType(Me.GalleryElements, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GalleryElements.Popup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RibbonGroup37, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RibbonGroup37.SuspendLayout()
        CType(Me.GalleryImages, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GalleryImages.Popup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GalleryVideos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GalleryVideos.Popup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GallerySounds, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GallerySounds.Popup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GalleryFlashs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GalleryFlashs.Popup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.selectTab, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.selectTab.SuspendLayout()
        CType(Me.RibbonGroup15, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RibbonGroup15.SuspendLayout()
        CType(Me.RibbonGroup8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RibbonGroup8.SuspendLayout()
        CType(Me.RibGroupes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RibGroupes.SuspendLayout()
        CType(Me.PopupMenu1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RibbonGroup7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RibbonGroup7.SuspendLayout()
        CType(Me.PopupMenu6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.formatTab, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.formatTab.SuspendLayout()
        CType(Me.RibbonGroup12, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RibbonGroup12.SuspendLayout()
        CType(Me.RibbonGroup14, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RibbonGroup14.SuspendLayout()
        CType(Me.RibbonGroup13, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RibbonGroup13.SuspendLayout()
        CType(Me.RibbonGroup9, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RibbonGroup9.SuspendLayout()
        CType(Me.RibbonGroup11, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RibbonGroup11.SuspendLayout()
        CType(Me.webTab, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.webTab.SuspendLayout()
        CType(Me.browserGrp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.browserGrp.SuspendLayout()
        CType(Me.PopupMenu5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RibbonGroup24, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RibbonGroup24.SuspendLayout()
        CType(Me.RibbonGroup4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RibbonGroup4.SuspendLayout()
        CType(Me.RibbonGroup5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RibbonGroup5.SuspendLayout()
        CType(Me.RibbonGroup34, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RibbonGroup34.SuspendLayout()
        CType(Me.toolTab, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.toolTab.SuspendLayout()
        CType(Me.RibbonGroup20, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RibbonGroup20.SuspendLayout()
        CType(Me.ribDruide, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ribDruide.SuspendLayout()
        CType(Me.PopupMenu3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PopupMenu4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ribGridPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ribGridPanel.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.RibbonGroup27, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RibbonGroup27.SuspendLayout()
        CType(Me.RibbonGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RibbonGroup1.SuspendLayout()
        CType(Me.helpTab, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.helpTab.SuspendLayout()
        CType(Me.RibbonGroup29, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RibbonGroup29.SuspendLayout()
        CType(Me.RibbonGroup28, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RibbonGroup28.SuspendLayout()
        CType(Me.ApplicationMenu1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ApplicationMenuRightPanePopupMenu1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ribTabPageProject.SuspendLayout()
        CType(Me.StatusBarPanelMousePos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanelObjSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanelLink, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarProject, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPageFilename, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPagename, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ribNavBarObjets, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NavigationBarGroupItemsContainerCommon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.NavigationBarGroupItemsContainerCommon.SuspendLayout()
        CType(Me.NavigationBarGroupItemsContainerLayout, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.NavigationBarGroupItemsContainerLayout.SuspendLayout()
        CType(Me.NavigationBarGroupItemsContainerSocial, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
        Me.InitializeComponentPart5()
        Me.InitializeComponentPart6()
        Me.InitializeComponentPart7()
    End Sub
End Class
