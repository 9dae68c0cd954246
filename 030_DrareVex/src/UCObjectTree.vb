' Shows the objects of the kernel's current page as a custom-drawn, scrollable tree of rows, and
' lets the user select, show or hide, lock, reorder and search them. ReloadAll pulls parallel
' name, parent, group and thumbnail arrays from the kernel, and BuildTreeNodes turns them into
' LMObjectNode children of m_rootNode. RecalcWH flattens the visible branches into m_nodeList and
' sizes the picture box. PaintNodes draws every listed row into the cached bitmap m_bmp, which the
' subclassed paint handler copies onto the picture box; PaintSingleNode redraws one row in place.
' Mouse handlers map a y position to a row through m_nodeList, so RefreshAll must rebuild that
' list whenever nodes are expanded, collapsed or reloaded.
Imports LMHypKernelWrp9.LMHyp.LMHypTypes
Imports LMHypKernelWrp9.LMHyp.LMHTypObjDefs
Imports System.Drawing.Drawing2D
Public Class UCObjectTree
    ''' <summary>
    ''' Rows currently shown, top to bottom, in tree order. RecalcWH(Nothing) rebuilds it from the
    ''' expanded branches; painting and hit tests use it, so each row's y offset is the sum of the
    ''' heights of the rows before it.
    ''' </summary>
    Dim m_nodeList As New ArrayList
    Dim m_w As Integer = 0 'Total width covered by all node rows
    Dim m_h As Integer = 0 'Total height covered by all node rows
    Dim m_bmp As Bitmap = Nothing 'UCObjectTree background image on which node rows are drawn
    Dim m_kernel As LMHypKernelWrp9.CLMKernel
    Private Declare Function GdipDisposeImage Lib "gdiplus.dll" (ByVal image As IntPtr) As Integer
    Public m_formapp As FormApp

    ''' <summary>
    ''' Parallel arrays filled by the kernel in ReloadAll, where entry i of each array describes the
    ''' same object. Entry 0 is used as the page: it fills m_objetPage and becomes the single
    ''' top-level row outside group mode. Each LMObjectNode is constructed with such an index.
    ''' </summary>
    Public m_names() As String
    ''' <summary>
    ''' After ReloadAll, each nonzero entry is the tree's own copy made with GetHbitmap.
    ''' FreeHBitmaps releases these copies before the next load and in ClearAll.
    ''' </summary>
    Public m_hbitmaps() As Integer
    Public m_checkslock() As Integer
    Public m_checksedit() As Integer
    Public m_parents() As String
    Public m_groupnames() As String
    Public m_isgroup() As Integer
    Public m_objetPage As LMHypKernelWrp9.CLMObject = Nothing
    ''' <summary>
    ''' Text of the row currently painted with the found highlight; empty means no row is
    ''' highlighted.
    ''' </summary>
    Dim m_foundNode As String = ""
    Private WithEvents SCTree As SubClass
    ''' <summary>
    ''' Invisible root. It never enters m_nodeList, and RecalcWH lists its direct children whatever
    ''' their expanded state.
    ''' </summary>
    Public m_rootNode As LMObjectNode = New LMObjectNode(Nothing, Nothing, -1)
    Event KeyboardShortcutEvent(ByVal e As PreviewKeyDownEventArgs)
    Event ContextMenuCalled(ByVal sender As Object, ByVal e As EventArgs)

    Public m_ResMan As New System.Resources.ResourceManager("DrareVex.strings", Me.GetType().Assembly)

    ''' <summary>
    ''' Find Next cursor: the last hit and its depth-first position. A position of -1 restarts the
    ''' search from the top.
    ''' </summary>
    Dim m_lastNode As LMObjectNode = Nothing
    Dim m_lastPos As Integer = -1
    Public m_groupmode As Boolean = False
    Enum ThumbnailRefreshOptions
        None
        SelectedItemsOnly
        AllItems
    End Enum

    ''' <summary>
    ''' Passing Nothing clears the tree and frees the thumbnail copies; any other kernel rebuilds
    ''' the tree from that kernel.
    ''' </summary>
    Sub SetKernel(ByVal kern As LMHypKernelWrp9.CLMKernel)
        m_kernel = kern
        If kern Is Nothing Then
            ClearAll()
        Else
            ReloadAll()

        End If

        If m_kernel IsNot Nothing AndAlso m_kernel.isjQueryMobileVersion = False Then
            Panel1.Visible = True
        End If
    End Sub
    Sub SetFormApp(ByVal app As FormApp)
        m_formapp = app
    End Sub

    ''' <summary>
    ''' None only repaints. SelectedItemsOnly drops the cached thumbnails of selected nodes so they
    ''' are redrawn, and does a full reload when nothing is selected. AllItems drops those of all nodes.
    ''' </summary>
    Sub RefreshVisibleNodes(ByVal mode As ThumbnailRefreshOptions, ByVal selectionsOnly As Boolean)
        If mode <> ThumbnailRefreshOptions.None Then
            Dim namesel() As String = Nothing
            If mode = ThumbnailRefreshOptions.SelectedItemsOnly AndAlso m_kernel IsNot Nothing Then
                m_kernel.GetListNameSelect(namesel)
                If namesel Is Nothing Then 'No objects selected
                    ReloadAll()
                Else
                    FlushSelectedThumbs(namesel, m_rootNode)
                End If
            ElseIf mode = ThumbnailRefreshOptions.AllItems Then
                FlushSelectedThumbs(Nothing, m_rootNode)
            End If
        End If

        ' Repaints into the existing m_bmp without rebuilding m_nodeList, so row positions stay as
        ' they were; RefreshAll is the path to use when the set of rows changes.
        PaintNodes(selectionsOnly)
        Me.PictureBoxTree.Invalidate()
        CheckControlStates()
    End Sub

    ''' <summary>
    ''' Walks the whole subtree depth-first. With namesel Nothing, every node's bmp is cleared;
    ''' otherwise only nodes whose Text exactly equals a selected name are cleared, so all nodes
    ''' sharing a selected name are flushed.
    ''' </summary>
    Private Sub FlushSelectedThumbs(ByVal namesel() As String, ByVal curNode As LMObjectNode)
        If namesel Is Nothing Then
            curNode.bmp = Nothing
        ElseIf namesel.Contains(curNode.Text) Then
            curNode.bmp = Nothing
        End If
        Dim subNode As LMObjectNode
        For Each subNode In curNode.Nodes
            FlushSelectedThumbs(namesel, subNode)
        Next
    End Sub

    ''' <summary>
    ''' Full redraw. The cached bitmap is disposed so that the next paint recreates it at the new
    ''' size, and RecalcWH(Nothing) rebuilds m_nodeList and the picture box size.
    ''' </summary>
    Private Sub RefreshAll()
        If m_bmp IsNot Nothing Then m_bmp.Dispose()
        m_bmp = Nothing
        RecalcWH(Nothing)
        Me.PictureBoxTree.Invalidate()
        Me.PictureBoxTree.Refresh()

        CheckControlStates()
    End Sub
    ''' <summary>
    ''' Frees a thumbnail handle the tree made with GetHbitmap (0 is none). Under Mono that handle
    ''' is a GDI+ image, and gdi32 maps to libgdiplus, which has no DeleteObject.
    ''' </summary>
    Friend Shared Sub FreeHBitmap(ByVal hbmp As Integer)
        If hbmp = 0 Then Return
        If Type.GetType("Mono.Runtime") IsNot Nothing Then
            GdipDisposeImage(New IntPtr(hbmp))
        Else
            DeleteObject(hbmp)
        End If
    End Sub
    ''' <summary>
    ''' Frees the tree's own copies in m_hbitmaps; the handles the kernel returned stay the kernel's.
    ''' </summary>
    Private Sub FreeHBitmaps()
        If m_hbitmaps IsNot Nothing Then
            For Each hold As Integer In m_hbitmaps
                FreeHBitmap(hold)
            Next
        End If
    End Sub
    Sub ClearAll()
        ' The kernel is detached first, so the CheckControlStates call inside RefreshAll disables
        ' the find and z-order buttons.
        m_kernel = Nothing

        m_rootNode.Nodes.Clear()
        m_nodeList.Clear()

        m_names = Nothing
        m_checksedit = Nothing
        m_checkslock = Nothing
        ' The handles are freed before the array is dropped. Because m_hbitmaps is then Nothing, a
        ' later FreeHBitmaps call does nothing.
        FreeHBitmaps()
        m_hbitmaps = Nothing

        RefreshAll()
    End Sub
    Sub ReloadAll()
        Dim w As Integer = 32
        Dim h As Integer = 32
        If m_kernel IsNot Nothing Then
            ' The tree's old copies are freed before this call, because the kernel overwrites
            ' m_hbitmaps with its own handles.
            FreeHBitmaps()
            m_kernel.GetListObjectNameTree(m_names, m_checksedit, m_checkslock, m_hbitmaps, w, h, m_parents, m_groupnames, m_isgroup)
            Dim i As Integer = 0
            If (m_names Is Nothing) = True Then
                MsgBox(m_ResMan.GetString("RES_CORRUPTPAGE") + vbCrLf + vbCrLf + m_kernel.GetCurrentPageFilename(), MsgBoxStyle.Exclamation, m_ResMan.GetString("RES_ERROR"))
                ' Handles returned here are the kernel's, not copies the tree may free later.
                m_hbitmaps = Nothing
                Exit Sub
            End If
            ' Each kernel handle is replaced by a private copy: the handle is wrapped in a Bitmap,
            ' converted back with GetHbitmap, and the wrapper is disposed. The tree then owns
            ' every handle in m_hbitmaps. A 0 entry means no thumbnail and is left unchanged.
            For i = 0 To m_hbitmaps.Count - 1
                If m_hbitmaps(i) <> 0 Then
                    Dim bmp As Bitmap = Bitmap.FromHbitmap(New IntPtr(m_hbitmaps(i)))
                    m_hbitmaps(i) = bmp.GetHbitmap()
                    bmp.Dispose()
                End If
            Next
            m_kernel.GetObjectFromName(m_names(0), m_objetPage) 'Pour le titre de la page
        Else
            m_names = Nothing
        End If

        m_rootNode.Nodes.Clear()
        m_nodeList.Clear()

        If m_names IsNot Nothing Then
            ' In group mode the page row is left out and group rows become the top level.
            ' Otherwise the page node is added first as the single top-level row, and
            ' BuildTreeNodes hangs every object beneath it.
            If Me.m_groupmode = True Then
                BuildTreeNodes()
            Else
                m_rootNode.Nodes.Add(New LMObjectNode(m_kernel, Me, 0))
                BuildTreeNodes()
            End If

        End If

        RefreshAll()
    End Sub

    ''' <summary>
    ''' Group mode takes two passes. First, each index from 1 with a nonzero m_isgroup becomes a
    ''' top-level node. Then every index v whose m_groupnames entry equals a group node's Text is
    ''' added under that group; groups are included in this pass. An object whose group name matches
    ''' no group is not shown.
    ''' </summary>
    Private Sub BuildTreeNodes()
        If m_kernel Is Nothing Then
            Exit Sub
        End If
        Dim i As Integer
        Dim localrefnode As LMObjectNode
        Dim v As Integer
        If Me.GroupMode = True Then
            For i = 1 To m_names.Count - 1
                If m_isgroup(i) <> 0 Then
                    m_rootNode.Nodes.Add(New LMObjectNode(m_kernel, Me, i))
                End If
            Next
            Dim refnode As LMObjectNode
            For Each refnode In m_rootNode.Nodes
                For v = 1 To m_names.Count - 1
                    If m_groupnames(v) = refnode.Text Then
                        refnode.Nodes.Add(New LMObjectNode(m_kernel, Me, v))
                    End If

                Next
            Next

        Else
            ' rootColl is a stack holding the current ancestor chain, with the page node at the
            ' bottom. Collection is 1-based, so Item(Count) is the top. For each non-group object,
            ' entries are popped until the top's Text equals the object's parent name or only the
            ' page node remains; the object is attached there and then pushed. The kernel list
            ' must therefore place each child after its ancestors, depth-first. Example: A (parent
            ' page), B (parent A), C (parent page). B goes under A; for C, B and A are popped and
            ' C goes under the page.
            Dim rootColl As New Collection
            rootColl.Add(m_rootNode.Nodes(0))
            Dim refnode As LMObjectNode
            For i = 1 To m_names.Count - 1
                If m_isgroup(i) = 0 Then
                    localrefnode = New LMObjectNode(m_kernel, Me, i)
                    Do
                        refnode = rootColl.Item(rootColl.Count)
                        If refnode.Text = m_parents(i) Or rootColl.Count = 1 Then
                            refnode.Nodes.Add(localrefnode)
                            Exit Do
                        Else
                            rootColl.Remove(rootColl.Count)
                        End If
                    Loop
                    rootColl.Add(localrefnode)
                End If

            Next
        End If
    End Sub
    ''' <summary>
    ''' Draws every row of m_nodeList into m_bmp, creating the bitmap if needed and stacking rows by
    ''' GetHeight. While there are no rows (m_w or m_h is 0), it returns early and leaves m_bmp
    ''' Nothing. The row's parity i Mod 2 is passed in, and the two booleans mark a row whose Text
    ''' exactly equals the find box text and the current found row.
    ''' </summary>
    Private Sub PaintNodes(ByVal selectionsOnly As Boolean)
        If m_h = 0 Or m_w = 0 Then
            Exit Sub
        End If

        Dim w As Integer = m_w
        ' Example: an m_w of 300 still gives a bitmap 1000 pixels wide.
        If m_w < 1000 Then 'To avoid scrollview bug
            w = 1000
        End If


        If m_bmp Is Nothing Then
            System.GC.WaitForPendingFinalizers()
            m_bmp = New Bitmap(w, m_h, Imaging.PixelFormat.Format32bppRgb)
        End If

        Dim g As Graphics = Graphics.FromImage(m_bmp)

        Dim y As Integer = 0
        Dim i As Integer
        Dim node As LMObjectNode
        Dim r As Rectangle
        For i = 0 To m_nodeList.Count - 1
            node = m_nodeList(i)
            r = New Rectangle(0, y, w, node.GetHeight(m_groupmode))
            node.PaintNode(g, r, i Mod 2, m_groupmode, node.Text = txtFind.Text, node.Text = m_foundNode)
            y += node.GetHeight(m_groupmode)
        Next

        g.Dispose()
    End Sub
    ''' <summary>
    ''' Repaints one row in place. It walks m_nodeList summing heights to find the row's y, draws
    ''' the row at the full bitmap width, and invalidates only that rectangle. foundState replaces
    ''' the m_foundNode comparison that PaintNodes uses. A node that is not listed, for instance one
    ''' inside a collapsed branch, is not drawn.
    ''' </summary>
    Private Sub PaintSingleNode(ByVal thenode As LMObjectNode, ByVal foundState As Boolean)

        If m_h = 0 Or m_w = 0 Then
            Exit Sub
        End If

        Dim g As Graphics = Graphics.FromImage(m_bmp)

        Dim y As Integer = 0

        Dim i As Integer
        Dim node As LMObjectNode
        Dim r As Rectangle
        For i = 0 To m_nodeList.Count - 1
            node = m_nodeList(i)
            If node Is thenode Then
                r = New Rectangle(0, y, m_bmp.Width, node.GetHeight(m_groupmode))
                node.PaintNode(g, r, i Mod 2, m_groupmode, node.Text = txtFind.Text, foundState)
                Me.PictureBoxTree.Invalidate(r)
                Exit For
            End If
            y += node.GetHeight(m_groupmode)
        Next

        g.Dispose()
    End Sub

    ''' <summary>
    ''' Called with Nothing, it resets m_nodeList, m_w and m_h and then walks each top-level node.
    ''' Called with a node, it lists that node only if the node is top-level or its parent is
    ''' expanded, and then recurses into its children. A collapsed node is still listed, but its
    ''' children fail the parent test. Heights add up, and m_w becomes the widest row.
    ''' </summary>
    Private Sub RecalcWH(ByVal curNode As LMObjectNode)

        If curNode IsNot Nothing AndAlso (CType(curNode.Parent, LMObjectNode).IsExpanded Or curNode.Parent Is m_rootNode) Then
            m_h += curNode.GetHeight(m_groupmode)
            m_nodeList.Add(curNode)

            Dim subnode As LMObjectNode
            For Each subnode In curNode.Nodes
                RecalcWH(subnode)
            Next
            If curNode IsNot Nothing AndAlso curNode.GetWidth(m_groupmode) > m_w Then
                m_w = curNode.GetWidth(m_groupmode)
            End If

        Else

            If curNode Is Nothing Then
                m_nodeList.Clear()

                m_w = 0
                m_h = 0
                Dim subnode As LMObjectNode
                For Each subnode In m_rootNode.Nodes
                    RecalcWH(subnode)
                Next
                ' The list box is sized to at least the panel width so rows fill the visible area.
                ' It stays at least 1 high: under Mono, a scrolling panel whose content is 0 high
                ' throws on every layout once it has been laid out very small.
                If Me.Panel2.Width < Me.m_w Then
                    Me.PictureBoxTree.Size = New Size(m_w, Math.Max(m_h, 1))
                Else
                    Me.PictureBoxTree.Size = New Size(Me.Panel2.Width, Math.Max(m_h, 1))

                End If
                Me.PictureBoxTree.Invalidate()
            End If
        End If
    End Sub

    ''' <summary>
    ''' With no kernel, all three buttons are disabled and visibility is left as it was. In group
    ''' mode the z-order controls are hidden rather than only disabled. FindNode returns the first
    ''' node carrying the selected name, so with duplicate names the first one in depth-first order
    ''' decides.
    ''' </summary>
    Private Sub CheckControlStates()

        If m_kernel Is Nothing Then
            butFindNext.Enabled = False
            butUp.Enabled = False
            butDown.Enabled = False
            Exit Sub
        End If


        If txtFind.Text = "" Then
            butFindNext.Enabled = False
        Else
            butFindNext.Enabled = True
        End If


        If m_groupmode Then
            butUp.Visible = False
            butDown.Visible = False
            lblZOrder.Visible = False
        Else
            butUp.Visible = True
            butDown.Visible = True
            lblZOrder.Visible = True
        End If

        Dim names() As String
        m_kernel.GetListNameSelect(names)
        If names Is Nothing Then
            butUp.Enabled = False
            butDown.Enabled = False
        Else
            Dim objnode As LMObjectNode
            If names.Count = 1 Then 'Enable UP button only if one object is selected and object is not in  1st position
                objnode = FindNode(names(0), m_rootNode)
                If objnode IsNot Nothing AndAlso objnode.Parent IsNot Nothing Then
                    If objnode.Parent.Nodes(0) IsNot objnode Then
                        butUp.Enabled = True
                    Else
                        butUp.Enabled = False
                    End If
                Else
                    butUp.Enabled = False
                End If
            Else
                butUp.Enabled = False
            End If

            If names.Count = 1 Then 'Enable DOWN button only if one object is selected and object is not in last position
                objnode = FindNode(names(0), m_rootNode)
                If objnode IsNot Nothing AndAlso objnode.Parent IsNot Nothing Then
                    If objnode.Parent.LastNode IsNot objnode Then
                        butDown.Enabled = True
                    Else
                        butDown.Enabled = False
                    End If
                Else
                    butDown.Enabled = False
                End If
            Else
                butDown.Enabled = False
            End If

        End If


    End Sub
    ''' <summary>
    ''' Pre-order depth-first search by exact Text that starts with curNode itself. It returns the
    ''' first match, or Nothing when no node matches.
    ''' </summary>
    Private Function FindNode(ByVal objectname As String, ByVal curNode As LMObjectNode) As LMObjectNode
        If curNode.Text = objectname Then
            Return curNode
        Else
            For Each subnode As LMObjectNode In curNode.Nodes
                Dim result As LMObjectNode = FindNode(objectname, subnode)
                If result IsNot Nothing Then Return result
            Next
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Depth-first walk used by Find Next. pos counts every visited node except m_rootNode, in
    ''' pre-order. matches counts each node passing MatchesPattern up to the point of return. A node
    ''' is returned when it matches, is not last, and its pos is greater than m_lastPos, meaning it
    ''' lies after the previous hit. On return, pos holds the hit's position.
    ''' </summary>
    Private Function SearchNode(ByVal pattern As String, ByVal node As LMObjectNode, ByVal last As LMObjectNode, ByRef pos As Integer, ByRef matches As Integer) As LMObjectNode

        If node IsNot m_rootNode Then

            If node.MatchesPattern(pattern) Then
                matches += 1
            End If
            If node.MatchesPattern(pattern) And node IsNot last And pos > m_lastPos Then 'We found a new matching node
                Return node
            End If
            pos += 1
        End If

        For Each subnode As LMObjectNode In node.Nodes
            Dim result As LMObjectNode = SearchNode(pattern, subnode, last, pos, matches)
            If result IsNot Nothing Then Return result
        Next


        Return Nothing
    End Function

    ''' <summary>
    ''' The found node and each ancestor that has a parent are expanded, so the node's own children
    ''' become visible too. RefreshAll then rebuilds m_nodeList.
    ''' </summary>
    Private Function ExpandNodeBranch(ByVal objectname As String) As LMObjectNode

        'Find and return the node with given object name and expand its parent nodes
        'return nothing if node not found
        Dim refnode As LMObjectNode = FindNode(objectname, m_rootNode)
        If refnode Is Nothing Then
            Return Nothing
        End If
        Dim node As LMObjectNode = refnode
        Do While node.Parent IsNot Nothing
            node.IsExpanded = True
            node = node.Parent
        Loop

        RefreshAll()
        Return refnode

    End Function
    Private Sub PictureBoxTree_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBoxTree.GotFocus
        Panel2.Focus()
    End Sub
    ''' <summary>
    ''' A double click on empty space clears the selection. On a row, an unlocked object either
    ''' shows m_FormBarElement as a popup owned by m_formapp (if it is hidden) or flashes the title
    ''' of m_FormBarListElements. Any row except the page (Text "PAGE", in any case) then toggles
    ''' its expansion. MouseDown fires first, so the selection is already updated by then.
    ''' </summary>
    Private Sub PictureBoxTree_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxTree.MouseDoubleClick
        Me.Focus()
        Dim refnode As LMObjectNode = GetNodeAtY(e.Location.Y)
        If refnode Is Nothing Then
            If (m_kernel Is Nothing) = False Then
                m_kernel.UnSelectAll()
            End If
            RefreshAll()
        Else
            If refnode.IsLocked = False Then
                If m_formapp.m_ShowTabElemInPopup Then
                    If m_formapp.m_FormBarElement.Visible = False Then
                        m_formapp.m_FormBarElement.Show(m_formapp)
                        m_formapp.m_FormBarElement.BringToFront()
                    End If
                Else
                    m_formapp.m_FormBarListElements.FlashElementTitle()
                End If
            End If
            Dim isObjPage As Boolean = refnode.Text.ToUpper = "PAGE"
            If isObjPage = False Then
                If refnode.IsExpanded Then
                    refnode.IsExpanded = False
                Else
                    refnode.IsExpanded = True
                End If
                RefreshAll()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Finds the row under the mouse, then decides what was clicked from the point inside that row:
    ''' the expand box, GetOeilRect (toggles IsVisible), GetCadenasRect (toggles IsLocked), the
    ''' up/down arrows, or else a selection change. Right clicks go through the same path.
    ''' </summary>
    Private Sub PictureBoxTree_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxTree.MouseDown
        Me.Focus()
        'Check if we click on the expand/collapse button
        Dim refnode As LMObjectNode = GetNodeAtY(e.Location.Y)
        If refnode Is Nothing Then
            If (m_kernel Is Nothing) = False Then
                m_kernel.UnSelectAll()
            End If
            RefreshAll()
        Else
            ' The point's y is measured upward from the row's bottom edge. Example: a row at y 100
            ' that is 40 high, clicked at y 135, gives 100 + 40 - 135 = 5.
            Dim ptnode As New Point(e.Location.X, GetNodeY(refnode) + refnode.GetHeight(m_groupmode) - e.Location.Y)


            Dim index As Integer = 0
            For Each node As LMObjectNode In m_nodeList
                If node Is refnode Then
                    Exit For
                End If
                index += 1
            Next


            Dim isObjPage As Boolean = refnode.Text.ToUpper = "PAGE"
            If refnode.GetExpandRect(m_groupmode).Contains(ptnode) And isObjPage = False Then
                If refnode.IsExpanded Then
                    refnode.IsExpanded = False
                Else
                    refnode.IsExpanded = True
                End If

                RefreshAll()
            ElseIf refnode.GetOeilRect(m_groupmode).Contains(ptnode) And isObjPage = False And m_kernel.isjQueryMobileVersion = False Then
                refnode.IsVisible = Not refnode.IsVisible

                PaintSingleNode(refnode, False)
            ElseIf refnode.GetCadenasRect(m_groupmode).Contains(ptnode) And isObjPage = False And m_kernel.isjQueryMobileVersion = False Then
                refnode.IsLocked = Not refnode.IsLocked

                PaintSingleNode(refnode, False)
            ElseIf refnode.AllowUp And refnode.GetUpRect(m_groupmode).Contains(ptnode) Then
                ' The arrow handlers act on the kernel's current selection, not on refnode as
                ' such, and do nothing unless exactly one object is selected.
                butUp_Click(Nothing, Nothing)
            ElseIf refnode.AllowDown And refnode.GetDownRect(m_groupmode).Contains(ptnode) Then
                butDown_Click(Nothing, Nothing)
            Else 'Select object, shift or ctrl+click also possible
                Dim isControlPressed As Boolean = System.Windows.Forms.Control.ModifierKeys And Keys.Control
                Dim isShiftPressed As Boolean = System.Windows.Forms.Control.ModifierKeys And Keys.Shift
                Dim namesel() As String
                m_kernel.GetListNameSelect(namesel)

                '-- Here we select the object
                If namesel IsNot Nothing AndAlso namesel.Count > 0 AndAlso (namesel(0) = refnode.Text And isControlPressed = False) Then
                    'already selected
                ElseIf isControlPressed AndAlso namesel IsNot Nothing AndAlso namesel.Count > 0 Then
                    ' Ctrl+click toggles refnode's name in the selection. A name that is absent is
                    ' appended at the end; a name that is present produces a copy without it.
                    ' Example: with A,B selected, Ctrl-clicking C gives A,B,C, and Ctrl-clicking A
                    ' gives B.
                    Dim i As Integer = 0
                    Dim found As Boolean = False
                    If namesel IsNot Nothing Then
                        Dim stg As String
                        For i = 0 To namesel.Count - 1
                            stg = namesel(i)
                            If stg = refnode.Text Then
                                found = True
                                Exit For
                            End If
                        Next
                    End If
                    If found = False Then
                        m_kernel.GetListNameSelect(namesel)
                        ' The new upper bound is Count, so the array grows by one slot. Example: 2
                        ' names (bounds 0..1) become bounds 0..2.
                        ReDim Preserve namesel(namesel.Count)
                        namesel(namesel.Count - 1) = refnode.Text
                        m_kernel.SetListNameSelect(namesel)
                    Else
                        ' An upper bound of Count-2 sizes the array for one name fewer, the one
                        ' being removed.
                        Dim newnames(namesel.Count - 2) As String
                        Dim icnt As Integer = 0
                        Dim idx As Integer
                        For idx = 0 To namesel.Count - 1
                            If namesel(idx) <> refnode.Text Then
                                newnames(icnt) = namesel(idx)
                                icnt += 1
                            End If
                        Next
                        m_kernel.SetListNameSelect(newnames)
                    End If
                ElseIf isShiftPressed AndAlso namesel IsNot Nothing AndAlso namesel.Count > 0 Then

                    ' Shift+click selects the visible rows between the first selected object (the
                    ' anchor) and refnode. If the anchor row is inside a collapsed branch, that
                    ' branch is expanded and the lookup retried. If no node has the anchor name,
                    ' the range is refnode alone.
                    Dim i As Integer
                    Dim idx As Integer
                    Dim objnode As LMObjectNode
                    Dim found As Boolean
                    Do
                        found = False
                        idx = 0
                        For idx = 0 To Me.m_nodeList.Count - 1
                            objnode = m_nodeList(idx)
                            If objnode.Text = namesel(0) Then
                                found = True
                                Exit For
                            End If
                        Next
                        If found = True Then
                            Exit Do
                        End If
                        If ExpandNodeBranch(namesel(0)) Is Nothing Then
                            Exit Do
                        End If
                    Loop
                    ' Looked up again because ExpandNodeBranch may have rebuilt m_nodeList and
                    ' shifted the rows.
                    index = m_nodeList.IndexOf(refnode)
                    If found = False Then
                        idx = index
                    End If
                    ' Using Math.Abs(idx-index) as the upper bound gives one slot per row, both
                    ' ends included. Rows are taken from the anchor toward refnode, so the anchor
                    ' stays first. Example: anchor at row 5 and a click on row 2 select rows
                    ' 5,4,3,2.
                    Dim newnames(Math.Abs(idx - index)) As String
                    Dim iCnt As Integer = 0
                    Dim ipas As Integer = 1
                    If idx > index Then ipas = -1
                    For i = idx To index Step ipas
                        objnode = m_nodeList(i)
                        newnames(iCnt) = objnode.Text
                        iCnt += 1
                    Next

                    m_kernel.SetListNameSelect(newnames)
                Else
                    ' Plain click, also reached when Ctrl or Shift is held with nothing selected.
                    ' refnode is not first here, because that case was handled above. If refnode
                    ' is already selected, it swaps places with the first entry. Otherwise the
                    ' selection becomes refnode alone.
                    Dim i As Integer = 0
                    Dim found As Boolean = False
                    If namesel IsNot Nothing Then
                        Dim stg As String
                        For i = 0 To namesel.Count - 1
                            stg = namesel(i)
                            If stg = refnode.Text Then
                                found = True
                                Exit For
                            End If
                        Next
                    End If
                    If m_kernel.GetNSelect > 0 And found = True Then
                        Dim swap As String = namesel(0)
                        namesel(0) = refnode.Text
                        ' i still holds refnode's index because the loop left through Exit For.
                        ' Example: with A,B,C selected, clicking C gives C,B,A.
                        namesel(i) = swap
                        Dim newnames(namesel.Count - 1) As String
                        For i = 0 To namesel.Count - 1
                            newnames(i) = namesel(i)
                        Next
                        m_kernel.SetListNameSelect(newnames)
                    ElseIf found = False Then
                        Dim newnames(0) As String
                        newnames(0) = refnode.Text
                        m_kernel.SetListNameSelect(newnames)
                    End If
                End If
            End If
        End If

        ' Raised only after the click has been handled above, so the selection already reflects
        ' the clicked row.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            RaiseEvent ContextMenuCalled(sender, e)
        End If

    End Sub

    ''' <summary>
    ''' Clicking the panel area outside the picture box clears the selection.
    ''' </summary>
    Private Sub Panel2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel2.MouseDown
        If m_kernel Is Nothing Then
            Exit Sub
        End If
        m_kernel.UnSelectAll()
        RefreshAll()
    End Sub

    ''' <summary>
    ''' The hovered row is repainted only when its AllowDown, AllowUp or arrow-hover state differs
    ''' from what was last drawn. That state is tracked per node in lastDownValue, lastUpValue and
    ''' lastHoverValue, so plain mouse movement does not redraw anything.
    ''' </summary>
    Private Sub PictureBoxTree_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxTree.MouseMove
        Dim refnode As LMObjectNode = GetNodeAtY(e.Location.Y)
        If refnode Is Nothing Then
            Exit Sub
        End If
        Try
            Dim modifica As Boolean = False

            If refnode.lastDownValue = 0 And refnode.AllowDown Then modifica = True
            If refnode.lastDownValue = 1 And refnode.AllowDown = False Then modifica = True
            If refnode.AllowDown = True Then
                refnode.lastDownValue = 1
            Else
                refnode.lastDownValue = 0
            End If

            If refnode.lastUpValue = 0 And refnode.AllowUp Then modifica = True
            If refnode.lastUpValue = 1 And refnode.AllowUp = False Then modifica = True
            If refnode.AllowUp Then
                refnode.lastUpValue = 1
            Else
                refnode.lastUpValue = 0
            End If

            If refnode.MouseIsOverDown Or refnode.MouseIsOverUp Then
                If refnode.lastHoverValue = False Then modifica = True
                refnode.lastHoverValue = True
            Else
                If refnode.lastHoverValue = True Then modifica = True
                refnode.lastHoverValue = False
            End If

            If modifica Then
                PaintSingleNode(refnode, False)
            End If
        Catch ex As Exception
            'pendant que les objets etaient deplace dans l'accordeon, il y'avait plante
        End Try
    End Sub

    Private Sub PictureBoxTree_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxTree.MouseWheel
    End Sub

    Private Sub Panel2_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Panel2.MouseEnter

        Panel2.Focus()

    End Sub

    ''' <summary>
    ''' Every child control forwards its key previews, so the host receives KeyboardShortcutEvent
    ''' whichever part of the tree has focus.
    ''' </summary>
    Private Sub HandlePreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles MyBase.PreviewKeyDown, Label1.PreviewKeyDown, Panel1.PreviewKeyDown, lblZOrder.PreviewKeyDown, butDown.PreviewKeyDown, butUp.PreviewKeyDown, butFindNext.PreviewKeyDown, PictureBoxTree.PreviewKeyDown, Panel2.PreviewKeyDown
        RaiseEvent KeyboardShortcutEvent(e)
    End Sub

    ''' <summary>
    ''' Finds the next match after m_lastPos, wrapping around at the end. When nothing follows but
    ''' matches exist, the cursor resets (m_lastNode is already Nothing) and the search repeats from
    ''' the top. With no match at all, nothing changes. Example: if the nodes at positions 1 and 3
    ''' match, clicks give 1, then 3; the third click finds nothing beyond 3, restarts and gives 1.
    ''' </summary>
    Private Sub butNextFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butFindNext.Click
        Dim pos As Integer
        Dim matches As Integer

        Dim hitNode As LMObjectNode
search:
        pos = 0
        matches = 0
        hitNode = SearchNode(txtFind.Text, m_rootNode, m_lastNode, pos, matches)
        m_lastNode = hitNode
        m_lastPos = pos
        ' Once pos reaches the node count reported by m_rootNode, the next search starts from the
        ' top.
        If m_lastPos >= m_rootNode.GetNodeCount(True) Then
            m_lastPos = -1
        End If
        If hitNode Is Nothing Then
            m_lastPos = -1
            If matches > 0 Then
                GoTo search
            Else
                Exit Sub
            End If
        End If

        '-- Restore the found node
        ClearFoundNode()

again:

        ' The hit may sit in a collapsed branch and so be missing from m_nodeList. In that case
        ' its ancestors are expanded, which rebuilds the list, and the lookup repeats. Rows are
        ' matched by Text, so the first listed row with that name is highlighted and scrolled to
        ' the top of the view.
        Dim found As Boolean = False
        Dim i As Integer = 0
        For i = 0 To m_nodeList.Count - 1
            Dim locnode As LMObjectNode = m_nodeList.Item(i)
            If locnode.Text = hitNode.Text Then
                found = True
                m_foundNode = hitNode.Text
                PaintSingleNode(hitNode, True)

                If found = True Then
                    Panel2.AutoScrollPosition = New Point(0, GetNodeY(locnode))
                End If
                Exit For
            End If
        Next
        If found = True Then
            Exit Sub
        End If

        ExpandNodeBranch(hitNode.Text)
        GoTo again


    End Sub

    ''' <summary>
    ''' Scrolls only when the named row's top or bottom lies outside the visible range, and then
    ''' puts the row's top at the top of the view. AutoScrollPosition.Y reads as a negative value,
    ''' hence the negation. Nothing happens if no listed row has that Text.
    ''' </summary>
    Sub EnsureVisisble(ByVal nodeLabel As String)
        Dim i As Integer = 0
        For i = 0 To m_nodeList.Count - 1
            Dim locnode As LMObjectNode = m_nodeList.Item(i)
            If locnode.Text = nodeLabel Then
                Dim top As Integer = GetNodeY(locnode)
                Dim bottom As Integer = top + locnode.GetHeight(False)
                Dim scrtop As Integer = 0 - Panel2.AutoScrollPosition.Y
                Dim scrheight As Integer = Panel2.Height
                If top < scrtop Or top > scrtop + scrheight Or bottom < scrtop Or bottom > scrtop + scrheight Then
                    Panel2.AutoScrollPosition = New Point(0, GetNodeY(locnode))
                End If
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Maps a y in picture box coordinates to the row covering it by summing row heights in list
    ''' order. Example: with heights 40 and 40, y 39 is row 0, y 40 is row 1, and y 80 returns
    ''' Nothing, which callers treat as empty space.
    ''' </summary>
    Private Function GetNodeAtY(ByVal y As Integer) As LMObjectNode
        Dim totY As Integer = 0
        Dim i As Integer
        Dim node As LMObjectNode
        For i = 0 To m_nodeList.Count - 1
            node = m_nodeList(i)
            If y < totY + node.GetHeight(m_groupmode) Then
                Return node
            End If
            totY += node.GetHeight(m_groupmode)
        Next
        Return Nothing 'Invalid y position
    End Function
    ''' <summary>
    ''' Returns a row's top by the same summation. A node that is not listed returns 0, the same as
    ''' the first row.
    ''' </summary>
    Function GetNodeY(ByVal refnode As LMObjectNode) As Integer
        Dim y As Integer = 0
        Dim i As Integer
        Dim phnode As LMObjectNode
        For i = 0 To m_nodeList.Count - 1
            phnode = m_nodeList(i)
            If phnode Is refnode Then
                Return y
            End If
            y += phnode.GetHeight(m_groupmode)
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Typing restarts the search: the highlight is cleared, the cursor is reset, and a non-empty
    ''' text jumps straight to the first match.
    ''' </summary>
    Private Sub txtFind_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFind.TextChanged
        ClearFoundNode()
        m_lastNode = Nothing
        m_lastPos = -1
        CheckControlStates()
        If txtFind.Text <> "" Then
            butNextFind_Click(Nothing, Nothing)
        End If

    End Sub
    ''' <summary>
    ''' The kernel reorders the object, and the tree is then rebuilt from scratch so the rows show
    ''' the new order.
    ''' </summary>
    Private Sub butUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butUp.Click
        If (m_kernel Is Nothing) = False Then
            If m_kernel.GetNSelect = 1 Then
                Dim names() As String
                m_kernel.GetListNameSelect(names)
                m_kernel.ZorderUP(names(0))
                ReloadAll()
            End If
        End If
    End Sub
    Private Sub butDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butDown.Click
        If (m_kernel Is Nothing) = False Then
            If m_kernel.GetNSelect = 1 Then
                Dim names() As String
                m_kernel.GetListNameSelect(names)
                m_kernel.ZorderDOWN(names(0))
                ReloadAll()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Re-sizes the picture box so it stays at least as wide as the panel; m_bmp is kept, not
    ''' recreated.
    ''' </summary>
    Private Sub Panel2_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Panel2.SizeChanged
        If (m_kernel Is Nothing) = False Then
            RecalcWH(Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Reading PictureBoxTree.Handle creates the window handle. The SubClass bound to it routes the
    ''' picture box's messages to SCTree_CallBackProc.
    ''' </summary>
    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        Me.SCTree = New SubClass(Me.PictureBoxTree.Handle)

        PictureBoxTree.Focus()

    End Sub

#Region " Custom paint process of the listbox "

    ''' <summary>
    ''' Every message goes to the default procedure first. For paint messages, the cached bitmap is
    ''' then drawn at 0,0 over what the system painted, and is built first if RefreshAll dropped it.
    ''' With no rows, m_bmp stays Nothing and only the system painting shows.
    ''' </summary>
    Private Sub SCTree_CallBackProc(ByRef m As System.Windows.Forms.Message) Handles SCTree.CallBackProc
        If m.Msg = &HF Then ' WM_PAINT 

            'Let the system draw it
            SCTree.DefWndProc(m)

            ' Override the paint event - Create a graphics of the UCObjectTree drawing surface
            Dim g As Graphics = Graphics.FromHwnd(PictureBoxTree.Handle)
            'Use the base picture to paint it 

            If m_bmp Is Nothing Then
                PaintNodes(False)
            End If

            If m_bmp IsNot Nothing Then
                g.DrawImage(m_bmp, 0, 0)
            End If
            g.Dispose()
        Else
            SCTree.DefWndProc(m)
        End If
    End Sub

#End Region

    Private Sub chkGroup_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        ReloadAll()

    End Sub
    ''' <summary>
    ''' Changing the mode rebuilds the tree, and setting the current value again does nothing.
    ''' BuildTreeNodes reads this property and ReloadAll reads the field; both hold the same value.
    ''' </summary>
    Public Property GroupMode() As Boolean
        Get
            Return m_groupmode
        End Get

        Set(ByVal value As Boolean)
            If value <> m_groupmode Then
                m_groupmode = value
                CheckControlStates()
                ReloadAll()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Repaints the first listed row carrying the found name without its highlight, then forgets
    ''' the name. If that row is no longer listed, only the name is cleared.
    ''' </summary>
    Private Sub ClearFoundNode()
        Dim i As Integer = 0
        If m_foundNode <> "" Then
            For i = 0 To m_nodeList.Count - 1
                Dim locnode As LMObjectNode = m_nodeList.Item(i)
                If locnode.Text = m_foundNode Then
                    PaintSingleNode(locnode, False)
                    Exit For
                End If
            Next
        End If
        m_foundNode = ""
    End Sub

    Public Class PanelEx
        Inherits Panel

        Protected Overrides Function ScrollToControl(ByVal activeControl As System.Windows.Forms.Control) As System.Drawing.Point
            ' Returning the current scroll position prevents the panel
            ' from scrolling when a child control gets focus.
            Return Me.AutoScrollPosition
        End Function

    End Class

End Class
