' Holds the constants and member fields of a Windows Forms document window. These include Win32
' message and virtual-key codes, integer codes for align, resize and spacing operations, and
' references to document, project, kernel and preference wrapper objects. It also declares the
' C1Command menu items. Because those items are declared WithEvents, handlers can bind to them
' with Handles clauses. Most fields are Public, so code outside this class can read and set them
' directly.
Partial Public Class FormDocument
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' PLAY and CREATE are distinct public values, 0 and 2. Comparisons against a stored value stay
    ''' consistent only while callers use these names rather than raw numbers.
    ''' </summary>
    Public Const PLAY As Integer = 0
    Public Const CREATE As Integer = &H2

    ''' <summary>
    ''' These are private Win32 message identifiers with their standard values, such as WM_SETFOCUS
    ''' as 7 and WM_MOUSEACTIVATE as 0x21, so Message.Msg can be matched against them.
    ''' </summary>
    Private Const WM_MOUSEACTIVATE As Integer = &H21
    Private Const WM_SETFOCUS As Integer = &H7
    Private Const WM_QUERYUISTATE As Integer = &H129
    Private Const WM_GETDLGCODE As Integer = &H87
    Private Const WM_KEYUP As Integer = &H101
    Private Const WM_VSCROLL As Integer = &H115

 
    ''' <summary>
    ''' Codes 1 to 5 choose an alignment or same-size expansion, and codes 6 to 13 below choose a
    ''' spacing change. Together they form the unbroken range 1..13 with no value reused, so one
    ''' Integer argument can name any of these operations.
    ''' </summary>
    Public Const ALIGN_VERTICAL As Integer = 1
    Public Const ALIGN_HORIZONTAL As Integer = 2
    Public Const EXPAND_SAMEWIDTH As Integer = 3
    Public Const EXPAND_SAMEHEIGHT As Integer = 4
    Public Const EXPAND_SAMESIZE As Integer = 5
    ''' <summary>
    ''' These are the standard Windows virtual-key codes for the arrow keys, 0x25 to 0x28 (37 to
    ''' 40). None of them collides with the layout codes 1..13.
    ''' </summary>
    Public Const VK_LEFT As Integer = &H25
    Public Const VK_UP As Integer = &H26
    Public Const VK_RIGHT As Integer = &H27
    Public Const VK_DOWN As Integer = &H28

    ''' <summary>
    ''' The four vertical spacing codes are 6 to 9, in the order make equal, increase, decrease,
    ''' remove.
    ''' </summary>
    Public Const MakeSpacingEqualVertical As Integer = 6
    Public Const IncreaseSpacingVertical As Integer = 7
    Public Const DecreaseSpacingVertical As Integer = 8
    Public Const RemoveSpacingVertical As Integer = 9

    ''' <summary>
    ''' The horizontal codes follow the same order as the vertical ones, so each is its vertical
    ''' counterpart plus 4. For example, IncreaseSpacingVertical 7 + 4 gives
    ''' IncreaseSpacingHorizontal 11.
    ''' </summary>
    Public Const MakeSpacingEqualHorizontal As Integer = 10
    Public Const IncreaseSpacingHorizontal As Integer = 11
    Public Const DecreaseSpacingHorizontal As Integer = 12
    Public Const RemoveSpacingHorizontal As Integer = 13

    ''' <summary>
    ''' These fields are typed As Object, so they are late bound and start as Nothing until
    ''' assigned. Any test on them must allow for Nothing.
    ''' </summary>
    Dim m_activated As Object
    Public m_allowClose As Object
    ''' <summary>
    ''' These are two separate ResourceManager references, both Nothing until assigned. Each looks
    ''' up resources only from the resource set it was created for.
    ''' </summary>
    Public m_ResMan As System.Resources.ResourceManager
    Public m_ResMan2 As System.Resources.ResourceManager
    ''' <summary>
    ''' This field starts False, as every Boolean field does until set.
    ''' </summary>
    Dim m_initialise As Boolean
    ''' <summary>
    ''' These are public references to the document, project, kernel and kernel-management wrapper
    ''' objects. Each is Nothing until assigned, so any member that dereferences one needs it set
    ''' first.
    ''' </summary>
    Public m_document As LMHypAppWRP9.CLMDocument
    Public m_project As LMHypAppWRP9.CLMProject
    Public m_kernel As LMHypKernelWrp9.CLMKernel
    Public m_kernelmanage As KernManage.CKernelManage
    Dim m_preference As LMHypAppWRP9.CLMPreference
    Public m_formapp As FormApp
    ''' <summary>
    ''' These strings start as Nothing until assigned.
    ''' </summary>
    Dim WebPage As String
    Dim WebPageInURL As String
    Dim menuright_link As String
    Public m_folder_pages As ClassPages
    ''' <summary>
    ''' This is an Integer counter that starts at zero.
    ''' </summary>
    Dim m_mnucount As Integer

   
    ''' <summary>
    ''' These are more Win32 message identifiers: left button down is 0x201, and system key down/up
    ''' are 0x104/0x105. Windows sends the system key messages for F10 or for keys pressed while Alt
    ''' is held.
    ''' </summary>
    Private Const WM_LBUTTONDOWN As Integer = &H201
    Private Const WM_SYSKEYDOWN As Integer = &H104
    Private Const WM_SYSKEYUP As Integer = &H105

    ''' <summary>
    ''' These are public integers that start at zero, and code outside the class can set them
    ''' directly.
    ''' </summary>
    Public m_dragwi As Integer
    Public m_draghi As Integer




    Public m_dragfloating As Integer
    ''' <summary>
    ''' This is the designer's component container; disposing it disposes every component added to
    ''' it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Each C1CommandLink places a C1Command in a menu, so the command carries the action and the
    ''' link its position. Because they are declared WithEvents, handlers can attach to the commands
    ''' through Handles clauses.
    ''' </summary>
    Friend WithEvents C1CommandLink46 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdFlash As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink47 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdCounter As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink48 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdForm As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink49 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdFormField As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink50 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdPassword As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink51 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdEstat As C1.Win.C1Command.C1Command
    ''' <summary>
    ''' A C1CommandMenu holds its own collection of links. That lets submenus such as the alignment
    ''' and enlargement menus nest as entries inside it.
    ''' </summary>
    Friend WithEvents C1MnuFormat As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents C1CommandLink10 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdToFront As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink52 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdToBack As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink53 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1SubAlign As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents C1CommandLink54 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdAlignTop As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink55 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdAlignBottom As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink56 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdAlignLeft As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink57 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdAlignRight As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink58 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1SubEnlarge As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents C1CommandLink59 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdEnlargeTop As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink60 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdEnlargeBottom As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink61 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdEnlargeLeft As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink62 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdEnlargeRight As C1.Win.C1Command.C1Command
    Friend WithEvents C1MnuWindow As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents C1CommandLink63 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1SubArrange As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents C1CommandLink64 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdTileHorz As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink65 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdTileVert As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink66 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdCascade As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink67 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdIcons As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink68 As C1.Win.C1Command.C1CommandLink
    ''' <summary>
    ''' A C1CommandMdiList fills its entries at run time with the open MDI child windows of the
    ''' parent form.
    ''' </summary>
    Friend WithEvents C1SubMdi As C1.Win.C1Command.C1CommandMdiList
    Friend WithEvents C1CmdHelp As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdDidact As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdFAQ As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdHowTemplates As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdHowForm As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdHowHTML As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdUpdate As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdHowUploadSite As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdHowHostSite As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdHowStats As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdWC3Online As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdAbout As C1.Win.C1Command.C1Command
    Friend WithEvents C1MnuHelp As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents C1CommandLink14 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink79 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink70 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink69 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink71 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink72 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink73 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink74 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink75 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink76 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink77 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink78 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdNoop As C1.Win.C1Command.C1Command
    ''' <summary>
    ''' A C1ContextMenu shows its links as a pop-up menu when it is assigned to a control's context
    ''' menu.
    ''' </summary>
    Friend WithEvents C1ContextMenuDoc As C1.Win.C1Command.C1ContextMenu
    Friend WithEvents C1CommandLink136 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink137 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink138 As C1.Win.C1Command.C1CommandLink

End Class
