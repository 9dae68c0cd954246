' Declares the form's menu fields: ComponentOne command objects, the links that place those
' commands in menus, the submenus and MDI window list that group links, and two classic status bar
' panels. Every field is WithEvents, so a Handles clause in any part of this partial class can
' bind to its events. Assigning a new object to a field moves those bindings to that object. No
' code runs here, and each field stays Nothing until something assigns it.
#Region " Imports "

Imports ZalteNo
Imports BrisaRo
Imports SyreNix
Imports LMWebCreatorPageRes9.Common
Imports LMWebCreatorTxtRes9
Imports GALLETO
Imports LMImg
Imports LMWebCreatorPageRes9.ComComands
Imports LMUtilRes9.Common
Imports LMWebCreatorPageRes9.frmPopups
Imports RalreRel
Imports LMHypKernelWrp9
Imports LMHypTxtWRP9
Imports LMHypPageWRP9
Imports LMHypAppWRP9
Imports LMAntidoteWRP9
Imports LMUtilRes9


Imports Microsoft.Win32

#End Region

Partial Public Class FormApp
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Each C1CommandLink is one entry inside a menu and points at a C1Command. One command can be
    ''' reached through several links, so enabling, disabling or renaming the command changes every
    ''' link that shows it.
    ''' </summary>
    Friend WithEvents C1CommandLink39 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink40 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink41 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink8 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink42 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink43 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink52 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink53 As C1.Win.C1Command.C1CommandLink
    ''' <summary>
    ''' A C1CommandMenu is itself a command whose links form a submenu. A link pointing at it opens
    ''' that submenu rather than running an action.
    ''' </summary>
    Friend WithEvents C1SubAlign As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents C1CommandLink54 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink55 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink56 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink57 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink58 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1SubEnlarge As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents C1CommandLink59 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink60 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink61 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink62 As C1.Win.C1Command.C1CommandLink
    ''' <summary>
    ''' C1Command fields carry the action, text and enabled state. Their Click events are what
    ''' handlers bind to through WithEvents, not the links that display them.
    ''' </summary>
    Friend WithEvents C1CmdTileHorz As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink63 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1SubArrange As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents C1CommandLink64 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink65 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink66 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink67 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink68 As C1.Win.C1Command.C1CommandLink
    ''' <summary>
    ''' C1CommandMdiList fills its own entries from the form's open MDI child windows at run time,
    ''' so no link needs to be declared for each window.
    ''' </summary>
    Friend WithEvents C1SubMdi As C1.Win.C1Command.C1CommandMdiList
    Friend WithEvents C1CmdDidact As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink101 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink102 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink103 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink104 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink105 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink106 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink107 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink14 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink79 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink70 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink73 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink74 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink75 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink77 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink78 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1MnuHelp As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents C1CmdNoop As C1.Win.C1Command.C1Command
    Friend WithEvents C1LinkRecent As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdMenu As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink152 As C1.Win.C1Command.C1CommandLink
    ''' <summary>
    ''' These are System.Windows.Forms.StatusBarPanel objects, not C1 components. They show text
    ''' only once they are added to a StatusBar's Panels collection.
    ''' </summary>
    Friend WithEvents StatusBarPanelMousePos As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanelObjSize As System.Windows.Forms.StatusBarPanel
    Friend WithEvents C1CommandLink51 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdStatus As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdCheckTime As C1.Win.C1Command.C1Command
    Friend WithEvents C1SubAddGroup As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents C1CmdGroup As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink156 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdMetaProj As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdMetaPage As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdNewGroup As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink159 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink160 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink155 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink165 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink166 As C1.Win.C1Command.C1CommandLink
    ''' <summary>
    ''' These three commands are Public while the rest are Friend, so code outside this assembly can
    ''' reach them. Assigning to them from outside also moves any WithEvents bindings onto the new
    ''' object.
    ''' </summary>
    Public WithEvents C1CmdRemoveFromGroup As C1.Win.C1Command.C1Command
    Public WithEvents C1CmdRemoveGroup As C1.Win.C1Command.C1Command
    Public WithEvents C1CmdGroupSelectAll As C1.Win.C1Command.C1Command
    ''' <summary>
    ''' Declaration order here carries no meaning for the menus. Where an item appears is set by the
    ''' links added to each menu's CommandLinks collection, not by the order of these fields.
    ''' </summary>
    Friend WithEvents C1CmdViewRegen As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink168 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdViewPageColor As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdProperties As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdRefreshObjects As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink25 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdFollowLink As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink34 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdProjectManager As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdUpgrade As C1.Win.C1Command.C1Command


End Class
