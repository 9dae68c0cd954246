' Draws and hit-tests one row of a custom object tree, where each row stands for a kernel object
' found by the node's Text. Per-row state lives in parallel arrays on the owning UCObjectTree
' (m_names, m_hbitmaps, m_checksedit, m_checkslock, m_isgroup), all indexed by m_idx, while the
' object itself, the fonts, the selection and undo marks come from the CLMKernel. PaintNode lays
' the row out with the same indentation and rectangle helpers that the tree's hit tests
' (MouseIsOverUp/Down, GetExpandRect, GetOeilRect, GetCadenasRect) use, so geometry changes must
' be made in those helpers to keep drawing and clicking aligned. Thumbnails are fetched lazily
' through the bmp property and cached per node.
Imports LMUtilRes9
Imports LMHypKernelWrp9

Public Class LMObjectNode
    Inherits TreeNode


    Declare Function GetHandleInformation Lib "kernel32" (ByVal hObject As Integer, ByVal lpdwFlags As Integer) As Integer

    ''' <summary>
    ''' Kernel used to resolve the node's object by name, read the selection, fonts and display
    ''' flags, and wrap visibility/lock changes in undo marks.
    ''' </summary>
    Private m_kernel As LMHypKernelWrp9.CLMKernel

    Private m_tree As UCObjectTree

    ''' <summary>
    ''' Index into the tree's parallel arrays; the private m_hbitmap, m_locked and m_editvis
    ''' properties treat -1 as "no entry" and return defaults (0, 0, 1) instead of reading the
    ''' arrays.
    ''' </summary>
    Private m_idx As Integer

    ''' <summary>
    ''' Expansion state kept by this class, separate from the base TreeNode state; PaintNode reads
    ''' it to choose the expand sign and to draw the child stub line.
    ''' </summary>
    Private m_expanded As Boolean = True

    ''' <summary>
    ''' Cache for XtraInfo; Nothing means "not yet looked up", so the next read asks the kernel
    ''' again.
    ''' </summary>
    Private m_XtraInfo As String = Nothing

    Private m_img As Image = Nothing

    Public lastUpValue As Integer = -1
    Public lastDownValue As Integer = -1

    Public lastHoverValue As Boolean = False



    Private ReadOnly Property m_hbitmap() As Integer
        Get
            Const none As Integer = 0
            If m_idx = -1 Then
                Return none
            End If
            Return m_tree.m_hbitmaps(m_idx)
        End Get
    End Property

    Private ReadOnly Property m_locked() As Integer
        Get
            Const none As Integer = 0
            If m_idx = -1 Then
                Return none
            End If
            Return m_tree.m_checkslock(m_idx)
        End Get
    End Property

    Private ReadOnly Property m_editvis() As Integer
        Get
            Const none As Integer = 1
            If m_idx = -1 Then
                Return none
            End If
            Return m_tree.m_checksedit(m_idx)
        End Get
    End Property

    ''' <summary>
    ''' Reads the display name from tree.m_names(id), so id must be a valid index when a tree is
    ''' given; with no tree the text is the literal "BIDON" and the tree-based members cannot be
    ''' used.
    ''' </summary>
    Sub New(ByRef k As CLMKernel, ByVal tree As UCObjectTree, ByVal id As Integer)

        m_kernel = k
        m_tree = tree
        m_idx = id
        m_expanded = True
        If tree Is Nothing Then
            Me.Text = "BIDON"
        Else
            Me.Text = tree.m_names(id)
        End If

    End Sub

    Public Property IsExpanded() As Boolean
        Get
            Return m_expanded
        End Get
        Set(ByVal value As Boolean)
            m_expanded = value
        End Set
    End Property

    ''' <summary>
    ''' Horizontal step per tree level: 10 pixels in group mode, 25 otherwise; all x positions in
    ''' layout and hit tests are multiples of this.
    ''' </summary>
    Private Function GetIndentation(ByVal groupMode As Boolean) As Integer
        If groupMode Then Return 10
        Return 25
    End Function

    ''' <summary>
    ''' Up and down arrows are anchored to the tree's right edge, so they follow resizing: with a
    ''' 300-pixel-wide tree, up starts at 240 and down at 268.
    ''' </summary>
    Private Function GetUpIndent() As Integer
        Return m_tree.Width - 60
    End Function

    Private Function GetDownIndent() As Integer
        Return m_tree.Width - 32

    End Function

    Private Function GetOeilIndent(ByVal groupMode As Boolean) As Integer
        If groupMode Then Return 12
        Return 22
    End Function

    ''' <summary>
    ''' Offsets of the visibility and lock icons from the expand sign's column, tighter in group
    ''' mode.
    ''' </summary>
    Private Function GetCadenasIndent(ByVal groupMode As Boolean) As Integer
        If groupMode Then Return 30
        Return 40
    End Function


    ''' <summary>
    ''' Row height depends only on the item's group flag: 19 for group rows, 36 for object rows,
    ''' which leaves room for the 32-pixel thumbnail and the second text line.
    ''' </summary>
    Public Function GetHeight(ByVal groupMode As Boolean) As Integer

        If m_tree.m_isgroup(m_idx) Then
            Return 19
        End If
        Return 36

    End Function

    ''' <summary>
    ''' Computes the row's required width the same way PaintNode places content: indentation, an
    ''' extra 80 for non-top-level rows, 5 padding, 32 for the image and 4 spacing, then the wider
    ''' of the name and the info line. Example: Level 2 in normal mode gives 25, then 105, then 146
    ''' plus the text width.
    ''' </summary>
    Public Function GetWidth(ByVal groupMode As Boolean) As Integer
        Dim width As Integer
        Dim img_size As Integer = 32
        Dim limgwidth As Integer

        If m_idx = -1 Then Return 0

        If m_kernel Is Nothing Then
            Return 0
        End If

        limgwidth = img_size

        width = GetLevel() * GetIndentation(groupMode)
        Dim indent As Integer
        If Me.Parent Is GetRootNode() Then
            indent = width
        Else
            indent = width + 80
        End If


        Dim pos As Integer = indent + 5
        pos += limgwidth + 4


        ' Same fonts and sizes as PaintNode, so the measured width matches what is drawn.
        Dim normFont As Font = New Font(m_kernel.GetEditFont, 9)
        Dim italicFont As Font = New Font(m_kernel.GetEditFont, 8, FontStyle.Italic)

        Dim testg As Graphics
        ' Measures on a Graphics made from the tree's window handle; it and both fonts are
        ' disposed before returning.
        testg = Graphics.FromHwnd(m_tree.Handle)

        Dim nSize As SizeF = testg.MeasureString(Me.Text, normFont)

        Dim maxW As Integer = nSize.Width
        If Not Me.XtraInfo = "" Then
            nSize = testg.MeasureString(Me.XtraInfo, italicFont)
            If nSize.Width > maxW Then
                maxW = nSize.Width
            End If
        End If

        testg.Dispose()
        normFont.Dispose()
        italicFont.Dispose()
        maxW += pos
        Return maxW
    End Function

    ''' <summary>
    ''' Shifts the base TreeNode depth down by one, so that direct children of the root's first
    ''' level count as level 0 in all layout formulas.
    ''' </summary>
    Public Function GetLevel() As Integer
        Return Me.Level - 1
    End Function

    Public Function GetExpandRect(ByVal groupMode As Boolean) As Rectangle

        ' Centres a 9x9 box on the column one indentation step past this node's level. With Level
        ' 2 in normal mode: (1+1)*25-4.5 = 45.5 and 36/2-4.5 = 13.5; the Double-to-Integer
        ' conversion rounds half to even, giving X 46 and Y 14.
        Dim rect As Rectangle = New Rectangle(((Me.GetLevel() + 1) * GetIndentation(groupMode)) - 4.5, Me.GetHeight(groupMode) / 2 - 4.5, 9, 9)

        Return rect
    End Function

    Public Function GetOeilRect(ByVal groupMode As Boolean) As Rectangle
        ' 15x15 box for the visibility icon, vertically centred on the row; in a 36-pixel row the
        ' Y is 18-7.5 = 10.5, which rounds to 10.
        Return New Rectangle(((Me.GetLevel() + 1) * GetIndentation(groupMode)) + GetOeilIndent(groupMode), Me.GetHeight(groupMode) / 2 - 7.5, 15, 15)
    End Function

    Public Function GetCadenasRect(ByVal groupMode As Boolean) As Rectangle
        Return New Rectangle(((Me.GetLevel() + 1) * GetIndentation(groupMode)) + GetCadenasIndent(groupMode), Me.GetHeight(groupMode) / 2 - 7.5, 15, 15)
    End Function

    Public Function GetUpRect(ByVal groupMode As Boolean) As Rectangle
        ' 22x22 arrow boxes are vertically centred (18-11 = 7 for an object row); only X comes
        ' from the tree width.
        Return New Rectangle(GetUpIndent(), Me.GetHeight(groupMode) / 2 - 11, 22, 22)
    End Function

    Public Function GetDownRect(ByVal groupMode As Boolean) As Rectangle
        Return New Rectangle(GetDownIndent(), Me.GetHeight(groupMode) / 2 - 11, 22, 22)
    End Function

    ''' <summary>
    ''' Looks the object up by the node's current Text, so any change to Text changes which object
    ''' every dependent member sees; obj stays Nothing when the kernel fills nothing in.
    ''' </summary>
    Public Function GetObject() As CLMObject
        Dim obj As CLMObject = Nothing
        m_kernel.GetObjectFromName(Me.Text, obj)
        Return obj
    End Function

    ''' <summary>
    ''' Cached thumbnail wrapper; the bmp getter fills it and the setter clears it.
    ''' </summary>
    Private m_bmp As CBmp = Nothing


    ''' <summary>
    ''' Returns a fresh copy on every read, so callers own and dispose the result, as PaintNode
    ''' does. On a cache miss it wraps the tree's stored handle; if that fails once, it asks the
    ''' object for a new 32x32 thumbnail, replaces the stored handle and tries one more time.
    ''' </summary>
    Public Property bmp() As Bitmap
        Get
            If Not m_bmp Is Nothing Then
                Return m_bmp.GetCopyBitmap()
            End If

            ' A zero handle in the tree's array means "no image" and yields Nothing without
            ' touching the cache.
            Dim hbmp As Integer = m_tree.m_hbitmaps(m_idx)
            Dim once As Boolean = False

            If hbmp = 0 Then
                Return Nothing
            End If

            GC.WaitForPendingFinalizers()

            m_bmp = New CBmp()


' The retry label is reached at most twice: once with the stored handle, and once after a fresh
' thumbnail has been stored.
tryagain:
            Try
                GC.WaitForPendingFinalizers()
                Call m_bmp.FromHBitmap(New IntPtr(hbmp))
            Catch
                ' C'est en cours de chargement
            End Try

            ' Active tells whether FromHBitmap produced a usable image; an exception from a handle
            ' that is still loading is swallowed and leaves it inactive.
            If m_bmp.Active Then
                GoTo suite

            End If

            ' Second failure: drop the half-built cache so the next read starts over.
            If once Then
                ' Already tried once, same result , finished.
                m_bmp = Nothing
                Return Nothing
            End If


            once = True
            ' voir si c'est un son ou une image
            Dim obj As CLMObject = GetObject()
            ' With no object behind the name, a blank 32x32 24-bit bitmap is returned without
            ' caching, so the row still gets an image slot.
            If obj Is Nothing Then
                ' PAS DE THUMBNALL losque c'est un son ( vers PageRament?)
                Dim noCaseBitmap As Bitmap = New Bitmap(32, 32, Imaging.PixelFormat.Format24bppRgb)

                m_bmp = Nothing
                Return noCaseBitmap
            End If

            ' Remember the old handle so it can be released after the array points at the
            ' replacement.
            Dim oldhbmp As Integer = m_tree.m_hbitmaps(m_idx)
            hbmp = obj.GetThumnail(32, 32)
            If hbmp = 0 Then
                m_tree.m_hbitmaps(m_idx) = hbmp
            Else
                Dim otherbits As Bitmap = Bitmap.FromHbitmap(New IntPtr(hbmp))
                ' GetHbitmap makes a new GDI bitmap from the managed copy, so the tree keeps a
                ' handle of its own rather than the one GetThumnail returned, which the kernel
                ' keeps and frees itself.
                m_tree.m_hbitmaps(m_idx) = otherbits.GetHbitmap()
                otherbits.Dispose()
                hbmp = m_tree.m_hbitmaps(m_idx)
            End If
            ' The old handle is freed in both branches, after the array no longer refers to it.
            UCObjectTree.FreeHBitmap(oldhbmp)

            GoTo tryagain

suite:
            ' Magenta pixels in thumbnails are made transparent before the copy is handed out.
            If m_bmp.Active Then
                m_bmp.SetTransparentColorEnable(Color.Magenta)
            End If
            ' il faut recreer le bitmap car Gdi prend le handler et on est parfois out of memory
            Return m_bmp.GetCopyBitmap
        End Get
        Set(ByVal value As Bitmap)
            ' Any assignment, including Nothing, just discards the cache so the next read rebuilds
            ' it from the tree's handle.
            m_bmp = Nothing
        End Set
    End Property

    ''' <summary>
    ''' Second text line of the row. The first read takes the object's Info and caches it; when
    ''' there is no object it returns "" without caching, so the lookup repeats on each read.
    ''' </summary>
    Public Property XtraInfo() As String
        Get
            If Not m_XtraInfo Is Nothing Then Return m_XtraInfo
            Dim obj As CLMObject = GetObject()
            If obj Is Nothing Then Return ""
            Dim info As String = obj.Info
            ' Long info is cut for display: a 100-character Info becomes its first 70 characters
            ' plus "...", 73 in all.
            If info.Length > 70 Then info = info.Substring(0, 70) & "..."
            m_XtraInfo = info
            Return m_XtraInfo

        End Get
        Set(ByVal value As String)
            m_XtraInfo = value

        End Set
    End Property

    ''' <summary>
    ''' True only when this node's name is the first entry in the kernel's selection list; other
    ''' selected nodes are not masters.
    ''' </summary>
    Public ReadOnly Property IsMaster() As Boolean
        Get
            Dim list As String() = Nothing
            m_kernel.GetListNameSelect(list)
            If list Is Nothing Then
                Return False
            End If

            If list(0) = m_tree.m_names(m_idx) Then
                Return True
            End If
            Return False
        End Get
    End Property

    ''' <summary>
    ''' The getter reads only the tree's cached array; the setter pushes the new state to the kernel
    ''' first and then updates the array so the next paint agrees.
    ''' </summary>
    Public Property IsVisible() As Boolean
        Get
            Return m_tree.m_checksedit(m_idx)
        End Get
        Set(ByVal value As Boolean)
            ' Begin/End marks bracket the change so it can be undone as one step.
            m_kernel.UndoPropertyMarkBegin(False)
            m_kernel.SetEditVisibleStateToObject(Me.Text, value)
            m_tree.m_checksedit(m_idx) = value
            m_kernel.UndoPropertyMarkEnd(False)

        End Set
    End Property

    ''' <summary>
    ''' Same pattern as IsVisible, but the setter also clears the whole selection before changing
    ''' the lock state.
    ''' </summary>
    Public Property IsLocked() As Boolean
        Get

            Return m_tree.m_checkslock(m_idx)
        End Get

        Set(ByVal value As Boolean)
            m_kernel.UndoPropertyMarkBegin(False)
            m_kernel.UnSelectAll()
            m_kernel.SetLockStateToObject(Me.Text, value)
            m_tree.m_checkslock(m_idx) = value
            m_kernel.UndoPropertyMarkEnd(False)
        End Set

    End Property

    ''' <summary>
    ''' Case-insensitive substring test on the node's name; an empty pattern never matches.
    ''' </summary>
    Public Function MatchesPattern(ByVal pattern As String) As Boolean
        If pattern = "" Then Return False
        Return Me.Text.ToUpper.Contains(pattern.ToUpper)
    End Function

    ''' <summary>
    ''' Root of the tree; comparing Parent with it marks top-level rows, which get no connector
    ''' lines and no extra indent.
    ''' </summary>
    Private Function GetRootNode() As LMObjectNode
        Return m_tree.m_rootNode
    End Function

    ''' <summary>
    ''' The hover test runs only when the arrow would be drawn: movement allowed, node is the
    ''' selection master, and the object is not a page, header or footer. The check order matters
    ''' because AllowUp assumes the object has a parent.
    ''' </summary>
    Public Function MouseIsOverUp() As Boolean

        Dim mousePos As Object

        If Not Me.AllowUp Then
            Return False
        End If

        If Not Me.IsMaster Then
            Return False
        End If

        Dim obj = Me.GetObject

        If obj Is Nothing Then
            Return False

        ElseIf obj.dllname.ToUpper = "LMPAGE.DLL" Then
            Return False
        ElseIf obj.dllname.ToUpper = "LMHEADER.DLL" Then
            Return False
        ElseIf obj.dllname.ToUpper = "LMFOOTER.DLL" Then
            Return False
        End If

        Dim rect As Rectangle = Me.GetUpRect(m_tree.m_groupmode)

        mousePos = m_tree.PointToClient(Control.MousePosition)
        ' The test point keeps the client X, and its Y is the node's bottom edge (GetNodeY plus
        ' row height) minus the mouse Y; this is the same point PaintNode builds for its hover
        ' images.
        Dim newPoint As New System.Drawing.Point(
                    mousePos.X,
                    (m_tree.GetNodeY(Me) + Me.GetHeight(m_tree.m_groupmode)) - mousePos.Y)

        rect = Me.GetUpRect(m_tree.m_groupmode)

        Return rect.Contains(newPoint)
    End Function

    ''' <summary>
    ''' Mirror of MouseIsOverUp, using AllowDown and GetDownRect.
    ''' </summary>
    Public Function MouseIsOverDown() As Boolean

        Dim mousePos As Object

        If Not Me.AllowDown Then
            Return False
        End If

        If Not Me.IsMaster Then
            Return False
        End If

        Dim obj = Me.GetObject

        If obj Is Nothing Then
            Return False

        ElseIf obj.dllname.ToUpper = "LMPAGE.DLL" Then
            Return False
        ElseIf obj.dllname.ToUpper = "LMHEADER.DLL" Then
            Return False
        ElseIf obj.dllname.ToUpper = "LMFOOTER.DLL" Then
            Return False
        End If

        Dim rect As Rectangle = Me.GetDownRect(m_tree.m_groupmode)

        mousePos = m_tree.PointToClient(Control.MousePosition)
        Dim newPoint As New System.Drawing.Point(
                    mousePos.X,
                    (m_tree.GetNodeY(Me) + Me.GetHeight(m_tree.m_groupmode)) - mousePos.Y)

        rect = Me.GetDownRect(m_tree.m_groupmode)

        Return rect.Contains(newPoint)
    End Function

    ''' <summary>
    ''' Decides whether the object can move one place earlier among its parent's children. Page,
    ''' header and footer objects never move, and a sibling may not pass a header.
    ''' </summary>
    Public Function AllowUp() As Boolean
        Dim list As String()

        Dim obj = Me.GetObject
        If obj Is Nothing Then
            Return False
        End If

        If obj.dllname.ToUpper = "LMHEADER.DLL" Or
            obj.dllname.ToUpper = "LMFOOTER.DLL" Or
            obj.dllname.ToUpper = "LMPAGE.DLL" Then
            Return False
        End If

        Dim parent_obj As LMHypKernelWrp9.CLMObject = obj.GetParentObject
        parent_obj.GetChildsName(list)

        'find the real position of the master to see if is not the first in list
        Dim index As Integer = -1
        Dim amaster As Boolean = False
        ' Finds the object's position in the parent's child-name list; index ends at that position
        ' when a match is found.
        For Each name As String In list
            index += 1
            If name = obj.objectname Then
                amaster = True
                Exit For
            End If
        Next

        If Not amaster Then
            Return False
        End If

        ' At index 0 there is no predecessor to check, so the result is True; otherwise an
        ' unresolvable or header predecessor blocks the move.
        If index - 1 >= 0 Then

            Dim prev_obj As LMHypKernelWrp9.CLMObject
            Call m_kernel.GetObjectFromName(list(index - 1), prev_obj)

            If prev_obj Is Nothing Then
                Return False
            End If

            If prev_obj.dllname.ToUpper = "LMHEADER.DLL" Then
                Return False
            End If
        End If


        Return True

    End Function

    ''' <summary>
    ''' Counterpart of AllowUp for moving one place later; a footer as the next sibling blocks the
    ''' move.
    ''' </summary>
    Public Function AllowDown() As Boolean
        Dim list As String()
        Dim obj As LMHypKernelWrp9.CLMObject

        obj = Me.GetObject
        If obj Is Nothing Then
            Return False
        End If

        If obj.dllname.ToUpper = "LMHEADER.DLL" Or
            obj.dllname.ToUpper = "LMFOOTER.DLL" Or
            obj.dllname.ToUpper = "LMPAGE.DLL" Then
            Return False
        End If

        Dim parent_obj As LMHypKernelWrp9.CLMObject = obj.GetParentObject
        parent_obj.GetChildsName(list)

        'find the real position of the master to see if is not the last in list
        Dim index As Integer = -1
        Dim amaster As Boolean = False
        For Each name As String In list
            index += 1
            If name = obj.objectname Then
                amaster = True
                Exit For
            End If
        Next

        If Not amaster Then
            Return False
        End If

        ' When the object is last in the list, no successor is checked and the result is True.
        If index + 1 < list.Count Then
            Dim next_obj As LMHypKernelWrp9.CLMObject
            Call m_kernel.GetObjectFromName(list(index + 1), next_obj)
            If next_obj Is Nothing Then
                Return False
            End If
            If next_obj.dllname.ToUpper = "LMFOOTER.DLL" Then
                Return False
            End If
        End If


        Return True

    End Function

    ''' <summary>
    ''' Paints one row in layers: background, thumbnail, name and info text, connector lines (normal
    ''' mode only), expand sign, then either visibility/lock icons or, when
    ''' m_kernel.isjQueryMobileVersion is True, up/down arrows. The later layers use the rectangle
    ''' helpers, offset by bounds, so that they line up with the tree's hit tests.
    ''' </summary>
    Public Sub PaintNode(ByVal graf As Graphics, ByVal bounds As Rectangle, ByVal oddRow As Boolean, ByVal groupMode As Boolean, ByVal matching As Boolean, ByVal istarget As Boolean)

        Dim list As String()
        Dim size As Integer

        Dim img_size As Integer = 32
        Dim masterName As String = ""
        Dim isMaster As Boolean = False
        size = GetIndentation(groupMode)
        If Not m_kernel Is Nothing Then
            ' Here any node in the selection counts as selected; masterName records the first
            ' entry so that the master can get a darker fill.
            m_kernel.GetListNameSelect(list)


            If Not list Is Nothing Then
                masterName = list(0)
                For Each sname In list
                    If sname = Me.Text Then
                        isMaster = True
                        Exit For
                    End If
                Next
            End If
        End If


        Dim width As Integer
        width = GetLevel() * size
        Dim xStart As Integer

        ' Only non-group rows directly under the root start at their level offset. Other rows move
        ' right to leave room for the sign and icons: +55 in group mode, +80 otherwise, and 25
        ' less when the mobile flag is set. Example: level 1, normal mode gives 25+80 = 105.
        If (Me.Parent Is GetRootNode()) And m_tree.m_isgroup(m_idx) = 0 Then
            xStart = width
        Else
            If groupMode Then
                xStart = width + 55
            Else
                xStart = width + 80
            End If
            If m_kernel.isjQueryMobileVersion Then xStart -= 25
        End If

        Dim ItalicFont As Font
        Dim NormalFont As Font
        Dim glabel As String
        Dim mybrush As SolidBrush
        Dim Myforecolor As Color

        If isMaster Then
            ' The darker fill marks the master only when more than one item is selected; a single
            ' selected item gets the lighter fill.
            If m_tree.m_names(m_idx) = masterName AndAlso list.Count > 1 Then
                Using fillBrush As New SolidBrush(Color.FromArgb(25, 139, 252))
                    graf.FillRectangle(fillBrush, bounds.X, bounds.Y, bounds.Width, bounds.Height)
                End Using
                If m_kernel.GetNSelect > 0 Then
                    graf.DrawRectangle(Pens.Black, bounds.X, bounds.Y, bounds.Width - 1, bounds.Height - 1)
                End If
            Else
                Using fillBrush As New SolidBrush(Color.FromArgb(76, 164, 252))
                    graf.FillRectangle(fillBrush, bounds.X, bounds.Y, bounds.Width, bounds.Height)
                End Using
            End If

            Myforecolor = SystemColors.HighlightText
        Else

            If m_tree.m_isgroup(m_idx) Then
                Using fillBrush As New SolidBrush(Color.FromArgb(255, 255, 225))
                    graf.FillRectangle(fillBrush, bounds.X, bounds.Y, bounds.Width, bounds.Height)
                End Using
                Using linePen As New Pen(Color.FromArgb(128, 128, 112))
                    graf.DrawLine(linePen, bounds.X, bounds.Y, bounds.X + bounds.Width, bounds.Y)
                    graf.DrawLine(linePen, bounds.X, bounds.Y + bounds.Height - 1, bounds.X + bounds.Width, bounds.Y + bounds.Height - 1)
                End Using
            Else
                If oddRow Then
                    graf.FillRectangle(Brushes.White, bounds.X, bounds.Y, bounds.Width, bounds.Height)
                Else
                    Using fillBrush As New SolidBrush(Color.FromArgb(239, 246, 253))
                        graf.FillRectangle(fillBrush, bounds.X, bounds.Y, bounds.Width, bounds.Height)
                    End Using
                End If
            End If

            Myforecolor = SystemColors.WindowText
        End If

        ' The target highlight is painted over any other background, with the text colour switched
        ' to HighlightText.
        If istarget Then
            graf.FillRectangle(Brushes.Red, bounds.X, bounds.Y, bounds.Width, bounds.Height)
            Myforecolor = SystemColors.HighlightText
        End If
        Dim xpos As Integer = bounds.X + xStart + 5
        Dim ypos As Integer = bounds.Y + 1

        ' Group rows have no thumbnail; img_size is set to 0 so their text starts just 4 pixels
        ' after xStart+5.
        If Not m_tree.m_isgroup(m_idx) Then

            Dim destRect As Rectangle = New Rectangle(xpos, ypos, img_size, img_size)

            Dim bits As Bitmap

            bits = bmp
            If Not bits Is Nothing Then
                graf.DrawImage(bits, destRect, 0, 0, bits.Width, bits.Height, GraphicsUnit.Pixel)
                ' bmp hands back a copy each time, so it is disposed right after drawing.
                bits.Dispose()
            End If
        Else
            img_size = 0
        End If

        xpos += img_size + 4
        ypos = bounds.Y + 1

        NormalFont = New Font(m_kernel.GetEditFont, 9)
        ItalicFont = New Font(m_kernel.GetEditFont, 8, FontStyle.Italic)

        mybrush = New SolidBrush(Myforecolor)

        Dim nSize As SizeF = graf.MeasureString(Me.Text, NormalFont)

        ' With an info line, the name sits near the top (Y+2) and the italic info at Y+18; without
        ' one, object names drop to Y+10 to sit near the middle of the 36-pixel row.
        If Not XtraInfo = "" Then
            ypos = bounds.Y + 2
            glabel = Me.Text
            If matching Then
                graf.FillRectangle(Brushes.Red, New Rectangle(xpos - 3, ypos + 1, nSize.Width + 6, nSize.Height + 1))
                graf.DrawString(glabel, NormalFont, Brushes.White, xpos, ypos)
            Else

                graf.DrawString(glabel, NormalFont, mybrush, xpos - 0, ypos)

            End If

            ypos = bounds.Y + 18
            glabel = XtraInfo
            graf.DrawString(glabel, ItalicFont, mybrush, xpos, ypos)
        Else
            ' Group titles are redrawn in bold at Y+1; the regular font is disposed before it is
            ' replaced.
            If m_tree.m_isgroup(m_idx) Then
                ypos = bounds.Y + 1
                NormalFont.Dispose()
                NormalFont = New Font(m_kernel.GetEditFont, 9, FontStyle.Bold)
            Else
                ypos = bounds.Y + 10
            End If

            glabel = Me.Text
            If matching Then
                graf.FillRectangle(Brushes.Red, New Rectangle(xpos - 3, ypos + 1, nSize.Width + 6, nSize.Height + 1))
                graf.DrawString(glabel, NormalFont, Brushes.White, xpos, ypos)

            Else

                graf.DrawString(glabel, NormalFont, mybrush, xpos, ypos)
            End If

        End If

        NormalFont.Dispose()
        ItalicFont.Dispose()
        mybrush.Dispose()

        ' Connector lines are drawn only in normal mode, in the same level columns (level ×
        ' indentation) that the layout uses.
        If Not groupMode Then
            Dim gray As Pen = New Pen(Color.FromArgb(193, 193, 193), 1)
            Dim yStart As Integer = bounds.Y + Int(bounds.Height / 2)


            If Not (Me.Parent Is GetRootNode()) Then
                graf.DrawLine(gray, bounds.X + width - 0, yStart, bounds.X + xStart + 5, yStart)
            End If

            ' Vertical line at this node's column: it stops at mid-height for the last child,
            ' forming an "L", and runs the full row height otherwise.
            If Not (Me.Parent Is GetRootNode()) And Not m_tree.m_isgroup(m_idx) Then
                If Me.Parent.LastNode Is Me Then
                    graf.DrawLine(gray, bounds.X + width - 0, bounds.Y, bounds.X + width - 0, yStart)
                Else
                    graf.DrawLine(gray, bounds.X + width - 0, bounds.Y, bounds.X + width - 0, bounds.Y + bounds.Height)
                End If
            End If

            ' An expanded node with children draws a stub from its middle down to the row bottom,
            ' which joins the first child's line.
            If Not Me.Nodes.Count = 0 And Me.IsExpanded And Not (Me.Parent Is GetRootNode()) Then
                graf.DrawLine(gray, bounds.X + width + size, yStart, bounds.X + width + size, bounds.Bottom)
            End If

            Dim testnode As LMObjectNode

            testnode = Parent

            ' Walks up the ancestors and continues the vertical line of every ancestor that still
            ' has later siblings; the loop stops at the node that has no parent.
            While Not testnode Is Nothing
                If testnode.Parent Is Nothing Then Exit While

                Dim pos As Integer = bounds.X + (testnode.GetLevel * size) - 0

                If Not testnode.Parent.LastNode Is testnode Then ' If it is the last node no need to draw the | sign
                    graf.DrawLine(gray, pos, bounds.Y, pos, bounds.Y + bounds.Height)
                End If
                testnode = testnode.Parent

            End While
            gray.Dispose()
        End If

        ' Draw expand sign

        If (m_tree.m_isgroup(m_idx) Or Not Me Is GetRootNode.Nodes(0)) AndAlso Me.Nodes.Count > 0 Then
            ' Expand sign is drawn only for nodes that have children, and never for the root's
            ' first child unless it is a group; image 0 means expanded and image 1 means
            ' collapsed.
            xpos = bounds.X + GetExpandRect(groupMode).X
            ypos = bounds.Y + GetExpandRect(groupMode).Y

            If IsExpanded Then
                graf.DrawImage(m_tree.ImageListPlusMoins.Images(0), New Point(xpos, ypos))
            Else
                graf.DrawImage(m_tree.ImageListPlusMoins.Images(1), New Point(xpos, ypos))
            End If
        End If

        ' Draw eye symbols and locked
        If Not m_kernel.isjQueryMobileVersion Then
            ' Visibility icon uses images 0/1 (visible/hidden) and the lock icon uses 3/2
            ' (locked/unlocked), both placed with the same rectangles the click tests use.
            If Not Me Is GetRootNode.Nodes(0) Or m_tree.m_isgroup(m_idx) Then
                xpos = bounds.X + GetOeilRect(groupMode).X
                ypos = bounds.Y + GetOeilRect(groupMode).Y
                If IsVisible Then
                    graf.DrawImage(m_tree.ImageListOeilCadenas.Images(0), New Point(xpos, ypos))
                Else
                    graf.DrawImage(m_tree.ImageListOeilCadenas.Images(1), New Point(xpos, ypos))
                End If

                xpos = bounds.X + GetCadenasRect(groupMode).X
                ypos = bounds.Y + GetCadenasRect(groupMode).Y
                If IsLocked Then
                    graf.DrawImage(m_tree.ImageListOeilCadenas.Images(3), New Point(xpos, ypos))
                Else
                    graf.DrawImage(m_tree.ImageListOeilCadenas.Images(2), New Point(xpos, ypos))
                End If
            End If
        Else
            ' In this mode the arrows replace the icons and are shown only for the selection
            ' master when it is not a page.
            Dim obj As LMHypKernelWrp9.CLMObject = Me.GetObject

            If Not obj Is Nothing Then
                If Me.IsMaster And Not obj.dllname = "LMPAGE.DLL" Then

                    Dim rectUp As Rectangle = Me.GetUpRect(groupMode)
                    Dim rectDown As Rectangle = Me.GetDownRect(groupMode)

                    Dim mousePos As Object = m_tree.PointToClient(Control.MousePosition)
                    ' Same test point as MouseIsOverUp/Down, so the hover image (index 1 or 3)
                    ' appears exactly where a click would register; the plain images are 0 and 2.
                    Dim newPoint As New System.Drawing.Point(
                                mousePos.X,
                                (m_tree.GetNodeY(Me) + Me.GetHeight(m_tree.m_groupmode)) - mousePos.Y)

                    If Me.AllowUp Then
                        If Me.GetUpRect(m_tree.m_groupmode).Contains(newPoint) Then
                            graf.DrawImage(m_tree.ImageList1.Images(1), rectUp.X, bounds.Y + rectUp.Y)
                        Else
                            graf.DrawImage(m_tree.ImageList1.Images(0), rectUp.X, bounds.Y + rectUp.Y)
                        End If
                    End If


                    If Me.AllowDown Then
                        If Me.GetDownRect(m_tree.m_groupmode).Contains(newPoint) Then
                            graf.DrawImage(m_tree.ImageList1.Images(3), rectDown.X, bounds.Y + rectDown.Y)
                        Else
                            graf.DrawImage(m_tree.ImageList1.Images(2), rectDown.X, bounds.Y + rectDown.Y)
                        End If
                    End If

                End If
            End If
        End If

    End Sub


End Class
