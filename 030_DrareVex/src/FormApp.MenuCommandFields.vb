' Declares the main form's fields for its command system: individual C1Command objects, the
' C1CommandMenu objects that group them into menus, and the C1CommandLink objects that place
' commands inside those menus. The file holds no logic, and every field stays Nothing until
' something assigns it. Each field is WithEvents, so methods can subscribe with Handles clauses.
' Assigning a new object to a field moves those subscriptions to the new object. Friend scope lets
' any code in the same assembly reach them.
Imports System.Data.OleDb
Imports DrareVex.Soluciones_Aplicaciones_Ralbevo.RalreRel

Imports BrisaRo.FlvUtils
Imports LMWebCreatorPageRes9.Soluciones_Aplicaciones_Ralbevo.LMWebCreatorPageRes9
Imports LMHypTxtWRPRes9

Imports LMWebCreatorTxtRes9
Imports GALLETO
Imports MagicLibrary
Imports Soluciones_Aplicaciones_Ralbevo.LMAntidoteWRPRes9

Imports LMImg.Utils

Imports KernelManageObject


Partial Public Class FormApp
    Inherits System.Windows.Forms.Form

#Region " Declaraciones de variables "

    ''' <summary>
    ''' While this field is Nothing, no handler bound to it can run. Replacing its object detaches
    ''' handlers from the old instance.
    ''' </summary>
    Friend WithEvents C1CmdShowGrid As C1.Win.C1Command.C1Command

    ''' <summary>
    ''' The commands hold the actions themselves, apart from any menu. One command can be shown in
    ''' several places by giving it more than one link.
    ''' </summary>
    Friend WithEvents C1CmdRefresh As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdOutline As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdImage As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdAnim As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdText As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdSound As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdFlash As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdButton As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdCounter As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdEstat As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdForm As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdFormField As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdPassword As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdToFront As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdToBack As C1.Win.C1Command.C1Command
    ''' <summary>
    ''' The four align commands are one directional set, top, bottom, left and right. Adding a
    ''' direction means adding a command and a link to show it.
    ''' </summary>
    Friend WithEvents C1CmdAlignTop As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdAlignBottom As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdAlignLeft As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdAlignRight As C1.Win.C1Command.C1Command
    ''' <summary>
    ''' The enlarge commands mirror the align set direction for direction. Keep the two groups
    ''' matched when either one changes.
    ''' </summary>
    Friend WithEvents C1CmdEnlargeTop As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdEnlargeBottom As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdEnlargeLeft As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdEnlargeRight As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdTileVert As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdCascade As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdIcons As C1.Win.C1Command.C1Command
    ''' <summary>
    ''' The help, how-to and update commands are grouped by topic only. They share no state with the
    ''' editing commands.
    ''' </summary>
    Friend WithEvents C1CmdHelp As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdFAQ As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdAbout As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdHowTemplates As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdHowForm As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdHowHTML As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdHowUploadSite As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdHowHostSite As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdHowStats As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdWC3Online As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdUpdate As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdNewPage As C1.Win.C1Command.C1Command


    ''' <summary>
    ''' These menus are also commands, which is why File, Edit, View, Insert, Format and Window are
    ''' typed C1CommandMenu. Their items come from links rather than from direct child commands.
    ''' </summary>
    Friend WithEvents C1MnuFile As C1.Win.C1Command.C1CommandMenu
    ''' <summary>
    ''' These link names carry only a number. Before renaming or removing one, check which command
    ''' and menu it actually connects.
    ''' </summary>
    Friend WithEvents C1CommandLink2 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1MnuEdit As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents C1CommandLink4 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1MnuView As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents C1MnuInsert As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents C1MnuFormat As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents C1CommandLink10 As C1.Win.C1Command.C1CommandLink

    Friend WithEvents C1MnuWindow As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents C1CommandLink16 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink17 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink18 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink19 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink20 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink22 As C1.Win.C1Command.C1CommandLink
    ''' <summary>
    ''' The recent submenu is typed as a menu, so it can hold its own links and open nested inside
    ''' another menu.
    ''' </summary>
    Friend WithEvents C1SubRecent As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents C1CommandLink27 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink26 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink29 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink30 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink31 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink32 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink33 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink35 As C1.Win.C1Command.C1CommandLink
    ''' <summary>
    ''' Deleting any field here breaks every Handles clause that names it, and that shows up at
    ''' compile time.
    ''' </summary>
    Friend WithEvents C1CommandLink38 As C1.Win.C1Command.C1CommandLink

#End Region

End Class
