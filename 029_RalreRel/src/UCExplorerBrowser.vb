Option Explicit On

' The following class is the User Control
' It can be put onto a windows form.
' NOTE: It only works on the Desktop and its children and
' does not support network browsing.  The idea behind
' this control is to provide a way to create an
' Explorer Tree.  It does not provide a Files and Folders
' pane.

Imports System.IO
Imports System.Runtime.InteropServices
Imports Microsoft.Win32

Public Class UCExplorerBrowser
    Inherits System.Windows.Forms.UserControl

#Region " Windows Form Designer generated code "


    ''' <summary>
    ''' A node that keeps its own text, image index and full path, because every node is owner-drawn
    ''' and hit-tested by this control.
    ''' </summary>
    Public Class LMTreeNode
        Inherits TreeNode
        Public m_canExpand As Boolean
        Public m_text As String
        Public m_imgIndex As Integer
        Public m_level As LM_ENTRY_LEVEL
        Public m_fullPath As String

        Public Sub New(ByVal text As String, ByVal imgIndex As Integer, ByVal level As LM_ENTRY_LEVEL, ByVal fullpath As String)
            m_text = text
            m_imgIndex = imgIndex
            m_level = level
            m_fullPath = FixDirBackSlash(fullpath)
            m_canExpand = False

            Dim cont As Boolean = True

            ' A path of three characters or fewer after FixDirBackSlash is taken as a drive root,
            ' for example "C:\". A drive that is not ready is not probed for sub-folders.
            If (m_fullPath.Length <= 3) Then
                'Check drive is available

                Dim di As DriveInfo = New DriveInfo(m_fullPath.Chars(0))
                If Not di.IsReady Then
                    cont = False
                End If
            End If

            ' Virtual paths such as "<DESKTOP>" are never read from disk. Their arrow only appears
            ' once children are added.
            If (m_fullPath.StartsWith("<")) Then
                ' Do Nothing
            ElseIf (cont) Then
                Try
                    Dim numDirs As Integer = Directory.GetDirectories(m_fullPath).Length
                    If (numDirs > 0) Then
                        m_canExpand = True
                    End If
                Catch
                    m_canExpand = False
                End Try
            End If

            ' Drawing uses m_text. Me.Text is only set for the base TreeNode.
            Me.Text = text
        End Sub

#Region " NodeBounds() "
        Enum HIT_TYPE
            TRIANGLE
            ICON
            TEXT
        End Enum
        ''' <summary>
        ''' Hit-testing in TreeSC_CallBackProc and painting in TreeView1_DrawNode both use these
        ''' rectangles, so they must stay in step. For a node at Level 2, the triangle spans x 38 to
        ''' 48, the icon 50 to 66, and the text starts at 71.
        ''' </summary>
        Public Function NodeBounds(ByVal type As HIT_TYPE) As Rectangle
            '  We need to calculate the node bounds by ourself since the node bounds reported by Windows
            '  do not change (even though we change the size of the triangle, icon and text themselves).
            Dim x As New Rectangle(Me.Level * 19, Me.Bounds.Y, 10, Me.Bounds.Height)
            If (type = HIT_TYPE.TRIANGLE) Then
                Return x
            Else
                Dim y As New Rectangle(x.Right + 2, Bounds.Y, 16, Bounds.Height)
                If (type = HIT_TYPE.ICON) Then
                    Return y
                Else
                    Dim g As Graphics = Me.TreeView.CreateGraphics
                    Dim nWidth As Integer = CInt(g.MeasureString(m_text, Me.TreeView.Font).Width)
                    Dim z As New Rectangle(y.Right + 5, Me.Bounds.Top, nWidth, Me.Bounds.Height)
                    g.Dispose()
                    Return z
                End If
            End If
        End Function
#End Region

#Region " RefreshNode() "
        ''' <summary>
        ''' Children are rebuilt from disk on every call. Each child appends a new image through
        ''' GetBitmap, so the image list keeps growing until RefreshTree trims it.
        ''' </summary>
        Public Sub RefreshNode(ByRef uc As UCExplorerBrowser)
            '  If the current node is a Drive or a VirtualDrive, does nothing.
            If (m_fullPath.StartsWith("<")) Then
                uc.Cursor = Cursors.Default
                Return
            End If

            '  The current node may not be a Drive or a virtual Drive.  Refresh it
            Me.Nodes.Clear()
            uc.Cursor = Cursors.WaitCursor
            ' The children are already cleared, so a folder that has vanished ends up with no
            ' children.
            If (Directory.Exists(m_fullPath) = False) Then
                uc.Cursor = Cursors.Default
                Return
            End If

            Dim di As New DirectoryInfo(m_fullPath)
            Dim subDI As DirectoryInfo
            Dim subDIs() As DirectoryInfo
            ' A folder that may not be listed is left without children, as New leaves it without
            ' an arrow.
            Try
                subDIs = di.GetDirectories
            Catch
                uc.Cursor = Cursors.Default
                Return
            End Try

            For Each subDI In subDIs
                Dim displayName As String = ""
                Dim nImageIndex As Integer = uc.GetBitmap(subDI.FullName, displayName)
                Nodes.Add(New LMTreeNode(displayName, nImageIndex, LM_ENTRY_LEVEL.FOLDER, subDI.FullName))
            Next

            uc.Cursor = Cursors.Default
        End Sub
#End Region
    End Class

    Private Enum IMAGE_INDEXES
        IMG_DESKTOP
        IMG_MY_DOCUMENTS
        IMG_MY_COMPUTER
    End Enum

#End Region


    Private m_resMan As New System.Resources.ResourceManager("RalreRel.strings", Me.GetType().Assembly)

    ' Paths of the virtual folders
    Public Const VD_DESKTOP As String = "<DESKTOP>"
    Public Const VD_MY_COMPUTER As String = "<MY.COMPUTER>"
    Public Const VD_MY_NETWORK_PLACES As String = "<MY.NETWORK.PLACES>"

    ' A sense of where in the browse hierarchy a node occurs.

    Public Enum LM_ENTRY_LEVEL
        DESKTOP
        COMPUTER
        DRIVES
        FOLDER
    End Enum

    ' Keep track of whether we are running in
    ' Mobile mode or not

    Dim m_mobile As Integer = -1

    ' This Initialization function allows us to use the control
    ' In Mobile (LMObjects) mode (Init(True)) or Web Creator
    ' mode (Init(False)).
    Public Sub Init(ByVal mobile As Boolean)
        If (mobile) Then
            m_mobile = 1
        Else
            m_mobile = 0
        End If
    End Sub

    ' This function returns the list of all Projects/Objects that 
    ' should be displayed given the currently selected path
    ' Returns Nothing if there is no Selection.
    Public Function GetProjects() As String()
        If (TreeView1.SelectedNode Is Nothing) Then
            Return Nothing
        End If

        Dim fti As LMTreeNode = CType(TreeView1.SelectedNode, LMTreeNode)

        Dim arr As New ArrayList

        ' First Do files in the directory specified by SelectedNode.fullPath

        Try
            Dim files As String()

            ' Until Init is called, m_mobile is -1, so the ".lwc" branch is used.
            If (m_mobile = 1) Then
                files = Directory.GetFiles(fti.m_fullPath, "*" & ".lmc", SearchOption.TopDirectoryOnly)
            Else
                files = Directory.GetFiles(fti.m_fullPath, "*" & ".lwc", SearchOption.TopDirectoryOnly)
            End If

            Dim f As String

            For Each f In files
                arr.Add(f)
            Next
        Catch
        End Try

        ' Next Do folders one level deeper than SelectedNode.fullPath

        Try

            Dim dir1 As String
            Dim dirs1 As String() = Directory.GetDirectories(fti.m_fullPath)

            For Each dir1 In dirs1

                Try
                    Dim files1 As String()

                    If (m_mobile = 1) Then
                        files1 = Directory.GetFiles(dir1, "*" & ".lmc", SearchOption.TopDirectoryOnly)
                    Else
                        files1 = Directory.GetFiles(dir1, "*" & ".lwc", SearchOption.TopDirectoryOnly)
                    End If

                    Dim f1 As String

                    For Each f1 In files1
                        arr.Add(f1)
                    Next
                Catch
                End Try
            Next
        Catch
        End Try

        ' When nothing is found, arr.Count - 1 is -1, which gives an empty array rather than
        ' Nothing. Nothing means only that no node is selected.
        Dim retArray(arr.Count - 1) As String

        ' add it to our returned List
        Dim i As Integer
        For i = 0 To arr.Count - 1
            retArray(i) = CStr(arr(i))
        Next

        Return retArray
    End Function

    ' This function makes sure there is a backslash on the end of the path that is passed in
    ' unless the path is blank or already ends with a separator (the Unix root "/").
    Public Shared Function FixDirBackSlash(ByVal directory As String) As String

        If (Mid(directory, 1, 1) = "<") Then
            Return directory
        End If

        Try
            If (Mid(directory, Len(directory), 1) <> "\") And (Mid(directory, Len(directory), 1) <> "/") Then
                directory = directory & "\"
            End If

            directory = UCase(Mid(directory, 1, 1)) & Mid(directory, 2)
        Catch
        End Try
        Return directory
    End Function

    ''' <summary>
    ''' The field sizes must match the shell structure, because Marshal.SizeOf of this structure is
    ''' passed as cbFileInfo.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Auto)> _
    Public Structure SHFILEINFO
        Public hIcon As IntPtr
        Public iIcon As Integer
        Public dwAttributes As UInteger
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=260)> Public szDisplayName As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=80)> Public szTypeName As String
    End Structure

    Private imgSmallIcons As New ImageList

    ' Functions to decode icons
    Private Const SHGFI_ICON As Integer = &H100
    Private Const SHGFI_SMALLICON As Integer = &H1
    Private Const SHGFI_DISPLAYNAME As Integer = &H200
    Private Const SHGFI_PIDL As Integer = &H8
    <DllImport("shell32.dll", CharSet:=CharSet.Auto)> _
    Public Shared Function SHGetFileInfo(ByVal pszPath As String, _
            ByVal dwFileAttributes As Integer, ByRef psfi As SHFILEINFO, _
            ByVal cbFileInfo As Integer, ByVal uFlags As Integer) As IntPtr
    End Function
    ''' <summary>
    ''' This overload takes a pidl instead of a path, and is only used together with SHGFI_PIDL.
    ''' </summary>
    <DllImport("shell32.dll", CharSet:=CharSet.Auto)> _
    Public Shared Function SHGetFileInfo(ByVal pidl As IntPtr, _
            ByVal dwFileAttributes As Integer, ByRef psfi As SHFILEINFO, _
            ByVal cbFileInfo As Integer, ByVal uFlags As Integer) As IntPtr
    End Function

    Private Declare Function ScreenToClient Lib "user32.dll" (ByVal hwnd As Integer, _
            ByRef lpPoint As POINTAPI) As Integer
    Private Structure POINTAPI
        Dim X As Integer
        Dim Y As Integer
    End Structure

    Private Declare Function SHGetSpecialFolderLocation Lib "shell32" (ByVal hwndOwner As IntPtr, _
      ByVal nFolder As Integer, ByRef pidl As IntPtr) As Integer
    Private Declare Sub CoTaskMemFree Lib "ole32" (ByVal pv As IntPtr)

    Private permanentDisplayNames(2) As String

    Private Const WM_LBUTTONDOWN As Long = &H201
    Private Const WM_LBUTTONUP As Long = &H202
    Private Const WM_LBUTTONDBLCLK As Long = &H203
    Private Const WM_ERASEBKGND As Long = &H14
    Private Const WM_KEYUP As Integer = &H101

    Private nIndex As Object = 0

    ' Add a new public Event to allow notification when the selected path changes.
    Public Event SelectionChanged(ByVal newFolder As String)

    ' Add a new public Event to allow notification when a project has been found.
    Public Event ProjectFound(ByVal fullPath As String)

    <DllImport("User32.dll", CharSet:=CharSet.Auto)> _
    Public Shared Function DestroyIcon(ByVal hIcon As IntPtr) As Integer
    End Function

    ' to make the error code visible to managed code, you need to call Marshal.GetLastWin32Error method
    Private Declare Function GetLastError Lib "kernel32" () As Integer

    <DllImport("kernel32.dll", SetLastError:=True)> _
    Public Shared Sub SetLastError(ByVal errorCode As System.Int32)
    End Sub

    ' The following function is public to allow outside functions to
    ' raise the ProjectFound event.
    Public Sub RaiseProjectFoundEvent(ByVal fullpath As String)
        RaiseEvent ProjectFound(fullpath)
    End Sub

    ' Constructor for control.
    Public Sub New()
        MyBase.New()

#Region " Windows Form Designer generated code "
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call

#End Region

        imgSmallIcons.ColorDepth = ColorDepth.Depth32Bit

        'Sets the transparent color to white
        imgSmallIcons.ImageSize = New Size(16, 16)
        imgSmallIcons.TransparentColor = Color.FromArgb(255, 255, 255)

        ' We need to remove the existing ImageList entries each
        ' time we refresh the treeview.  Otherwise, the ImageList
        ' will grow to the point of overflow and crash.  In order
        ' to accomplish this, we will want to know how many were
        ' there at initialization time.
        Dim displayName As String
        ' These three calls must run first and in this order, so the images land at indexes 0, 1
        ' and 2 as IMAGE_INDEXES expects. RefreshTree keeps exactly those three.
        displayName = m_resMan.GetString("RES_ERROR")
        GetBitmapFromCLSID(0, displayName)
        permanentDisplayNames(0) = displayName

        ' It is critical that the first 3 entries in the ImageListImages
        ' are the the expanded Desktop/Documents/Computer, respectively.
        displayName = m_resMan.GetString("RES_ERROR")
        GetBitmapFromCLSID(5, displayName)
        permanentDisplayNames(1) = displayName

        displayName = m_resMan.GetString("RES_ERROR")
        GetBitmapFromCLSID(17, displayName)
        permanentDisplayNames(2) = displayName

        ' This has to follow InitializeComponent, because it needs the handle of TreeView1.
        ' RefreshTree comes last because it reads the image list and permanentDisplayNames filled
        ' above.
        TreeSC = New SubClass(TreeView1.Handle)

        RefreshTree()
    End Sub

    'This class defines a NativeWindow that we then create to
    '  subclass the treeview
    Public Class SubClass
        Inherits System.Windows.Forms.NativeWindow

        ' We want to be able to subclass and intercept window
        ' messages before they get to the default window procedure
        Public Event CallBackProc(ByRef m As System.Windows.Forms.Message)

        ' Constructor:  Assign the Handle of a Windows control
        '   to the NativeWindow.
        Public Sub New(ByVal handle As System.IntPtr)
            Me.AssignHandle(handle)
        End Sub

        ' This method receives WM messages and raises an event 
        '   so the client can intercept them.
        Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
            ' Raise a CallBackProc event and let the client process(or not) the message
            RaiseEvent CallBackProc(m)
        End Sub

        Public Sub CallDefWndProc(ByRef m As System.Windows.Forms.Message)
            MyBase.WndProc(m)
        End Sub
    End Class

    Private WithEvents TreeSC As SubClass

    ' This function calls SHGetSpecialFolderLocation() and SHGetFileInfo()
    '  to decode a special virtual folder.  It returns the index that it placed the bitmap
    '  in the ImageList (the kind that is used to create Icon handles).
    Private Function GetBitmapFromCLSID(ByVal clsid As Integer, ByRef displayName As String) As Integer
        Dim hImgSmall As IntPtr     'the handle to the SystemImageList
        Dim shfi As New SHFILEINFO()
        Dim pidlDesktop As IntPtr
        Dim largeIcon As Icon = Nothing

        ' The native calls sit in the Try: where kernel32/shell32/user32/ole32 are missing (Mono),
        ' the x.ico fallback below is taken.
        Try
        ' Set the LastError to 0 before and after the call.
        ' See the SDK documentation for more information
        SetLastError(0)

        ' to get the desktop folder(virtual folder) it is done
        '  in two stages
        'get the pidl for the folder
        SHGetSpecialFolderLocation(Me.Handle, clsid, pidlDesktop)

        SetLastError(0)
        'get the System imagelist and pass the folder pidl
        hImgSmall = SHGetFileInfo(pidlDesktop, 0, shfi, System.Runtime.InteropServices.Marshal.SizeOf(shfi), SHGFI_PIDL Or SHGFI_ICON Or SHGFI_SMALLICON Or SHGFI_DISPLAYNAME)

        displayName = shfi.szDisplayName

            largeIcon = Icon.FromHandle(shfi.hIcon)
            imgSmallIcons.Images.Add(largeIcon)

        'destroy the handle created
        DestroyIcon(shfi.hIcon)

        ' The pidl returned by SHGetSpecialFolderLocation is released here once the icon and name
        ' have been read.
        CoTaskMemFree(pidlDesktop)
        Catch
            Dim dli As System.IO.FileInfo = New System.IO.FileInfo(System.Windows.Forms.Application.ExecutablePath)
            largeIcon = New Icon(dli.DirectoryName & "\x.ico")
            displayName = "???"

            imgSmallIcons.Images.Add(largeIcon)
        End Try
        Return imgSmallIcons.Images.Count - 1
    End Function

    ''' <summary>
    ''' Appends a new image on every call and never reuses an earlier one, even for the same path.
    ''' </summary>
    Public Function GetBitmap(ByVal item As String, ByRef displayName As String) As Integer

        Dim hImgSmall As IntPtr    ' the handle to the system image list
        Dim shfi As SHFILEINFO

        shfi = New SHFILEINFO()

        Try
            hImgSmall = SHGetFileInfo(item, 0, shfi, Marshal.SizeOf(shfi), SHGFI_ICON Or SHGFI_SMALLICON Or SHGFI_DISPLAYNAME)

        displayName = shfi.szDisplayName
        Dim largeIcon As Icon = Icon.FromHandle(shfi.hIcon)
        imgSmallIcons.Images.Add(largeIcon)

        'destroy the handle created
        DestroyIcon(shfi.hIcon)
        Catch
            ' No shell32/user32 (Mono): the item's own name and x.ico, as GetBitmapFromCLSID does.
            displayName = IO.Path.GetFileName(item)
            If displayName = "" Then displayName = item
            imgSmallIcons.Images.Add(New Icon(IO.Path.GetDirectoryName(Application.ExecutablePath) & "\x.ico"))
        End Try

        Return imgSmallIcons.Images.Count - 1
    End Function

    Public Sub RefreshTree()

        ' If this is a Refresh() then remove any Images that have been added before
        While (imgSmallIcons.Images.Count > 3)
            imgSmallIcons.Images.RemoveAt(imgSmallIcons.Images.Count - 1)
        End While

        TreeView1.Nodes.Clear()

        ' Add the desktop node
        Dim nodeDesktop As TreeNode

        nodeDesktop = New LMTreeNode( _
            permanentDisplayNames(0), _
            CType(IMAGE_INDEXES.IMG_DESKTOP, Integer), _
            LM_ENTRY_LEVEL.DESKTOP, _
            VD_DESKTOP)
        TreeView1.Nodes.Add(nodeDesktop)

        ' Add the "My Documents" node
        Dim path As String = ""

        Try
            path = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        Catch
        End Try

        ' If the Documents path cannot be read, this falls back to the per-user registry value.
        ' When both are empty, the Documents node is left out.
        If (path = "") Then
            Dim key As RegistryKey
            key = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Explorer\Shell Folders", False)

            If (key IsNot Nothing) Then
                path = CType(key.GetValue("Personal"), String)
            End If
        End If

        If (path <> "") Then
            TreeView1.Nodes.Add( _
            New LMTreeNode(permanentDisplayNames(1), _
                CType(IMAGE_INDEXES.IMG_MY_DOCUMENTS, Integer), _
                LM_ENTRY_LEVEL.COMPUTER, path))
        End If

        ' Add the "My Computer" node
        Dim nodeTemp1 As New LMTreeNode( _
            permanentDisplayNames(2), _
            CType(IMAGE_INDEXES.IMG_MY_COMPUTER, Integer), _
            LM_ENTRY_LEVEL.COMPUTER, VD_MY_COMPUTER)
        TreeView1.Nodes.Add(nodeTemp1)

        ' Add nodeDesktop's children here (this only applies to
        '  nodeDesktop, which asks for its sub-folders)

        Dim filePath As String = ""

        Try
            filePath = FixDirBackSlash(System.Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory))
        Catch
        End Try


        Dim fname As String

        If (filePath <> "") Then
            ' Dir keeps state between calls. FileSystem.Dir() with no argument continues the last
            ' pattern, so no other Dir call may run inside these loops.
            fname = FileSystem.Dir(filePath & "*.*", FileAttribute.Directory)

            While fname <> ""
                Try
                    ' Here we filter out Files.
                    If (FileSystem.GetAttr(filePath & fname) And FileAttribute.Directory) Then
                        Dim bitmapIndex1 As String
                        Dim displayName As String
                        bitmapIndex1 = CStr(GetBitmap(filePath & fname, displayName))
                        Dim foldernode As TreeNode
                        foldernode = New LMTreeNode(displayName, CInt(bitmapIndex1), LM_ENTRY_LEVEL.COMPUTER, filePath & fname)
                        nodeDesktop.Nodes.Add(foldernode)
                    End If
                Catch
                End Try

                fname = FileSystem.Dir()

            End While
        End If
        '  Then add the folders of the common desktop folder

        Try
            Dim regKey1 As RegistryKey
            regKey1 = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Shell Folders", False)
            filePath = CStr(regKey1.GetValue("Common Desktop") + "\")
        Catch
            ' No common desktop (no such key, e.g. under Mono): no folders to add.
            filePath = ""
        End Try

        If (filePath <> "") Then fname = FileSystem.Dir(filePath & "*.*", FileAttribute.Directory) Else fname = ""

        While (fname <> "")
            Try
                ' Here we filter out Files.
                If (FileSystem.GetAttr(filePath & fname) And FileAttribute.Directory) Then
                    Dim bitmapIndex2 As String
                    Dim displayName As String
                    bitmapIndex2 = CStr(GetBitmap(filePath & fname, displayName))
                    Dim foldernode1 As TreeNode
                    foldernode1 = New LMTreeNode(displayName, CInt(bitmapIndex2), LM_ENTRY_LEVEL.COMPUTER, filePath & fname)
                    nodeDesktop.Nodes.Add(foldernode1)
                End If
            Catch
            End Try

            fname = FileSystem.Dir()
        End While

        ' Add nodeTemp1's children
        '   (aka drives)
        Dim driveCount As Integer = 0

        Dim astr() As String = System.IO.Directory.GetLogicalDrives()
        Dim drive As String
        For Each drive In astr
            Dim bitmapIndex3 As String
            Dim displayName As String
            bitmapIndex3 = CStr(GetBitmap(drive, displayName))
            Dim nodeTemp As LMTreeNode
            nodeTemp = New LMTreeNode(displayName, CInt(bitmapIndex3), LM_ENTRY_LEVEL.DRIVES, drive)
            nodeTemp1.Nodes.Add(nodeTemp)
            driveCount = driveCount + 1
        Next

        ' Make sure that the 'My Computer' node is expanded.
        nodeTemp1.Expand()
        ' Make sure that the 'Desktop' node is expanded.
        nodeDesktop.Expand()

        ' Set the SelectedNode
        If (TreeView1.SelectedNode Is Nothing) Then
            ' Setting SelectedNode raises AfterSelect, so SelectionChanged fires with "<DESKTOP>".
            TreeView1.SelectedNode = TreeView1.Nodes(0)
        End If
    End Sub

    ''' <summary>
    ''' Folder paths arrive with a trailing backslash. Root nodes send their virtual path, such as
    ''' "&lt;MY.COMPUTER&gt;".
    ''' </summary>
    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeView1.AfterSelect
        '  This routine finds the folder (or project) whose complete path is sent back to the SelectionChanged
        '  event.

        Dim fti As LMTreeNode = CType(TreeView1.SelectedNode, LMTreeNode)
        If (fti Is Nothing) Then
            RaiseEvent SelectionChanged(Nothing)
        Else
            RaiseEvent SelectionChanged(fti.m_fullPath)
        End If
    End Sub

    ''' <summary>
    ''' Refresh forces a repaint, because DrawNode chooses the background colour from
    ''' TreeView1.Enabled.
    ''' </summary>
    Public Overloads Property Enabled() As Boolean
        Get
            Return TreeView1.Enabled
        End Get
        Set(ByVal Value As Boolean)
            TreeView1.Enabled = Value
            TreeView1.Refresh()
        End Set
    End Property

    '  Note:  I don't use the Currently Selected Node because the DrawItem Event could occur
    '         any time (some paints and sizes are automatic).  If we reference the SelectedNode,
    '         when the SelectedNode has been set to a different Node, it seems to mess everything up.
    Private Sub TreeView1_DrawNode(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawTreeNodeEventArgs) Handles TreeView1.DrawNode

        ' Don't draw when we are Deselecting (after Resize())
        If (e.Bounds.Top = 0 And e.Bounds.Left = 0 And e.Bounds.Width = 0 And e.Bounds.Height = 0) Then
            Return
        End If

        ' Instead of using the SelectedNode which appears to have other weird
        ' effects, cast the Node used as a parameter into a LMTreeNode
        Dim fti As LMTreeNode = CType(e.Node, LMTreeNode)

        Dim bSelected As Boolean = (e.State And TreeNodeStates.Selected) <> 0

        If (TreeView1.Enabled) Then
            e.Graphics.FillRectangle(SystemBrushes.Window, e.Bounds)
        Else
            e.Graphics.FillRectangle(SystemBrushes.Control, e.Bounds)
        End If

        ' Determine text foreground color
        Dim myBrush As Brush
        If (bSelected) Then
            myBrush = SystemBrushes.HighlightText
        Else
            myBrush = SystemBrushes.ControlText
        End If

        ' Add code to layer draw the flag
        Dim nodeImage As Bitmap = ImageList1.Images(0), bmp As Bitmap
        bmp = nodeImage
        If (e.Node.IsExpanded) Then
            bmp = CType(ImageList1.Images(1), Bitmap)
        End If
        Dim r As Rectangle = fti.NodeBounds(LMTreeNode.HIT_TYPE.TRIANGLE)

        ' m_canExpand is only ever switched on here, never off, so a node keeps its arrow after
        ' being collapsed or emptied.
        If fti.Nodes.Count > 0 Then
            fti.m_canExpand = True
        End If
        If (fti.m_canExpand = True) Then
            ' The arrow is centred in the 10-pixel triangle box. CInt rounds halves to even, so
            ' with a 5-pixel-wide bitmap the offset is CInt(2.5) = 2. With ItemHeight 18 and a
            ' 9-pixel-high bitmap the vertical offset is CInt(4.5) = 4.
            e.Graphics.DrawImage(bmp, r.Left + CInt((r.Width - bmp.Width) / 2), e.Bounds.Top + CInt((r.Height - bmp.Height) / 2))
        End If

        ' Set color for Text Label
        If (bSelected) Then
            ' The highlight covers only the text rectangle, not the whole row.
            e.Graphics.FillRectangle(SystemBrushes.Highlight, fti.NodeBounds(LMTreeNode.HIT_TYPE.TEXT))
        End If

        ' Add code to draw the Icon
        e.Graphics.DrawImage(imgSmallIcons.Images(fti.m_imgIndex), fti.NodeBounds(LMTreeNode.HIT_TYPE.ICON).Location)

        ' Draw text label
        r = fti.NodeBounds(LMTreeNode.HIT_TYPE.TEXT)
        ' The text is drawn 2 pixels below the top of its rectangle.
        e.Graphics.DrawString(fti.m_text, TreeView1.Font, myBrush, r.Left, r.Top + 2)
    End Sub

    ''' <summary>
    ''' Every message reaches this handler before the native tree sees it. Only the final Else
    ''' branch passes a message on, so WM_LBUTTONDOWN, WM_LBUTTONUP, WM_LBUTTONDBLCLK and
    ''' WM_ERASEBKGND never reach the default procedure. Selection and expansion are therefore done
    ''' here by hand.
    ''' </summary>
    Private Sub TreeSC_CallBackProc(ByRef m As System.Windows.Forms.Message) Handles TreeSC.CallBackProc
        If m.Msg = WM_LBUTTONDOWN Then     ' First capture WM_LBUTTONDOWN message
            Dim ptAPI As POINTAPI
            ' The cursor position is converted to tree-client coordinates instead of reading the
            ' message parameters.
            ptAPI.X = Control.MousePosition.X
            ptAPI.Y = Control.MousePosition.Y
            ScreenToClient(CInt(TreeView1.Handle), ptAPI)
            Dim pt As System.Drawing.Point
            pt = New Point(ptAPI.X, ptAPI.Y)

            Dim fti As LMTreeNode = CType(TreeView1.GetNodeAt(pt.X, pt.Y), LMTreeNode)
            If ((fti Is Nothing) = False) Then              ' If you found a LMTreeNode at the location of the mouse cursor:
                If fti.NodeBounds(LMTreeNode.HIT_TYPE.TRIANGLE).Contains(pt.X, pt.Y) = True Then   ' If the left-click was over the triangle,
                    If (fti.IsExpanded = True) Then              '    expand or contract based on previous state
                        ' Passing True also collapses all descendants.
                        fti.Collapse(True)
                    Else
                        TreeView1.BeginUpdate()
                        ' RefreshNode runs before Expand, so expanding always rereads the folder
                        ' from disk.
                        fti.RefreshNode(Me)
                        fti.Expand()
                        TreeView1.EndUpdate()
                    End If
                Else
                    TreeView1.SelectedNode = fti
                End If

                ' SUPPRESS THIS INSTRUCTION TO ORIGINAL TREEVIEW
                Return
            End If
        ElseIf m.Msg = WM_LBUTTONDBLCLK Then   ' Second capture WM_LBUTTONDBLCLK
            Dim ptAPI As POINTAPI
            ptAPI.X = Control.MousePosition.X
            ptAPI.Y = Control.MousePosition.Y
            ScreenToClient(CInt(TreeView1.Handle), ptAPI)
            Dim pt As System.Drawing.Point
            pt = New Point(ptAPI.X, ptAPI.Y)

            Dim fti As LMTreeNode = CType(TreeView1.GetNodeAt(pt.X, pt.Y), LMTreeNode)
            If ((fti Is Nothing) = False) Then              ' If you found a LMTreeNode at the location of the mouse cursor:
                If (fti.IsExpanded = True) Then              ' Collapse or expand based on previous state
                    fti.Collapse(True)
                Else
                    TreeView1.BeginUpdate()
                    fti.RefreshNode(Me)
                    fti.Expand()
                    TreeView1.EndUpdate()
                End If

                ' SUPPRESS THIS INSTRUCTION TO ORIGINAL TREEVIEW
                Return
            End If
        ElseIf m.Msg = WM_ERASEBKGND Then
            ' DO NOT ERASE BACKGROUND, THIS ELIMINATES SCREEN FLICKERING 
            Return
        ElseIf m.Msg = WM_LBUTTONUP Then
            Return
        Else
            ' F5 refreshes on key-up, and the message is then still passed on to the tree.
            If m.Msg = WM_KEYUP Then
                If m.WParam.ToInt32() = Keys.F5 Then
                    RefreshCurrentNode()
                End If
            End If

            TreeSC.CallDefWndProc(m)
        End If
    End Sub

    Private Sub TreeView1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeView1.MouseEnter
        ' Focusing on hover lets F5 reach the tree without a click first.
        TreeView1.Focus()
    End Sub

    ''' <summary>
    ''' For "C:\Web\Site", "C:" selects the drive node "C:\", then "Web" and "Site" each match a
    ''' child at the next level. Any failure leaves the current selection as it was.
    ''' </summary>
    Private Sub PopulateAndSelectPath(ByVal path As String)
        Try
            ' First, if the path is the Desktop or the Computer
            ' (this is shortcut code), select the matching root node
            If (path = VD_DESKTOP Or path = VD_MY_COMPUTER) Then
                Dim fti2 As LMTreeNode
                For Each fti2 In TreeView1.Nodes
                    If (ComparePaths(fti2.m_fullPath, path)) Then
                        TreeView1.SelectedNode = fti2
                        Return
                    End If
                Next
            End If

            Dim pathArray() As String = path.Split(New Char() {"\"c})
            Dim path1 As String = ""
            Dim EnclosingNode As LMTreeNode = Nothing

            ' The first parameter of the array will be the
            ' drive name.

            For Each directory As String In pathArray
                If (directory = "") Then
                    Continue For
                End If

                If (directory.Contains(":")) Then
                    For Each fti As LMTreeNode In TreeView1.Nodes
                        If (fti.m_fullPath = VD_MY_COMPUTER) Then
                            ' Refresh if You need to before continuing
                            If (fti.IsExpanded = False) Then
                                ' RefreshNode returns at once for this virtual node, so only
                                ' Expand has an effect.
                                fti.RefreshNode(Me)
                                fti.Expand()
                            End If

                            For Each subfti As LMTreeNode In fti.Nodes
                                ' This is a case-insensitive prefix match, so "C:" matches the
                                ' node "C:\".
                                If (subfti.m_fullPath.ToUpper().StartsWith(directory.ToUpper())) Then
                                    subfti.RefreshNode(Me)
                                    EnclosingNode = subfti
                                    path1 = subfti.m_fullPath

                                    Exit For
                                End If
                            Next
                            Exit For
                        End If
                    Next
                End If

                For Each fti1 As LMTreeNode In EnclosingNode.Nodes
                    If (ComparePaths(fti1.m_fullPath, path1 & directory)) Then
                        fti1.RefreshNode(Me)
                        fti1.Expand()
                        EnclosingNode = fti1
                        path1 = fti1.m_fullPath
                    End If
                Next
            Next

            If (EnclosingNode Is Nothing = False) Then
                TreeView1.SelectedNode = EnclosingNode
            End If

        Catch
        End Try
    End Sub


    ''' <summary>
    ''' Comparison ignores case, and a trailing backslash is added only when the other path has one.
    ''' "C:\Web" and "c:\web\" are therefore equal.
    ''' </summary>
    Private Function ComparePaths(ByVal path1 As String, ByVal path2 As String) As Boolean
        path1 = path1.ToUpper()
        path2 = path2.ToUpper()

        If (path1.EndsWith("\") And path2.EndsWith("\") = False) Then
            path2 = path2 & "\"
        End If
        If (path2.EndsWith("\") And path1.EndsWith("\") = False) Then
            path1 = path1 & "\"
        End If

        Return (path1 = path2)
    End Function

    ''' <summary>
    ''' Fallback order: virtual path, existing folder, Documents\Web Creator (created if missing),
    ''' then "C:\". If none apply, the selection is unchanged.
    ''' </summary>
    Public Sub SetPath(ByVal newPath As String)
        If (newPath = VD_DESKTOP Or newPath = VD_MY_COMPUTER) Then
            PopulateAndSelectPath(newPath)
            Exit Sub
        ElseIf (System.IO.Directory.Exists(newPath)) Then
            PopulateAndSelectPath(newPath)
            Exit Sub
        End If

        Dim docPath As String = ""

        Try
            docPath = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        Catch
        End Try

        If (docPath <> "" AndAlso System.IO.Directory.Exists(docPath)) Then
            Dim filePath As String = docPath & "\Web Creator"
            If (System.IO.Directory.Exists(filePath) = False) Then
                System.IO.Directory.CreateDirectory(filePath)
            End If
            PopulateAndSelectPath(filePath)
            Exit Sub
        End If

        If (System.IO.Directory.Exists("C:\")) Then
            PopulateAndSelectPath("C:\")
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' SelectionChanged is raised even though the selection did not change, so listeners can rescan
    ''' the refreshed folder.
    ''' </summary>
    Public Sub RefreshCurrentNode()
        If (TreeView1.SelectedNode Is Nothing) Then
            RaiseEvent SelectionChanged(Nothing)
            Exit Sub
        End If

        Dim fti As LMTreeNode = CType(TreeView1.SelectedNode, LMTreeNode)

        Me.Cursor = Cursors.WaitCursor
        TreeView1.BeginUpdate()

        fti.RefreshNode(Me)

        TreeView1.EndUpdate()

        Me.Cursor = Cursors.Default

        RaiseEvent SelectionChanged(fti.m_fullPath)
    End Sub
End Class
