' Owner-drawn list box that shows each row as a tick box, an optional bitmap, a name and an
' optional italic second line of info. Row data lives in parallel stores kept in insertion order:
' a hidden ListBox of names, 1-based Collections of info strings and images, and a 0-based Boolean
' array of ticks. The visible Items hold only integer indices into those stores, so every lookup
' goes through Items(row). DrawItem paints rows from the stores and records the tick box geometry
' that WndProc reuses to decide whether a left click toggles a row and raises CheckedItemsChanged.
Option Explicit On 

Imports LMHypKernelWrp9

Public Class LMCheckedListBox

    'Finto listbox per contenere solo i nomi
    Private m_names As New System.Windows.Forms.ListBox
    'Collection di infos associate agli items
    Private m_infos As Object = New Collection
    'Collection di immagini associate agli items
    Private m_images As Object = New Collection

    'Array dinamico con gli stati dei checkbox
    Private m_checks() As Boolean

    'Kernel
    Public m_kernel As CLMKernel

    'X,Y del checkbox e larghezza (interna)
    Private cx, cy, cwh As Integer

    'Proprietà
    Public Property CheckOnClick() As Boolean
        Get
            CheckOnClick = propCheckOnClick
        End Get
        Set(ByVal Value As Boolean)
            propCheckOnClick = Value
        End Set
    End Property
    ''' <summary>
    ''' Backing field; when True any left click on a row toggles it, otherwise only a click inside
    ''' the tick box does.
    ''' </summary>
    Private propCheckOnClick As Boolean

    'Evento
    Public Event CheckedItemsChanged(ByVal index As Integer, ByVal newval As Integer)

    Public Sub New()
        MyBase.New()

        'Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Empties the visible Items and every store; resetting m_checks to Nothing makes the next Add
    ''' restart at storage index 0.
    ''' </summary>
    Public Sub ItemsClear()
        'Cancella i reference dentro gli items
        Items.Clear()
        While m_names.Items.Count
            m_names.Items.RemoveAt(0)
        End While
        ' Collections are 1-based, so removing item 1 repeatedly drains them.
        While m_infos.Count
            m_infos.Remove(1)
        End While
        While m_images.Count
            m_images.Remove(1)
        End While
        m_checks = Nothing
    End Sub

    ''' <summary>
    ''' FindStringExact returns the first name matching oldname, ignoring case, or -1 when none
    ''' does; the screen shows the new name on its next repaint.
    ''' </summary>
    Public Sub Rename(ByVal oldname As String, ByVal newname As String)

        'Trova oldname
        Dim index As Object = m_names.FindStringExact(oldname)

        'rename
        If index >= 0 Then
            m_names.Items.Item(CInt(index)) = newname
        End If
    End Sub

    ''' <summary>
    ''' lbitmap is a bitmap handle value, 0 meaning no image; a Nothing placeholder is still added
    ''' so all stores keep the same length and share one index.
    ''' </summary>
    Public Sub Add(ByVal name As String, ByVal info As String, ByVal check As Boolean, ByVal lbitmap As Integer)

        'aggiunge alla lista dei nomi
        m_names.Items.Add(name)

        'Aggiunge alla collection info
        m_infos.Add(info)

        'Aggiunge alla colleciton delle immagini
        Dim bmp As Bitmap
        If lbitmap = 0 Then
            m_images.Add(CType(Nothing, Bitmap))
        Else
            Dim hbmp As New IntPtr(lbitmap)
            GC.WaitForPendingFinalizers()
            ' The handle's image is copied into a managed Bitmap, cloned and the first copy
            ' disposed; magenta pixels then become transparent.
            Dim orig As Bitmap = Image.FromHbitmap(hbmp)
            bmp = CType(orig.Clone, Bitmap)
            orig.Dispose()
            bmp.MakeTransparent(Color.Magenta)
            m_images.Add(bmp)
        End If

        'Alloca l'array e colloca
        Dim ubck As Integer
        ' Grows the tick array by one: on the first Add ubck is 0; with three items UBound is 2,
        ' so ubck becomes 3.
        If m_checks Is Nothing Then
            ubck = 0
        Else
            ubck = UBound(m_checks) + 1
        End If
        ReDim Preserve m_checks(ubck)
        m_checks(ubck) = check

        ' The visible entry is the new storage index; after three Adds Items holds 0, 1, 2 and the
        ' fourth pushes 3.
        Items.Add(Items.Count)


    End Sub

    Public Sub Insert(ByVal Index As Integer, ByVal name As String, ByVal info As String, ByVal check As Boolean, ByVal lbitmap As Integer)

        'aggiunge alla lista dei nomi
        m_names.Items.Add(name)

        'Aggiunge alla collection info
        m_infos.Add(info)

        'Aggiunge alla colleciton delle immagini
        Dim bmp As Bitmap
        If lbitmap = 0 Then
            m_images.Add(CType(Nothing, Bitmap))
        Else
            Dim hbmp As New IntPtr(lbitmap)
            GC.WaitForPendingFinalizers()
            Dim orig As Bitmap = Image.FromHbitmap(hbmp)
            bmp = CType(orig.Clone, Bitmap)
            orig.Dispose()
            bmp.MakeTransparent(Color.Magenta)
            m_images.Add(bmp)
        End If

        'Alloca l'array e colloca
        Dim ubck As Integer
        If m_checks Is Nothing Then
            ubck = 0
        Else
            ubck = UBound(m_checks) + 1
        End If
        ReDim Preserve m_checks(ubck)
        m_checks(ubck) = check

        ' Storage is appended as in Add, but the new index goes at the requested row: with Items
        ' 0, 1, 2, Insert(1, ...) leaves 0, 3, 1, 2, so row 1 reads storage entry 3.
        Items.Insert(Index, Items.Count)


    End Sub

    Public Function CheckedItemsCount() As Integer

        ' Nothing added since creation or ItemsClear gives 0.
        If m_checks Is Nothing Then Return 0
        Dim i As Object
        Dim count As Integer
        count = 0
        For i = 0 To UBound(m_checks)
            If m_checks(i) Then count += 1
        Next
        Return (count)
    End Function

    ''' <summary>
    ''' Returns the name of the count-th ticked entry, counting from 0 in storage order, not screen
    ''' order; with ticks on entries 1 and 4, count 1 gives entry 4. With fewer ticks the function
    ''' returns Nothing; at least one entry must exist for UBound.
    ''' </summary>
    Public Function GetCheckedItem(ByVal count As Integer) As String
        Dim i As Integer
        Dim c As Object = 0
        For i = 0 To UBound(m_checks)
            If m_checks(i) Then
                If c = count Then
                    Return (CStr(m_names.Items.Item(i)))
                End If
                c += 1
            End If
        Next
    End Function

    Public Sub SetItemChecked(ByVal index As Integer, ByVal check As Boolean)

        ' index is a screen row; rows out of range are ignored without an event.
        If (index < 0) Or (index >= Items.Count) Then Exit Sub
        If check = False Then
            m_checks(CInt(Items(index))) = False
        Else
            m_checks(CInt(Items(index))) = True
        End If

        ' CInt of a Boolean gives -1 for True and 0 for False; the event fires even when the state
        ' did not change.
        RaiseEvent CheckedItemsChanged(index, CInt(check))
        Refresh()
    End Sub

    Public Function GetNameItem(ByVal index As Integer) As String
        Dim a As String
        a = CStr(m_names.Items.Item(CInt(Items(index))))
        Return (a)
    End Function

    Private Sub LMCheckedListBox_DrawItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles MyBase.DrawItem
        ' The fonts come from m_kernel, so nothing is drawn until it is set.
        If m_kernel Is Nothing Then Exit Sub
        If Items.Count <= 0 Then Exit Sub
        If e.Index < 0 Then Exit Sub ' Exit if there is no item to draw
        If e.Index >= Items.Count Then
            ' First item removed
            e.DrawBackground()
            Exit Sub
        End If

        Dim check As Boolean

        'Colore background e foreground
        Dim b As Object
        Dim forecolor As Color
        b = (e.State And DrawItemState.Selected)
        If CBool(b) = True Then
            Dim brushbck As New SolidBrush(SystemColors.Highlight)
            e.Graphics.FillRectangle(brushbck, e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height)
            brushbck.Dispose()
            forecolor = SystemColors.HighlightText
        Else
            e.DrawBackground()
            forecolor = SystemColors.WindowText
        End If

        'Spazio per icona
        Dim wh As Integer = e.Bounds.Height - 2

        'Calcola spazio per checkbox
        Dim cb As Object = 40
        Dim cx As Integer
        Dim cy As Integer
        Dim cwh As Object = 10
        ' The tick box is a 10-pixel square centred in a 40-pixel column: for a row at X 0, Y 60,
        ' height 30, cx = 15 and cy = 70.
        cx = CInt(e.Bounds.X + (cb - cwh) / 2)
        cy = CInt(e.Bounds.Y + (e.Bounds.Height - cwh) / 2)
        ' Stored for WndProc's hit test; cwh stays 0 until the first row is drawn.
        Me.cx = cx
        Me.cy = cy
        Me.cwh = CInt(cwh)

        'Ricava lo stato del checkbox da disegnare
        check = m_checks(CInt(Items(e.Index)))

        'Disegna il tutto
        Dim bkbrush As New SolidBrush(SystemColors.Window)
        e.Graphics.FillRectangle(bkbrush, cx - 1, cy - 1, cwh + 3, cwh + 3)
        bkbrush.Dispose()
        Dim borderpen As New Pen(Color.DarkGray)
        e.Graphics.DrawRectangle(borderpen, cx, cy, cwh, cwh)
        borderpen.Dispose()

        If check = True Then
            Dim mypen As Object = New Pen(Color.Black, 1)
            ' Three parallel two-segment strokes, each one pixel lower, form a tick three pixels
            ' thick.
            e.Graphics.DrawLine(mypen, cx + 2, cy + 5, cx + 4, cy + 7)
            e.Graphics.DrawLine(mypen, cx + 4, cy + 7, cx + 8, cy + 3)
            e.Graphics.DrawLine(mypen, cx + 2, cy + 6, cx + 4, cy + 8)
            e.Graphics.DrawLine(mypen, cx + 4, cy + 8, cx + 8, cy + 4)
            e.Graphics.DrawLine(mypen, cx + 2, cy + 7, cx + 4, cy + 9)
            e.Graphics.DrawLine(mypen, cx + 4, cy + 9, cx + 8, cy + 5)
            mypen.Dispose()
        End If

        'Disegna immagine
        cx = CInt(e.Bounds.X + cb)
        ' The image sits right of the tick column, scaled to a square of side height - 2 (28 for a
        ' 30-pixel row); text then starts five pixels past it even without an image.
        cy = e.Bounds.Y + 1

        ' Storage indices are 0-based but the Collections 1-based, hence the + 1, also used for
        ' m_infos below.
        Dim bmp As Bitmap = CType(m_images(Items(e.Index) + 1), Bitmap)
        If Not (bmp Is Nothing) Then
            Dim destWidth, destHeight, destX, destY As Integer
            destX = cx
            destY = cy
            destWidth = wh
            destHeight = wh
            Dim RectDest As New Rectangle(destX, destY, destWidth, destHeight)
            e.Graphics.DrawImage(bmp, RectDest, 0, 0, bmp.Width, bmp.Height, GraphicsUnit.Pixel)
        End If

        'Fonts
        Dim NameFont As New Font(m_kernel.GetEditFont, 9)
        ' Built for each drawn row, 9 point for the name and 8 point italic for the info, and
        ' disposed after drawing.
        Dim InfoFont As New Font(m_kernel.GetEditFont, 8, FontStyle.Italic)

        'Crea solid brush
        cx += wh + 5
        Dim brush As New SolidBrush(forecolor)
        Dim s As String

        'Disegna il nome e l'info
        If m_infos(Items(e.Index) + 1) <> "" Then
            ' With info the row has two lines, name 2 and info 18 pixels below the row top, so
            ' rows must be tall enough for both.
            cy = e.Bounds.Y + 2
            s = CStr(m_names.Items.Item(CInt(Items(e.Index))))
            e.Graphics.DrawString(s, NameFont, brush, cx, cy)
            cy = e.Bounds.Y + 18
            s = CStr(m_infos(Items(e.Index) + 1))
            e.Graphics.DrawString(s, InfoFont, brush, cx, cy)
        Else
            ' Without info the name is centred with the control's own Font height, not NameFont's.
            cy = CInt(e.Bounds.Y + (e.Bounds.Height - Font.Height) / 2)
            s = CStr(m_names.Items.Item(CInt(Items(e.Index))))
            e.Graphics.DrawString(s, NameFont, brush, cx, cy)
        End If


        NameFont.Dispose()
        InfoFont.Dispose()
        brush.Dispose()

        ' If the ListBox has focus, draw the focus rectangle
        b = (e.State And DrawItemState.Focus)
        If CBool(b) = True Then e.DrawFocusRectangle()
    End Sub

    ''' <summary>
    ''' Flips the tick of the storage entry behind screen row Index, reports the new state as -1 or
    ''' 0 and repaints.
    ''' </summary>
    Private Sub InverteCheckState(ByVal Index As Integer)

        If m_checks(CInt(Items(Index))) = True Then
            m_checks(CInt(Items(Index))) = False
        Else
            m_checks(CInt(Items(Index))) = True
        End If

        RaiseEvent CheckedItemsChanged(Index, CInt(m_checks(CInt(Items(Index)))))
        MyBase.Refresh()
    End Sub

    Private Function LOWORD(ByVal word As Integer) As Short
        ' Keeps the low 15 bits of lParam, the click's x coordinate.
        Return CShort(word And &H7FFF)
    End Function

    Private Function HIWORD(ByVal word As Integer) As Short
        ' The high word of lParam is the click's y coordinate.
        Return CShort(word >> 16)
    End Function

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

        Const WM_LBUTTONDOWN = &H201

        If m.Msg = WM_LBUTTONDOWN Then

            Dim LBtnPt As Point
            Dim Index As Integer
            LBtnPt = New Point(LOWORD(CInt(m.LParam)), HIWORD(CInt(m.LParam)))

            ' Assumes every row is ItemHeight tall: with ItemHeight 30, y 75 and TopIndex 2,
            ' floor(2.5) + 2 gives row 4.
            Index = CInt(Math.Floor(LBtnPt.Y / ItemHeight))
            Index += TopIndex

            If Index < 0 Or Index >= Items.Count Then
                ' Clicks past the last row go straight to the base handler, then exit so it is not
                ' called twice.
                MyBase.WndProc(m)
                Exit Sub
            End If


            If propCheckOnClick = True Then
                InverteCheckState(Index)
            Else
                ' The tick square X and size are those stored by the most recent DrawItem
                ' call; its Y is computed for the clicked row.
                Dim rowcy As Integer = CInt((Index - TopIndex) * ItemHeight + (ItemHeight - cwh) / 2)
                ' Example: ItemHeight 30, cwh 10, row two below TopIndex: rowcy = 60 + 10 = 70, so
                ' y 70 to 79 with x from cx to cx + 9 toggles.
                If LBtnPt.X >= cx And LBtnPt.X < cx + cwh And LBtnPt.Y >= rowcy And LBtnPt.Y < rowcy + cwh Then
                    InverteCheckState(Index)
                End If
            End If
        End If

        ' Toggled clicks still reach the base ListBox, which processes the click as usual.
        MyBase.WndProc(m)
    End Sub

End Class
