''' <summary>
''' Owner-draws a list of kernel objects, each row showing an icon, a name, an optional info line
''' and two image toggles backed by integer state arrays. Add and Insert append each row's name,
''' info, client object and image to parallel 1-based Collections and its two states to 0-based
''' arrays. They then put into Items an integer key into those stores, so every lookup goes through
''' Me.Items(index): key k reads m_names(k + 1) and m_checks1(k). Rows whose object sits in a closed
''' or unknown group are not stored at all. MeasureItem and DrawItem lay out group headers, grouped
''' members and plain rows, while MouseDown hit-tests the plus/minus image and the two toggles at
''' the offsets DrawItem uses and raises the change events.
''' </summary>
Public Class LM2CheckedListBox
    Inherits System.Windows.Forms.ListBox

    ''' <summary>
    ''' Must be set before any row is drawn, since every drawn row takes its font from GetEditFont,
    ''' and before adding a row whose object has a group name, since the group is looked up through
    ''' it.
    ''' </summary>
    Public m_kernel As LMHypKernelWrp9.CLMKernel

    ''Pour la gestion des éléments de la listbox

    Private m_names = New Collection            ''Collection des names
    Private m_infos = New Collection            ''Collection des infos
    Private m_netcomclass = New Collection      ''Collection des clients netcom associés à la liste
    Private m_images = New Collection           ''Collection des images associées a la liste
    ''' <summary>
    ''' Indexed directly by item key k (0-based) and grown by one per stored row. DrawItem shows any
    ''' non-zero value, -1 included, as set, while the count and lookup functions treat only 1 as
    ''' checked.
    ''' </summary>
    Private m_checks1()        As Integer ''Collection des états des checkboxes1 (0 = non coché, 1 = coché et -1 = Grisé coché)
    ''' <summary>
    ''' Same indexing and value rules as m_checks1, for the second toggle.
    ''' </summary>
    Private m_checks2()        As Integer ''Collection des états des checkboxes2 (0 = non coché, 1 = coché et -1 = Grisé coché)


    ''' <summary>
    ''' Loads the three image lists from the class resources. The hit-test sizes are read from them
    ''' afterwards: checkwh, used for both toggles in MouseDown, is the height of the visible-state
    ''' images, and checkplusmoinwh is the height of the plus/minus images.
    ''' </summary>
    Sub New()

        MyBase.New()

        InitializeComponent()

        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(LM2CheckedListBox))
        Me.ImageListPlusMinus.ImageSize = CType(resources.GetObject("ImageListPlusMinus.ImageSize"), System.Drawing.Size)
        Me.ImageListPlusMinus.ImageStream = CType(resources.GetObject("ImageListPlusMinus.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListPlusMinus.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListLockUnlock.ImageSize = CType(resources.GetObject("ImageListLockUnlock.ImageSize"), System.Drawing.Size)
        Me.ImageListLockUnlock.ImageStream = CType(resources.GetObject("ImageListLockUnlock.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListLockUnlock.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListVisible.ImageSize = CType(resources.GetObject("ImageListVisible.ImageSize"), System.Drawing.Size)
        Me.ImageListVisible.ImageStream = CType(resources.GetObject("ImageListVisible.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListVisible.TransparentColor = System.Drawing.Color.Transparent

        checkwh = Me.ImageListVisible.ImageSize.Height
        checkplusmoinwh = Me.ImageListPlusMinus.ImageSize.Height

    End Sub


    ''' <summary>
    ''' Clears the display list and every parallel store together, so keys restart at 0. Removing
    ''' element 1 until Count is zero empties each Collection. Erase sets both state arrays to
    ''' Nothing, which is the condition Add and Insert test to restart at slot 0.
    ''' </summary>
    Public Sub ItemsClear()

        Me.Items.Clear()
        While m_names.Count ''m_names.Clear() ne marche pas!!!
            m_names.Remove(1)
        End While
        While m_infos.Count ''m_infos.Clear() ne marche pas!!!
            m_infos.Remove(1)
        End While
        While m_netcomclass.Count ''m_netcomclass.Clear() ne marche pas!!!
            m_netcomclass.Remove(1)
        End While
        While m_images.Count ''m_images.Clear() ne marche pas!!!
            m_images.Remove(1)
        End While
        Erase m_checks1
        Erase m_checks2

    End Sub

    ''' <summary>
    ''' Appends one row. Nothing is stored when the object is a CLMObject whose group name the
    ''' kernel cannot resolve, or whose group is closed. netcomclass is read late-bound and must
    ''' expose m_object.
    ''' </summary>
    Public Sub Add(ByVal name As String, ByVal info As String, ByVal netcomclass As Object, ByVal check1 As Integer, ByVal check2 As Integer, ByVal lbitmap As Integer, ByVal bmp As System.Drawing.Bitmap)
        Dim hdepend As LMHypKernelWrp9.CLMObject
        Dim rowObject As Object

        rowObject = netcomclass.m_object
        If TypeOf rowObject Is LMHypKernelWrp9.CLMObject Then
            If rowObject.GroupName <> "" Then
                hdepend = Nothing
                Call m_kernel.GetObjectFromName(rowObject.GroupName, hdepend)
                If hdepend Is Nothing Then Exit Sub
                If Not hdepend.IsGroupOpen Then Exit Sub
            End If
        End If

        ' From here every store grows by one, keeping the Collections and arrays the same length.
        m_names.Add(name)
        m_infos.Add(info)
        m_netcomclass.Add(netcomclass)
        ' Image source in priority order. A supplied Bitmap is kept as is. lbitmap = 0 stores
        ' Nothing, which DrawItem treats as no icon. Otherwise lbitmap is taken as a GDI bitmap
        ' handle, copied into a GDI+ Bitmap, cloned so the stored image outlives the disposed
        ' wrapper, and given magenta as its transparent colour.
        If Not bmp Is Nothing Then
            m_images.Add(bmp)
        ElseIf lbitmap = 0 Then
            m_images.Add(Nothing)
        Else
            Dim bmph As IntPtr = New IntPtr(lbitmap)
            System.GC.WaitForPendingFinalizers()
            Dim bmsrc As System.Drawing.Bitmap = System.Drawing.Image.FromHbitmap(bmph)
            Dim bm As System.Drawing.Bitmap = CType(bmsrc.Clone(), System.Drawing.Bitmap)
            bmsrc.Dispose()
            bm.MakeTransparent(Drawing.Color.Magenta)
            m_images.Add(bm)
        End If
        ' n is the next free slot: 0 when the array is Nothing, else UBound + 1. For example,
        ' after three rows UBound is 2, so the fourth row goes into slot 3.
        Dim n As Integer
        If m_checks1 Is Nothing Then
            n = 0
        Else
            n = UBound(m_checks1) + 1
        End If
        ReDim Preserve m_checks1(0 To n)
        m_checks1(n) = check1
        If m_checks2 Is Nothing Then
            n = 0
        Else
            n = UBound(m_checks2) + 1
        End If
        ReDim Preserve m_checks2(0 To n)
        m_checks2(n) = check2

        ' The item value is the row's key. It equals its slot in the stores because Add, Insert
        ' and ItemsClear keep Items.Count equal to the number of stored rows.
        Me.Items.Add(Me.Items.Count)


    End Sub

    ''' <summary>
    ''' Same filtering and storing as Add, with the data still going to the end of every store; only
    ''' the key is placed at display position Index. Display position and key then differ, which is
    ''' why every read maps a position through Me.Items.
    ''' </summary>
    Public Sub Insert(ByVal Index As Integer, ByVal name As String, ByVal info As String, ByVal netcomclass As Object, ByVal check1 As Integer, ByVal check2 As Integer, ByVal lbitmap As Integer, ByVal bmp As System.Drawing.Bitmap)
        Dim hdepend As LMHypKernelWrp9.CLMObject
        Dim rowObject As Object

        rowObject = netcomclass.m_object
        If TypeOf rowObject Is LMHypKernelWrp9.CLMObject Then
            If rowObject.GroupName <> "" Then
                hdepend = Nothing
                Call m_kernel.GetObjectFromName(rowObject.GroupName, hdepend)
                If hdepend Is Nothing Then Exit Sub
                If Not hdepend.IsGroupOpen Then Exit Sub
            End If
        End If

        m_names.Add(name)
        m_infos.Add(info)
        m_netcomclass.Add(netcomclass)
        If Not bmp Is Nothing Then
            m_images.Add(bmp)
        ElseIf lbitmap = 0 Then
            m_images.Add(Nothing)
        Else
            Dim bmph As IntPtr = New IntPtr(lbitmap)
            System.GC.WaitForPendingFinalizers()
            Dim bmsrc As System.Drawing.Bitmap = System.Drawing.Image.FromHbitmap(bmph)
            Dim bm As System.Drawing.Bitmap = CType(bmsrc.Clone(), System.Drawing.Bitmap)
            bmsrc.Dispose()
            bm.MakeTransparent(Drawing.Color.Magenta)
            m_images.Add(bm)
        End If
        Dim n As Integer
        If m_checks1 Is Nothing Then
            n = 0
        Else
            n = UBound(m_checks1) + 1
        End If
        ReDim Preserve m_checks1(0 To n)
        m_checks1(n) = check1

        If m_checks2 Is Nothing Then
            n = 0
        Else
            n = UBound(m_checks2) + 1
        End If
        ReDim Preserve m_checks2(0 To n)
        m_checks2(n) = check2

        ' The key is the slot just filled. For example, with keys 0, 1, 2 shown, Insert(0, ...)
        ' stores the row in slot 3 and the list shows keys 3, 0, 1, 2.
        Me.Items.Insert(Index, Me.Items.Count)

    End Sub

    ''' <summary>
    ''' Counts slots whose state is exactly 1, so grayed (-1) rows are left out. Returns 0 when no
    ''' row has been stored since the last clear.
    ''' </summary>
    Public Function GetCheckedItems1Count() As Integer
        Dim i As Object
        Dim ncheck As Integer = 0

        If m_checks1 Is Nothing Then Return 0

        For i = 0 To UBound(m_checks1)
            If m_checks1(i) = 1 Then ncheck += 1
        Next i

        GetCheckedItems1Count = ncheck

    End Function

    ''' <summary>
    ''' Same counting rule as GetCheckedItems1Count, applied to the second state array.
    ''' </summary>
    Public Function GetCheckedItems2Count() As Integer
        Dim i As Object
        Dim ncheck As Integer = 0

        If m_checks2 Is Nothing Then Return 0

        For i = 0 To UBound(m_checks2)
            If m_checks2(i) = 1 Then ncheck += 1
        Next i

        GetCheckedItems2Count = ncheck

    End Function

    ''' <summary>
    ''' Returns the name of the count-th (0-based) row with state 1, scanning slots in storage order
    ''' rather than display order. For example, with m_checks1 = {1, 0, 1}, count 0 gives m_names(1)
    ''' and count 1 gives m_names(3); count 2 matches nothing and the function returns Nothing.
    ''' </summary>
    Public Function GetCheckedItem1(ByVal count As Integer) As String
        Dim i As Integer
        Dim ncount As Object = 0

        If m_checks1 Is Nothing Then Return Nothing

        For i = 0 To UBound(m_checks1)
            If m_checks1(i) = 1 Then
                If ncount = count Then
                    ' The + 1 is needed because the Collection is 1-based while the array is
                    ' 0-based.
                    Return m_names(i + 1)
                Else
                    ncount += 1
                End If
            End If
        Next i

    End Function

    ''' <summary>
    ''' Same scan as GetCheckedItem1, applied to the second state array.
    ''' </summary>
    Public Function GetCheckedItem2(ByVal count As Integer) As String
        Dim i As Integer
        Dim ncount As Object = 0

        If m_checks2 Is Nothing Then Return Nothing

        For i = 0 To UBound(m_checks2)
            If m_checks2(i) = 1 Then
                If ncount = count Then
                    Return m_names(i + 1)
                Else
                    ncount += 1
                End If
            End If
        Next i

    End Function

    ''' <summary>
    ''' index is a display position, mapped to its stored key through Me.Items. An out-of-range
    ''' position returns without raising the event. Any previous value, -1 included, is replaced by
    ''' 0 or 1.
    ''' </summary>
    Public Sub SetItemChecked1(ByVal index As Integer, ByVal check As Boolean)

        If index < 0 Or index >= Me.Items.Count Then Exit Sub

        If Not check Then
            m_checks1(CInt(Me.Items(index))) = 0
        Else
            m_checks1(CInt(Me.Items(index))) = 1
        End If

        ' Handlers get the stored state, so 1 for checked, the same value
        ' InvertCheckState1 sends.
        RaiseEvent CheckedItems1Changed(index, m_checks1(CInt(Me.Items(index))))

        Refresh()

    End Sub

    ''' <summary>
    ''' Display-position counterpart for the second state, with the same range rule and event.
    ''' </summary>
    Public Sub SetItemChecked2(ByVal index As Integer, ByVal check As Boolean)

        If index < 0 Or index >= Me.Items.Count Then Exit Sub

        If Not check Then
            m_checks2(CInt(Me.Items(index))) = 0
        Else
            m_checks2(CInt(Me.Items(index))) = 1
        End If

        ' As in SetItemChecked1, a checked state reaches handlers as 1.
        RaiseEvent CheckedItems2Changed(index, m_checks2(CInt(Me.Items(index))))

        Refresh()

    End Sub

    ''' <summary>
    ''' Maps a display position to its name through the stored key. There is no range check here, so
    ''' an out-of-range position raises the Items indexer's exception.
    ''' </summary>
    Public Function GetNameItem(index As Integer) As String
        GetNameItem = m_names(Me.Items(index) + 1)
    End Function

    ''' <summary>
    ''' Same mapping as GetNameItem, but returns the stored client object.
    ''' </summary>
    Public Function GetNetClassItem(index As Integer) As Object
        GetNetClassItem = m_netcomclass(Me.Items(index) + 1)
    End Function

    ''' <summary>
    ''' Height rule: 18 pixels for a group header, and 36 for any other row or for an index outside
    ''' the list. The 36 holds the 32-pixel icon drawn 1 pixel below the top plus the separator on
    ''' the last line.
    ''' </summary>
    Private Function LM2CheckedListBox_MeasureItem(ByVal index As Integer) As Integer
        Dim h As Integer = 36

        If Me.Items.Count <= 0 Then Return h

        If index < 0 Then Return h
        If index >= Me.Items.Count Then Return h

        Dim lobj As Object
        lobj = m_netcomclass(Me.Items(index) + 1).m_object
        If TypeOf lobj Is LMHypKernelWrp9.CLMObject Then
            If lobj.IsGroup Then
                Return 18
            Else
                Return h
            End If
        Else
            Return h
        End If
    End Function

    ''' <summary>
    ''' Routes the MeasureItem event through the height rule above.
    ''' </summary>
    Private Sub LM2CheckedListBox_MeasureItem(ByVal sender As Object, ByVal e As System.Windows.Forms.MeasureItemEventArgs) Handles MyBase.MeasureItem
        e.ItemHeight = LM2CheckedListBox_MeasureItem(e.Index)
    End Sub

    ''' <summary>
    ''' Paints one row in one of three layouts: a group header, a group member indented 20 pixels,
    ''' or an ungrouped row. Rows whose object is not a CLMObject use the ungrouped look, with no
    ''' separator, side strip or toggles. Drawing also sets fields MouseDown reads: checkplusmoinx/y
    ''' when a header is drawn, and check1x/check2x.
    ''' </summary>
    Private Sub LMCheckedListBox_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles MyBase.DrawItem
        Dim b As SolidBrush
        Dim selected As Object
        Dim checkb1, checkb2 As Boolean
        Dim indi As Integer, indb As Object, iconSize As Integer = 32
        Dim color As System.Drawing.Color
        Dim rowObject As Object

        indb = 10
        ' selected holds the masked flag as a late-bound value and is tested as a truth value
        ' below, so any non-zero value means selected.
        selected = e.State And DrawItemState.Selected

        If Me.Items.Count <= 0 Then Exit Sub

        If e.Index < 0 Then Exit Sub
        ' An index past the end gets only the default background.
        If e.Index >= Me.Items.Count Then
            e.DrawBackground()
            Exit Sub
        End If

        Dim x, y As Integer
        rowObject = m_netcomclass(Me.Items(e.Index) + 1).m_object
        If TypeOf rowObject Is LMHypKernelWrp9.CLMObject Then
            If rowObject.IsGroup Then

                ''dessin fond
                If selected Then
                    b = New SolidBrush(System.Drawing.SystemColors.Highlight)
                    e.Graphics.FillRectangle(b, e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height)
                    color = System.Drawing.SystemColors.HighlightText
                Else
                    b = New SolidBrush(Drawing.Color.FromArgb(224, 224, 224))
                    e.Graphics.FillRectangle(b, e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height)
                    color = System.Drawing.SystemColors.WindowText
                End If
                b.Dispose()

                ' Text of an object that is not initially visible is grayed, whatever the
                ' selection colour.
                If rowObject.IsInitialyVisible = False Then
                    color = Drawing.Color.FromArgb(150, 150, 150) '' côté invisible
                End If

                x = e.Bounds.X + 6
                y = e.Bounds.Y + 4

                ' Plus/minus origin relative to the row, stored for MouseDown's hit test. These
                ' fields stay 0 until the first header is drawn.
                checkplusmoinx = 6
                checkplusmoiny = 4

                ' Image 0 is shown for an open group and image 1 for a closed one.
                If rowObject.IsGroupOpen Then
                    e.Graphics.DrawImage(Me.ImageListPlusMinus.Images(0), New Point(x, y))

                Else
                    e.Graphics.DrawImage(Me.ImageListPlusMinus.Images(1), New Point(x, y))
                End If

                ' The header name starts 4 pixels after the plus/minus image.
                x += Me.ImageListPlusMinus.ImageSize.Width + 4

                y = e.Bounds.Y + 1

                Dim titfont As New Font(m_kernel.GetEditFont, 9, FontStyle.Bold)
                b = New SolidBrush(color)
                e.Graphics.DrawString(CStr(m_names(Me.Items(e.Index) + 1)), titfont, b, x, y)
                titfont.Dispose()
                b.Dispose()

            Else
                If rowObject.GroupName <> "" Then
                    indi = 20

                    ''dessin fond
                    If selected Then
                        b = New SolidBrush(System.Drawing.SystemColors.Highlight)
                        e.Graphics.FillRectangle(b, e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height)
                        color = System.Drawing.SystemColors.HighlightText
                    Else
                        b = New SolidBrush(Drawing.Color.FromArgb(240, 240, 240))
                        e.Graphics.FillRectangle(b, e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height)
                        color = System.Drawing.SystemColors.WindowText
                    End If
                    b.Dispose()
                Else
                    indi = 0

                    ''dessin fond
                    If selected Then
                        b = New SolidBrush(System.Drawing.SystemColors.Highlight)
                        e.Graphics.FillRectangle(b, e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height)
                        b.Dispose()
                        color = System.Drawing.SystemColors.HighlightText
                    Else
                        e.DrawBackground()
                        color = System.Drawing.SystemColors.WindowText
                    End If
                End If

                If rowObject.IsInitialyVisible = False Then
                    color = Drawing.Color.FromArgb(150, 150, 150) '' côté invisible
                End If

                ' The icon sits 5 pixels from the left plus the indent, which gives 25 for grouped
                ' rows. It is scaled into a 32 x 32 box whatever the bitmap's own size.
                x = e.Bounds.X + indi + 5
                y = e.Bounds.Y + 1

                Dim bmpObj As Bitmap

                bmpObj = m_images(Me.Items(e.Index) + 1)

                If Not bmpObj Is Nothing Then
                    Dim defaultRect As New Rectangle(x, y, iconSize, iconSize)
                    e.Graphics.DrawImage(bmpObj, defaultRect, 0, 0, bmpObj.Width, bmpObj.Height, GraphicsUnit.Pixel)
                End If

                ' Text begins 36 pixels right of the icon's left edge, even when no icon is
                ' stored.
                x = x + iconSize + 4
                y = e.Bounds.Y + 1

                Dim titfont As New Font(m_kernel.GetEditFont, 9)
                Dim titfontinfo As Font = New Font(m_kernel.GetEditFont, 8, FontStyle.Italic)
                b = New SolidBrush(color)

                ' With an info line, the name is drawn at 2 and the info at 18 pixels from the row
                ' top. Without one, the name alone is drawn at 10, roughly centred in the 36-pixel
                ' row.
                If m_infos(Me.Items(e.Index) + 1) <> "" Then
                    y = e.Bounds.Y + 2
                    e.Graphics.DrawString(CStr(m_names(Me.Items(e.Index) + 1)), titfont, b, x, y)
                    y = e.Bounds.Y + 18
                    e.Graphics.DrawString(CStr(m_infos(Me.Items(e.Index) + 1)), titfontinfo, b, x, y)
                Else
                    y = e.Bounds.Y + 10
                    e.Graphics.DrawString(CStr(m_names(Me.Items(e.Index) + 1)), titfont, b, x, y)
                End If
                titfont.Dispose()
                titfontinfo.Dispose()
                b.Dispose()
            End If

            Dim p As Object
            p = New Pen(Drawing.Color.FromArgb(193, 193, 193), 1)
            ' The separator runs along the row's last pixel line, from x = 0 across the row width.
            e.Graphics.DrawLine(p, 0, e.Bounds.Y + e.Bounds.Height - 1, e.Bounds.Width, e.Bounds.Y + e.Bounds.Height - 1)
            p.Dispose()

            ' Repaints a strip from 38 pixels left of the row's right edge, where the second
            ' toggle is drawn. The strip is one pixel short so the separator survives. It is gray
            ' 238 for grouped rows and the window colour otherwise, or the highlight colour when
            ' the row is selected.
            If rowObject.IsGroup = False Then
                If rowObject.GroupName <> "" Then
                    If selected Then
                        b = New SolidBrush(System.Drawing.SystemColors.Highlight)
                        e.Graphics.FillRectangle(b, e.Bounds.X + e.Bounds.Width - 1 - 32 - 5, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height - 1)
                    Else
                        b = New SolidBrush(Drawing.Color.FromArgb(238, 238, 238))
                        e.Graphics.FillRectangle(b, e.Bounds.X + e.Bounds.Width - 1 - 32 - 5, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height - 1)
                    End If
                Else
                    If selected Then
                        b = New SolidBrush(System.Drawing.SystemColors.Highlight)
                        e.Graphics.FillRectangle(b, e.Bounds.X + e.Bounds.Width - 1 - 32 - 5, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height - 1)
                    Else
                        b = New SolidBrush(System.Drawing.SystemColors.Window)
                        e.Graphics.FillRectangle(b, e.Bounds.X + e.Bounds.Width - 1 - 32 - 5, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height - 1)
                    End If
                End If
                b.Dispose()
            End If

            ' The last two rows get no toggle images. check1x and check2x are fields shared by
            ' every row, so MouseDown sets them again for the clicked row and skips the toggles
            ' of those two rows.
            If e.Index < Me.Items.Count - 2 Then
                ' The first toggle sits 55 pixels left of the control's right edge, vertically
                ' centred. For example, Width 200, a 36-pixel row and 16-pixel images put it at x
                ' 145 and y = top + 9.
                x = e.Bounds.X + Me.Width - 55
                y = e.Bounds.Y + (e.Bounds.Height - ImageListVisible.ImageSize.Height) / 2 - 1
                check1x = x

                ' Any non-zero state, grayed -1 included, shows image 1.
                checkb1 = m_checks1(CInt(Me.Items(e.Index))) <> 0
                If checkb1 Then ''draw the view button
                    e.Graphics.DrawImage(Me.ImageListVisible.Images(1), New Point(x, y))
                Else
                    e.Graphics.DrawImage(Me.ImageListVisible.Images(0), New Point(x, y))
                End If

            Else
                check1x = -1
            End If

            If e.Index < Me.Items.Count - 2 Then
                ' The second toggle sits 17 pixels to the right of the first.
                x = e.Bounds.X + Me.Width - 38
                y = e.Bounds.Y + (e.Bounds.Height - ImageListLockUnlock.ImageSize.Height) / 2 - 1
                check2x = x

                checkb2 = m_checks2(CInt(Me.Items(e.Index))) <> 0
                If checkb2 Then ''draw the lock button
                    e.Graphics.DrawImage(Me.ImageListLockUnlock.Images(1), New Point(x, y))
                Else
                    e.Graphics.DrawImage(Me.ImageListLockUnlock.Images(0), New Point(x, y))
                End If
            Else
                check2x = -1
            End If

        Else
            If selected Then
                b = New SolidBrush(System.Drawing.SystemColors.Highlight)
                e.Graphics.FillRectangle(b, e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height)
                b.Dispose()
                color = System.Drawing.SystemColors.HighlightText
            Else
                e.DrawBackground()
                color = System.Drawing.SystemColors.WindowText
            End If

            x = e.Bounds.X + indi + 5
            y = e.Bounds.Y + 1

            Dim bmpObj2 As Bitmap

            bmpObj2 = m_images(Me.Items(e.Index) + 1)

            If Not bmpObj2 Is Nothing Then
                Dim defaultRect As New Rectangle(x, y, iconSize, iconSize)
                e.Graphics.DrawImage(bmpObj2, defaultRect, 0, 0, bmpObj2.Width, bmpObj2.Height, GraphicsUnit.Pixel)
            End If

            x = x + iconSize + 4
            y = e.Bounds.Y + 1

            Dim titfont As New Font(m_kernel.GetEditFont, 9)
            Dim titfontinfo As Font = New Font(m_kernel.GetEditFont, 8, FontStyle.Italic)
            b = New SolidBrush(color)

            If m_infos(Me.Items(e.Index) + 1) <> "" Then
                y = e.Bounds.Y + 2
                e.Graphics.DrawString(CStr(m_names(Me.Items(e.Index) + 1)), titfont, b, x, y)
                y = e.Bounds.Y + 18
                e.Graphics.DrawString(CStr(m_infos(Me.Items(e.Index) + 1)), titfontinfo, b, x, y)
            Else
                y = e.Bounds.Y + 10
                e.Graphics.DrawString(CStr(m_names(Me.Items(e.Index) + 1)), titfont, b, x, y)
            End If
            titfont.Dispose()
            titfontinfo.Dispose()
            b.Dispose()
        End If

        ' selected is reused for the focus flag, so the focus rectangle is drawn last, over the
        ' row.
        selected = e.State And DrawItemState.Focus

        If selected Then e.DrawFocusRectangle()

    End Sub

    ''' <summary>
    ''' Click toggle for a display position: state 1 becomes 0, and anything else (0 or -1) becomes
    ''' 1. Handlers then receive the new state and the list repaints. The index is not range-checked
    ''' here, so callers must pass a position inside the list.
    ''' </summary>
    Private Sub InvertCheckState1(ByVal Index As Integer)

        If m_checks1(CInt(Me.Items(Index))) = 1 Then
            m_checks1(CInt(Me.Items(Index))) = 0
        Else
            m_checks1(CInt(Me.Items(Index))) = 1
        End If
        RaiseEvent CheckedItems1Changed(Index, m_checks1(CInt(Me.Items(Index))))

        Refresh()
    End Sub

    ''' <summary>
    ''' Same toggle rule for the second state.
    ''' </summary>
    Private Sub InvertCheckState2(ByVal Index As Integer)

        If m_checks2(CInt(Me.Items(Index))) = 1 Then
            m_checks2(CInt(Me.Items(Index))) = 0
        Else
            m_checks2(CInt(Me.Items(Index))) = 1
        End If
        RaiseEvent CheckedItems2Changed(Index, m_checks2(CInt(Me.Items(Index))))

        Refresh()
    End Sub

    ''' <summary>
    ''' Hit-test geometry shared by DrawItem and MouseDown. These are per control, not per row, so
    ''' they hold whatever the last drawn or clicked row set.
    ''' </summary>
    Dim checkplusmoinx As Integer
    Dim checkplusmoiny As Integer
    Dim checkplusmoinwh As Integer
    Dim checklockunlockx As Integer
    Dim checklockunlocky As Integer
    ''' <summary>
    ''' DrawItem sets these to -1 for the last two rows, but MouseDown recomputes both before
    ''' testing.
    ''' </summary>
    Dim check1x As Integer
    Dim check2x As Integer
    Dim checkwh As Integer
    ''' <summary>
    ''' Filled from resources in the constructor; DrawItem uses images 0 and 1 of each list.
    ''' </summary>
    Private ImageListPlusMinus As New System.Windows.Forms.ImageList()
    Private ImageListVisible As New ImageList
    Private ImageListLockUnlock As New ImageList

    ''' <summary>
    ''' index is the display position, and newval is the stored state after the change, 0 or 1.
    ''' </summary>
    Public Event CheckedItems1Changed(ByVal index As Integer, ByVal newval As Integer)
    Public Event CheckedItems2Changed(ByVal index As Integer, ByVal newval As Integer)
    ''' <summary>
    ''' Add and Insert check IsGroupOpen only when a row is added, so a changed open state shows in
    ''' the list only after it is refilled.
    ''' </summary>
    Public Event NeedRefresh()
    ''' <summary>
    ''' Raised when a mouse press hits no row; no other state changes.
    ''' </summary>
    Public Event NoElemClicked()

    ''' <summary>
    ''' Hit-tests a press. The plus/minus image of a header flips its open state; a toggle on any
    ''' row except the last two inverts that state; a right-click on an unselected row makes it the
    ''' only selection. Only rows whose object is a group, or has IsGroupLock False, react to the
    ''' images.
    ''' </summary>
    Private Sub LMCheckedListBox_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        Dim i, imagetop, mouseposx, mouseposy As Integer
        Dim drawrect As System.Drawing.Rectangle

        i = -1
        Dim rowObject As Object

        Dim ptclick As Point

        ptclick = New Point(e.X, e.Y)
        i = Me.IndexFromPoint(ptclick)

        If (i < 0) Or (i >= Me.Items.Count) Then
            RaiseEvent NoElemClicked()
            Exit Sub
        End If

        drawrect = Me.GetItemRectangle(i)
        ' Top of the toggle hit box, centred like DrawItem's images. For example, a 36-pixel row
        ' with checkwh 16 gives 10; the assignment rounds the division to an Integer.
        imagetop = (drawrect.Height - checkwh) / 2
        mouseposy = ptclick.Y - drawrect.Y
        mouseposx = ptclick.X - drawrect.X
        ' Recomputed for the clicked row with DrawItem's offsets, since DrawItem leaves the values
        ' of whichever row it painted last.
        check1x = drawrect.X + Me.Width - 55
        check2x = drawrect.X + Me.Width - 38

        rowObject = m_netcomclass(Me.Items(i) + 1).m_object
        If TypeOf rowObject Is LMHypKernelWrp9.CLMObject Then
            If rowObject.IsGroup Or rowObject.IsGroupLock = False Then
                ' The plus/minus box uses inclusive bounds, with checkplusmoinwh as its size and
                ' its origin taken from DrawItem. The Exit Sub after the flip also skips the
                ' right-click selection below.
                If (rowObject.IsGroup And (mouseposx >= checkplusmoinx) And (mouseposx <= checkplusmoinx + checkplusmoinwh) And (mouseposy >= checkplusmoiny) And (mouseposy <= checkplusmoiny + checkplusmoinwh)) Then '' Plus moins
                    rowObject.IsGroupOpen = Not rowObject.IsGroupOpen
                    RaiseEvent NeedRefresh()
                    Exit Sub
                ElseIf i < Me.Items.Count - 2 Then
                    ' Each toggle box is checkwh pixels square, half-open on the right and bottom.
                    ' For example, with Width 200 and checkwh 16, x from 145 to 160 hits the first
                    ' toggle and x from 162 to 177 the second.
                    If (mouseposx >= check1x) And (mouseposx < check1x + checkwh) And (mouseposy >= imagetop) And (mouseposy < imagetop + checkwh) Then '' visible
                        Call InvertCheckState1(i)
                    ElseIf (mouseposx >= check2x) And (mouseposx < check2x + checkwh) And (mouseposy >= imagetop) And (mouseposy < imagetop + checkwh) Then '' cadeau
                        Call InvertCheckState2(i)
                    End If
                End If
            End If
        End If
        ' Applies to any clicked row, including rows that did not react to the images.
        If (e.Button = Windows.Forms.MouseButtons.Right) And (Me.GetSelected(i) = False) Then ''seul rtclic
            Me.ClearSelected()
            Me.SetSelected(i, True)
        End If

    End Sub

End Class
