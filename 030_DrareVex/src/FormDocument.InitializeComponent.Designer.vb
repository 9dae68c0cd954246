Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Public Class FormDocument
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormDocument))
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.C1CmdHolder = New C1.Win.C1Command.C1CommandHolder
        Me.C1MnuFile = New C1.Win.C1Command.C1CommandMenu
        Me.C1CommandLink2 = New C1.Win.C1Command.C1CommandLink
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
        Me.C1CommandLink21 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdDistributeProject = New C1.Win.C1Command.C1Command
        Me.C1CommandLink22 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdPrint = New C1.Win.C1Command.C1Command
        Me.C1CommandLink23 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdPreferences = New C1.Win.C1Command.C1Command
        Me.C1CommandLink24 = New C1.Win.C1Command.C1CommandLink
        Me.C1LinkRecent = New C1.Win.C1Command.C1CommandLink
        Me.C1SubRecent = New C1.Win.C1Command.C1CommandMenu
        Me.C1CommandLink27 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdExit = New C1.Win.C1Command.C1Command
        Me.C1CmdNewProject = New C1.Win.C1Command.C1Command
        Me.C1CmdNewPage = New C1.Win.C1Command.C1Command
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
        Me.C1CommandLink33 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdLink = New C1.Win.C1Command.C1Command
        Me.C1CommandLink35 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdProperties = New C1.Win.C1Command.C1Command
        Me.C1MnuView = New C1.Win.C1Command.C1CommandMenu
        Me.C1CommandLink6 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink36 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink37 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink38 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdOutline = New C1.Win.C1Command.C1Command
        Me.C1CommandLink39 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdShowGrid = New C1.Win.C1Command.C1Command
        Me.C1CommandLink40 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdActivateGrid = New C1.Win.C1Command.C1Command
        Me.C1CommandLink41 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdRefresh = New C1.Win.C1Command.C1Command
        Me.C1MnuInsert = New C1.Win.C1Command.C1CommandMenu
        Me.C1CommandLink43 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdText = New C1.Win.C1Command.C1Command
        Me.C1CommandLink42 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdImage = New C1.Win.C1Command.C1Command
        Me.C1CommandLink8 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdButton = New C1.Win.C1Command.C1Command
        Me.C1CommandLink46 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdFlash = New C1.Win.C1Command.C1Command
        Me.C1CommandLink1 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdMenu = New C1.Win.C1Command.C1Command
        Me.C1CommandLink44 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdAnim = New C1.Win.C1Command.C1Command
        Me.C1CommandLink45 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdSound = New C1.Win.C1Command.C1Command
        Me.C1CommandLink11 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdMessage = New C1.Win.C1Command.C1Command
        Me.C1CommandLink50 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdPassword = New C1.Win.C1Command.C1Command
        Me.C1CommandLink48 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdForm = New C1.Win.C1Command.C1Command
        Me.C1CommandLink49 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdFormField = New C1.Win.C1Command.C1Command
        Me.C1CommandLink13 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdMetaPage = New C1.Win.C1Command.C1Command
        Me.C1CommandLink12 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdMetaProject = New C1.Win.C1Command.C1Command
        Me.C1CommandLink47 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdCounter = New C1.Win.C1Command.C1Command
        Me.C1CommandLink51 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdEstat = New C1.Win.C1Command.C1Command
        Me.C1CommandLink9 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdGroup = New C1.Win.C1Command.C1Command
        Me.C1MnuFormat = New C1.Win.C1Command.C1CommandMenu
        Me.C1CommandLink10 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdToFront = New C1.Win.C1Command.C1Command
        Me.C1CommandLink52 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdToBack = New C1.Win.C1Command.C1Command
        Me.C1CommandLink53 = New C1.Win.C1Command.C1CommandLink
        Me.C1SubAlign = New C1.Win.C1Command.C1CommandMenu
        Me.C1CommandLink54 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdAlignTop = New C1.Win.C1Command.C1Command
        Me.C1CommandLink55 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdAlignBottom = New C1.Win.C1Command.C1Command
        Me.C1CommandLink56 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdAlignLeft = New C1.Win.C1Command.C1Command
        Me.C1CommandLink57 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdAlignRight = New C1.Win.C1Command.C1Command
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
        Me.C1CommandLink69 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink71 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink72 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink73 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink74 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink75 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink76 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink77 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink78 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdNoop = New C1.Win.C1Command.C1Command
        Me.C1ContextMenuDoc = New C1.Win.C1Command.C1ContextMenu
        Me.C1CommandLink136 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink34 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdFollowLink = New C1.Win.C1Command.C1Command
        Me.C1CommandLink140 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink143 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink144 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink141 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink106 = New C1.Win.C1Command.C1CommandLink
        Me.C1SubAddParent = New C1.Win.C1Command.C1CommandMenu
        Me.C1CommandLink105 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink7 = New C1.Win.C1Command.C1CommandLink
        Me.C1SubAddGroup = New C1.Win.C1Command.C1CommandMenu
        Me.C1CommandLink3 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink15 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdRemoveGroup = New C1.Win.C1Command.C1Command
        Me.C1CommandLink5 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdRemoveFromGroup = New C1.Win.C1Command.C1Command
        Me.C1CommandLink25 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdGroupSelectAll = New C1.Win.C1Command.C1Command
        Me.C1CommandLink137 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink138 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink145 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink146 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink28 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdRefreshObjects = New C1.Win.C1Command.C1Command
        Me.C1CmdNewGroup = New C1.Win.C1Command.C1Command
        Me.C1CmdUpgrade = New C1.Win.C1Command.C1Command
        Me.C1CmdTxtBold = New C1.Win.C1Command.C1Command
        Me.C1CmdTxtItalic = New C1.Win.C1Command.C1Command
        Me.C1CmdTxtUnderline = New C1.Win.C1Command.C1Command
        Me.C1CmdTxtBullet = New C1.Win.C1Command.C1Command
        Me.C1CmdTxtBulletNum = New C1.Win.C1Command.C1Command
        Me.C1CmdTxtLeftJusti = New C1.Win.C1Command.C1Command
        Me.C1CmdTxtCentered = New C1.Win.C1Command.C1Command
        Me.C1CmdTxtRightJusti = New C1.Win.C1Command.C1Command
        Me.C1CmdTxtIndentLeft = New C1.Win.C1Command.C1Command
        Me.C1CmdTxtIndentRight = New C1.Win.C1Command.C1Command
        Me.C1CmdTxtJustified = New C1.Win.C1Command.C1Command
        Me.C1ContextMenuTexte = New C1.Win.C1Command.C1ContextMenu
        Me.C1CommandLink99 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink81 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink82 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink83 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink84 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink85 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink86 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink87 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink88 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink89 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink90 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink91 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink97 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink92 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink93 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink94 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink98 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink95 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink103 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdNextLink = New C1.Win.C1Command.C1Command
        Me.C1CommandLink96 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink104 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdResetText = New C1.Win.C1Command.C1Command
        Me.C1CmdGalerie = New C1.Win.C1Command.C1Command
        Me.C1CmdBlogCalendar = New C1.Win.C1Command.C1Command
        Me.C1CmdRSS = New C1.Win.C1Command.C1Command
        Me.C1MnuBlogue = New C1.Win.C1Command.C1CommandMenu
        Me.C1CommandLink100 = New C1.Win.C1Command.C1CommandLink
        Me.C1SubCreateBlog = New C1.Win.C1Command.C1CommandMenu
        Me.C1CommandLink101 = New C1.Win.C1Command.C1CommandLink
        Me.C1SubInsertArticle = New C1.Win.C1Command.C1CommandMenu
        Me.C1CommandLink102 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdFLV = New C1.Win.C1Command.C1Command
        Me.C1CmdAddCreatePanel = New C1.Win.C1Command.C1Command
        Me.ImageIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.panelPlay = New System.Windows.Forms.Panel
        CType(Me.C1CmdHolder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ImageList
        '
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList.Images.SetKeyName(0, "")
        '
        'C1CmdHolder
        '
        Me.C1CmdHolder.Commands.Add(Me.C1MnuFile)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdNewProject)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdNewPage)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdOpen)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdClose)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdSave)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdSaveAs)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdProjectProp)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdDistributeProject)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdPrint)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdPreferences)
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
        Me.C1CmdHolder.Commands.Add(Me.C1ContextMenuDoc)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdRemoveFromGroup)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdNewGroup)
        Me.C1CmdHolder.Commands.Add(Me.C1SubAddGroup)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdGroup)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdMessage)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdMetaProject)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdMetaPage)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdRemoveGroup)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdGroupSelectAll)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdRefreshObjects)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdFollowLink)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdUpgrade)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdTxtBold)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdTxtItalic)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdTxtUnderline)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdTxtBullet)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdTxtBulletNum)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdTxtLeftJusti)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdTxtCentered)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdTxtRightJusti)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdTxtIndentLeft)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdTxtIndentRight)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdTxtJustified)
        Me.C1CmdHolder.Commands.Add(Me.C1ContextMenuTexte)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdGalerie)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdBlogCalendar)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdRSS)
        Me.C1CmdHolder.Commands.Add(Me.C1MnuBlogue)
        Me.C1CmdHolder.Commands.Add(Me.C1SubCreateBlog)
        Me.C1CmdHolder.Commands.Add(Me.C1SubInsertArticle)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdNextLink)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdFLV)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdResetText)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdAddCreatePanel)
        Me.C1CmdHolder.Commands.Add(Me.C1SubAddParent)
        Me.C1CmdHolder.ImageList = Me.ImageIcons
        Me.C1CmdHolder.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1CmdHolder.Owner = Me
        Me.C1CmdHolder.SmoothImages = False
        Me.C1CmdHolder.UIStrings.Content = CType(resources.GetObject("C1CmdHolder.UIStrings.Content"), String())
        '
        'C1MnuFile
        '
        resources.ApplyResources(Me.C1MnuFile, "C1MnuFile")
        Me.C1MnuFile.CommandLinks.Add(Me.C1CommandLink2)
        Me.C1MnuFile.CommandLinks.Add(Me.C1CommandLink16)
        Me.C1MnuFile.CommandLinks.Add(Me.C1CommandLink17)
        Me.C1MnuFile.CommandLinks.Add(Me.C1CommandLink18)
        Me.C1MnuFile.CommandLinks.Add(Me.C1CommandLink19)
        Me.C1MnuFile.CommandLinks.Add(Me.C1CommandLink20)
        Me.C1MnuFile.CommandLinks.Add(Me.C1CommandLink21)
        Me.C1MnuFile.CommandLinks.Add(Me.C1CommandLink22)
        Me.C1MnuFile.CommandLinks.Add(Me.C1CommandLink23)
        Me.C1MnuFile.CommandLinks.Add(Me.C1CommandLink24)
        Me.C1MnuFile.CommandLinks.Add(Me.C1LinkRecent)
        Me.C1MnuFile.CommandLinks.Add(Me.C1CommandLink27)
        Me.C1MnuFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.C1MnuFile.ImageIndex = 48
        Me.C1MnuFile.Name = "C1MnuFile"
        '
        'C1CommandLink2
        '
        resources.ApplyResources(Me.C1CommandLink2, "C1CommandLink2")
        '
        'C1CommandLink16
        '
        Me.C1CommandLink16.Command = Me.C1CmdOpen
        resources.ApplyResources(Me.C1CommandLink16, "C1CommandLink16")
        '
        'C1CmdOpen
        '
        resources.ApplyResources(Me.C1CmdOpen, "C1CmdOpen")
        Me.C1CmdOpen.ImageIndex = 11
        Me.C1CmdOpen.Name = "C1CmdOpen"
        '
        'C1CommandLink17
        '
        Me.C1CommandLink17.Command = Me.C1CmdClose
        resources.ApplyResources(Me.C1CommandLink17, "C1CommandLink17")
        '
        'C1CmdClose
        '
        resources.ApplyResources(Me.C1CmdClose, "C1CmdClose")
        Me.C1CmdClose.Name = "C1CmdClose"
        '
        'C1CommandLink18
        '
        Me.C1CommandLink18.Command = Me.C1CmdSave
        Me.C1CommandLink18.Delimiter = True
        resources.ApplyResources(Me.C1CommandLink18, "C1CommandLink18")
        '
        'C1CmdSave
        '
        resources.ApplyResources(Me.C1CmdSave, "C1CmdSave")
        Me.C1CmdSave.ImageIndex = 12
        Me.C1CmdSave.Name = "C1CmdSave"
        '
        'C1CommandLink19
        '
        Me.C1CommandLink19.Command = Me.C1CmdSaveAs
        resources.ApplyResources(Me.C1CommandLink19, "C1CommandLink19")
        '
        'C1CmdSaveAs
        '
        resources.ApplyResources(Me.C1CmdSaveAs, "C1CmdSaveAs")
        Me.C1CmdSaveAs.Name = "C1CmdSaveAs"
        '
        'C1CommandLink20
        '
        Me.C1CommandLink20.Command = Me.C1CmdProjectProp
        Me.C1CommandLink20.Delimiter = True
        resources.ApplyResources(Me.C1CommandLink20, "C1CommandLink20")
        '
        'C1CmdProjectProp
        '
        resources.ApplyResources(Me.C1CmdProjectProp, "C1CmdProjectProp")
        Me.C1CmdProjectProp.Name = "C1CmdProjectProp"
        '
        'C1CommandLink21
        '
        Me.C1CommandLink21.Command = Me.C1CmdDistributeProject
        resources.ApplyResources(Me.C1CommandLink21, "C1CommandLink21")
        '
        'C1CmdDistributeProject
        '
        resources.ApplyResources(Me.C1CmdDistributeProject, "C1CmdDistributeProject")
        Me.C1CmdDistributeProject.ImageIndex = 23
        Me.C1CmdDistributeProject.Name = "C1CmdDistributeProject"
        '
        'C1CommandLink22
        '
        Me.C1CommandLink22.Command = Me.C1CmdPrint
        Me.C1CommandLink22.Delimiter = True
        resources.ApplyResources(Me.C1CommandLink22, "C1CommandLink22")
        '
        'C1CmdPrint
        '
        resources.ApplyResources(Me.C1CmdPrint, "C1CmdPrint")
        Me.C1CmdPrint.ImageIndex = 9
        Me.C1CmdPrint.Name = "C1CmdPrint"
        '
        'C1CommandLink23
        '
        Me.C1CommandLink23.Command = Me.C1CmdPreferences
        Me.C1CommandLink23.Delimiter = True
        resources.ApplyResources(Me.C1CommandLink23, "C1CommandLink23")
        '
        'C1CmdPreferences
        '
        resources.ApplyResources(Me.C1CmdPreferences, "C1CmdPreferences")
        Me.C1CmdPreferences.Name = "C1CmdPreferences"
        '
        'C1CommandLink24
        '
        resources.ApplyResources(Me.C1CommandLink24, "C1CommandLink24")
        '
        'C1LinkRecent
        '
        Me.C1LinkRecent.Command = Me.C1SubRecent
        Me.C1LinkRecent.Delimiter = True
        resources.ApplyResources(Me.C1LinkRecent, "C1LinkRecent")
        '
        'C1SubRecent
        '
        resources.ApplyResources(Me.C1SubRecent, "C1SubRecent")
        Me.C1SubRecent.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.C1SubRecent.Name = "C1SubRecent"
        '
        'C1CommandLink27
        '
        Me.C1CommandLink27.Command = Me.C1CmdExit
        Me.C1CommandLink27.Delimiter = True
        resources.ApplyResources(Me.C1CommandLink27, "C1CommandLink27")
        '
        'C1CmdExit
        '
        resources.ApplyResources(Me.C1CmdExit, "C1CmdExit")
        Me.C1CmdExit.Name = "C1CmdExit"
        '
        'C1CmdNewProject
        '
        resources.ApplyResources(Me.C1CmdNewProject, "C1CmdNewProject")
        Me.C1CmdNewProject.Name = "C1CmdNewProject"
        '
        'C1CmdNewPage
        '
        resources.ApplyResources(Me.C1CmdNewPage, "C1CmdNewPage")
        Me.C1CmdNewPage.Name = "C1CmdNewPage"
        '
        'C1MnuEdit
        '
        resources.ApplyResources(Me.C1MnuEdit, "C1MnuEdit")
        Me.C1MnuEdit.CommandLinks.Add(Me.C1CommandLink4)
        Me.C1MnuEdit.CommandLinks.Add(Me.C1CommandLink26)
        Me.C1MnuEdit.CommandLinks.Add(Me.C1CommandLink29)
        Me.C1MnuEdit.CommandLinks.Add(Me.C1CommandLink30)
        Me.C1MnuEdit.CommandLinks.Add(Me.C1CommandLink31)
        Me.C1MnuEdit.CommandLinks.Add(Me.C1CommandLink32)
        Me.C1MnuEdit.CommandLinks.Add(Me.C1CommandLink33)
        Me.C1MnuEdit.CommandLinks.Add(Me.C1CommandLink35)
        Me.C1MnuEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.C1MnuEdit.Name = "C1MnuEdit"
        '
        'C1CommandLink4
        '
        Me.C1CommandLink4.Command = Me.C1CmdUndo
        resources.ApplyResources(Me.C1CommandLink4, "C1CommandLink4")
        '
        'C1CmdUndo
        '
        resources.ApplyResources(Me.C1CmdUndo, "C1CmdUndo")
        Me.C1CmdUndo.ImageIndex = 3
        Me.C1CmdUndo.Name = "C1CmdUndo"
        '
        'C1CommandLink26
        '
        Me.C1CommandLink26.Command = Me.C1CmdCut
        Me.C1CommandLink26.Delimiter = True
        resources.ApplyResources(Me.C1CommandLink26, "C1CommandLink26")
        '
        'C1CmdCut
        '
        resources.ApplyResources(Me.C1CmdCut, "C1CmdCut")
        Me.C1CmdCut.ImageIndex = 4
        Me.C1CmdCut.Name = "C1CmdCut"
        '
        'C1CommandLink29
        '
        Me.C1CommandLink29.Command = Me.C1CmdCopy
        resources.ApplyResources(Me.C1CommandLink29, "C1CommandLink29")
        '
        'C1CmdCopy
        '
        resources.ApplyResources(Me.C1CmdCopy, "C1CmdCopy")
        Me.C1CmdCopy.ImageIndex = 5
        Me.C1CmdCopy.Name = "C1CmdCopy"
        '
        'C1CommandLink30
        '
        Me.C1CommandLink30.Command = Me.C1CmdPaste
        resources.ApplyResources(Me.C1CommandLink30, "C1CommandLink30")
        '
        'C1CmdPaste
        '
        resources.ApplyResources(Me.C1CmdPaste, "C1CmdPaste")
        Me.C1CmdPaste.ImageIndex = 6
        Me.C1CmdPaste.Name = "C1CmdPaste"
        '
        'C1CommandLink31
        '
        Me.C1CommandLink31.Command = Me.C1CmdDelete
        resources.ApplyResources(Me.C1CommandLink31, "C1CommandLink31")
        '
        'C1CmdDelete
        '
        resources.ApplyResources(Me.C1CmdDelete, "C1CmdDelete")
        Me.C1CmdDelete.ImageIndex = 7
        Me.C1CmdDelete.Name = "C1CmdDelete"
        '
        'C1CommandLink32
        '
        Me.C1CommandLink32.Command = Me.C1CmdSelectAll
        Me.C1CommandLink32.Delimiter = True
        resources.ApplyResources(Me.C1CommandLink32, "C1CommandLink32")
        '
        'C1CmdSelectAll
        '
        resources.ApplyResources(Me.C1CmdSelectAll, "C1CmdSelectAll")
        Me.C1CmdSelectAll.Name = "C1CmdSelectAll"
        '
        'C1CommandLink33
        '
        Me.C1CommandLink33.Command = Me.C1CmdLink
        Me.C1CommandLink33.Delimiter = True
        resources.ApplyResources(Me.C1CommandLink33, "C1CommandLink33")
        '
        'C1CmdLink
        '
        resources.ApplyResources(Me.C1CmdLink, "C1CmdLink")
        Me.C1CmdLink.ImageIndex = 8
        Me.C1CmdLink.Name = "C1CmdLink"
        '
        'C1CommandLink35
        '
        Me.C1CommandLink35.Command = Me.C1CmdProperties
        resources.ApplyResources(Me.C1CommandLink35, "C1CommandLink35")
        '
        'C1CmdProperties
        '
        resources.ApplyResources(Me.C1CmdProperties, "C1CmdProperties")
        Me.C1CmdProperties.ImageIndex = 2
        Me.C1CmdProperties.Name = "C1CmdProperties"
        '
        'C1MnuView
        '
        resources.ApplyResources(Me.C1MnuView, "C1MnuView")
        Me.C1MnuView.CommandLinks.Add(Me.C1CommandLink6)
        Me.C1MnuView.CommandLinks.Add(Me.C1CommandLink36)
        Me.C1MnuView.CommandLinks.Add(Me.C1CommandLink37)
        Me.C1MnuView.CommandLinks.Add(Me.C1CommandLink38)
        Me.C1MnuView.CommandLinks.Add(Me.C1CommandLink39)
        Me.C1MnuView.CommandLinks.Add(Me.C1CommandLink40)
        Me.C1MnuView.CommandLinks.Add(Me.C1CommandLink41)
        Me.C1MnuView.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.C1MnuView.Name = "C1MnuView"
        '
        'C1CommandLink38
        '
        Me.C1CommandLink38.Command = Me.C1CmdOutline
        Me.C1CommandLink38.Delimiter = True
        resources.ApplyResources(Me.C1CommandLink38, "C1CommandLink38")
        '
        'C1CmdOutline
        '
        resources.ApplyResources(Me.C1CmdOutline, "C1CmdOutline")
        Me.C1CmdOutline.CheckAutoToggle = True
        Me.C1CmdOutline.Name = "C1CmdOutline"
        '
        'C1CommandLink39
        '
        Me.C1CommandLink39.Command = Me.C1CmdShowGrid
        Me.C1CommandLink39.Delimiter = True
        resources.ApplyResources(Me.C1CommandLink39, "C1CommandLink39")
        '
        'C1CmdShowGrid
        '
        resources.ApplyResources(Me.C1CmdShowGrid, "C1CmdShowGrid")
        Me.C1CmdShowGrid.CheckAutoToggle = True
        Me.C1CmdShowGrid.Name = "C1CmdShowGrid"
        '
        'C1CommandLink40
        '
        Me.C1CommandLink40.Command = Me.C1CmdActivateGrid
        resources.ApplyResources(Me.C1CommandLink40, "C1CommandLink40")
        '
        'C1CmdActivateGrid
        '
        resources.ApplyResources(Me.C1CmdActivateGrid, "C1CmdActivateGrid")
        Me.C1CmdActivateGrid.CheckAutoToggle = True
        Me.C1CmdActivateGrid.Name = "C1CmdActivateGrid"
        '
        'C1CommandLink41
        '
        Me.C1CommandLink41.Command = Me.C1CmdRefresh
        Me.C1CommandLink41.Delimiter = True
        resources.ApplyResources(Me.C1CommandLink41, "C1CommandLink41")
        '
        'C1CmdRefresh
        '
        resources.ApplyResources(Me.C1CmdRefresh, "C1CmdRefresh")
        Me.C1CmdRefresh.ImageIndex = 10
        Me.C1CmdRefresh.Name = "C1CmdRefresh"
        '
        'C1MnuInsert
        '
        resources.ApplyResources(Me.C1MnuInsert, "C1MnuInsert")
        Me.C1MnuInsert.CommandLinks.Add(Me.C1CommandLink43)
        Me.C1MnuInsert.CommandLinks.Add(Me.C1CommandLink42)
        Me.C1MnuInsert.CommandLinks.Add(Me.C1CommandLink8)
        Me.C1MnuInsert.CommandLinks.Add(Me.C1CommandLink46)
        Me.C1MnuInsert.CommandLinks.Add(Me.C1CommandLink1)
        Me.C1MnuInsert.CommandLinks.Add(Me.C1CommandLink44)
        Me.C1MnuInsert.CommandLinks.Add(Me.C1CommandLink45)
        Me.C1MnuInsert.CommandLinks.Add(Me.C1CommandLink11)
        Me.C1MnuInsert.CommandLinks.Add(Me.C1CommandLink50)
        Me.C1MnuInsert.CommandLinks.Add(Me.C1CommandLink48)
        Me.C1MnuInsert.CommandLinks.Add(Me.C1CommandLink49)
        Me.C1MnuInsert.CommandLinks.Add(Me.C1CommandLink13)
        Me.C1MnuInsert.CommandLinks.Add(Me.C1CommandLink12)
        Me.C1MnuInsert.CommandLinks.Add(Me.C1CommandLink47)
        Me.C1MnuInsert.CommandLinks.Add(Me.C1CommandLink51)
        Me.C1MnuInsert.CommandLinks.Add(Me.C1CommandLink9)
        Me.C1MnuInsert.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.C1MnuInsert.Name = "C1MnuInsert"
        '
        'C1CommandLink43
        '
        Me.C1CommandLink43.Command = Me.C1CmdText
        resources.ApplyResources(Me.C1CommandLink43, "C1CommandLink43")
        '
        'C1CmdText
        '
        resources.ApplyResources(Me.C1CmdText, "C1CmdText")
        Me.C1CmdText.ImageIndex = 15
        Me.C1CmdText.Name = "C1CmdText"
        '
        'C1CommandLink42
        '
        Me.C1CommandLink42.Command = Me.C1CmdImage
        resources.ApplyResources(Me.C1CommandLink42, "C1CommandLink42")
        '
        'C1CmdImage
        '
        resources.ApplyResources(Me.C1CmdImage, "C1CmdImage")
        Me.C1CmdImage.ImageIndex = 14
        Me.C1CmdImage.Name = "C1CmdImage"
        '
        'C1CommandLink8
        '
        Me.C1CommandLink8.Command = Me.C1CmdButton
        resources.ApplyResources(Me.C1CommandLink8, "C1CommandLink8")
        '
        'C1CmdButton
        '
        resources.ApplyResources(Me.C1CmdButton, "C1CmdButton")
        Me.C1CmdButton.ImageIndex = 13
        Me.C1CmdButton.Name = "C1CmdButton"
        '
        'C1CommandLink46
        '
        Me.C1CommandLink46.Command = Me.C1CmdFlash
        resources.ApplyResources(Me.C1CommandLink46, "C1CommandLink46")
        '
        'C1CmdFlash
        '
        resources.ApplyResources(Me.C1CmdFlash, "C1CmdFlash")
        Me.C1CmdFlash.ImageIndex = 24
        Me.C1CmdFlash.Name = "C1CmdFlash"
        '
        'C1CommandLink1
        '
        Me.C1CommandLink1.Command = Me.C1CmdMenu
        resources.ApplyResources(Me.C1CommandLink1, "C1CommandLink1")
        '
        'C1CmdMenu
        '
        resources.ApplyResources(Me.C1CmdMenu, "C1CmdMenu")
        Me.C1CmdMenu.ImageIndex = 31
        Me.C1CmdMenu.Name = "C1CmdMenu"
        '
        'C1CommandLink44
        '
        Me.C1CommandLink44.Command = Me.C1CmdAnim
        resources.ApplyResources(Me.C1CommandLink44, "C1CommandLink44")
        '
        'C1CmdAnim
        '
        resources.ApplyResources(Me.C1CmdAnim, "C1CmdAnim")
        Me.C1CmdAnim.ImageIndex = 16
        Me.C1CmdAnim.Name = "C1CmdAnim"
        '
        'C1CommandLink45
        '
        Me.C1CommandLink45.Command = Me.C1CmdSound
        resources.ApplyResources(Me.C1CommandLink45, "C1CommandLink45")
        '
        'C1CmdSound
        '
        resources.ApplyResources(Me.C1CmdSound, "C1CmdSound")
        Me.C1CmdSound.ImageIndex = 17
        Me.C1CmdSound.Name = "C1CmdSound"
        '
        'C1CommandLink11
        '
        Me.C1CommandLink11.Command = Me.C1CmdMessage
        resources.ApplyResources(Me.C1CommandLink11, "C1CommandLink11")
        '
        'C1CmdMessage
        '
        resources.ApplyResources(Me.C1CmdMessage, "C1CmdMessage")
        Me.C1CmdMessage.ImageIndex = 30
        Me.C1CmdMessage.Name = "C1CmdMessage"
        '
        'C1CommandLink50
        '
        Me.C1CommandLink50.Command = Me.C1CmdPassword
        Me.C1CommandLink50.Delimiter = True
        resources.ApplyResources(Me.C1CommandLink50, "C1CommandLink50")
        '
        'C1CmdPassword
        '
        resources.ApplyResources(Me.C1CmdPassword, "C1CmdPassword")
        Me.C1CmdPassword.ImageIndex = 26
        Me.C1CmdPassword.Name = "C1CmdPassword"
        '
        'C1CommandLink48
        '
        Me.C1CommandLink48.Command = Me.C1CmdForm
        resources.ApplyResources(Me.C1CommandLink48, "C1CommandLink48")
        '
        'C1CmdForm
        '
        resources.ApplyResources(Me.C1CmdForm, "C1CmdForm")
        Me.C1CmdForm.ImageIndex = 21
        Me.C1CmdForm.Name = "C1CmdForm"
        '
        'C1CommandLink49
        '
        Me.C1CommandLink49.Command = Me.C1CmdFormField
        resources.ApplyResources(Me.C1CommandLink49, "C1CommandLink49")
        '
        'C1CmdFormField
        '
        resources.ApplyResources(Me.C1CmdFormField, "C1CmdFormField")
        Me.C1CmdFormField.ImageIndex = 22
        Me.C1CmdFormField.Name = "C1CmdFormField"
        '
        'C1CommandLink13
        '
        Me.C1CommandLink13.Command = Me.C1CmdMetaPage
        Me.C1CommandLink13.Delimiter = True
        resources.ApplyResources(Me.C1CommandLink13, "C1CommandLink13")
        '
        'C1CmdMetaPage
        '
        resources.ApplyResources(Me.C1CmdMetaPage, "C1CmdMetaPage")
        Me.C1CmdMetaPage.ImageIndex = 29
        Me.C1CmdMetaPage.Name = "C1CmdMetaPage"
        '
        'C1CommandLink12
        '
        Me.C1CommandLink12.Command = Me.C1CmdMetaProject
        resources.ApplyResources(Me.C1CommandLink12, "C1CommandLink12")
        '
        'C1CmdMetaProject
        '
        resources.ApplyResources(Me.C1CmdMetaProject, "C1CmdMetaProject")
        Me.C1CmdMetaProject.ImageIndex = 29
        Me.C1CmdMetaProject.Name = "C1CmdMetaProject"
        '
        'C1CommandLink47
        '
        Me.C1CommandLink47.Command = Me.C1CmdCounter
        resources.ApplyResources(Me.C1CommandLink47, "C1CommandLink47")
        '
        'C1CmdCounter
        '
        resources.ApplyResources(Me.C1CmdCounter, "C1CmdCounter")
        Me.C1CmdCounter.ImageIndex = 20
        Me.C1CmdCounter.Name = "C1CmdCounter"
        '
        'C1CommandLink51
        '
        Me.C1CommandLink51.Command = Me.C1CmdEstat
        resources.ApplyResources(Me.C1CommandLink51, "C1CommandLink51")
        '
        'C1CmdEstat
        '
        resources.ApplyResources(Me.C1CmdEstat, "C1CmdEstat")
        Me.C1CmdEstat.ImageIndex = 25
        Me.C1CmdEstat.Name = "C1CmdEstat"
        '
        'C1CommandLink9
        '
        Me.C1CommandLink9.Command = Me.C1CmdGroup
        Me.C1CommandLink9.Delimiter = True
        resources.ApplyResources(Me.C1CommandLink9, "C1CommandLink9")
        '
        'C1CmdGroup
        '
        resources.ApplyResources(Me.C1CmdGroup, "C1CmdGroup")
        Me.C1CmdGroup.ImageIndex = 32
        Me.C1CmdGroup.Name = "C1CmdGroup"
        '
        'C1MnuFormat
        '
        resources.ApplyResources(Me.C1MnuFormat, "C1MnuFormat")
        Me.C1MnuFormat.CommandLinks.Add(Me.C1CommandLink10)
        Me.C1MnuFormat.CommandLinks.Add(Me.C1CommandLink52)
        Me.C1MnuFormat.CommandLinks.Add(Me.C1CommandLink53)
        Me.C1MnuFormat.CommandLinks.Add(Me.C1CommandLink58)
        Me.C1MnuFormat.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.C1MnuFormat.Name = "C1MnuFormat"
        '
        'C1CommandLink10
        '
        Me.C1CommandLink10.Command = Me.C1CmdToFront
        resources.ApplyResources(Me.C1CommandLink10, "C1CommandLink10")
        '
        'C1CmdToFront
        '
        resources.ApplyResources(Me.C1CmdToFront, "C1CmdToFront")
        Me.C1CmdToFront.Name = "C1CmdToFront"
        '
        'C1CommandLink52
        '
        Me.C1CommandLink52.Command = Me.C1CmdToBack
        resources.ApplyResources(Me.C1CommandLink52, "C1CommandLink52")
        '
        'C1CmdToBack
        '
        resources.ApplyResources(Me.C1CmdToBack, "C1CmdToBack")
        Me.C1CmdToBack.Name = "C1CmdToBack"
        '
        'C1CommandLink53
        '
        Me.C1CommandLink53.Command = Me.C1SubAlign
        Me.C1CommandLink53.Delimiter = True
        resources.ApplyResources(Me.C1CommandLink53, "C1CommandLink53")
        '
        'C1SubAlign
        '
        resources.ApplyResources(Me.C1SubAlign, "C1SubAlign")
        Me.C1SubAlign.CommandLinks.Add(Me.C1CommandLink54)
        Me.C1SubAlign.CommandLinks.Add(Me.C1CommandLink55)
        Me.C1SubAlign.CommandLinks.Add(Me.C1CommandLink56)
        Me.C1SubAlign.CommandLinks.Add(Me.C1CommandLink57)
        Me.C1SubAlign.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.C1SubAlign.Name = "C1SubAlign"
        '
        'C1CommandLink54
        '
        Me.C1CommandLink54.Command = Me.C1CmdAlignTop
        resources.ApplyResources(Me.C1CommandLink54, "C1CommandLink54")
        '
        'C1CmdAlignTop
        '
        resources.ApplyResources(Me.C1CmdAlignTop, "C1CmdAlignTop")
        Me.C1CmdAlignTop.Name = "C1CmdAlignTop"
        '
        'C1CommandLink55
        '
        Me.C1CommandLink55.Command = Me.C1CmdAlignBottom
        resources.ApplyResources(Me.C1CommandLink55, "C1CommandLink55")
        '
        'C1CmdAlignBottom
        '
        resources.ApplyResources(Me.C1CmdAlignBottom, "C1CmdAlignBottom")
        Me.C1CmdAlignBottom.Name = "C1CmdAlignBottom"
        '
        'C1CommandLink56
        '
        Me.C1CommandLink56.Command = Me.C1CmdAlignLeft
        resources.ApplyResources(Me.C1CommandLink56, "C1CommandLink56")
        '
        'C1CmdAlignLeft
        '
        resources.ApplyResources(Me.C1CmdAlignLeft, "C1CmdAlignLeft")
        Me.C1CmdAlignLeft.Name = "C1CmdAlignLeft"
        '
        'C1CommandLink57
        '
        Me.C1CommandLink57.Command = Me.C1CmdAlignRight
        resources.ApplyResources(Me.C1CommandLink57, "C1CommandLink57")
        '
        'C1CmdAlignRight
        '
        resources.ApplyResources(Me.C1CmdAlignRight, "C1CmdAlignRight")
        Me.C1CmdAlignRight.Name = "C1CmdAlignRight"
        '
        'C1CommandLink58
        '
        Me.C1CommandLink58.Command = Me.C1SubEnlarge
        resources.ApplyResources(Me.C1CommandLink58, "C1CommandLink58")
        '
        'C1SubEnlarge
        '
        resources.ApplyResources(Me.C1SubEnlarge, "C1SubEnlarge")
        Me.C1SubEnlarge.CommandLinks.Add(Me.C1CommandLink59)
        Me.C1SubEnlarge.CommandLinks.Add(Me.C1CommandLink60)
        Me.C1SubEnlarge.CommandLinks.Add(Me.C1CommandLink61)
        Me.C1SubEnlarge.CommandLinks.Add(Me.C1CommandLink62)
        Me.C1SubEnlarge.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.C1SubEnlarge.Name = "C1SubEnlarge"
        '
        'C1CommandLink59
        '
        Me.C1CommandLink59.Command = Me.C1CmdEnlargeTop
        resources.ApplyResources(Me.C1CommandLink59, "C1CommandLink59")
        '
        'C1CmdEnlargeTop
        '
        resources.ApplyResources(Me.C1CmdEnlargeTop, "C1CmdEnlargeTop")
        Me.C1CmdEnlargeTop.Name = "C1CmdEnlargeTop"
        '
        'C1CommandLink60
        '
        Me.C1CommandLink60.Command = Me.C1CmdEnlargeBottom
        resources.ApplyResources(Me.C1CommandLink60, "C1CommandLink60")
        '
        'C1CmdEnlargeBottom
        '
        resources.ApplyResources(Me.C1CmdEnlargeBottom, "C1CmdEnlargeBottom")
        Me.C1CmdEnlargeBottom.Name = "C1CmdEnlargeBottom"
        '
        'C1CommandLink61
        '
        Me.C1CommandLink61.Command = Me.C1CmdEnlargeLeft
        resources.ApplyResources(Me.C1CommandLink61, "C1CommandLink61")
        '
        'C1CmdEnlargeLeft
        '
        resources.ApplyResources(Me.C1CmdEnlargeLeft, "C1CmdEnlargeLeft")
        Me.C1CmdEnlargeLeft.Name = "C1CmdEnlargeLeft"
        '
        'C1CommandLink62
        '
        Me.C1CommandLink62.Command = Me.C1CmdEnlargeRight
        resources.ApplyResources(Me.C1CommandLink62, "C1CommandLink62")
        '
        'C1CmdEnlargeRight
        '
        resources.ApplyResources(Me.C1CmdEnlargeRight, "C1CmdEnlargeRight")
        Me.C1CmdEnlargeRight.Name = "C1CmdEnlargeRight"
        '
        'C1MnuWindow
        '
        resources.ApplyResources(Me.C1MnuWindow, "C1MnuWindow")
        Me.C1MnuWindow.CommandLinks.Add(Me.C1CommandLink63)
        Me.C1MnuWindow.CommandLinks.Add(Me.C1CommandLink68)
        Me.C1MnuWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.C1MnuWindow.Name = "C1MnuWindow"
        '
        'C1CommandLink63
        '
        Me.C1CommandLink63.Command = Me.C1SubArrange
        resources.ApplyResources(Me.C1CommandLink63, "C1CommandLink63")
        '
        'C1SubArrange
        '
        resources.ApplyResources(Me.C1SubArrange, "C1SubArrange")
        Me.C1SubArrange.CommandLinks.Add(Me.C1CommandLink64)
        Me.C1SubArrange.CommandLinks.Add(Me.C1CommandLink65)
        Me.C1SubArrange.CommandLinks.Add(Me.C1CommandLink66)
        Me.C1SubArrange.CommandLinks.Add(Me.C1CommandLink67)
        Me.C1SubArrange.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.C1SubArrange.Name = "C1SubArrange"
        '
        'C1CommandLink64
        '
        Me.C1CommandLink64.Command = Me.C1CmdTileHorz
        resources.ApplyResources(Me.C1CommandLink64, "C1CommandLink64")
        '
        'C1CmdTileHorz
        '
        resources.ApplyResources(Me.C1CmdTileHorz, "C1CmdTileHorz")
        Me.C1CmdTileHorz.Name = "C1CmdTileHorz"
        '
        'C1CommandLink65
        '
        Me.C1CommandLink65.Command = Me.C1CmdTileVert
        resources.ApplyResources(Me.C1CommandLink65, "C1CommandLink65")
        '
        'C1CmdTileVert
        '
        resources.ApplyResources(Me.C1CmdTileVert, "C1CmdTileVert")
        Me.C1CmdTileVert.Name = "C1CmdTileVert"
        '
        'C1CommandLink66
        '
        Me.C1CommandLink66.Command = Me.C1CmdCascade
        resources.ApplyResources(Me.C1CommandLink66, "C1CommandLink66")
        '
        'C1CmdCascade
        '
        resources.ApplyResources(Me.C1CmdCascade, "C1CmdCascade")
        Me.C1CmdCascade.Name = "C1CmdCascade"
        '
        'C1CommandLink67
        '
        Me.C1CommandLink67.Command = Me.C1CmdIcons
        resources.ApplyResources(Me.C1CommandLink67, "C1CommandLink67")
        '
        'C1CmdIcons
        '
        resources.ApplyResources(Me.C1CmdIcons, "C1CmdIcons")
        Me.C1CmdIcons.Name = "C1CmdIcons"
        '
        'C1CommandLink68
        '
        Me.C1CommandLink68.Command = Me.C1SubMdi
        Me.C1CommandLink68.Delimiter = True
        resources.ApplyResources(Me.C1CommandLink68, "C1CommandLink68")
        '
        'C1SubMdi
        '
        resources.ApplyResources(Me.C1SubMdi, "C1SubMdi")
        Me.C1SubMdi.Name = "C1SubMdi"
        '
        'C1CmdHelp
        '
        resources.ApplyResources(Me.C1CmdHelp, "C1CmdHelp")
        Me.C1CmdHelp.ImageIndex = 18
        Me.C1CmdHelp.Name = "C1CmdHelp"
        '
        'C1CmdDidact
        '
        resources.ApplyResources(Me.C1CmdDidact, "C1CmdDidact")
        Me.C1CmdDidact.Name = "C1CmdDidact"
        '
        'C1CmdFAQ
        '
        resources.ApplyResources(Me.C1CmdFAQ, "C1CmdFAQ")
        Me.C1CmdFAQ.Name = "C1CmdFAQ"
        '
        'C1CmdHowTemplates
        '
        resources.ApplyResources(Me.C1CmdHowTemplates, "C1CmdHowTemplates")
        Me.C1CmdHowTemplates.Name = "C1CmdHowTemplates"
        '
        'C1CmdHowForm
        '
        resources.ApplyResources(Me.C1CmdHowForm, "C1CmdHowForm")
        Me.C1CmdHowForm.Name = "C1CmdHowForm"
        '
        'C1CmdHowHTML
        '
        resources.ApplyResources(Me.C1CmdHowHTML, "C1CmdHowHTML")
        Me.C1CmdHowHTML.Name = "C1CmdHowHTML"
        '
        'C1CmdUpdate
        '
        resources.ApplyResources(Me.C1CmdUpdate, "C1CmdUpdate")
        Me.C1CmdUpdate.Name = "C1CmdUpdate"
        '
        'C1CmdHowUploadSite
        '
        resources.ApplyResources(Me.C1CmdHowUploadSite, "C1CmdHowUploadSite")
        Me.C1CmdHowUploadSite.Name = "C1CmdHowUploadSite"
        '
        'C1CmdHowHostSite
        '
        resources.ApplyResources(Me.C1CmdHowHostSite, "C1CmdHowHostSite")
        Me.C1CmdHowHostSite.Name = "C1CmdHowHostSite"
        '
        'C1CmdHowStats
        '
        resources.ApplyResources(Me.C1CmdHowStats, "C1CmdHowStats")
        Me.C1CmdHowStats.Name = "C1CmdHowStats"
        '
        'C1CmdWC3Online
        '
        resources.ApplyResources(Me.C1CmdWC3Online, "C1CmdWC3Online")
        Me.C1CmdWC3Online.Name = "C1CmdWC3Online"
        '
        'C1CmdAbout
        '
        resources.ApplyResources(Me.C1CmdAbout, "C1CmdAbout")
        Me.C1CmdAbout.Name = "C1CmdAbout"
        '
        'C1MnuHelp
        '
        resources.ApplyResources(Me.C1MnuHelp, "C1MnuHelp")
        Me.C1MnuHelp.CommandLinks.Add(Me.C1CommandLink14)
        Me.C1MnuHelp.CommandLinks.Add(Me.C1CommandLink79)
        Me.C1MnuHelp.CommandLinks.Add(Me.C1CommandLink70)
        Me.C1MnuHelp.CommandLinks.Add(Me.C1CommandLink69)
        Me.C1MnuHelp.CommandLinks.Add(Me.C1CommandLink71)
        Me.C1MnuHelp.CommandLinks.Add(Me.C1CommandLink72)
        Me.C1MnuHelp.CommandLinks.Add(Me.C1CommandLink73)
        Me.C1MnuHelp.CommandLinks.Add(Me.C1CommandLink74)
        Me.C1MnuHelp.CommandLinks.Add(Me.C1CommandLink75)
        Me.C1MnuHelp.CommandLinks.Add(Me.C1CommandLink76)
        Me.C1MnuHelp.CommandLinks.Add(Me.C1CommandLink77)
        Me.C1MnuHelp.CommandLinks.Add(Me.C1CommandLink78)
        Me.C1MnuHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.C1MnuHelp.Name = "C1MnuHelp"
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
        'C1CommandLink69
        '
        Me.C1CommandLink69.Command = Me.C1CmdHowTemplates
        resources.ApplyResources(Me.C1CommandLink69, "C1CommandLink69")
        '
        'C1CommandLink71
        '
        Me.C1CommandLink71.Command = Me.C1CmdHowForm
        resources.ApplyResources(Me.C1CommandLink71, "C1CommandLink71")
        '
        'C1CommandLink72
        '
        Me.C1CommandLink72.Command = Me.C1CmdHowHTML
        resources.ApplyResources(Me.C1CommandLink72, "C1CommandLink72")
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
        'C1CommandLink76
        '
        Me.C1CommandLink76.Command = Me.C1CmdHowStats
        resources.ApplyResources(Me.C1CommandLink76, "C1CommandLink76")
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
        resources.ApplyResources(Me.C1CmdNoop, "C1CmdNoop")
        Me.C1CmdNoop.Enabled = False
        Me.C1CmdNoop.Name = "C1CmdNoop"
        '
        'C1ContextMenuDoc
        '
        resources.ApplyResources(Me.C1ContextMenuDoc, "C1ContextMenuDoc")
        CType(Me.C1ContextMenuDoc, C1.Win.C1Command.C1CommandMenu).CommandLinks.Add(Me.C1CommandLink136)
        CType(Me.C1ContextMenuDoc, C1.Win.C1Command.C1CommandMenu).CommandLinks.Add(Me.C1CommandLink34)
        CType(Me.C1ContextMenuDoc, C1.Win.C1Command.C1CommandMenu).CommandLinks.Add(Me.C1CommandLink140)
        CType(Me.C1ContextMenuDoc, C1.Win.C1Command.C1CommandMenu).CommandLinks.Add(Me.C1CommandLink143)
        CType(Me.C1ContextMenuDoc, C1.Win.C1Command.C1CommandMenu).CommandLinks.Add(Me.C1CommandLink144)
        CType(Me.C1ContextMenuDoc, C1.Win.C1Command.C1CommandMenu).CommandLinks.Add(Me.C1CommandLink141)
        CType(Me.C1ContextMenuDoc, C1.Win.C1Command.C1CommandMenu).CommandLinks.Add(Me.C1CommandLink106)
        CType(Me.C1ContextMenuDoc, C1.Win.C1Command.C1CommandMenu).CommandLinks.Add(Me.C1CommandLink7)
        CType(Me.C1ContextMenuDoc, C1.Win.C1Command.C1CommandMenu).CommandLinks.Add(Me.C1CommandLink15)
        CType(Me.C1ContextMenuDoc, C1.Win.C1Command.C1CommandMenu).CommandLinks.Add(Me.C1CommandLink5)
        CType(Me.C1ContextMenuDoc, C1.Win.C1Command.C1CommandMenu).CommandLinks.Add(Me.C1CommandLink25)
        CType(Me.C1ContextMenuDoc, C1.Win.C1Command.C1CommandMenu).CommandLinks.Add(Me.C1CommandLink137)
        CType(Me.C1ContextMenuDoc, C1.Win.C1Command.C1CommandMenu).CommandLinks.Add(Me.C1CommandLink138)
        CType(Me.C1ContextMenuDoc, C1.Win.C1Command.C1CommandMenu).CommandLinks.Add(Me.C1CommandLink145)
        CType(Me.C1ContextMenuDoc, C1.Win.C1Command.C1CommandMenu).CommandLinks.Add(Me.C1CommandLink146)
        CType(Me.C1ContextMenuDoc, C1.Win.C1Command.C1CommandMenu).CommandLinks.Add(Me.C1CommandLink28)
        CType(Me.C1ContextMenuDoc, C1.Win.C1Command.C1CommandMenu).Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.C1ContextMenuDoc.Name = "C1ContextMenuDoc"
        Me.C1ContextMenuDoc.Visible = False
        '
        'C1CommandLink136
        '
        Me.C1CommandLink136.Command = Me.C1CmdLink
        resources.ApplyResources(Me.C1CommandLink136, "C1CommandLink136")
        '
        'C1CommandLink34
        '
        Me.C1CommandLink34.Command = Me.C1CmdFollowLink
        '
        'C1CmdFollowLink
        '
        resources.ApplyResources(Me.C1CmdFollowLink, "C1CmdFollowLink")
        Me.C1CmdFollowLink.Name = "C1CmdFollowLink"
        '
        'C1CommandLink140
        '
        Me.C1CommandLink140.Command = Me.C1CmdCut
        Me.C1CommandLink140.Delimiter = True
        resources.ApplyResources(Me.C1CommandLink140, "C1CommandLink140")
        '
        'C1CommandLink143
        '
        Me.C1CommandLink143.Command = Me.C1CmdCopy
        resources.ApplyResources(Me.C1CommandLink143, "C1CommandLink143")
        '
        'C1CommandLink144
        '
        Me.C1CommandLink144.Command = Me.C1CmdPaste
        resources.ApplyResources(Me.C1CommandLink144, "C1CommandLink144")
        '
        'C1CommandLink141
        '
        Me.C1CommandLink141.Command = Me.C1CmdDelete
        resources.ApplyResources(Me.C1CommandLink141, "C1CommandLink141")
        '
        'C1CommandLink106
        '
        Me.C1CommandLink106.Command = Me.C1SubAddParent
        Me.C1CommandLink106.Delimiter = True
        resources.ApplyResources(Me.C1CommandLink106, "C1CommandLink106")
        '
        'C1SubAddParent
        '
        resources.ApplyResources(Me.C1SubAddParent, "C1SubAddParent")
        Me.C1SubAddParent.CommandLinks.Add(Me.C1CommandLink105)
        Me.C1SubAddParent.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.C1SubAddParent.Name = "C1SubAddParent"
        '
        'C1CommandLink105
        '
        ' The parent submenu's first entry is the new-panel command (PopulateParentMenu keeps it).
        Me.C1CommandLink105.Command = Me.C1CmdAddCreatePanel
        resources.ApplyResources(Me.C1CommandLink105, "C1CommandLink105")
        '
        'C1CommandLink7
        '
        Me.C1CommandLink7.Command = Me.C1SubAddGroup
        Me.C1CommandLink7.Delimiter = True
        resources.ApplyResources(Me.C1CommandLink7, "C1CommandLink7")
        '
        'C1SubAddGroup
        '
        resources.ApplyResources(Me.C1SubAddGroup, "C1SubAddGroup")
        Me.C1SubAddGroup.CommandLinks.Add(Me.C1CommandLink3)
        Me.C1SubAddGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.C1SubAddGroup.ImageIndex = 27
        Me.C1SubAddGroup.Name = "C1SubAddGroup"
        '
        'C1CommandLink3
        '
        ' The group submenu's first entry is the new-group command (PopulateGroupMenu rebuilds it so).
        Me.C1CommandLink3.Command = Me.C1CmdNewGroup
        resources.ApplyResources(Me.C1CommandLink3, "C1CommandLink3")
        '
        'C1CommandLink15
        '
        Me.C1CommandLink15.Command = Me.C1CmdRemoveGroup
        resources.ApplyResources(Me.C1CommandLink15, "C1CommandLink15")
        '
        'C1CmdRemoveGroup
        '
        resources.ApplyResources(Me.C1CmdRemoveGroup, "C1CmdRemoveGroup")
        Me.C1CmdRemoveGroup.ImageIndex = 28
        Me.C1CmdRemoveGroup.Name = "C1CmdRemoveGroup"
        '
        'C1CommandLink5
        '
        Me.C1CommandLink5.Command = Me.C1CmdRemoveFromGroup
        resources.ApplyResources(Me.C1CommandLink5, "C1CommandLink5")
        '
        'C1CmdRemoveFromGroup
        '
        resources.ApplyResources(Me.C1CmdRemoveFromGroup, "C1CmdRemoveFromGroup")
        Me.C1CmdRemoveFromGroup.Name = "C1CmdRemoveFromGroup"
        '
        'C1CommandLink25
        '
        Me.C1CommandLink25.Command = Me.C1CmdGroupSelectAll
        resources.ApplyResources(Me.C1CommandLink25, "C1CommandLink25")
        '
        'C1CmdGroupSelectAll
        '
        resources.ApplyResources(Me.C1CmdGroupSelectAll, "C1CmdGroupSelectAll")
        Me.C1CmdGroupSelectAll.Name = "C1CmdGroupSelectAll"
        '
        'C1CommandLink137
        '
        Me.C1CommandLink137.Command = Me.C1CmdToFront
        Me.C1CommandLink137.Delimiter = True
        resources.ApplyResources(Me.C1CommandLink137, "C1CommandLink137")
        '
        'C1CommandLink138
        '
        Me.C1CommandLink138.Command = Me.C1CmdToBack
        resources.ApplyResources(Me.C1CommandLink138, "C1CommandLink138")
        '
        'C1CommandLink145
        '
        Me.C1CommandLink145.Command = Me.C1SubAlign
        Me.C1CommandLink145.Delimiter = True
        resources.ApplyResources(Me.C1CommandLink145, "C1CommandLink145")
        '
        'C1CommandLink146
        '
        Me.C1CommandLink146.Command = Me.C1SubEnlarge
        resources.ApplyResources(Me.C1CommandLink146, "C1CommandLink146")
        '
        'C1CommandLink28
        '
        Me.C1CommandLink28.Command = Me.C1CmdRefreshObjects
        Me.C1CommandLink28.Delimiter = True
        '
        'C1CmdRefreshObjects
        '
        resources.ApplyResources(Me.C1CmdRefreshObjects, "C1CmdRefreshObjects")
        Me.C1CmdRefreshObjects.ImageIndex = 10
        Me.C1CmdRefreshObjects.Name = "C1CmdRefreshObjects"
        '
        'C1CmdNewGroup
        '
        resources.ApplyResources(Me.C1CmdNewGroup, "C1CmdNewGroup")
        Me.C1CmdNewGroup.Name = "C1CmdNewGroup"
        '
        'C1CmdUpgrade
        '
        resources.ApplyResources(Me.C1CmdUpgrade, "C1CmdUpgrade")
        Me.C1CmdUpgrade.Name = "C1CmdUpgrade"
        '
        'C1CmdTxtBold
        '
        resources.ApplyResources(Me.C1CmdTxtBold, "C1CmdTxtBold")
        Me.C1CmdTxtBold.ImageIndex = 37
        Me.C1CmdTxtBold.Name = "C1CmdTxtBold"
        '
        'C1CmdTxtItalic
        '
        resources.ApplyResources(Me.C1CmdTxtItalic, "C1CmdTxtItalic")
        Me.C1CmdTxtItalic.ImageIndex = 38
        Me.C1CmdTxtItalic.Name = "C1CmdTxtItalic"
        '
        'C1CmdTxtUnderline
        '
        resources.ApplyResources(Me.C1CmdTxtUnderline, "C1CmdTxtUnderline")
        Me.C1CmdTxtUnderline.ImageIndex = 39
        Me.C1CmdTxtUnderline.Name = "C1CmdTxtUnderline"
        '
        'C1CmdTxtBullet
        '
        resources.ApplyResources(Me.C1CmdTxtBullet, "C1CmdTxtBullet")
        Me.C1CmdTxtBullet.ImageIndex = 40
        Me.C1CmdTxtBullet.Name = "C1CmdTxtBullet"
        '
        'C1CmdTxtBulletNum
        '
        resources.ApplyResources(Me.C1CmdTxtBulletNum, "C1CmdTxtBulletNum")
        Me.C1CmdTxtBulletNum.ImageIndex = 41
        Me.C1CmdTxtBulletNum.Name = "C1CmdTxtBulletNum"
        '
        'C1CmdTxtLeftJusti
        '
        resources.ApplyResources(Me.C1CmdTxtLeftJusti, "C1CmdTxtLeftJusti")
        Me.C1CmdTxtLeftJusti.ImageIndex = 42
        Me.C1CmdTxtLeftJusti.Name = "C1CmdTxtLeftJusti"
        '
        'C1CmdTxtCentered
        '
        resources.ApplyResources(Me.C1CmdTxtCentered, "C1CmdTxtCentered")
        Me.C1CmdTxtCentered.ImageIndex = 43
        Me.C1CmdTxtCentered.Name = "C1CmdTxtCentered"
        '
        'C1CmdTxtRightJusti
        '
        resources.ApplyResources(Me.C1CmdTxtRightJusti, "C1CmdTxtRightJusti")
        Me.C1CmdTxtRightJusti.ImageIndex = 44
        Me.C1CmdTxtRightJusti.Name = "C1CmdTxtRightJusti"
        '
        'C1CmdTxtIndentLeft
        '
        resources.ApplyResources(Me.C1CmdTxtIndentLeft, "C1CmdTxtIndentLeft")
        Me.C1CmdTxtIndentLeft.ImageIndex = 46
        Me.C1CmdTxtIndentLeft.Name = "C1CmdTxtIndentLeft"
        '
        'C1CmdTxtIndentRight
        '
        resources.ApplyResources(Me.C1CmdTxtIndentRight, "C1CmdTxtIndentRight")
        Me.C1CmdTxtIndentRight.ImageIndex = 47
        Me.C1CmdTxtIndentRight.Name = "C1CmdTxtIndentRight"
        '
        'C1CmdTxtJustified
        '
        resources.ApplyResources(Me.C1CmdTxtJustified, "C1CmdTxtJustified")
        Me.C1CmdTxtJustified.ImageIndex = 45
        Me.C1CmdTxtJustified.Name = "C1CmdTxtJustified"
        '
        'C1ContextMenuTexte
        '
        resources.ApplyResources(Me.C1ContextMenuTexte, "C1ContextMenuTexte")
        CType(Me.C1ContextMenuTexte, C1.Win.C1Command.C1CommandMenu).CommandLinks.Add(Me.C1CommandLink99)
        CType(Me.C1ContextMenuTexte, C1.Win.C1Command.C1CommandMenu).CommandLinks.Add(Me.C1CommandLink81)
        CType(Me.C1ContextMenuTexte, C1.Win.C1Command.C1CommandMenu).CommandLinks.Add(Me.C1CommandLink82)
        CType(Me.C1ContextMenuTexte, C1.Win.C1Command.C1CommandMenu).CommandLinks.Add(Me.C1CommandLink83)
        CType(Me.C1ContextMenuTexte, C1.Win.C1Command.C1CommandMenu).CommandLinks.Add(Me.C1CommandLink84)
        CType(Me.C1ContextMenuTexte, C1.Win.C1Command.C1CommandMenu).CommandLinks.Add(Me.C1CommandLink85)
        CType(Me.C1ContextMenuTexte, C1.Win.C1Command.C1CommandMenu).CommandLinks.Add(Me.C1CommandLink86)
        CType(Me.C1ContextMenuTexte, C1.Win.C1Command.C1CommandMenu).CommandLinks.Add(Me.C1CommandLink87)
        CType(Me.C1ContextMenuTexte, C1.Win.C1Command.C1CommandMenu).CommandLinks.Add(Me.C1CommandLink88)
        CType(Me.C1ContextMenuTexte, C1.Win.C1Command.C1CommandMenu).CommandLinks.Add(Me.C1CommandLink89)
        CType(Me.C1ContextMenuTexte, C1.Win.C1Command.C1CommandMenu).CommandLinks.Add(Me.C1CommandLink90)
        CType(Me.C1ContextMenuTexte, C1.Win.C1Command.C1CommandMenu).CommandLinks.Add(Me.C1CommandLink91)
        CType(Me.C1ContextMenuTexte, C1.Win.C1Command.C1CommandMenu).CommandLinks.Add(Me.C1CommandLink97)
        CType(Me.C1ContextMenuTexte, C1.Win.C1Command.C1CommandMenu).CommandLinks.Add(Me.C1CommandLink92)
        CType(Me.C1ContextMenuTexte, C1.Win.C1Command.C1CommandMenu).CommandLinks.Add(Me.C1CommandLink93)
        CType(Me.C1ContextMenuTexte, C1.Win.C1Command.C1CommandMenu).CommandLinks.Add(Me.C1CommandLink94)
        CType(Me.C1ContextMenuTexte, C1.Win.C1Command.C1CommandMenu).CommandLinks.Add(Me.C1CommandLink98)
        CType(Me.C1ContextMenuTexte, C1.Win.C1Command.C1CommandMenu).CommandLinks.Add(Me.C1CommandLink95)
        CType(Me.C1ContextMenuTexte, C1.Win.C1Command.C1CommandMenu).CommandLinks.Add(Me.C1CommandLink103)
        CType(Me.C1ContextMenuTexte, C1.Win.C1Command.C1CommandMenu).CommandLinks.Add(Me.C1CommandLink96)
        CType(Me.C1ContextMenuTexte, C1.Win.C1Command.C1CommandMenu).CommandLinks.Add(Me.C1CommandLink104)
        CType(Me.C1ContextMenuTexte, C1.Win.C1Command.C1CommandMenu).Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.C1ContextMenuTexte.Name = "C1ContextMenuTexte"
        '
        'C1CommandLink99
        '
        Me.C1CommandLink99.Command = Me.C1CmdUndo
        '
        'C1CommandLink81
        '
        Me.C1CommandLink81.Command = Me.C1CmdTxtBold
        Me.C1CommandLink81.Delimiter = True
        '
        'C1CommandLink82
        '
        Me.C1CommandLink82.Command = Me.C1CmdTxtItalic
        '
        'C1CommandLink83
        '
        Me.C1CommandLink83.Command = Me.C1CmdTxtUnderline
        '
        'C1CommandLink84
        '
        Me.C1CommandLink84.Command = Me.C1CmdTxtBullet
        Me.C1CommandLink84.Delimiter = True
        '
        'C1CommandLink85
        '
        Me.C1CommandLink85.Command = Me.C1CmdTxtBulletNum
        '
        'C1CommandLink86
        '
        Me.C1CommandLink86.Command = Me.C1CmdTxtLeftJusti
        Me.C1CommandLink86.Delimiter = True
        '
        'C1CommandLink87
        '
        Me.C1CommandLink87.Command = Me.C1CmdTxtCentered
        '
        'C1CommandLink88
        '
        Me.C1CommandLink88.Command = Me.C1CmdTxtRightJusti
        '
        'C1CommandLink89
        '
        Me.C1CommandLink89.Command = Me.C1CmdTxtJustified
        '
        'C1CommandLink90
        '
        Me.C1CommandLink90.Command = Me.C1CmdTxtIndentLeft
        Me.C1CommandLink90.Delimiter = True
        '
        'C1CommandLink91
        '
        Me.C1CommandLink91.Command = Me.C1CmdTxtIndentRight
        '
        'C1CommandLink97
        '
        Me.C1CommandLink97.Command = Me.C1CmdSelectAll
        Me.C1CommandLink97.Delimiter = True
        '
        'C1CommandLink92
        '
        Me.C1CommandLink92.Command = Me.C1CmdCut
        '
        'C1CommandLink93
        '
        Me.C1CommandLink93.Command = Me.C1CmdCopy
        '
        'C1CommandLink94
        '
        Me.C1CommandLink94.Command = Me.C1CmdPaste
        '
        'C1CommandLink98
        '
        Me.C1CommandLink98.Command = Me.C1CmdDelete
        '
        'C1CommandLink95
        '
        Me.C1CommandLink95.Command = Me.C1CmdLink
        Me.C1CommandLink95.Delimiter = True
        '
        'C1CommandLink103
        '
        Me.C1CommandLink103.Command = Me.C1CmdNextLink
        '
        'C1CmdNextLink
        '
        resources.ApplyResources(Me.C1CmdNextLink, "C1CmdNextLink")
        Me.C1CmdNextLink.ImageIndex = 48
        Me.C1CmdNextLink.Name = "C1CmdNextLink"
        '
        'C1CommandLink96
        '
        Me.C1CommandLink96.Command = Me.C1CmdProperties
        '
        'C1CommandLink104
        '
        Me.C1CommandLink104.Command = Me.C1CmdResetText
        Me.C1CommandLink104.Delimiter = True
        '
        'C1CmdResetText
        '
        resources.ApplyResources(Me.C1CmdResetText, "C1CmdResetText")
        Me.C1CmdResetText.Name = "C1CmdResetText"
        '
        'C1CmdGalerie
        '
        resources.ApplyResources(Me.C1CmdGalerie, "C1CmdGalerie")
        Me.C1CmdGalerie.Name = "C1CmdGalerie"
        '
        'C1CmdBlogCalendar
        '
        resources.ApplyResources(Me.C1CmdBlogCalendar, "C1CmdBlogCalendar")
        Me.C1CmdBlogCalendar.Name = "C1CmdBlogCalendar"
        '
        'C1CmdRSS
        '
        resources.ApplyResources(Me.C1CmdRSS, "C1CmdRSS")
        Me.C1CmdRSS.Name = "C1CmdRSS"
        '
        'C1MnuBlogue
        '
        resources.ApplyResources(Me.C1MnuBlogue, "C1MnuBlogue")
        Me.C1MnuBlogue.CommandLinks.Add(Me.C1CommandLink100)
        Me.C1MnuBlogue.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.C1MnuBlogue.Name = "C1MnuBlogue"
        '
        'C1CommandLink100
        '
        resources.ApplyResources(Me.C1CommandLink100, "C1CommandLink100")
        '
        'C1SubCreateBlog
        '
        resources.ApplyResources(Me.C1SubCreateBlog, "C1SubCreateBlog")
        Me.C1SubCreateBlog.CommandLinks.Add(Me.C1CommandLink101)
        Me.C1SubCreateBlog.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.C1SubCreateBlog.Name = "C1SubCreateBlog"
        '
        'C1CommandLink101
        '
        resources.ApplyResources(Me.C1CommandLink101, "C1CommandLink101")
        '
        'C1SubInsertArticle
        '
        resources.ApplyResources(Me.C1SubInsertArticle, "C1SubInsertArticle")
        Me.C1SubInsertArticle.CommandLinks.Add(Me.C1CommandLink102)
        Me.C1SubInsertArticle.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.C1SubInsertArticle.Name = "C1SubInsertArticle"
        '
        'C1CommandLink102
        '
        resources.ApplyResources(Me.C1CommandLink102, "C1CommandLink102")
        '
        'C1CmdFLV
        '
        resources.ApplyResources(Me.C1CmdFLV, "C1CmdFLV")
        Me.C1CmdFLV.Name = "C1CmdFLV"
        '
        'C1CmdAddCreatePanel
        '
        resources.ApplyResources(Me.C1CmdAddCreatePanel, "C1CmdAddCreatePanel")
        Me.C1CmdAddCreatePanel.Name = "C1CmdAddCreatePanel"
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
        '
        'Timer1
        '
        Me.Timer1.Interval = 250
        '
        'ContextMenu1
        '
        resources.ApplyResources(Me.ContextMenu1, "ContextMenu1")
        '
        'Timer2
        '
        Me.Timer2.Interval = 250
        '
        'panelPlay
        '
        Me.panelPlay.AccessibleDescription = Nothing
        Me.panelPlay.AccessibleName = Nothing
        Me.panelPlay.AllowDrop = True
        resources.ApplyResources(Me.panelPlay, "panelPlay")
        Me.panelPlay.BackgroundImage = Nothing
        Me.panelPlay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelPlay.Font = Nothing
        Me.panelPlay.Name = "panelPlay"
        Me.panelPlay.TabStop = True
        '
        'FormDocument
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        Me.AllowDrop = True
        resources.ApplyResources(Me, "$this")
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(253, Byte), Integer))
        Me.BackgroundImage = Nothing
        Me.CausesValidation = False
        Me.Controls.Add(Me.panelPlay)
        Me.KeyPreview = True
        Me.Name = "FormDocument"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.C1CmdHolder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
