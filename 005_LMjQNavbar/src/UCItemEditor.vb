' Provides an editor for a navigation bar's items as a tree of rows, in which each node other than
' the root owns a Panel that it positions, paints and reacts to. Init copies the navbar's items
' into direct children of a shared root and appends an add row. Clicks select a row, turn the add
' row into a real item, or delete a row through the button at its right edge, and drag and drop
' moves an item in front of the row it lands on. Hovering or selecting a row shows its children,
' and CollapseBranch hides the other branches. Each change pushes an undo snapshot of the navbar
' object before RaiseNeedsRefreshEvent rewrites the navbar's item list from the tree in
' depth-first order and raises NeedsRefresh.
Option Explicit On

Imports LMWebCreatorKernel
Imports LMHypKernelWrp9
Imports System.Resources
Public Class UCItemEditor

    ''' <summary>
    ''' Sequential layout matches the Win32 POINT layout of two 32-bit integers; InsideDeleteButton
    ''' uses it only to hold a converted point.
    ''' </summary>
    <System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential)> Private Structure POINTAPI
        Public X As Integer
        Public Y As Integer
    End Structure

    Private Declare Function ClientToScreen Lib "user32.dll" (ByVal hwnd As Int32, ByRef lpPoint As POINTAPI) As Int32

    ''' <summary>
    ''' A node of the item tree. The shared root has no panel; every other node wraps its own copy
    ''' of a jQNavItem and a Panel row whose geometry comes from its place among its parent and
    ''' siblings. Nodes link both ways, through parent and the 1-based children Collection.
    ''' </summary>
    Public Class MIstruct
        ''' <summary>
        ''' Shared by all editor instances; Init replaces it, and ID searches, collapsing, drag cuts
        ''' and committing all start from here.
        ''' </summary>
        Public Shared root As MIstruct

        Private m_editor As UCItemEditor
        ''' <summary>
        ''' Control that the row panels are added to; the root's m_panel stays Nothing.
        ''' </summary>
        Public m_mainpanel As Panel
        Public WithEvents m_panel As Panel
        Private m_g As Graphics = Graphics.FromImage(New Bitmap(1, 1))
        Private lastMousePos As Integer = -1
        ''' <summary>
        ''' Key carried as drag data, matched when reordering, and shown as caption when the item
        ''' has none; empty for the root and for add rows until one is generated.
        ''' </summary>
        Public m_itemID As String
        Public m_Indentation As Integer
        ''' <summary>
        ''' Marks the trailing "add item" row, which cannot be dragged or deleted and is skipped
        ''' when committing.
        ''' </summary>
        Public isAddRow As Boolean
        Public m_jQNavItem As jQNavItem
        Public parent As MIstruct
        Public children As New Collection

        ''' <summary>
        ''' Depth-first search below node that detaches the first descendant with the given ID from
        ''' its parent's list and returns it with its subtree still attached, or Nothing when none
        ''' matches. Removing and returning at once keeps the loop index valid.
        ''' </summary>
        Private Function CutItem(ByRef node As MIstruct, ByVal idToCut As String) As MIstruct
            Dim MIChild As MIstruct
            For i As Integer = 1 To node.children.Count
                MIChild = CType(node.children.Item(i), MIstruct)
                If MIChild.m_itemID = idToCut Then
                    node.children.Remove(i)
                    Return MIChild
                End If

                Dim res As MIstruct = CutItem(MIChild, idToCut)
                If res IsNot Nothing Then
                    Return res
                End If
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Called on the hovered row from any row's mouse move. lastMousePos starts at -1 and
        ''' becomes 0 on the first call, and nothing shown resets it, so only that first call
        ''' repaints the row.
        ''' </summary>
        Public Function BidonMouseMove()
            If lastMousePos = 0 Then
                Exit Function
            End If
            lastMousePos = 0
            m_editor.mis_over.Invalidate()
        End Function

        ''' <summary>
        ''' Tries prefix &amp; 1, prefix &amp; 2 and so on against the whole tree from root and
        ''' keeps the first free one. With prefix1 and prefix2 already present, it returns prefix3.
        ''' The prefix is the localized RES_ITEMNAME string.
        ''' </summary>
        Public Function GenerateID() As String
            Dim num As Integer = 1
            Dim id As String
            Dim prefix As String = m_editor.ResMan.GetString("RES_ITEMNAME")
            Do
                id = prefix & num
                num += 1
            Loop While ItemExists(root, id)
            GenerateID = id
        End Function

        ''' <summary>
        ''' Pre-order search of r and all its descendants, including hidden rows and the root
        ''' itself.
        ''' </summary>
        Public Function ItemExists(ByVal r As MIstruct, ByVal id As String) As Boolean
            If r.m_itemID = id Then
                Return True
            End If

            Dim child As MIstruct
            For Each child In r.children
                If ItemExists(child, id) Then
                    Return True
                End If
            Next

            Return False
        End Function

        ''' <summary>
        ''' With mi Nothing, the node becomes an add row holding a freshly initialized item;
        ''' otherwise it holds a copy of mi and gets a new unique ID. The node is not added to
        ''' par.children here, because callers do that after construction, so its first layout does
        ''' not see it among its siblings.
        ''' </summary>
        Public Sub New(ByRef editor As UCItemEditor, ByVal pan As Panel, ByVal par As MIstruct, ByRef mi As jQNavItem)
            m_mainpanel = pan
            parent = par

            m_editor = editor

            Dim l_kernel As CLMKernel
            editor.m_jQNavbar.m_objectwrp.GetKernel(l_kernel)
            m_jQNavItem = New jQNavItem(l_kernel)
            If mi Is Nothing Then
                m_itemID = ""
                isAddRow = True
                m_jQNavItem.Init()
            Else
                m_jQNavItem.CopyFrom(mi)
                m_itemID = GenerateID()
                isAddRow = False
            End If

            ' The root gets no panel, since root is still Nothing while the first root node is
            ' built. Only rows directly under the root start visible; deeper rows appear when a
            ' hover or a selection expands their branch.
            If Not Me Is root And root IsNot Nothing Then
                m_panel = New Panel
                m_panel.AllowDrop = True
                If parent Is root Then
                    m_panel.Visible = True
                Else
                    m_panel.Visible = False
                End If
                m_mainpanel.Controls.Add(m_panel)
                m_panel.BringToFront()
                m_panel.Dock = System.Windows.Forms.DockStyle.Top
                Invalidate()
            End If
        End Sub

        ''' <summary>
        ''' Counts hops from parent up to root: 0 for top-level rows, 1 for their children, and -1
        ''' for the root, which has no parent.
        ''' </summary>
        Public Function Indentation() As Integer
            If parent Is Nothing Then Return -1
            Dim v2 As Integer = 0
            Dim v As MIstruct = parent
            Do Until v Is root
                v2 += 1
                v = v.parent
            Loop
            Return v2
        End Function

        ''' <summary>
        ''' Rows with Indentation 0 or 1 share left 0, so a top-level row's children open beneath
        ''' it. Each further level moves one full AvailableWidth to the right: with width W,
        ''' Indentation 2 sits at W and Indentation 3 at 2W.
        ''' </summary>
        Public Function ComputeLeft() As Integer
            If parent Is Nothing Then Return 0
            Dim v As Integer = 0
            Dim i As Integer = Indentation()
            If i = 1 Then
                v = parent.ComputeLeft()
            ElseIf i > 1 Then
                v = parent.ComputeLeft() + parent.AvailableWidth()
            End If
            Return v
        End Function

        ''' <summary>
        ''' The first child of a top-level row sits one RowHeight below that row. Any other first
        ''' child, including the first top-level row, takes its parent's top, so deeper lists open
        ''' to the side, level with their parent. Later siblings stack one RowHeight below the
        ''' previous one, computed recursively. Example: top-level rows sit at 0, 30 and 60, and the
        ''' children of the row at 30 sit at 60 and 90.
        ''' </summary>
        Public Function ComputeTop() As Integer
            If parent Is Nothing Then Return 0
            If parent.children.Count = 0 Then Return 0
            If parent.parent Is root Then
                If parent.children(1) Is Me Then
                    Return parent.ComputeTop() + parent.RowHeight
                End If
            Else
                If parent.children(1) Is Me Then
                    Return parent.ComputeTop
                End If
            End If

            For i As Integer = 1 To parent.children.Count
                Dim sibling As MIstruct = CType(parent.children(i), MIstruct)
                If sibling Is Me Then
                    ' Index i - 1 is valid here because the first child has already returned
                    ' above.
                    sibling = CType(parent.children(i - 1), MIstruct)
                    Return sibling.ComputeTop() + sibling.RowHeight
                End If
            Next
            ' Reached when Me is not yet in parent.children, as during construction.
            Return 0
        End Function

        ''' <summary>
        ''' Takes the editor's parent width, subtracts both 3D border widths, and subtracts the
        ''' scroll bar width when the parent shows a vertical scroll bar; the cast requires that
        ''' parent to be a Panel. Every row gets this width regardless of depth.
        ''' </summary>
        Public Function AvailableWidth() As Integer
            Dim v As Integer = m_editor.Parent.Width - SystemInformation.Border3DSize.Width * 2
            Dim panP As Panel = CType(m_editor.Parent, Panel)
            If panP.VerticalScroll.Visible Then
                v -= SystemInformation.VerticalScrollBarWidth
            End If
            Return v
        End Function

        Public Function RowHeight() As Integer
            Return 30
        End Function

        ''' <summary>
        ''' Reapplies the computed geometry and requests a repaint; does nothing for the root.
        ''' </summary>
        Public Sub Invalidate()
            If m_panel Is Nothing Then Exit Sub
            m_panel.Left = ComputeLeft()
            m_panel.Top = ComputeTop()
            m_panel.Width = AvailableWidth()
            m_panel.Height = RowHeight()
            m_panel.Invalidate()
        End Sub

        ''' <summary>
        ''' Moves the dragged item, identified by the ID sent as text, in front of this row among
        ''' this row's siblings, re-parenting it together with its subtree. Cutting first prevents
        ''' duplicates: dragging C onto A in A, B, C leaves A, B and then yields C, A, B.
        ''' </summary>
        Private Sub m_panel_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs) Handles m_panel.DragDrop
            If e.AllowedEffect <> DragDropEffects.Move Then
                Exit Sub
            End If
            If Not e.Data.GetDataPresent(DataFormats.Text, False) Then Exit Sub


            Dim child As MIstruct
            Dim pastedItem As MIstruct = CutItem(root, CStr(e.Data.GetData(DataFormats.Text)))

            If pastedItem Is Nothing Then
                MsgBox("TODO: Item is nothing???")
                Exit Sub
            Else
                If pastedItem.m_itemID <> e.Data.GetData(DataFormats.Text) Then
                    MsgBox("TODO: Item does not match??? expected: " + m_itemID + " but got: " + e.Data.GetData(DataFormats.Text))
                End If
            End If

            Dim kernel As CLMKernel
            m_editor.m_jQNavbar.m_objectwrp.GetKernel(kernel)
            ' Undo snapshot taken before RaiseNeedsRefreshEvent rewrites the navbar's items.
            kernel.PushUndoModifyObject(m_editor.m_jQNavbar.m_objectwrp, False)

            Dim col2 As New Collection
            ' Rebuilds the sibling list with the pasted item immediately before the drop target,
            ' matching the insertion line drawn at the top of the row during the drag.
            For Each child In parent.children
                If child.m_itemID = m_itemID Then
                    col2.Add(pastedItem)
                    pastedItem.parent = parent
                End If
                col2.Add(child)
            Next
            parent.children = col2

            m_editor.RefreshTree(root)

            dragOver = False

            For Each child In parent.children
                child.Invalidate()
                child.m_panel.Visible = True
                child.m_panel.BringToFront()
            Next

            ' Commits the reordered tree to the navbar and notifies listeners.
            m_editor.RaiseNeedsRefreshEvent()
        End Sub

        Private dragOver As Boolean = False
        ''' <summary>
        ''' The effect starts as None, so every early exit refuses the drop. Entering also runs the
        ''' hover logic, so the branch under the cursor opens during a drag. The loop checks this
        ''' row and each ancestor below the root, and it refuses when any of them is the dragged
        ''' item, since the drop would then put the item inside its own subtree.
        ''' </summary>
        Private Sub m_panel_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs) Handles m_panel.DragEnter
            e.Effect = DragDropEffects.None
            m_panel_MouseEnter(sender, Nothing)
            If e.AllowedEffect <> DragDropEffects.Move Then
                Exit Sub
            End If
            If Not e.Data.GetDataPresent(DataFormats.Text, False) Then Exit Sub

            Dim v As MIstruct = Me
            Do
                If (v.m_itemID = e.Data.GetData(DataFormats.Text, False)) Then
                    Exit Sub
                End If
                v = v.parent
            Loop Until v Is root

            e.Effect = DragDropEffects.Move
            dragOver = True
            m_panel.Invalidate()
        End Sub

        Private Sub m_panel_DragLeave(ByVal sender As Object, ByVal e As EventArgs) Handles m_panel.DragLeave
            m_panel_MouseLeave(sender, Nothing)
            dragOver = False
            m_panel.Invalidate()
        End Sub

        Dim mouseDown As Boolean = False
        ''' <summary>
        ''' Records the press that MouseMove uses to start a drag and that Paint uses to draw the
        ''' delete button as pressed.
        ''' </summary>
        Private Sub m_panel_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles m_panel.MouseDown
            m_panel.Focus()
            mouseDown = True
            m_panel.Invalidate()
        End Sub

        ''' <summary>
        ''' Marks this row as hovered and collapses every branch that holds neither the hovered row
        ''' nor the selected row. It then shows and lays out this row's direct children.
        ''' </summary>
        Private Sub m_panel_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles m_panel.MouseEnter
            m_editor.mis_over = Me
            m_panel.Invalidate()

            CollapseBranch(root, False)

            Dim child As MIstruct
            For Each child In children
                child.m_panel.Visible = True
                child.m_panel.BringToFront()
                child.Invalidate()
            Next
        End Sub

        Private Sub m_panel_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles m_panel.MouseLeave
            m_editor.mis_over = Nothing
            m_panel.Invalidate()
            mouseDown = False
        End Sub

        ''' <summary>
        ''' Post-order pass that hides the direct children of every node whose subtree holds neither
        ''' the hovered row nor the selected row; force True ignores both. The result tells the
        ''' caller whether to keep its own children shown. Top-level rows always return True, so the
        ''' root never hides its row list. Example: with a grandchild of top-level row T hovered,
        ''' T's branch stays open while another top-level row's children are hidden.
        ''' </summary>
        Public Shared Function CollapseBranch(ByVal item As MIstruct, ByVal force As Boolean) As Boolean
            Dim childshows = (item.m_editor.mis_over Is item Or item.m_editor.mis_edit Is item) And Not force
            Dim child As MIstruct
            For Each child In item.children
                If CollapseBranch(child, force) Then
                    childshows = True
                End If
            Next

            If Not childshows Then
                For Each child In item.children
                    child.m_panel.Visible = False
                Next
            End If
            If item.parent Is root Then childshows = True
            Return childshows
        End Function

        ''' <summary>
        ''' Hit test for the delete area: the rightmost 18 pixels of the row at full height,
        ''' compared in screen coordinates with the current cursor position. A hit also pushes an
        ''' undo snapshot of the navbar, so each True result, whether from mouse-up or from
        ''' painting, records one.
        ''' </summary>
        Private Function InsideDeleteButton() As Boolean
            Dim pt As POINTAPI
            pt.x = m_panel.Width - 18
            pt.y = 0
            With m_panel.PointToScreen(New Point(pt.x, pt.y)) : pt.x = .X : pt.y = .Y : End With

            If MousePosition.X >= pt.x And MousePosition.X <= pt.x + 18 _
            And MousePosition.Y >= pt.y And MousePosition.Y <= pt.y + m_panel.Height Then
                Dim l_kernel As CLMKernel
                m_editor.m_jQNavbar.m_objectwrp.GetKernel(l_kernel)
                l_kernel.PushUndoModifyObject(m_editor.m_jQNavbar.m_objectwrp, False)
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Hides all descendant rows recursively, not only the direct children.
        ''' </summary>
        Public Sub FlushChildren()
            Dim child As MIstruct
            For Each child In children
                child.m_panel.Visible = False
                child.FlushChildren()
            Next
        End Sub

        ''' <summary>
        ''' While the button is held on a real item, any movement starts a Move drag that carries
        ''' this row's ID as text; DoDragDrop returns only after the drop ends.
        ''' </summary>
        Private Sub m_panel_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles m_panel.MouseMove
            If m_editor.mis_over IsNot Nothing Then
                m_editor.mis_over.BidonMouseMove()
            End If
            If mouseDown Then
                If isAddRow Then Exit Sub
                Dim pObject As DataObject = New DataObject
                pObject.SetData(DataFormats.Text, False, m_itemID)
                m_panel.DoDragDrop(pObject, DragDropEffects.Move)
            End If
        End Sub

        ''' <summary>
        ''' A release on the delete button removes this row with its subtree, and a release on the
        ''' add row turns it into a real item with a new add row after it. In every other case, and
        ''' after an add, this row becomes the selection.
        ''' </summary>
        Private Sub m_panel_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles m_panel.MouseUp
            Dim curEdit As MIstruct = m_editor.mis_edit
            Dim MI As MIstruct
            mouseDown = False

            ' And does not short-circuit, so InsideDeleteButton, with its undo side effect, also
            ' runs for the add row.
            If Not isAddRow And InsideDeleteButton() Then
                ' Removal is by reference. The subtree's panels are only hidden, and listeners
                ' learn of the cleared selection before the navbar is rewritten.
                For i As Integer = 1 To parent.children.Count
                    MI = CType(parent.children.Item(i), MIstruct)
                    If MI Is Me Then
                        parent.children.Remove(i)
                        Exit For
                    End If
                Next

                FlushChildren()
                m_panel.Visible = False
                m_editor.mis_edit = Nothing
                m_editor.RaiseSelectionChanged(Nothing, Nothing)
                m_editor.RefreshTree(root)
                m_editor.ReajustScrollbars()

                m_editor.RaiseNeedsRefreshEvent()
                Exit Sub
            End If

            ' The add row keeps its panel and becomes a real item with a fresh ID, and a new add
            ' row is created under the same parent and appended last.
            If isAddRow Then
                isAddRow = False
                m_itemID = GenerateID()
                Invalidate()

                Dim l_kernel As CLMKernel
                m_editor.m_jQNavbar.m_objectwrp.GetKernel(l_kernel)
                l_kernel.PushUndoModifyObject(m_editor.m_jQNavbar.m_objectwrp, False)

                MI = New MIstruct(m_editor, m_editor.panDraw, parent, Nothing)

                If curEdit IsNot Nothing Then
                    ' When a row is selected, the new item moves to sit right after the sibling
                    ' whose ID matches the selection, and the other siblings keep their order. It
                    ' is first filtered out by its new ID, so it appears only once.
                    Dim col2 As New Collection
                    For Each child As MIstruct In parent.children
                        If child.m_itemID <> Me.m_itemID Then
                            col2.Add(child)
                        End If
                        If child.m_itemID = curEdit.m_itemID Then
                            col2.Add(Me)
                        End If
                    Next
                    parent.children = col2
                End If

                parent.children.Add(MI)
                MI.Invalidate()
                MI.m_panel.Visible = True
                MI.m_panel.BringToFront()

                ' Relays out and raises every sibling so shifted rows show at their new tops.
                For i As Integer = 1 To parent.children.Count
                    MI = CType(parent.children.Item(i), MIstruct)
                    MI.Invalidate()
                    MI.m_panel.Visible = True
                    MI.m_panel.BringToFront()
                Next

                m_editor.RaiseNeedsRefreshEvent()
            End If

            ' Repaints the old and new selection, collapses the old selection's branch and then
            ' the whole tree, so only branches holding the hovered row or the new selection stay
            ' open.
            m_editor.mis_edit = Me
            m_panel.Invalidate()
            If curEdit IsNot Nothing Then
                curEdit.Invalidate()
                CollapseBranch(curEdit, False)
            End If
            CollapseBranch(root, False)

            m_editor.RefreshTree(root)
            m_editor.RaiseSelectionChanged(curEdit, m_editor.mis_edit)

            ' If resizing made the editor wider, it scrolls to the far right; otherwise, if the
            ' editor grew taller, it scrolls to the bottom. A shrink leaves the scroll position
            ' unchanged.
            Dim old_size As Size = m_editor.Size
            Dim old_scrollpos As Point = m_editor.m_container.AutoScrollPosition
            m_editor.ReajustScrollbars()
            Dim dw As Integer = m_editor.Width - old_size.Width
            Dim dh As Integer = m_editor.Height - old_size.Height
            If dw < 0 Then dw = 0
            If dh < 0 Then dh = 0
            If dw > 0 Then
                m_editor.m_container.AutoScrollPosition = New Point(m_editor.Width, old_scrollpos.Y)
            ElseIf dh > 0 Then
                m_editor.m_container.AutoScrollPosition = New Point(old_scrollpos.X, m_editor.Height)
            End If
        End Sub

        ''' <summary>
        ''' Paints a vertical gradient from white to grey, then a highlight unless a drag is over
        ''' the row: red when the row is selected, the system highlight when it is only hovered.
        ''' </summary>
        Private Sub m_panel_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles m_panel.Paint
            Dim g As Graphics = e.Graphics

            Dim gradientBrush As New Drawing2D.LinearGradientBrush( _
                                New Point(0, 0), New Point(0, m_panel.Height), _
                                Color.FromArgb(255, 255, 255), Color.FromArgb(220, 220, 220))

            g.FillRectangle(gradientBrush, 0, 0, m_panel.Width, m_panel.Height)

            Dim bksel As Brush = SystemBrushes.Highlight
            Dim bktext As Brush = Brushes.Black

            Dim r As New Rectangle(1, 1, m_panel.Width - 2, m_panel.Height - 2)
            If m_editor.mis_edit Is Me Then
                bksel = Brushes.Red
            End If
            If (m_editor.mis_edit Is Me Or m_editor.mis_over Is Me) And Not dragOver Then
                bktext = Brushes.White
            End If

            ' The add row uses a 5-pixel inset, a focus rectangle and the localized RES_ADDITEM
            ' text.
            If isAddRow Then
                r = New Rectangle(5, 5, m_panel.Width - 10, m_panel.Height - 10)
            End If

            If (m_editor.mis_edit Is Me Or m_editor.mis_over Is Me) And Not dragOver Then
                If isAddRow Then
                    g.FillRectangle(bksel, New Rectangle(r.X, r.Y, r.Width - 2, r.Height))
                Else
                    g.FillRectangle(bksel, r)
                End If
            End If
            If isAddRow Then
                Dim col As Brush = Brushes.Black
                If m_editor.mis_over Is Me Then
                    col = Brushes.White
                End If
                ControlPaint.DrawFocusRectangle(g, New Rectangle(3, 3, m_panel.Width - 6, m_panel.Height - 6))
                g.DrawString(m_editor.ResMan.GetString("RES_ADDITEM"), New Font(m_panel.Font, FontStyle.Regular), col, 10, 8)
            Else
                ' Items with an empty caption show their generated ID instead.
                Dim caption As String
                If m_jQNavItem.m_caption = "" Then
                    caption = m_itemID
                Else
                    caption = m_jQNavItem.m_caption
                End If
                g.DrawString(caption, New Font(m_panel.Font, FontStyle.Regular), bktext, 3, 8)
            End If

            ' Insertion marker: a two-pixel line at y 2 to 3 across the row with small wedges at
            ' both ends, showing that the drop lands before this row.
            If dragOver Then
                Dim p As Pen = Pens.Black
                g.DrawLine(p, 1, 0, 1, 5)
                g.DrawLine(p, 2, 1, 2, 4)
                g.DrawLine(p, 3, 2, 3, 3)

                g.DrawLine(p, m_panel.Width - 4, 2, m_panel.Width - 4, 3)
                g.DrawLine(p, m_panel.Width - 3, 1, m_panel.Width - 3, 4)
                g.DrawLine(p, m_panel.Width - 2, 0, m_panel.Width - 2, 5)
                g.DrawLine(p, 1, 2, m_panel.Width - 2, 2)
                g.DrawLine(p, 1, 3, m_panel.Width - 2, 3)
            End If

            ' Delete button, a 16-pixel square inside the 18-pixel hit area of InsideDeleteButton.
            ' While pressed it is drawn inset, with the X shifted one pixel down and to the right.
            If Not isAddRow And m_editor.mis_over Is Me And Not dragOver Then
                Dim rc As New Rectangle(m_panel.Width - 18, 8, 16, 16)
                g.FillRectangle(SystemBrushes.Control, rc)
                If InsideDeleteButton() And mouseDown Then
                    ControlPaint.DrawBorder(g, rc, SystemColors.ControlLightLight, ButtonBorderStyle.Inset)
                    g.DrawString("X", New Font("MS Sans Serif", 8, FontStyle.Bold, GraphicsUnit.Point), Brushes.Red, m_panel.Width - 16, 10)
                Else
                    ControlPaint.DrawBorder(g, rc, SystemColors.ControlLightLight, ButtonBorderStyle.Outset)
                    g.DrawString("X", New Font("MS Sans Serif", 8, FontStyle.Bold, GraphicsUnit.Point), Brushes.Red, m_panel.Width - 17, 9)
                End If
            End If
        End Sub


    End Class

#Region "Events"
    ''' <summary>
    ''' Carries the newly selected item's data, or Nothing when the selection is cleared.
    ''' </summary>
    Friend Event SelectionChanged(ByRef newsel As jQNavItem)
    ''' <summary>
    ''' Raised only after the tree has been written back to the navbar.
    ''' </summary>
    Friend Event NeedsRefresh()
#End Region

    Private m_jQNavbar As OBJjQNavbar = Nothing
    ''' <summary>
    ''' Selected row, read by Paint and CollapseBranch and set on mouse-up and on deletion.
    ''' </summary>
    Public mis_edit As MIstruct = Nothing
    ''' <summary>
    ''' Row under the cursor, set on mouse enter and cleared on mouse leave.
    ''' </summary>
    Public mis_over As MIstruct = Nothing
    Public m_container As Panel = Nothing
    Public ResMan As ResourceManager = New ResourceManager("LMjQNavbar.strings", Me.GetType().Assembly)

    ''' <summary>
    ''' Builds a new shared root and one row per navbar item, all of them direct children of the
    ''' root, plus a trailing add row, then sizes the editor.
    ''' </summary>
    Public Sub Init(ByVal menu As OBJjQNavbar, ByVal container As Panel)
        m_jQNavbar = menu
        m_container = container

        Dim count = m_jQNavbar.GetNavItemCount()

        Dim cur As jQNavItem

        MIstruct.root = New MIstruct(Me, Me.panDraw, Nothing, Nothing)

        For Each cur In m_jQNavbar.m_items
            MIstruct.root.children.Add(New MIstruct(Me, panDraw, MIstruct.root, cur))
        Next

        MIstruct.root.children.Add(New MIstruct(Me, panDraw, MIstruct.root, Nothing))
        ReajustScrollbars()
    End Sub

    ''' <summary>
    ''' Relays out the given node and every descendant, whether visible or not.
    ''' </summary>
    Public Sub RefreshTree(ByVal root As MIstruct)
        Me.SuspendLayout()
        root.Invalidate()
        Dim child As MIstruct
        For Each child In root.children
            RefreshTree(child)
        Next
        Me.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Requires a selection; marks it active and clears the flag on the other top-level items.
    ''' </summary>
    Public Sub activeSelectedItem()
        Me.SuspendLayout()
        MIstruct.root.Invalidate()
        Dim child As MIstruct
        For Each child In MIstruct.root.children
            If child.m_itemID <> mis_edit.m_itemID Then
                child.m_jQNavItem.m_active = False
            End If
        Next
        mis_edit.m_jQNavItem.m_active = True
        Me.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Empties the navbar by removing index 0 once for each existing item, then rebuilds the list
    ''' from the tree.
    ''' </summary>
    Public Sub CommitItemsToListLisview()
        Dim num As Integer = m_jQNavbar.GetNavItemCount()
        For i As Integer = 1 To num
            m_jQNavbar.RemoveNavItem(0)
        Next

        CommitBranch(MIstruct.root, -1)
    End Sub

    ''' <summary>
    ''' Pre-order walk in which each real node is appended when reached, before its descendants, and
    ''' its depth is stored in m_Indentation; the root at indent -1 and add rows are not appended.
    ''' Example: T1 with child C1, followed by T2, commits as T1 at 0, C1 at 1 and T2 at 0.
    ''' </summary>
    Public Sub CommitBranch(ByVal mi As MIstruct, ByVal indent As Integer)
        If Not indent = -1 And Not mi.isAddRow Then
            Dim ni As jQNavItem
            m_jQNavbar.AppendNavItem(ni)
            mi.m_Indentation = indent
            ni.CopyFrom(mi.m_jQNavItem)
        End If
        Dim child As MIstruct
        For Each child In mi.children
            CommitBranch(child, indent + 1)
        Next
    End Sub

    ''' <summary>
    ''' Listeners receive only the new selection's jQNavItem, which is the node's own object, so
    ''' edits made to it reach the navbar at the next commit.
    ''' </summary>
    Public Sub RaiseSelectionChanged(ByRef oldsel As MIstruct, ByRef newsel As MIstruct)
        Dim p As jQNavItem
        p = Nothing
        If Not newsel Is Nothing Then
            p = newsel.m_jQNavItem
        End If
        RaiseEvent SelectionChanged(p)
    End Sub

    ''' <summary>
    ''' Sizes the editor to the container's inner width and to the bottom of the lowest row in the
    ''' tree, hidden rows included, plus one border height; only the Y of the bottom-right point is
    ''' used. Example: three top-level rows and an add row end at 120, so the height is 120 plus the
    ''' border height.
    ''' </summary>
    Public Sub ReajustScrollbars()
        Dim w As Integer
        Dim bottom_right As Point = RecurseFindBottomRight(MIstruct.root, 0, 0)

        w = Me.m_container.Size.Width - SystemInformation.Border3DSize.Width * 2
        If Me.m_container.VerticalScroll.Visible Then
            w -= SystemInformation.VerticalScrollBarWidth
        End If

        Me.Size = _
            New Size(w, _
                bottom_right.Y + SystemInformation.Border3DSize.Height)

        Dim child As MIstruct
        For Each child In MIstruct.root.children
            child.Invalidate()
            child.m_panel.Invalidate()
        Next
    End Sub

    ''' <summary>
    ''' Returns the largest right edge and the largest bottom edge over the node and its whole
    ''' subtree, never less than the starting curX and curY.
    ''' </summary>
    Public Function RecurseFindBottomRight(ByVal root As MIstruct, ByVal curX As Integer, ByVal curY As Integer) As Point
        If root.ComputeLeft + root.AvailableWidth > curX Then
            curX = root.ComputeLeft + root.AvailableWidth
        End If
        If root.ComputeTop + root.RowHeight > curY Then
            curY = root.ComputeTop + root.RowHeight
        End If

        Dim child As MIstruct
        For Each child In root.children
            Dim newpt As Point = RecurseFindBottomRight(child, curX, curY)
            If newpt.X > curX Then
                curX = newpt.X
            End If
            If newpt.Y > curY Then
                curY = newpt.Y
            End If
        Next
        Return New Point(curX, curY)
    End Function

    Private Sub panDraw_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles panDraw.MouseEnter

    End Sub

    ''' <summary>
    ''' Writes the tree to the navbar before raising NeedsRefresh, so handlers see the new item
    ''' list.
    ''' </summary>
    Public Sub RaiseNeedsRefreshEvent()
        CommitItemsToListLisview()
        RaiseEvent NeedsRefresh()
    End Sub
End Class
