' Shows a palette of kernel mask colours in an owner-drawn list box, optionally preceded by one
' "ARGB:" entry, and reports the parts of the selected entry. Init stores the kernel and fills the
' list through LoadMaskColors. ListBoxPalette_DrawItem then paints each row from its text, which
' is either an "ARGB:" hex string or the decimal index of a kernel mask colour. The accessor
' functions re-read the selected row on every call: they parse the hex string, or ask the kernel
' with an index shifted by one when the ARGB row is present. A double click on the list box is
' passed on as BDoubleClick.
Imports LMHypKernelWrp9

Partial Public Class UCChooseColorInPalette
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Set by Init. The accessor functions and LoadMaskColors call it without checking for Nothing,
    ''' while DrawItem skips its kernel lookups when it is Nothing.
    ''' </summary>
    Public m_kernel As CLMKernel
    Private m_initDone As Boolean = False

    Event BDoubleClick()
    ''' <summary>
    ''' When True, list row 0 holds the ARGB entry, so list index i maps to kernel mask index i-1 in
    ''' LoadMaskColors and in the accessors.
    ''' </summary>
    Private m_argbColor As Boolean = True 'se a true mostra in testa un colore ARGB custom, se a false no.

    Public Sub New()
        MyBase.New()

        'Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        'Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent()

    End Sub

    ''' <summary>
    ''' Returns alpha 0-255 of the selected row, or 0 when nothing is selected. For an ARGB row it
    ''' is the first hex pair, so "ARGB:80..." gives 128. For a kernel colour it is derived from the
    ''' percentage p: p = 50 gives 255 - 127.5, which CInt rounds to even, 128.
    ''' </summary>
    Public Function _A() As Integer
        With Me
            Dim a As Integer, r As Integer, g As Integer, b As Integer, p As Integer
            If .ListBoxPalette.SelectedIndex = -1 Then Exit Function
            Dim s As String = CStr(.ListBoxPalette.SelectedItem)

            If s.StartsWith("ARGB:") Then
                a = CInt("&H" & Mid(s, 6, 2))
                ' Turns alpha into a percentage where 0 means opaque: a = 128 gives 100 - 50.2 =
                ' 49.8, stored in the Integer as 50.
                p = (100 - a / 255 * 100)
                b = CInt("&H" & Mid(s, 8, 2))
                g = CInt("&H" & Mid(s, 10, 2))
                r = CInt("&H" & Mid(s, 12, 2))

            Else
                If .m_argbColor Then
                    ' The ARGB row takes list index 0, so list index 3 is kernel mask colour 2.
                    .m_kernel.GetMaskColorAt(.ListBoxPalette.SelectedIndex - 1, b, g, r, p, .Name)
                Else
                    .m_kernel.GetMaskColorAt(.ListBoxPalette.SelectedIndex, b, g, r, p, .Name)
                End If
                a = CInt(255 - p * 255 / 100)
            End If


            Return (a)
        End With
    End Function
    ''' <summary>
    ''' Same parsing as _A. It returns the variable b, which holds hex characters 8-9 of an ARGB row
    ''' or the second output argument of GetMaskColorAt.
    ''' </summary>
    Public Function _R() As Integer
        With Me
            Dim a As Integer, r As Integer, g As Integer, b As Integer, p As Integer
            If .ListBoxPalette.SelectedIndex = -1 Then Exit Function
            Dim s As String = CStr(.ListBoxPalette.SelectedItem)

            If s.StartsWith("ARGB:") Then
                a = CInt("&H" & Mid(s, 6, 2))
                p = (100 - a / 255 * 100)
                b = CInt("&H" & Mid(s, 8, 2))
                g = CInt("&H" & Mid(s, 10, 2))
                r = CInt("&H" & Mid(s, 12, 2))

            Else
                If .m_argbColor Then
                    .m_kernel.GetMaskColorAt(.ListBoxPalette.SelectedIndex - 1, b, g, r, p, .Name)
                Else
                    .m_kernel.GetMaskColorAt(.ListBoxPalette.SelectedIndex, b, g, r, p, .Name)
                End If

            End If


            Return (b)
        End With
    End Function
    ''' <summary>
    ''' Same parsing as _A. It returns g, which holds hex characters 10-11 or the third output
    ''' argument of GetMaskColorAt.
    ''' </summary>
    Public Function _G() As Integer
        With Me
            Dim a As Integer, r As Integer, g As Integer, b As Integer, p As Integer
            If .ListBoxPalette.SelectedIndex = -1 Then Exit Function
            Dim s As String = CStr(.ListBoxPalette.SelectedItem)

            If s.StartsWith("ARGB:") Then
                a = CInt("&H" & Mid(s, 6, 2))
                p = (100 - a / 255 * 100)
                b = CInt("&H" & Mid(s, 8, 2))
                g = CInt("&H" & Mid(s, 10, 2))
                r = CInt("&H" & Mid(s, 12, 2))

            Else
                If .m_argbColor Then
                    .m_kernel.GetMaskColorAt(.ListBoxPalette.SelectedIndex - 1, b, g, r, p, .Name)
                Else
                    .m_kernel.GetMaskColorAt(.ListBoxPalette.SelectedIndex, b, g, r, p, .Name)
                End If

            End If


            Return (g)
        End With
    End Function

    ''' <summary>
    ''' Same parsing as _A. It returns r, which holds hex characters 12-13 or the fourth output
    ''' argument of GetMaskColorAt.
    ''' </summary>
    Public Function _B() As Integer
        With Me
            Dim a As Integer, r As Integer, g As Integer, b As Integer, p As Integer
            If .ListBoxPalette.SelectedIndex = -1 Then Exit Function
            Dim s As String = CStr(.ListBoxPalette.SelectedItem)

            If s.StartsWith("ARGB:") Then
                a = CInt("&H" & Mid(s, 6, 2))
                p = (100 - a / 255 * 100)
                b = CInt("&H" & Mid(s, 8, 2))
                g = CInt("&H" & Mid(s, 10, 2))
                r = CInt("&H" & Mid(s, 12, 2))

            Else
                If .m_argbColor Then
                    .m_kernel.GetMaskColorAt(.ListBoxPalette.SelectedIndex - 1, b, g, r, p, .Name)
                Else
                    .m_kernel.GetMaskColorAt(.ListBoxPalette.SelectedIndex, b, g, r, p, .Name)
                End If

            End If


            Return (r)
        End With
    End Function

    ''' <summary>
    ''' Returns the percentage p. For an ARGB row it is computed from alpha, so FF gives 0 and 00
    ''' gives 100. For a kernel colour it is the fifth output argument of GetMaskColorAt, unchanged.
    ''' </summary>
    Public Function _T() As Integer
        With Me
            Dim a As Integer, r As Integer, g As Integer, b As Integer, p As Integer
            If .ListBoxPalette.SelectedIndex = -1 Then Exit Function
            Dim s As String = CStr(.ListBoxPalette.SelectedItem)

            If s.StartsWith("ARGB:") Then
                a = CInt("&H" & Mid(s, 6, 2))
                p = (100 - a / 255 * 100)
                b = CInt("&H" & Mid(s, 8, 2))
                g = CInt("&H" & Mid(s, 10, 2))
                r = CInt("&H" & Mid(s, 12, 2))

            Else
                If .m_argbColor Then
                    .m_kernel.GetMaskColorAt(.ListBoxPalette.SelectedIndex - 1, b, g, r, p, .Name)
                Else
                    .m_kernel.GetMaskColorAt(.ListBoxPalette.SelectedIndex, b, g, r, p, .Name)
                End If

            End If


            Return (p)
        End With
    End Function
    ''' <summary>
    ''' Appends the optional ARGB row and then one row per kernel mask colour, each holding its
    ''' index as text. It then selects the row whose kernel name equals the name taken from
    ''' selectedColor.
    ''' </summary>
    Private Sub LoadMaskColors(ByVal selectedColor As String)
        With Me
            Dim a As Integer, isel As Integer, ii As Integer

            Dim nItems As Integer, sbm As String, tmpStr As String

            nItems = .m_kernel.GetNMaskColor
            isel = -1
            'selected:
            ii = InStr(selectedColor, ":")
            sbm = selectedColor
            ' A non-ARGB string keeps only the text before its first colon, and then everything
            ' from a semicolon on is dropped: "X;2:Y" becomes "X;2" and then "X".
            If Not (selectedColor.StartsWith("ARGB:")) And ii > 0 Then
                'è un colore
                sbm = Mid(selectedColor, 1, ii - 1)
            End If

            'se c'è il ; lo stoppa (assegnazione valore)
            ii = InStr(sbm, ";")
            If ii > 0 Then
                sbm = Mid(sbm, 1, ii - 1)
            End If

            If m_argbColor Then
                ' An incoming ARGB string becomes row 0 itself and is preselected; otherwise row 0
                ' starts as opaque black.
                If selectedColor.StartsWith("ARGB:") Then
                    .ListBoxPalette.Items.Add(selectedColor)
                    isel = 0
                Else
                    .ListBoxPalette.Items.Add("ARGB:FF000000")
                End If

            End If
            Dim b, g, r As Byte
            Dim p As Byte
            For a = 0 To nItems - 1
                .m_kernel.GetMaskColorAt(a, r, g, b, p, tmpStr)
                .ListBoxPalette.Items.Add(CStr(a))
                ' A later match overwrites an earlier one, so when names are duplicated the last
                ' one is selected. The +1 skips the ARGB row.
                If tmpStr = sbm Then
                    If m_argbColor Then
                        isel = a + 1
                    Else
                        isel = a
                    End If
                End If
            Next
            If isel <> -1 Then
                .ListBoxPalette.SelectedIndex = isel
            End If
            ' With no match, row 0 is selected, which is the ARGB row when m_argbColor is set.
            If .ListBoxPalette.SelectedItem Is Nothing Then
                .ListBoxPalette.SelectedIndex = 0
            End If
        End With
    End Sub

    ''' <summary>
    ''' m_initDone stays False while the list is loaded and becomes True afterwards. The kernel must
    ''' be assigned before LoadMaskColors reads from it.
    ''' </summary>
    Public Sub Init(ByVal kern As CLMKernel, ByVal colorstr As String)
        m_initDone = False
        m_kernel = kern
        LoadMaskColors(colorstr)
        m_initDone = True
    End Sub

    Private Sub ListBoxPalette_DrawItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles ListBoxPalette.DrawItem
        ' If a parse or kernel call fails, that statement is skipped and drawing continues with
        ' whatever values are already set.
        On Error Resume Next
        'Draw the background of the ListBox control for each item.
        If e.Index = -1 Then
            Exit Sub
        End If

        Dim gr As System.Drawing.Graphics
        Dim B, g, r, a As Byte
        Dim br As System.Drawing.Brush
        gr = e.Graphics
        e.DrawBackground()
        Dim sbm As String
        Dim t As Integer

        If Not m_kernel Is Nothing Then

            Dim ss As String
            Dim ii As Integer
            ss = ListBoxPalette.Items.Item(e.Index)
            ii = InStr(ss, ":")
            If ss.StartsWith("ARGB:") Then
                ' In this handler a ends up holding the transparency percentage, not alpha:
                ' "ARGB:80..." gives 128, and then CByte(49.8) gives 50.
                a = CInt("&H" & Mid(ss, 6, 2))
                a = CByte(100 - a / 255 * 100)
                r = CInt("&H" & Mid(ss, 8, 2))
                g = CInt("&H" & Mid(ss, 10, 2))
                B = CInt("&H" & Mid(ss, 12, 2))
                sbm = ss
            ElseIf ii > 0 Then
                ' Row text that contains a colon is looked up by name in the kernel palette and
                ' labelled with the part before the colon.
                m_kernel.FindColorInPalette(ss, 0, r, g, B, t, -1)
                sbm = Mid(ss, 1, ii - 1)
            Else
                ' Plain rows are kernel indices. The fifth output, the percentage, lands in a, and
                ' the name lands in sbm.
                m_kernel.GetMaskColorAt(CInt(ListBoxPalette.Items.Item(e.Index)), r, g, B, a, sbm)

            End If

        End If

        'Define the default color of the brush as black.
        '
        'Determine the color of the brush to draw each item based 
        'on whether the item is selected or not.
        If Me.Enabled Then
            ' The swatch uses only r, g and B and is drawn opaque; transparency is shown as a
            ' number instead.
            br = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(r, g, B))
        Else
            br = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(255, 192, 192, 192))
        End If
        gr.DrawRectangle(Pens.Black, e.Bounds.X + 1, e.Bounds.Y + 1, 22, 12)
        gr.FillRectangle(br, e.Bounds.X + 2, e.Bounds.Y + 2, 21, 11)
        br.Dispose()
        ' The percentage is printed inside the swatch in the inverted colour, so it contrasts with
        ' the fill; for example, r = 200 becomes 55. Row 0 and fully opaque entries (a = 0) get no
        ' number.
        If a <> 0 And Me.Enabled And e.Index > 0 Then
            Dim rstr As String
            rstr = CStr(a)
            r = 255 - r
            g = 255 - g
            B = 255 - B
            br = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(r, g, B))
            Dim myFont2 As New Font(Control.DefaultFont.FontFamily, 7, FontStyle.Regular, GraphicsUnit.Point)
            ' The size is measured so the number can be centred within the 22 by 12 swatch frame.
            Dim newSizeF As SizeF = e.Graphics.MeasureString(rstr, myFont2, New SizeF(22, 12), StringFormat.GenericDefault, Len(rstr), 1)
            e.Graphics.DrawString(rstr, myFont2, br, e.Bounds.X + 1 + (22 - newSizeF.Width) / 2 + 1, e.Bounds.Y + 1 + (12 - newSizeF.Height) / 2)
            myFont2.Dispose()
            br.Dispose()
        End If
        'Determine the color of the brush to draw each item based 
        'on whether the item is selected or not.
        If (e.State And DrawItemState.Selected) <> 0 Then
            ' System brushes are shared and are not disposed; only the grey brush created for the
            ' disabled state is disposed after the label is drawn.
            br = SystemBrushes.HighlightText
        Else
            br = SystemBrushes.WindowText
        End If
        If Me.Enabled = False Then
            br = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(255, 192, 192, 192))
        End If
        ' The label starts 24 pixels in, just right of the swatch.
        gr.DrawString(ConvertColorName(sbm), ListBoxPalette.Font, br, e.Bounds.X + 24, e.Bounds.Y + 1)
        If Me.Enabled = False Then br.Dispose()

        If ListBoxPalette.Items.Item(e.Index).ToString.StartsWith("ARGB:") Then 'anche colore ARGB custom
            ' ARGB rows get a 17-pixel bevelled button at the right edge, with light top and left
            ' edges and dark right and bottom edges. Five two-pixel stripes follow: red, orange,
            ' yellow, green and blue. c is the bottom pixel row within the item.
            Dim c As Integer, wd As Integer = 17
            c = ListBoxPalette.ItemHeight - 1
            gr.DrawLine(SystemPens.ControlLight, e.Bounds.Right - wd, e.Bounds.Top + 0, e.Bounds.Right - 2, e.Bounds.Top + 0)
            gr.DrawLine(SystemPens.ControlLight, e.Bounds.Right - wd, e.Bounds.Top + 1, e.Bounds.Right - wd, e.Bounds.Top + c - 1)

            gr.DrawLine(SystemPens.ControlDarkDark, e.Bounds.Right - 1, e.Bounds.Top + 0, e.Bounds.Right - 1, e.Bounds.Top + c)
            gr.DrawLine(SystemPens.ControlDarkDark, e.Bounds.Right - wd, e.Bounds.Top + c, e.Bounds.Right - 1, e.Bounds.Top + c)

            gr.DrawLine(SystemPens.ControlDark, e.Bounds.Right - 2, e.Bounds.Top + 1, e.Bounds.Right - 2, e.Bounds.Top + c - 2)
            gr.DrawLine(SystemPens.ControlDark, e.Bounds.Right - wd + 1, e.Bounds.Top + c - 1, e.Bounds.Right - 2, e.Bounds.Top + c - 1)

            gr.FillRectangle(SystemBrushes.Control, e.Bounds.Right - wd + 1, e.Bounds.Top + 1, e.Bounds.Left + wd - 3, e.Bounds.Top + c - 2)

            gr.DrawLine(Pens.Red, e.Bounds.Right - wd + 2, e.Bounds.Top + 2, e.Bounds.Right - 4, e.Bounds.Top + 2)
            gr.DrawLine(Pens.Red, e.Bounds.Right - wd + 2, e.Bounds.Top + 3, e.Bounds.Right - 4, e.Bounds.Top + 3)
            gr.DrawLine(Pens.Orange, e.Bounds.Right - wd + 2, e.Bounds.Top + 4, e.Bounds.Right - 4, e.Bounds.Top + 4)
            gr.DrawLine(Pens.Orange, e.Bounds.Right - wd + 2, e.Bounds.Top + 5, e.Bounds.Right - 4, e.Bounds.Top + 5)
            gr.DrawLine(Pens.Yellow, e.Bounds.Right - wd + 2, e.Bounds.Top + 6, e.Bounds.Right - 4, e.Bounds.Top + 6)
            gr.DrawLine(Pens.Yellow, e.Bounds.Right - wd + 2, e.Bounds.Top + 7, e.Bounds.Right - 4, e.Bounds.Top + 7)
            gr.DrawLine(Pens.Green, e.Bounds.Right - wd + 2, e.Bounds.Top + 8, e.Bounds.Right - 4, e.Bounds.Top + 8)
            gr.DrawLine(Pens.Green, e.Bounds.Right - wd + 2, e.Bounds.Top + 9, e.Bounds.Right - 4, e.Bounds.Top + 9)
            gr.DrawLine(Pens.Blue, e.Bounds.Right - wd + 2, e.Bounds.Top + 10, e.Bounds.Right - 4, e.Bounds.Top + 10)
            gr.DrawLine(Pens.Blue, e.Bounds.Right - wd + 2, e.Bounds.Top + 11, e.Bounds.Right - 4, e.Bounds.Top + 11)

        End If

    End Sub

    ''' <summary>
    ''' Double clicks are only forwarded; the selection itself is read through the accessor
    ''' functions.
    ''' </summary>
    Private Sub ListBoxPalette_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBoxPalette.DoubleClick
        RaiseEvent BDoubleClick()
    End Sub
End Class
