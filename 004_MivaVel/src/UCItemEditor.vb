Imports System.Resources
Imports LMHypKernelWrp9

''' <summary>
''' The listview's row editor in the element tab: one row per category or item, in list order, then
''' a row that adds a category and one that adds an item. A click selects a row (SelectionChanged),
''' the X of the hovered row deletes it, a row dragged onto another moves before it. Rows edit copies
''' of the listview's items; CommitItemsToListLisview writes them back into the listview.
''' </summary>
Public Class UCItemEditor
    Inherits System.Windows.Forms.UserControl

    Public Enum ITEM_TYPE
        ITEM = 0
        CATEGORY = 1
    End Enum

    Public Class MIstruct
        Public Shared root As MIstruct
        Private Shared s_lastID As Integer = 0

        Private m_editor As UCItemEditor
        Public WithEvents m_panel As Panel
        Public m_itemID As String
        ' An add row: clicking it adds a category or an item (the type of m_jQListItem).
        Public isAddRow As Boolean
        Public m_jQListItem As jQListItem
        ' The rows, in list order; only root has children.
        Public children As New Collection
        Private mouseDown As Point = Point.Empty
        Private dragOver As Boolean = False

        ''' <summary>
        ''' A row editing a copy of mi, or an add row of the given type when mi is Nothing. Root, made
        ''' while root is Nothing, gets no panel.
        ''' </summary>
        Public Sub New(ByVal editor As UCItemEditor, ByVal mi As jQListItem, Optional ByVal t As ITEM_TYPE = ITEM_TYPE.ITEM)
            m_editor = editor
            s_lastID += 1
            m_itemID = "MivaVelRow" & s_lastID
            m_jQListItem = New jQListItem(editor.m_kernel, t)
            isAddRow = mi Is Nothing
            If Not isAddRow Then m_jQListItem.CopyFrom(mi)
            If root Is Nothing Then Exit Sub
            m_panel = New Panel
            m_panel.AllowDrop = True
            m_panel.Height = RowHeight
            editor.Controls.Add(m_panel)
        End Sub

        Public Function RowHeight() As Integer
            Return 24
        End Function

        Public Sub Invalidate()
            If m_panel Is Nothing Then Exit Sub
            m_panel.SetBounds(0, m_editor.IndexOf(Me) * RowHeight(), m_editor.ClientSize.Width, RowHeight())
            m_panel.Invalidate()
        End Sub

        Private Function DeleteButton() As Rectangle
            Return New Rectangle(m_panel.Width - 20, 4, 16, 16)
        End Function

        Private Sub m_panel_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles m_panel.MouseEnter
            m_editor.mis_over = Me
            m_panel.Invalidate()
        End Sub

        Private Sub m_panel_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles m_panel.MouseLeave
            If m_editor.mis_over Is Me Then m_editor.mis_over = Nothing
            mouseDown = Point.Empty
            m_panel.Invalidate()
        End Sub

        Private Sub m_panel_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles m_panel.MouseDown
            mouseDown = e.Location
        End Sub

        ''' <summary>
        ''' A real row pressed and moved past the drag size starts a move; the drag carries the row's ID
        ''' as text, which DragEnter and DragDrop check.
        ''' </summary>
        Private Sub m_panel_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles m_panel.MouseMove
            If isAddRow Or mouseDown = Point.Empty Or e.Button <> MouseButtons.Left Then Exit Sub
            If Math.Abs(e.X - mouseDown.X) < SystemInformation.DragSize.Width And Math.Abs(e.Y - mouseDown.Y) < SystemInformation.DragSize.Height Then Exit Sub
            mouseDown = Point.Empty
            m_panel.DoDragDrop(New DataObject(DataFormats.Text, m_itemID), DragDropEffects.Move)
        End Sub

        Private Sub m_panel_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles m_panel.MouseUp
            mouseDown = Point.Empty
            If isAddRow Then
                m_editor.AddRow(m_jQListItem.m_itemType)
            ElseIf DeleteButton.Contains(e.Location) Then
                m_editor.DeleteRow(Me)
            Else
                m_editor.SelectRow(Me)
            End If
        End Sub

        Private Sub m_panel_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs) Handles m_panel.DragEnter
            e.Effect = DragDropEffects.None
            If Not e.Data.GetDataPresent(DataFormats.Text, False) Then Exit Sub
            If m_editor.FindRow(CStr(e.Data.GetData(DataFormats.Text))) Is Nothing Then Exit Sub
            e.Effect = DragDropEffects.Move
            dragOver = True
            m_panel.Invalidate()
        End Sub

        Private Sub m_panel_DragLeave(ByVal sender As Object, ByVal e As EventArgs) Handles m_panel.DragLeave
            dragOver = False
            m_panel.Invalidate()
        End Sub

        Private Sub m_panel_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs) Handles m_panel.DragDrop
            dragOver = False
            m_editor.MoveRow(m_editor.FindRow(CStr(e.Data.GetData(DataFormats.Text))), Me)
        End Sub

        ''' <summary>
        ''' Categories on a darker band in bold, items indented; the selected row on the highlight
        ''' colour, the hovered one darker, with its delete X; a line on top marks where a drop goes.
        ''' </summary>
        Private Sub m_panel_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles m_panel.Paint
            Dim g As Graphics = e.Graphics
            Dim cat As Boolean = m_jQListItem.m_itemType = ITEM_TYPE.CATEGORY
            Dim w As Integer = m_panel.Width
            Using br As New Drawing2D.LinearGradientBrush(New Point(0, 0), New Point(0, RowHeight() + 1), If(cat, Color.FromArgb(225, 225, 235), Color.White), Color.FromArgb(210, 210, 210))
                g.FillRectangle(br, 0, 0, w, RowHeight())
            End Using
            Dim text As Brush = Brushes.Black
            If Not isAddRow And (m_editor.mis_edit Is Me Or m_editor.mis_over Is Me) Then
                g.FillRectangle(If(m_editor.mis_edit Is Me, SystemBrushes.Highlight, SystemBrushes.ControlDark), 1, 1, w - 2, RowHeight() - 2)
                text = Brushes.White
            End If
            Using f As New Font(m_panel.Font, If(cat, FontStyle.Bold, FontStyle.Regular))
                If isAddRow Then
                    ControlPaint.DrawFocusRectangle(g, New Rectangle(3, 3, w - 6, RowHeight() - 6))
                    g.DrawString(m_editor.ResMan.GetString(If(cat, "RES_ADDCATEGORY", "RES_ADDITEM")), f, text, 8, 5)
                Else
                    g.DrawString(m_jQListItem.m_caption, f, text, If(cat, 3, 15), 5)
                End If
                If Not isAddRow And m_editor.mis_over Is Me Then
                    g.FillRectangle(SystemBrushes.Control, DeleteButton)
                    ControlPaint.DrawBorder(g, DeleteButton, SystemColors.ControlLightLight, ButtonBorderStyle.Outset)
                    g.DrawString("X", f, Brushes.Red, w - 17, 5)
                End If
            End Using
            If dragOver Then g.FillRectangle(Brushes.Black, 0, 0, w, 2)
        End Sub
    End Class

#Region "Events"
    Friend Event SelectionChanged(ByRef newsel As jQListItem)
    Friend Event NeedsRefresh()
#End Region

    Private m_jQListview As OBJjQListview = Nothing
    Friend m_kernel As CLMKernel = Nothing
    Public mis_edit As MIstruct = Nothing
    Public mis_over As MIstruct = Nothing
    Public m_container As Panel = Nothing
    Public ResMan As ResourceManager = New ResourceManager("MivaVel.strings", GetType(UCItemEditor).Assembly)

    Public Sub New()
        BackColor = Color.White
        Size = New Size(200, 200)
    End Sub

    ''' <summary>One row per item of the list, then the add-category and add-item rows.</summary>
    Public Sub Init(ByVal list As OBJjQListview, ByVal container As Panel)
        m_jQListview = list
        m_container = container
        list.m_objectwrp.GetKernel(m_kernel)
        mis_edit = Nothing
        mis_over = Nothing
        Controls.Clear()
        MIstruct.root = Nothing
        MIstruct.root = New MIstruct(Me, Nothing)
        For i As Integer = 0 To list.GetListItemCount() - 1
            MIstruct.root.children.Add(New MIstruct(Me, list.GetListItem(i)))
        Next
        MIstruct.root.children.Add(New MIstruct(Me, Nothing, ITEM_TYPE.CATEGORY))
        MIstruct.root.children.Add(New MIstruct(Me, Nothing, ITEM_TYPE.ITEM))
        ReajustScrollbars()
    End Sub

    Public Sub RefreshTree(ByVal root As MIstruct)
        SuspendLayout()
        For Each row As MIstruct In root.children
            row.Invalidate()
        Next
        ResumeLayout()
    End Sub

    ''' <summary>The container's width (the scroll bar shows when the rows are taller) by the rows' height.</summary>
    Public Sub ReajustScrollbars()
        Size = New Size(m_container.ClientSize.Width, MIstruct.root.children.Count * MIstruct.root.RowHeight())
        RefreshTree(MIstruct.root)
    End Sub

    ''' <summary>0-based place of the row in the list.</summary>
    Public Function IndexOf(ByVal row As MIstruct) As Integer
        For i As Integer = 1 To MIstruct.root.children.Count
            If MIstruct.root.children(i) Is row Then Return i - 1
        Next
        Return -1
    End Function

    Public Function FindRow(ByVal id As String) As MIstruct
        For Each row As MIstruct In MIstruct.root.children
            If Not row.isAddRow And row.m_itemID = id Then Return row
        Next
        Return Nothing
    End Function

    Public Sub SelectRow(ByVal row As MIstruct)
        Dim old As MIstruct = mis_edit
        mis_edit = row
        If old IsNot Nothing Then old.Invalidate()
        row.Invalidate()
        RaiseEvent SelectionChanged(row.m_jQListItem)
    End Sub

    ''' <summary>
    ''' A new category or item, named from the resources with the first free number ("Item3"), just
    ''' after the selected row or else before the add rows; it is selected.
    ''' </summary>
    Public Sub AddRow(ByVal t As ITEM_TYPE)
        Dim prefix As String = ResMan.GetString(If(t = ITEM_TYPE.CATEGORY, "RES_CATNAME", "RES_ITEMNAME"))
        Dim n As Integer = 1
        Do While MIstruct.root.children.Cast(Of MIstruct).Any(Function(r) Not r.isAddRow And r.m_jQListItem.m_caption = prefix & n)
            n += 1
        Loop
        m_kernel.PushUndoModifyObject(m_jQListview.m_objectwrp, False)
        Dim row As New MIstruct(Me, New jQListItem(m_kernel, t, prefix & n))
        Dim before As Integer = MIstruct.root.children.Count - 1
        If mis_edit IsNot Nothing Then before = IndexOf(mis_edit) + 2
        MIstruct.root.children.Add(row, , before)
        ReajustScrollbars()
        RaiseNeedsRefreshEvent()
        SelectRow(row)
    End Sub

    Public Sub DeleteRow(ByVal row As MIstruct)
        m_kernel.PushUndoModifyObject(m_jQListview.m_objectwrp, False)
        MIstruct.root.children.Remove(IndexOf(row) + 1)
        row.m_panel.Visible = False
        Controls.Remove(row.m_panel)
        mis_over = Nothing
        If mis_edit Is row Then
            mis_edit = Nothing
            RaiseEvent SelectionChanged(Nothing)
        End If
        ReajustScrollbars()
        RaiseNeedsRefreshEvent()
    End Sub

    ''' <summary>Moves row just before target (before the add rows when target is one).</summary>
    Public Sub MoveRow(ByVal row As MIstruct, ByVal target As MIstruct)
        If row Is Nothing Or row Is target Then Exit Sub
        m_kernel.PushUndoModifyObject(m_jQListview.m_objectwrp, False)
        MIstruct.root.children.Remove(IndexOf(row) + 1)
        If target.isAddRow Then target = MIstruct.root.children(MIstruct.root.children.Count - 1)
        MIstruct.root.children.Add(row, , IndexOf(target) + 1)
        RefreshTree(MIstruct.root)
        RaiseNeedsRefreshEvent()
    End Sub

    ''' <summary>Replaces the listview's items with copies of the rows, add rows left out.</summary>
    Public Sub CommitItemsToListLisview()
        For i As Integer = 1 To m_jQListview.GetListItemCount()
            m_jQListview.RemoveListItem(0)
        Next
        For Each row As MIstruct In MIstruct.root.children
            If Not row.isAddRow Then
                Dim item As jQListItem = Nothing
                m_jQListview.AppendListItem(item)
                item.CopyFrom(row.m_jQListItem)
            End If
        Next
    End Sub

    ''' <summary>Items are written back before the event so handlers see the current list.</summary>
    Public Sub RaiseNeedsRefreshEvent()
        CommitItemsToListLisview()
        RaiseEvent NeedsRefresh()
    End Sub
End Class
