' Lets the user view and edit the kernel's list of mask colours through a property grid, and apply
' named palette styles that overwrite the first ten colours. Init must run first: it loads the
' styles from Lib\Palettes.lml beside the executable, fills the style combo, and builds the grid
' around a CPalette wrapper of the kernel. Each button or combo change pushes an undo step on the
' kernel, then calls RefreshColors, which rebuilds the grid and matches the kernel's colours
' against the styles again. The m_skipRegen flag keeps the code's own combo selections from
' applying a style back to the kernel.
Imports System.IO
Imports LMHypKernelWrp9
Imports LMHypAppWRP9
Imports LMHypPageWRP9
Imports LMUtilCOM9
Imports KernManage

Public Class UCPalette

    Private fitmp As IO.FileInfo = New IO.FileInfo(Application.ExecutablePath)
    ''' <summary>
    ''' Supplies localized labels, such as the custom style and custom colour names, from the
    ''' RalreRel.strings resources of this assembly.
    ''' </summary>
    Public m_ResMan As Resources.ResourceManager = New Resources.ResourceManager("RalreRel.strings", Me.GetType().Assembly)

    ''' <summary>
    ''' Tears down the grid and drops the kernel and wrapper references; afterwards the handlers
    ''' that test m_kernel return early until Init supplies a kernel again.
    ''' </summary>
    Public Sub Clean()
        m_progridpalette.SuspendLayout()
        m_progridpalette.Visible = False
        PanelPropGridPalette.Controls.Remove(m_progridpalette)
        m_progridpalette.Dispose()
        m_progridpalette = Nothing
        m_netcomclass = Nothing
        m_kernel = Nothing
    End Sub

    ''' <summary>
    ''' Replaces any existing grid with a fresh one docked to fill the panel, removing and disposing
    ''' the old one first so the panel holds a single grid; the help pane and toolbar are hidden and
    ''' properties keep their declared order.
    ''' </summary>
    Public Function InitPropGridPalette()
        If Not m_progridpalette Is Nothing Then
            m_progridpalette.SuspendLayout()
            m_progridpalette.Visible = False
            PanelPropGridPalette.Controls.Remove(m_progridpalette)
            m_progridpalette.Dispose()
            m_progridpalette = Nothing
        End If
        m_progridpalette = New PropertyGrid
        m_progridpalette.HelpVisible = False
        m_progridpalette.PropertySort = PropertySort.NoSort
        m_progridpalette.ToolbarVisible = False
        PanelPropGridPalette.Controls.Add(m_progridpalette)
        m_progridpalette.Dock = DockStyle.Fill
        m_progridpalette.Enabled = True
    End Function

    Public WithEvents m_progridpalette As PropertyGrid
    Private WithEvents m_netcomclass As CPalette
    Private m_kernel As CLMKernel
    ''' <summary>
    ''' Set while the code changes cboStyles.SelectedIndex itself, so cboStyles_SelectedIndexChanged
    ''' does not treat it as a user choice and rewrite the kernel colours.
    ''' </summary>
    Dim m_skipRegen As Boolean = False
    ''' <summary>
    ''' Kernel index of the colour selected in the grid, or -1 when the selection is not a colour;
    ''' only indices 10 and up may be deleted.
    ''' </summary>
    Dim m_selectedColor As Integer = -1
    Private lmutil As CLMUtil = New CLMUtil
    Private apppath As String
    ''' <summary>
    ''' Styles read from the palettes file, 1-based like every VB Collection, so combo index i
    ''' matches item i + 1; stays Nothing if loading stops before the Palettes block.
    ''' </summary>
    Private paletteStyles As Collection

    ''' <summary>
    ''' Order matters: apppath, with its trailing backslash, must be set before LoadStyles resolves
    ''' thumbnail paths, and the styles must be loaded before RefreshColors so RefreshStyleSelection
    ''' can match them. A missing palettes file throws out of LoadStyles, because its reader is
    ''' opened outside the Try.
    ''' </summary>
    Public Sub Init(ByRef kern As CLMKernel)
        Dim fi As New System.IO.FileInfo(Application.ExecutablePath)
        apppath = fi.Directory.FullName & "\"
        m_kernel = kern
        LoadStyles(apppath & "Lib\Palettes.lml")
        RefreshStyles()
        Call InitPropGridPalette()
        RefreshColors()
        Call LMInitControls(Me.Controls, m_kernel)
    End Sub


    ''' <summary>
    ''' Adds every .pag file directly in path to the list box; if the directory cannot be listed the
    ''' list box is left untouched. BeginUpdate and EndUpdate hold repainting until all names are
    ''' added.
    ''' </summary>
    Public Sub ProcessFiles(ByRef path As String, ByRef ListBoxPages As ListBox)
        Dim filePath As String
        Dim fileEntries As String()
        Try
            fileEntries = Directory.GetFiles(path, "*.pag")
        Catch
            Exit Sub
        End Try
        ListBoxPages.BeginUpdate()
        For Each filePath In fileEntries
            ListBoxPages.Items.Add(filePath)
        Next filePath
        ListBoxPages.EndUpdate()
    End Sub

    ''' <summary>
    ''' Walks the tree depth-first, listing each folder's .pag files before descending into its
    ''' subfolders; unlike ProcessFiles, a failure listing subfolders propagates to the caller.
    ''' </summary>
    Public Sub ProcessDirectory(ByVal targetDirectory As String, ByRef ListBoxPages As ListBox)
        Call ProcessFiles(targetDirectory, ListBoxPages)
        Dim subdirectoryEntries As String() = Directory.GetDirectories(targetDirectory)
        Dim subdirectory As String

        For Each subdirectory In subdirectoryEntries
            Call ProcessDirectory(subdirectory, ListBoxPages)
        Next subdirectory
    End Sub

    Private Sub ContextMenu1_Popup(ByVal sender As Object, ByVal e As System.EventArgs)
        If m_kernel Is Nothing Then Exit Sub
    End Sub

    ''' <summary>
    ''' Builds a new grid and CPalette wrapper over the kernel on every call, then updates button
    ''' states and the style combo; nothing happens when the kernel has no mask colours.
    ''' </summary>
    Public Sub RefreshColors()
        If m_kernel Is Nothing Then Exit Sub
        If m_kernel Is Nothing Then Exit Sub
        If m_kernel.GetNMaskColor = 0 Then Exit Sub
        txtPaletteName.Text = m_kernel.PaletteFilename
        Call InitPropGridPalette()
        m_netcomclass = New CPalette(m_kernel, m_progridpalette)
        m_progridpalette.SelectedObject = m_netcomclass
        m_progridpalette.Refresh()
        Call CheckControlContext()
        RefreshStyleSelection()
    End Sub

    ''' <summary>
    ''' Buttons are enabled only with a kernel. Delete also needs a selected colour at index 10 or
    ''' above; slots 0 to 9 are the ten that styles set and compare.
    ''' </summary>
    Public Sub CheckControlContext()
        If m_kernel Is Nothing Then
            'Do Nothing
        Else
            butPalette.Enabled = True
            cboStyles.Enabled = True
            butAddColor.Enabled = True
            butDelColor.Enabled = (m_selectedColor >= 10)
            Exit Sub
        End If
        butAddColor.Enabled = False
        butDelColor.Enabled = False
        butPalette.Enabled = False
        cboStyles.Enabled = False
    End Sub

    ''' <summary>
    ''' Selects the first style whose ten colours equal the kernel's slots 0 to 9. With no match,
    ''' one custom entry is appended after the styles and selected; the count test keeps a second
    ''' one from being added. With a match, a leftover custom entry is removed.
    ''' </summary>
    Public Sub RefreshStyleSelection()
        If m_kernel Is Nothing Then Exit Sub
        If m_kernel.GetNMaskColor = 0 Then Exit Sub
        If paletteStyles IsNot Nothing Then
            Dim foundIt As Boolean = False
            Dim i As Integer
            Dim astyle As PaletteStyle
            For i = 1 To paletteStyles.Count
                astyle = paletteStyles.Item(i)
                If astyle.IsSameAsKernel(m_kernel) Then
                    m_skipRegen = True
                    cboStyles.SelectedIndex = i - 1
                    foundIt = True
                    m_skipRegen = False
                    Exit For
                End If
            Next
            If Not foundIt Then
                If cboStyles.Items.Count = paletteStyles.Count Then 'If we haven't added cust yet
                    cboStyles.Items.Add(m_ResMan.GetString("RES_CUSTOM_STYLE"))
                End If
                m_skipRegen = True
                cboStyles.SelectedIndex = cboStyles.Items.Count - 1
                m_skipRegen = False
                cboStyles.Refresh()
            Else
                If cboStyles.Items.Count <> paletteStyles.Count Then
                    cboStyles.Items.RemoveAt(cboStyles.Items.Count - 1)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Finds the lowest unused name made of the custom colour label plus a number, comparing
    ''' case-insensitively against colours from index 10 on. index grows after each name is built,
    ''' so str holds the last name tried: with number 1 taken, pass one tests 1 and finds it, pass
    ''' two tests 2, finds nothing and exits with 2.
    ''' </summary>
    Private Sub butAddColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAddColor.Click
        If m_kernel Is Nothing Then Exit Sub
        Dim str As String
        Dim index As Integer = 1
        Dim foundCol As Boolean
        Do
            foundCol = False
            str = m_ResMan.GetString("RES_CUSTOM_COLOR") & " " & index
            Dim j As Integer
            Dim r As Byte
            Dim g As Byte
            Dim b As Byte
            Dim colorname As String
            Dim t As Integer
            For j = 10 To m_kernel.GetNMaskColor - 1
                m_kernel.GetMaskColorAt(j, r, g, b, t, colorname)
                If colorname.ToUpper = str.ToUpper Then
                    foundCol = True
                End If
            Next
            index = index + 1
        Loop Until foundCol = False
        ' Undo is pushed before the change so it restores the palette without the new colour; the
        ' colour is added as black with 0 in its transparency slot.
        m_kernel.PushUndoPalette(False)
        m_kernel.AddMaskColor(0, 0, 0, 0, str)
        RefreshColors()
    End Sub

    Private Sub butDelColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDelColor.Click
        ' Repeats the index rule of CheckControlContext, so slots 0 to 9 are not removed here.
        If m_selectedColor < 10 Then Exit Sub
        If m_kernel Is Nothing Then Exit Sub
        m_kernel.PushUndoPalette(False)
        m_kernel.RemoveMaskColor(m_selectedColor)
        m_kernel.RegenerateObjects()
        RefreshColors()
    End Sub

    ''' <summary>
    ''' Grid items whose value is a CPaletteColor give its ColorIndex, anything else gives -1, and
    ''' the buttons are re-evaluated.
    ''' </summary>
    Private Sub m_progridpalette_SelectedGridItemChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.SelectedGridItemChangedEventArgs) Handles m_progridpalette.SelectedGridItemChanged
        If e.NewSelection Is Nothing Then
            m_selectedColor = -1
            Exit Sub
        End If
        If TypeOf (e.NewSelection.Value) Is CPaletteColor Then
            Dim mface As CPaletteColor = CType(e.NewSelection.Value, CPaletteColor)
            m_selectedColor = mface.ColorIndex
            CheckControlContext()
        Else
            m_selectedColor = -1
            CheckControlContext()
        End If
    End Sub

    ''' <summary>
    ''' Owner-draws each combo entry as a preview plus its name. Entries past the loaded styles are
    ''' the custom entry, previewed from the kernel's own first four colours.
    ''' </summary>
    Private Sub cboStyles_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cboStyles.DrawItem
        If m_kernel Is Nothing Then Exit Sub
        Dim g As Graphics = e.Graphics
        e.DrawBackground()
        If e.Index = -1 Then Exit Sub
        Dim br As Brush
        Try
            Dim pal As PaletteStyle = Nothing
            If e.Index + 1 > paletteStyles.Count Then
                pal = New PaletteStyle
                pal.styleName = ""
                pal.tnIdx = -1
                Dim ndx As Integer
                For ndx = 0 To 3
                    m_kernel.GetMaskColorAt(ndx, pal.r(ndx), pal.g(ndx), pal.b(ndx), pal.t(ndx), pal.colorName(ndx))
                Next
            Else
                pal = paletteStyles.Item(e.Index + 1)
            End If
            ' A style with a thumbnail draws that image; otherwise a swatch is painted from
            ' colours 0 to 3: colour 0 as a 32 by 48 block, and colours 1, 2 and 3 in a 15-pixel
            ' column to its right at vertical offsets 1, 34 and 42 with heights 32, 7 and 7.
            If pal.tnIdx <> -1 Then
                Call g.DrawImage(ImageListStyleThumbs.Images(pal.tnIdx), e.Bounds.X + 1, e.Bounds.Y + 1)
            Else
                br = New SolidBrush(Color.FromArgb(pal.r(0), pal.g(0), pal.b(0)))
                g.FillRectangle(br, e.Bounds.X + 1, e.Bounds.Y + 1, 32, 48)
                br.Dispose()
                br = New SolidBrush(Color.FromArgb(pal.r(1), pal.g(1), pal.b(1)))
                g.FillRectangle(br, e.Bounds.X + 1 + 33, e.Bounds.Y + 1, 15, 32)
                br.Dispose()
                br = New SolidBrush(Color.FromArgb(pal.r(2), pal.g(2), pal.b(2)))
                g.FillRectangle(br, e.Bounds.X + 1 + 33, e.Bounds.Y + 1 + 33, 15, 7)
                br.Dispose()
                br = New SolidBrush(Color.FromArgb(pal.r(3), pal.g(3), pal.b(3)))
                g.FillRectangle(br, e.Bounds.X + 1 + 33, e.Bounds.Y + 1 + 41, 15, 7)
                br.Dispose()
            End If
        Catch
        End Try
        ' Preview errors are swallowed above so the name is still drawn. The text brush follows
        ' the selection state; only the grey brush made for the disabled state is disposed, since
        ' system brushes are shared.
        If (e.State And DrawItemState.Selected) Then
            br = SystemBrushes.HighlightText
        Else
            br = SystemBrushes.WindowText
        End If
        If Not Me.Enabled Then
            br = New SolidBrush(Color.FromArgb(255, 192, 192, 192))
        End If
        g.DrawString(cboStyles.Items.Item(e.Index), cboStyles.Font, br, e.Bounds.X + 55, e.Bounds.Y + 18)
        If Not Me.Enabled Then br.Dispose()
    End Sub

    ''' <summary>
    ''' Shows the palette chooser modally, owned by the first open form. Only on OK is undo pushed
    ''' and the kernel switched to the chosen palette file, before the grid is rebuilt and objects
    ''' regenerated; the dialog is disposed either way.
    ''' </summary>
    Private Sub butPalette_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPalette.Click
        If m_kernel Is Nothing Then Exit Sub
        Dim m_FormSelectPalette As FormSelectPalette = New FormSelectPalette(m_kernel)
        Dim T As Form = Application.OpenForms.Item(0)
        m_FormSelectPalette.ShowDialog(T)
        If m_FormSelectPalette.DialogResult = DialogResult.OK Then
            m_kernel.PushUndoPalette(False)
            txtPaletteName.Text = m_FormSelectPalette.ListBoxPalettes.SelectedItem
            m_kernel.PaletteFilename = m_FormSelectPalette.ListBoxPalettes.SelectedItem
            RefreshColors()
            m_kernel.RegenerateObjects()
        End If
        m_FormSelectPalette.Dispose()
    End Sub

    ''' <summary>
    ''' One predefined style: a name, a thumbnail index into ImageListStyleThumbs (-1 for none), and
    ''' ten colour slots of name, transparency value and RGB, indexed like kernel slots 0 to 9.
    ''' </summary>
    Private Class PaletteStyle
        Public styleName As String
        Public tnIdx As Integer
        Public colorName(0 To 9) As String
        Public r(0 To 9) As Byte
        Public g(0 To 9) As Byte
        Public b(0 To 9) As Byte
        Public t(0 To 9) As Integer

        ''' <summary>
        ''' Returns False at the first difference, so a style matches only when all five fields of
        ''' all ten slots are exactly equal, names included.
        ''' </summary>
        Public Function IsSameAsKernel(ByRef kern As CLMKernel) As Boolean
            Dim i As Integer
            Dim lr As Byte
            Dim lg As Byte
            Dim lb As Byte
            Dim lt As Integer
            Dim lcolorName As String
            For i = 0 To 9
                kern.GetMaskColorAt(i, lr, lg, lb, lt, lcolorName)
                If lr <> r(i) Then Return False
                If lg <> g(i) Then Return False
                If lb <> b(i) Then Return False
                If lt <> t(i) Then Return False
                If lcolorName <> colorName(i) Then Return False
            Next
            Return True
        End Function
    End Class

    ''' <summary>
    ''' Parses a Description block whose third line must mention Palettes, then a Palettes { block
    ''' of styles. Each style is a name line, a thumbnail path line (NULL meaning none), MASKCOLOR
    ''' {, ten colour lines, }, and one more line. A line out of place ends reading but keeps the
    ''' styles already added; exceptions, including a ReadLine past end of file returning Nothing,
    ''' are swallowed by the outer Catch.
    ''' </summary>
    Private Sub LoadStyles(ByVal filename As String)
        Dim sr As New System.IO.StreamReader(filename, System.Text.Encoding.UTF8)
        Try
            Dim l As String
            l = sr.ReadLine.Trim
            If l <> "Description {" Then
                sr.Close()
                Exit Sub
            End If
            Dim projName As String = sr.ReadLine.Trim
            l = sr.ReadLine.Trim
            If InStr(l, "Palettes") <= 0 Then
                sr.Close()
                Exit Sub
            End If
            Dim readWrite As Object = True
            Dim removable As Object = False
            l = sr.ReadLine.Trim
            If InStr(l, "Read_Write") Then readWrite = False
            If InStr(l, "Removable") Then removable = True
            Do Until sr.EndOfStream
                If sr.ReadLine.Trim = "Palettes {" Then Exit Do
            Loop
            If sr.EndOfStream Then
                sr.Close()
                Exit Sub
            End If
            ' The collection exists from here on even if no style parses, so RefreshStyles and
            ' RefreshStyleSelection then loop over zero entries.
            paletteStyles = New Collection
            Call LoadProjectPaletteStyle()
            Do Until sr.EndOfStream
                Dim astyle As PaletteStyle = New PaletteStyle
                l = sr.ReadLine.Trim
                If l = "}" Then Exit Do
                astyle.styleName = l
                If astyle.styleName = "NULL" Then astyle.styleName = ""
                l = sr.ReadLine.Trim 'thumb link
                If l = "}" Then Exit Do
                If l = "NULL" Then l = ""
                ' Relative thumbnail paths are resolved against the executable's folder.
                l = lmutil.FileToAbsolutePath(apppath, l)
                Try
                    If IO.File.Exists(l) Then
                        GC.WaitForPendingFinalizers()
                        ' The image is copied into a new Bitmap and the loaded one disposed, so
                        ' the image list does not keep the file open.
                        Using src As Image = Image.FromFile(l)
                            Dim bmp As Bitmap = New Bitmap(src)
                            ImageListStyleThumbs.Images.Add(bmp)
                        End Using
                        astyle.tnIdx = ImageListStyleThumbs.Images.Count - 1
                    Else
                        l = ""
                        astyle.tnIdx = -1
                    End If
                Catch
                    astyle.tnIdx = -1
                End Try
                l = sr.ReadLine.Trim
                If l <> "MASKCOLOR {" Then Exit Do
                Dim i As Integer
                ' Each colour line is name, transparency, red, green and blue separated by single
                ' spaces; t stores 100 minus the file value, so "Wall 30 200 100 50" gives t = 70,
                ' r = 200, g = 100, b = 50. A name containing a space gives more than five tokens,
                ' and Exit Do then leaves the outer loop without adding this style.
                For i = 0 To 9
                    l = sr.ReadLine.Trim
                    Dim toks() As String = l.Split(" "c)
                    If toks.Length <> 5 Then Exit Do
                    astyle.colorName(i) = toks(0)
                    astyle.t(i) = 100 - CInt(toks(1))
                    astyle.r(i) = CByte(toks(2))
                    astyle.g(i) = CByte(toks(3))
                    astyle.b(i) = CByte(toks(4))
                Next
                l = sr.ReadLine.Trim
                If l <> "}" Then Exit Do
                'End of MaskColor
                Try
                    ' The style is added only when the line after its MASKCOLOR block is not }; a
                    ' } there ends the Palettes block and the style just read is not added.
                    l = sr.ReadLine.Trim
                    If l = "}" Then Exit Do
                Catch ex As Exception
                    Exit Do
                End Try
                paletteStyles.Add(astyle)
            Loop
        Catch ex As Exception
        End Try
        sr.Close()
    End Sub

    Private Sub LoadProjectPaletteStyle()
    End Sub

    ''' <summary>
    ''' Lists style names in collection order, keeping combo index i aligned with paletteStyles item
    ''' i + 1.
    ''' </summary>
    Private Sub RefreshStyles()
        cboStyles.Items.Clear()
        If paletteStyles Is Nothing Then Exit Sub
        Dim pstyle As PaletteStyle
        For Each pstyle In paletteStyles
            cboStyles.Items.Add(pstyle.styleName)
        Next
    End Sub

    ''' <summary>
    ''' The custom entry (an index at or past the style count) and an empty selection are ignored.
    ''' Undo is pushed before the ten kernel slots are overwritten so the previous colours can be
    ''' restored.
    ''' </summary>
    Private Sub cboStyles_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboStyles.SelectedIndexChanged
        If m_skipRegen Then Exit Sub
        If cboStyles.SelectedIndex >= paletteStyles.Count Then Exit Sub
        If cboStyles.SelectedIndex = -1 Then Exit Sub
        Dim pstyle As PaletteStyle = paletteStyles.Item(cboStyles.SelectedIndex + 1)
        If m_kernel Is Nothing Then Exit Sub
        m_kernel.PushUndoPalette(False)
        Dim i As Integer
        For i = 0 To 9
            m_kernel.SetMaskColorAt(i, pstyle.r(i), pstyle.g(i), pstyle.b(i), pstyle.t(i), pstyle.colorName(i))
        Next
        RefreshColors()
        m_kernel.RegenerateObjects()
        ' Drops the custom entry once a real style has been applied, if RefreshColors has not
        ' already removed it.
        If cboStyles.Items.Count > paletteStyles.Count Then cboStyles.Items.RemoveAt(cboStyles.Items.Count - 1)
    End Sub

    ''' <summary>
    ''' Colour edits made through the grid may make the kernel match a different style or none, so
    ''' the combo selection is matched again.
    ''' </summary>
    Private Sub m_netcomclass_ColorChanged() Handles m_netcomclass.ColorChanged
        RefreshStyleSelection()
    End Sub

    ''' <summary>
    ''' Returns bits 16 to 31 of l as a signed Short; the masked value is a multiple of 65536, so
    ''' the divisions are exact. For &amp;H00030005 the masked value is 196608 and the result 3; for
    ''' &amp;H80000000 it is -32768, because the mask literal is the negative Integer -65536.
    ''' </summary>
    Public Function GetHiWord(ByVal l As Integer) As Short
        'Have to mask with &HFFFF0000 
        'then divide by 65536 which is &H10000
        GetHiWord = (l And &HFFFF0000) / 256 / 256
        Exit Function
    End Function


    ''' <summary>
    ''' Runs the chooser's import handler directly without showing the dialog, then takes whatever
    ''' its list has selected as the new palette file, pushing undo first and regenerating objects
    ''' as butPalette_Click does.
    ''' </summary>
    Private Sub butImportPalette_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butImportPalette.Click
        If m_kernel Is Nothing Then Exit Sub
        Dim m_FormSelectPalette As FormSelectPalette = New FormSelectPalette(m_kernel)
        m_FormSelectPalette.butImport_Click(sender, e)
        m_kernel.PushUndoPalette(False)
        txtPaletteName.Text = m_FormSelectPalette.ListBoxPalettes.SelectedItem
        m_kernel.PaletteFilename = m_FormSelectPalette.ListBoxPalettes.SelectedItem
        RefreshColors()
        m_kernel.RegenerateObjects()
    End Sub
End Class
