' Lists every .pag page file found under the active document's project folder and draws each entry
' itself, with an optional thumbnail and logical title, so the user can switch to, create, copy,
' rename and delete pages. Nearly every action reaches the document through m_app.ActiveMdiChild
' cast to FormDocument and that document's kernel. colPageInfo caches per-page thumbnail and title
' data: DrawItem fills it lazily, and RefreshThumbnail and the delete handler update it.
' CheckControlContext recomputes which buttons are enabled after selection changes and page
' switches. Window bounds and the preview toggle are loaded from the current user's registry in
' the constructor and saved there on OK.
Imports LMHypKernelWrp9
Imports LMHypAppWRP9
Imports LMHypPageWRP9

Public Class FormPages
    Dim fitmp As New System.IO.FileInfo(Application.ExecutablePath)
    ''' <summary>
    ''' Supplies every message box text and caption below, looked up by key from the
    ''' "DrareVex.strings" resources in this assembly.
    ''' </summary>
    Public m_ResMan As System.Resources.ResourceManager = New System.Resources.ResourceManager("DrareVex.strings", Me.GetType().Assembly)
    ''' <summary>
    ''' Set by the first OnActivated call, so later activations return at once.
    ''' </summary>
    Dim m_blnInitDone As Boolean = False
    ''' <summary>
    ''' True while LoadWindowState applies registry values; SaveWindowState returns without writing
    ''' while it is set.
    ''' </summary>
    Dim m_loadingReg As Boolean = False

    ''' <summary>
    ''' Shared by all instances; the nested ListObjectInfo class also reads it to find the active
    ''' document's kernel.
    ''' </summary>
    Public Shared m_app As FormApp
    Public ShowList As Boolean = True
    Dim InProcess As Boolean = False
    Public formvisible As Boolean = True

    Dim m_skipWarning As Boolean = False
    Dim m_skipRegen As Boolean = False

    ''' <summary>
    ''' Palette color index picked in m_progridpalette, or -1 when the grid selection is empty or is
    ''' not a palette color.
    ''' </summary>
    Dim m_selectedColor As Integer = -1
    ''' <summary>
    ''' Path helper used by delete and rename to map a page file path to its generated web output
    ''' path.
    ''' </summary>
    Dim lmutil As LMUtilCOM9.CLMUtil = New LMUtilCOM9.CLMUtilClass()
    Dim apppath As String

    Dim paletteStyles As Collection

    Public WithEvents m_progridpalette As System.Windows.Forms.PropertyGrid
    Private WithEvents m_netcomclass As RalreRel.CPalette


    ''' <summary>
    ''' Subclasses the list box's native window, so each of its messages reaches
    ''' SC_ListBox2_CallBackProc before default processing.
    ''' </summary>
    Private WithEvents SC_ListBox2 As SubClass
    Private g_downpos As Point = New Point

    ''' <summary>
    ''' One-based VB Collection of PageInfo entries, searched linearly by page filename;
    ''' LoadPagesList replaces it with an empty one.
    ''' </summary>
    Dim colPageInfo As New Collection

    Private m_kernel As CLMKernel
    Dim m_formtoolobjects As FormListElements
    ''' <summary>
    ''' Side length in pixels of the square cached thumbnails; DrawItem also shifts the text right
    ''' by this amount when preview is on.
    ''' </summary>
    Private Const MThumbnailWH As Integer = 250

    ''' <summary>
    ''' One-shot flag: when set, the next paint message to the list box is swallowed and cleared by
    ''' SC_ListBox2_CallBackProc.
    ''' </summary>
    Public skipPaint As Boolean = False

    ''' <summary>
    ''' InitializeComponent must run first so ListBoxPages exists before it is subclassed, and
    ''' LoadWindowState runs last because it returns without effect while m_kernel is still Nothing.
    ''' </summary>
    Public Sub New(ByRef app As FormApp, ByRef kern As CLMKernel, ByRef formtoolobjects As FormListElements)
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
        m_app = app
        Dim fitp As System.IO.FileInfo

        fitp = New System.IO.FileInfo(Application.ExecutablePath)
        ' Directory of the running executable with a trailing backslash, e.g. "C:\App\".
        apppath = fitp.Directory.FullName + "\"

        ' Reading ListBoxPages.Handle creates the native list box window if needed, so the
        ' subclass attaches to a live handle.
        SC_ListBox2 = New SubClass(Me.ListBoxPages.Handle)

        m_kernel = kern
        m_formtoolobjects = formtoolobjects

        RalreRel.VBHelpers.LMInitControls(Controls, m_kernel)
        LoadWindowState()
    End Sub

#Region " Events Form "


    ''' <summary>
    ''' Only the first activation resets InProcess and sets m_blnInitDone; every later call returns
    ''' immediately.
    ''' </summary>
    Protected Overrides Sub OnActivated(ByVal e As System.EventArgs)

        If m_blnInitDone Then
            Return
        End If
        InProcess = False
        m_blnInitDone = True

    End Sub
#End Region


#Region "Public Interface"

    ''' <summary>
    ''' Passing 0 as lpRect makes Windows treat the entire client area of hwnd as valid.
    ''' </summary>
    Declare Function ValidateRect Lib "user32" (ByVal hwnd As IntPtr, ByVal lpRect As Integer) As Integer

    ''' <summary>
    ''' Selects the first list entry equal to the kernel's current page filename; leaves the
    ''' selection unchanged when there is no document, no project or no match.
    ''' </summary>
    Private Sub SelectCurrentPage()
        If m_app.ActiveMdiChild Is Nothing Then Exit Sub
        Dim currentPage As String
        With CType(m_app.ActiveMdiChild, FormDocument)
            If .m_project Is Nothing Then Exit Sub
            currentPage = .m_kernel.GetCurrentPageFilename
            For i As Integer = 0 To ListBoxPages.Items.Count - 1
                If currentPage = ListBoxPages.Items(i) Then
                    ListBoxPages.SelectedIndex = i
                    ' Pushing i past the upper bound ends the For loop after the first match.
                    i = ListBoxPages.Items.Count + 1
                End If
            Next
        End With
    End Sub
    ''' <summary>
    ''' Adds the full path of each .pag file directly inside path, without recursing; if GetFiles
    ''' throws, for example for a missing or inaccessible folder, the list is left unchanged.
    ''' </summary>
    Public Sub ProcessFiles(ByRef path As String, ByRef ListBoxPages As System.Windows.Forms.ListBox)

        ' Process the list of files found in the directory.
        Dim fileName As String
        Dim fileEntries As String()
        Try
            fileEntries = System.IO.Directory.GetFiles(path, "*.pag")
        Catch
            Exit Sub
        End Try

        ' BeginUpdate/EndUpdate suppress redrawing of the list while the entries are added.
        ListBoxPages.BeginUpdate()
        For Each fileName In fileEntries
            ListBoxPages.Items.Add(fileName)
        Next
        ListBoxPages.EndUpdate()
    End Sub
    ''' <summary>
    ''' Walks the tree depth first, adding a directory's own files before those of its
    ''' subdirectories; an exception from GetDirectories propagates to the caller.
    ''' </summary>
    Public Sub ProcessDirectory(ByVal targetDirectory As String, ByRef ListBoxPages As System.Windows.Forms.ListBox)
        Dim subdirectoryEntry As String

        ' Process the list of files found in the directory.
        ProcessFiles(targetDirectory, ListBoxPages)

        ' Recurse into subdirectories of this directory.
        Dim subdirectoryEntries As String() = System.IO.Directory.GetDirectories(targetDirectory)
        For Each subdirectoryEntry In subdirectoryEntries
            ProcessDirectory(subdirectoryEntry, ListBoxPages)
        Next subdirectoryEntry
    End Sub

    ''' <summary>
    ''' The list and cache are cleared before the document checks, so the list ends up empty
    ''' whenever there is no document, project or project filename.
    ''' </summary>
    Public Sub LoadPagesList()

        ClearPagesList()
        colPageInfo = New Collection
        If m_app.ActiveMdiChild Is Nothing Then Exit Sub
        With CType(m_app.ActiveMdiChild, FormDocument)
            If .m_project Is Nothing Then Exit Sub
            If CType(.m_project, ILMProject).Filename = "" Then Exit Sub
            Dim indexpath As Integer
            Dim path As String
            ' The project folder is the project filename up to its last backslash:
            ' "C:\Sites\demo.prj" gives indexpath 9 and path "C:\Sites", which is then scanned
            ' recursively.
            indexpath = InStrRev(CType(.m_project, ILMProject).Filename, "\")
            path = Mid(CType(.m_project, ILMProject).Filename, 1, indexpath - 1)
            Me.ProcessDirectory(path, ListBoxPages)
            SelectCurrentPage()
        End With

    End Sub

    Public Sub ClearPagesList()
        ListBoxPages.Items.Clear()
    End Sub


    ''' <summary>
    ''' Rebuilds the cached thumbnail only for a page that already has a PageInfo entry, matching
    ''' filenames case-insensitively; an uncached page is left for DrawItem to load. The list is
    ''' repainted in either case.
    ''' </summary>
    Public Sub RefreshThumbnail(ByVal filename)
        If m_app.ActiveMdiChild Is Nothing Then Exit Sub
        With CType(m_app.ActiveMdiChild, FormDocument)
            Dim pagefn As String = CType(filename, String)


            Dim info As PageInfo = Nothing
            Dim bfound As Boolean = False
            For i As Integer = 1 To colPageInfo.Count
                info = CType(colPageInfo.Item(i), PageInfo)
                If info.pagefn.ToLower = pagefn.ToLower Then
                    bfound = True
                    Exit For
                End If
            Next

            If bfound Then
                Try
                    Dim thumbfilen As String

                    ' The thumbnail path comes from the app utility for that page, and CBmp draws
                    ' it into a fresh 250×250 32-bit ARGB bitmap.
                    thumbfilen = m_app.m_apputil.GetPageThumbnailFilename(pagefn)
                    Dim bmp As LMUtilRes9.CBmp = New LMUtilRes9.CBmp(thumbfilen)
                    System.GC.WaitForPendingFinalizers()
                    info.thumb = New Bitmap(MThumbnailWH, MThumbnailWH, Imaging.PixelFormat.Format32bppArgb)
                    Dim gfxscreen As Graphics = Graphics.FromImage(info.thumb)
                    bmp.DrawBestFit(gfxscreen, 0, 0, MThumbnailWH, MThumbnailWH)
                    bmp.Clear()
                    bmp = Nothing
                Catch
                    ' Any failure while loading leaves thumb Nothing, so DrawItem shows the entry
                    ' without an image.
                    Dim imgtmp As Image = Nothing
                    info.thumb = Nothing
                End Try
            End If
        End With
        ListBoxPages.Refresh()
    End Sub


    ''' <summary>
    ''' Owner-draw handler for one list entry: it paints the background, then the cached thumbnail
    ''' when preview is on, then the logical title and relative path unless the rename box is
    ''' showing, and finally the focus rectangle.
    ''' </summary>
    Private Sub ListBoxPages_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles ListBoxPages.DrawItem

        ' An index at or beyond the item count only gets its background painted; a negative index,
        ' an empty list, or a missing document or project draws nothing at all.
        If ListBoxPages.Items.Count <= 0 Then Exit Sub
        If e.Index < 0 Then Exit Sub
        If e.Index >= ListBoxPages.Items.Count Then
            e.DrawBackground()
            Exit Sub
        End If

        If m_app Is Nothing Then Exit Sub
        If m_app.ActiveMdiChild Is Nothing Then Exit Sub
        With CType(m_app.ActiveMdiChild, FormDocument)
            If .m_project Is Nothing Then Exit Sub
        End With


        Dim itemHeight As Integer

        Dim i As Integer

        With CType(m_app.ActiveMdiChild, FormDocument)
            Dim bIsActivePage As Boolean = False
            Try
                ' The active page is matched case-insensitively against the kernel's current page;
                ' any exception here leaves it treated as inactive.
                If ListBoxPages.Items(e.Index).ToString.ToLower = .m_kernel.GetCurrentPageFilename.ToLower Then
                    bIsActivePage = True
                End If
            Catch
            End Try

            Dim itemBrush As Brush
            Dim textColor As Color
            ' Under late binding the nonzero bit test counts as True. The selected active page
            ' gets a 75% hatched highlight and other selected entries a solid one.
            If e.State And DrawItemState.Selected Then
                ' Draw the background of the ListBox control for this item.
                If bIsActivePage Then
                    itemBrush = New System.Drawing.Drawing2D.HatchBrush(System.Drawing.Drawing2D.HatchStyle.Percent75, SystemColors.Highlight)
                Else
                    itemBrush = New SolidBrush(SystemColors.Highlight)
                End If

                e.Graphics.FillRectangle(itemBrush, e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height)
                itemBrush.Dispose()

                ' Set the text color to the highlight text color.
                textColor = SystemColors.HighlightText
            Else
                e.DrawBackground()
                textColor = SystemColors.WindowText
            End If
            ' Two pixels are kept for margins, so an ItemHeight of 40 gives 38.
            itemHeight = e.Bounds.Height - 2

            Dim thumbfilen As String
            ' The thumbnail path is only computed while preview is on; otherwise an empty string
            ' stands in.
            If CheckPreview.Checked Then
                thumbfilen = m_app.m_apputil.GetPageThumbnailFilename(ListBoxPages.Items(e.Index))
            Else
                thumbfilen = ""
            End If

            Dim info As PageInfo = Nothing

            Dim bfound As Boolean = False
            ' Unlike RefreshThumbnail, this lookup compares filenames with exact string equality.
            For i = 1 To colPageInfo.Count
                info = CType(colPageInfo.Item(i), PageInfo)
                If info.pagefn = ListBoxPages.Items(e.Index) Then
                    bfound = True
                    Exit For
                End If
            Next

            ' A new PageInfo is added to the cache only in the preview branch below, so with
            ' preview off an uncached page's title is read from its file again on every paint.
            If Not bfound Then
                info = New PageInfo
                info.pagefn = CType(ListBoxPages.Items(e.Index), String)
            End If


            ' thumbfn is filled even when the thumbnail file is missing, which marks the load as
            ' attempted and stops it being retried on later paints.
            If info.thumbfn = "" And CheckPreview.Checked Then
                info.thumbfn = thumbfilen
                Try
                    If IO.File.Exists(thumbfilen) Then
                        Dim bmp As LMUtilRes9.CBmp = New LMUtilRes9.CBmp(thumbfilen)
                        System.GC.WaitForPendingFinalizers()
                        info.thumb = New Bitmap(MThumbnailWH, MThumbnailWH, Imaging.PixelFormat.Format32bppArgb)
                        Dim gfxscreen As Graphics = Graphics.FromImage(info.thumb)
                        bmp.DrawBestFit(gfxscreen, 0, 0, MThumbnailWH, MThumbnailWH)
                        gfxscreen.Dispose()
                        bmp.Clear()
                        bmp = Nothing
                    End If
                Catch
                    Dim imgtmp As Image = Nothing
                    info.thumb = Nothing
                End Try
                colPageInfo.Add(info)
            End If


            Dim x As Integer = e.Bounds.X + 2
            Dim y As Integer = e.Bounds.Y + 2

            ' The thumbnail is drawn at its full 250×250 size, one pixel above and left of the
            ' inner margin; this fits inside the 255-pixel item height set when preview is
            ' checked.
            If Not info.thumb Is Nothing Then
                Dim mydx As Integer = x
                Dim mydy As Integer = y
                Dim mydw As Integer = itemHeight
                Dim mydh As Integer = mydw
                If bIsActivePage Then

                    Dim TranslucentBrush As New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(150, 150, 150))
                    If CheckPreview.Checked Then e.Graphics.DrawImage(info.thumb, mydx - 1, mydy - 1, info.thumb.Width, info.thumb.Height)

                Else
                    If CheckPreview.Checked Then e.Graphics.DrawImage(info.thumb, mydx - 1, mydy - 1, info.thumb.Width, info.thumb.Height)
                End If
            End If
            ' Draw the text.
            If Not TextBox1.Visible Then

                ' Scans the whole page file as UTF-8 for lines equal to "PAGE {" and takes the
                ' following line with "TT:" removed as the title. "PAGE {" followed by "TT:Home"
                ' gives "Home", and "TT:NULL" gives an empty title. A later block overwrites an
                ' earlier one.
                If info.logicalName = "" AndAlso IO.File.Exists(CStr(ListBoxPages.Items(e.Index))) Then
                    Dim sr As New System.IO.StreamReader(CStr(ListBoxPages.Items(e.Index)), System.Text.Encoding.UTF8)
                    Dim strtmp As String
                    strtmp = sr.ReadLine
                    Do Until strtmp Is Nothing
                        If strtmp = "PAGE {" Then
                            info.logicalName = sr.ReadLine.Replace("TT:", "")
                            If info.logicalName = "NULL" Then
                                info.logicalName = ""
                            End If
                        End If
                        strtmp = sr.ReadLine
                    Loop
                    sr.Close()
                End If

                ' For the active page the live page object's CaptionTitle replaces the title read
                ' from the file; if that object cannot be obtained, the handler exits before
                ' drawing text or the focus rectangle.
                If bIsActivePage Then
                    Dim page As CLMPage
                    .m_kernel.GetObjectFromName(.m_kernel.GetPageObjectName(), page)
                    If page Is Nothing Then Exit Sub

                    info.logicalName = page.CaptionTitle
                End If

                Dim fsb As FontStyle
                If bIsActivePage Then fsb = FontStyle.Bold Else fsb = FontStyle.Regular

                Dim objectname As String = ""


                ' Strips the project folder prefix from the entry's path: with project
                ' "C:\Sites\demo.prj" (indexpath 9), the entry "C:\Sites\sub\a.pag" yields
                ' "sub\a.pag".
                Dim indexpath
                indexpath = InStrRev(CType(.m_project, ILMProject).Filename, "\")
                If indexpath > 0 Then objectname = objectname + "" + Mid(ListBoxPages.Items(e.Index), indexpath + 1, Len(ListBoxPages.Items(e.Index)) - indexpath)


                itemBrush = New SolidBrush(textColor)


                ' The active page uses the kernel's edit font at size 12 bold, and other entries
                ' use it at size 9 regular.
                Dim myFont As Font
                If bIsActivePage Then
                    myFont = New Font(m_kernel.GetEditFont(), 12, fsb)
                Else
                    myFont = New Font(m_kernel.GetEditFont(), 9, fsb)
                End If
                ' Vertical placement uses the form's Font height, not myFont: with bounds at Y 0,
                ' height 40 and Font.Height 13, preview off gives y = 20 - 13 + 2 = 9.
                If CheckPreview.Checked Then
                    x = x + MThumbnailWH + 5
                    y = CInt(e.Bounds.Y + e.Bounds.Height / 2 - Font.Height)
                Else
                    x = x + 5
                    y = CInt(e.Bounds.Y + e.Bounds.Height / 2 - Font.Height + 2)
                End If
                ' With no logical title only the relative path is drawn; otherwise the title is
                ' drawn half a line above y and the path half a line below.
                If info.logicalName = "" Then
                    e.Graphics.DrawString(objectname, myFont, itemBrush, New PointF(x, y))
                Else
                    e.Graphics.DrawString(info.logicalName, myFont, itemBrush, New PointF(x, y - Font.Height / 2))
                    e.Graphics.DrawString(objectname, myFont, itemBrush, New PointF(x, y + Font.Height / 2))
                End If
                itemBrush.Dispose()
                myFont.Dispose()
            End If

        End With


        'Draw the focus rectangle if necessary.
        If (e.State And DrawItemState.Focus) Then
            e.DrawFocusRectangle()
        End If
    End Sub

    ''' <summary>
    ''' Delegates the context menu popup to the active document's own handler.
    ''' </summary>
    Private Sub ContextMenu1_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextMenu1.Popup
        If m_app.ActiveMdiChild Is Nothing Then Exit Sub
        With CType(m_app.ActiveMdiChild, FormDocument)
            .ContextMenu1_Popup(sender, e)
        End With
    End Sub

    ''' <summary>
    ''' Does nothing when there is no document or selection, or when the selected entry is already
    ''' the current page; otherwise it switches to that page. The go-to button and the delete
    ''' handler reuse this method.
    ''' </summary>
    Private Sub ListBoxPages_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBoxPages.DoubleClick
        If m_app Is Nothing Then Exit Sub
        If m_app.ActiveMdiChild Is Nothing Then Exit Sub
        If ListBoxPages.SelectedIndex < 0 Then Exit Sub

        With CType(m_app.ActiveMdiChild, FormDocument)
            If ListBoxPages.SelectedItem = .m_kernel.GetCurrentPageFilename() Then Exit Sub
            SwitchToPage(ListBoxPages.SelectedItem)
        End With
    End Sub

    ''' <summary>
    ''' Loads newPage into the active document. A return of 0 from IsSave stops the switch, and a
    ''' missing file only shows a warning. Selection is cleared and the loaded file released before
    ''' the load; load exceptions are swallowed, so the buttons and list selection are still brought
    ''' in line with newPage afterwards.
    ''' </summary>
    Public Sub SwitchToPage(ByVal newPage As String)
        If m_app Is Nothing Then Exit Sub
        If m_app.ActiveMdiChild Is Nothing Then Exit Sub
        With CType(m_app.ActiveMdiChild, FormDocument)
            If .m_kernel.IsSave() = 0 Then Exit Sub
            If Not System.IO.File.Exists(newPage) Then
                MsgBox(m_ResMan.GetString("RES_PAGE_NOT_FOUND"), MsgBoxStyle.Exclamation, m_ResMan.GetString("RES_WARNING"))
                Exit Sub
            End If
            .m_kernel.UnSelectAll()
            .m_kernel.ClearLoadedFile()
            Try
                .m_document.LoadFile(newPage)
            Catch

            End Try
            CheckControlContext()
            ' Selecting by value keeps the list in step when the switch was not started from the
            ' list itself.
            If Not ListBoxPages.SelectedItem = newPage Then
                ListBoxPages.ClearSelected()
                ListBoxPages.SelectedItem = newPage
            End If
            ListBoxPages.Refresh()
        End With
    End Sub
    ''' <summary>
    ''' Button enabling depends on the selection, so it is recomputed on every selection change.
    ''' </summary>
    Private Sub ListBoxPages_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBoxPages.SelectedIndexChanged
        CheckControlContext()
    End Sub
    Private Sub butGotoPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butGotoPage.Click
        ListBoxPages_DoubleClick(Nothing, Nothing)
    End Sub


    ''' <summary>
    ''' Deletes a generated web file and its siblings that share the base name: for "C:\web\a.html"
    ''' it removes "C:\web\a.js", "C:\web\a.css", and the files matching "a_*.*" in the images and
    ''' buttons subfolders. Each deletion sits in its own Try, so a missing file does not stop the
    ''' rest.
    ''' </summary>
    Sub CleanWebFileAndDependencis(ByVal filename As String)
        'Clean HTML file
        Try
            Kill(filename)
        Catch ex As Exception
        End Try

        'Get extension de la page (gif, html, htm, qtvr...)
        Dim x As New System.IO.FileInfo(filename)

        Dim filewopageext As String = filename.Substring(0, filename.Length - x.Extension.Length)
        Dim buf As String
        Dim filebase As String = x.Name.Substring(0, x.Name.Length - x.Extension.Length)

        Try
            'Clean Javascript file
            Kill(filewopageext + ".js")
        Catch ex As Exception
        End Try

        Try
            'Clean Style file
            Kill(filewopageext + ".css")
        Catch ex As Exception
        End Try


        Try
            'Clean image files
            buf = x.DirectoryName + "\images\" + filebase + "_*.*"
            Kill(buf)
        Catch ex As Exception
        End Try

        Try
            'Clean button files
            buf = x.DirectoryName + "\buttons\" + filebase + "_*.*"
            Kill(buf)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' On Error Resume Next makes every failing statement below, such as a Kill of a missing file,
    ''' fall through to the next one, so one bad file does not abort the whole batch.
    ''' </summary>
    Sub butDeletePage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butDeletePage.Click
        On Error Resume Next

        If Not butDeletePage.Enabled Then Exit Sub
        If m_app Is Nothing Then Exit Sub
        If m_app.ActiveMdiChild Is Nothing Then Exit Sub
        If ListBoxPages.SelectedIndex < 0 Then Exit Sub
        If m_app.ActiveMdiChild Is Nothing Then Exit Sub
        With CType(m_app.ActiveMdiChild, FormDocument)
            Dim ans As DialogResult = MsgBox(m_ResMan.GetString("RES_CONFIRM_PAGES_DELETE"), MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question, m_ResMan.GetString("RES_WARNING"))
            If ans <> DialogResult.Yes Then Exit Sub

            Cursor = Cursors.WaitCursor
            ListBoxPages.BeginUpdate()

            Dim items As New Collection
            'copy items
            Dim i As Integer
            ' Selected indices are copied from highest to lowest before the selection changes
            ' below; removing them in that order keeps each still-pending index valid after
            ' earlier RemoveAt calls.
            For i = ListBoxPages.SelectedIndices.Count - 1 To 0 Step -1
                items.Add(ListBoxPages.SelectedIndices(i))
            Next

            ' Switches the document to the project's first page before deleting anything, so the
            ' page being edited is not among the deleted files; CheckControlContext disables
            ' delete whenever the first page itself is selected.
            For i = 0 To ListBoxPages.Items.Count - 1
                If ListBoxPages.Items(i) = CType(.m_project, ILMProject).FirstPageFilename Then
                    ListBoxPages.ClearSelected()
                    ListBoxPages.SelectedIndex = i
                    ListBoxPages_DoubleClick(Nothing, Nothing)
                    Exit For
                End If
            Next


            For i = 1 To items.Count
                Dim pagefn As String
                Dim index As Integer

                'Get file
                index = items(i)
                pagefn = ListBoxPages.Items(index)
                'text file
                ListBoxPages.Items.RemoveAt(index)

                Dim info As PageInfo = Nothing
                Dim j As Integer
                ' Drops the deleted page's cache entry, matched by exact filename.
                For j = 1 To colPageInfo.Count
                    info = CType(colPageInfo.Item(j), PageInfo)
                    If info.pagefn = pagefn Then
                        colPageInfo.Remove(j)
                        Exit For
                    End If
                Next


                Dim webfileExt
                ' The web extension is read before the page file is removed by the Kill below.
                webfileExt = .m_kernel.GetWebExtensionFromPageFile(pagefn)

                Dim xfile As New IO.FileInfo(pagefn)
                Dim buf As String = Mid$(xfile.Name, 1, Len(xfile.Name) - Len(xfile.Extension))

                Kill(pagefn)


                'Delete thumbnail
                Dim webfile As String
                webfile = xfile.DirectoryName
                ' Both the .gif and .png forms of the "~tn_<name>" thumbnail are removed, since
                ' either may exist.
                webfile = xfile.DirectoryName + "\~tn_" + buf + ".gif"
                Kill(webfile)
                webfile = xfile.DirectoryName + "\~tn_" + buf + ".png"
                Kill(webfile)

                'get web filename
                pagefn = lmutil.FileToRelatifPath(.m_kernel.ScnPath, pagefn) 'Enleve Chemin de base
                pagefn = lmutil.FileToAbsolutePath(.m_kernel.WebPath, pagefn) 'Rajoute Chemin web
                pagefn = lmutil.ValidateNameForFTP(.m_kernel.WebPath, pagefn)

                'delete web
                pagefn = pagefn.Replace(".pag", webfileExt)
                CleanWebFileAndDependencis(pagefn)

                'Clean HTML file (Pas pagenum)
                If webfileExt = ".html" Then
                    pagefn = pagefn.Replace(".html", "pag.html")
                    Kill(pagefn)
                End If


            Next



            ListBoxPages.EndUpdate()
            Cursor = Cursors.Default
        End With
    End Sub

    ''' <summary>
    ''' Creates a page from the library dialog only when IsSave returns exactly 1. The new file is
    ''' loaded, its page object gets the chosen web extension, the page is saved, and the list is
    ''' rebuilt so it includes the new file.
    ''' </summary>
    Private Sub butNewPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butNewPage.Click
        If m_app.ActiveMdiChild Is Nothing Then Exit Sub
        With CType(m_app.ActiveMdiChild, FormDocument)
            If .m_kernel.IsSave() <> 1 Then Exit Sub
            .m_kernel.UnSelectAll()
            Dim f As New RalreRel.Util
            Dim filename, webext As String
            Dim page As CLMPage

            If f.GetNewPageFromLibrairie(Me, .m_kernel, filename, webext) Then
                .m_document.LoadFile(filename)

                Dim kern As LMHypKernelWrp9.CLMKernel = .m_kernel
                kern.GetObjectFromName(kern.GetPageObjectName(), page)
                page.SetWebExtension(webext)
                .m_kernel.SaveClick()
                LoadPagesList()
            End If
            f = Nothing
        End With
    End Sub

    ''' <summary>
    ''' Copies the single selected page under a new name chosen in the same folder, along with its
    ''' thumbnail, and appends the copy to the end of the list. If the selected entry is the current
    ''' page, IsSave is called first and its result ignored.
    ''' </summary>
    Private Sub butCopyPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCopyPage.Click
        If m_app.ActiveMdiChild Is Nothing Then Exit Sub
        With CType(m_app.ActiveMdiChild, FormDocument)
            Dim Data() As String
            If ListBoxPages.SelectedItem Is Nothing Then Exit Sub
            Dim samePage As Boolean = False
            Try
                If ListBoxPages.SelectedIndex <> -1 Then
                    samePage = ListBoxPages.SelectedItem = .m_kernel.GetCurrentPageFilename
                End If
            Catch
            End Try
            If samePage Then
                .m_kernel.IsSave()
            End If

            Dim xf As New System.IO.FileInfo(ListBoxPages.SelectedItem)
            Dim frmFileName As New RalreRel.FormPageName(xf.DirectoryName, m_kernel)

            frmFileName.ShowDialog(Me)
            If frmFileName.DialogResult = DialogResult.Cancel Then Exit Sub

            Dim newf As String = frmFileName.Filename

            ' The output file number is requested after the input file is open, so FreeFile
            ' returns a different number for it.
            Dim iFile As Integer = FreeFile
            Dim oFile As Integer = 0
            Try
                FileOpen(iFile, xf.FullName, OpenMode.Input)
                oFile = FreeFile
                FileOpen(oFile, newf, OpenMode.Output)
                Do While (Not EOF(iFile))
                    ' Data grows by one element per line read; any line containing "~gen" or
                    ' "_gen" is written to the copy as "NULL".
                    If Data Is Nothing Then
                        ReDim Data(0)
                    Else
                        ReDim Preserve Data(0 To UBound(Data, 1) + 1)
                    End If

                    Data(UBound(Data, 1)) = LineInput(iFile)
                    If InStr(Data(UBound(Data, 1)), "~gen") Then Data(UBound(Data, 1)) = "NULL"
                    If InStr(Data(UBound(Data, 1)), "_gen") Then Data(UBound(Data, 1)) = "NULL"

                Loop

                FileClose(iFile)
                For i2 As Integer = 0 To UBound(Data, 1)
                    Print(oFile, Data(i2) & vbCrLf)
                Next
                FileClose(oFile)
            Finally
                FileClose(iFile)
                If oFile <> 0 Then FileClose(oFile)
            End Try

            'Copy thumbnail

            Dim xfsrc As New IO.FileInfo(xf.FullName)
            Dim xfdst As New IO.FileInfo(newf)
            ' The .png thumbnail is copied when it exists; otherwise the .gif one is tried, and
            ' with neither nothing is copied.
            Dim srcimgfn As String = xfsrc.DirectoryName + "\~tn_" + xf.Name.Replace(".pag", ".png")
            Dim dstimgfn As String
            If IO.File.Exists(srcimgfn) Then
                dstimgfn = xfdst.DirectoryName + "\~tn_" + xfdst.Name.Replace(".pag", ".png")
                IO.File.Copy(srcimgfn, dstimgfn)
            Else
                srcimgfn = xfsrc.DirectoryName + "\~tn_" + xf.Name.Replace(".pag", ".gif")
                If IO.File.Exists(srcimgfn) Then
                    dstimgfn = xfdst.DirectoryName + "\~tn_" + xfdst.Name.Replace(".pag", ".gif")
                    IO.File.Copy(srcimgfn, dstimgfn)

                End If
            End If
            ListBoxPages.Items.Add(newf)

        End With
    End Sub

    ''' <summary>
    ''' Enables buttons from the current selection: copy and rename need exactly one selected entry,
    ''' go-to needs one that is not the current page, and delete needs at least one with the
    ''' project's first page not among them. Without an active document every page button is
    ''' disabled.
    ''' </summary>
    Public Sub CheckControlContext()

        If Not m_app Is Nothing AndAlso Not m_app.ActiveMdiChild Is Nothing Then
            With CType(m_app.ActiveMdiChild, FormDocument)

                'TOUCH List
                Dim justtouch As Boolean = False
                Dim i As Integer

                'ListBoxPagesInfo
                For i = 0 To ListBoxPages.Items.Count - 1
                    ' justtouch records whether the project's first page is among the selected
                    ' entries; that page is protected from deletion.
                    If ListBoxPages.Items(i) = CType(.m_project, ILMProject).FirstPageFilename Then
                        If ListBoxPages.GetSelected(i) Then justtouch = True
                    End If
                Next

                butNewPage.Enabled = True


                butCopyPage.Enabled = ListBoxPages.SelectedItems.Count = 1
                butDeletePage.Enabled = ListBoxPages.SelectedItems.Count > 0 And Not justtouch
                Dim isCurrentPage As Boolean = False
                Try
                    If ListBoxPages.SelectedIndex <> -1 Then
                        isCurrentPage = ListBoxPages.SelectedItem = .m_kernel.GetCurrentPageFilename
                    End If
                Catch
                End Try

                butGotoPage.Enabled = ListBoxPages.SelectedItems.Count = 1 And Not isCurrentPage
                butRenamePage.Enabled = ListBoxPages.SelectedItems.Count = 1


            End With
        Else
            butNewPage.Enabled = False
            butCopyPage.Enabled = False
            butDeletePage.Enabled = False
            butGotoPage.Enabled = False
            butRenamePage.Enabled = False
        End If


    End Sub

    Private Sub ContextMenu2_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextMenu2.Popup
        Dim formorigin As Point
        formorigin = Me.PointToClient(Windows.Forms.Control.MousePosition)

        Dim posplace As Point
        posplace = ListBoxPages.PointToScreen(ListBoxPages.Location)

        Dim pos As Point
        pos = Me.PointToScreen(Me.Location)

        Dim pos2 As Point
        pos2 = Me.PointToScreen(Me.Location)

        formorigin.X -= (posplace.X - pos.X)
        formorigin.Y -= ((posplace.Y - pos.Y) - ((posplace.Y - pos2.Y)) + 1)
    End Sub

    ''' <summary>
    ''' A click below the last entry clears the selection; either way the buttons are refreshed.
    ''' </summary>
    Private Sub ListBoxPages_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListBoxPages.MouseDown
        Dim i As Integer
        i = ListBoxPages.IndexFromPoint(e.X, e.Y)
        If i = -1 Then
            ListBoxPages.ClearSelected()
            CheckControlContext()
            Exit Sub
        End If
        CheckControlContext()

    End Sub

#Region "Rename Page"
    ''' <summary>
    ''' Starts an in-place rename: the selected entry is scrolled to the top and the TextBox is
    ''' placed inside the list box, 108 pixels from the item's left edge, 114 pixels narrower than
    ''' it and vertically centered. The box is filled with the filename minus its extension, with
    ''' the caret at the end.
    ''' </summary>
    Private Sub butRenamePage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butRenamePage.Click
        ListBoxPages.TopIndex = ListBoxPages.SelectedIndex

        Dim rec As Rectangle = ListBoxPages.GetItemRectangle(ListBoxPages.SelectedIndex)

        TextBox1.Left = rec.Left + 108
        TextBox1.Top = CInt(rec.Top + (rec.Height - TextBox1.Height) / 2)
        TextBox1.Width = rec.Width - 114
        ListBoxPages.Controls.Add(TextBox1)
        Dim xf As New IO.FileInfo(ListBoxPages.SelectedItem)
        TextBox1.Text = Mid$(xf.Name, 1, xf.Name.Length - xf.Extension.Length)
        TextBox1.SelectionStart = TextBox1.Text.Length

        TextBox1.Visible = True
        TextBox1.Focus()
        ' Clearing Tag removes any "CANCEL" marker left by an earlier Escape, so this edit's
        ' LostFocus will commit.
        TextBox1.Tag = ""
        ' Repainting the entry lets DrawItem see the visible TextBox and skip the text underneath.
        ListBoxPages.Invalidate(ListBoxPages.GetItemRectangle(ListBoxPages.SelectedIndex))

    End Sub

    ''' <summary>
    ''' Commits the rename when the edit box loses focus, unless Escape marked it "CANCEL". Every
    ''' rejection shows a message and returns focus to the box so editing continues.
    ''' </summary>
    Private Sub TextBox1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.LostFocus
        If TextBox1.Tag = "CANCEL" Then Exit Sub
        If m_app Is Nothing Then Exit Sub
        If m_app.ActiveMdiChild Is Nothing Then Exit Sub
        With CType(m_app.ActiveMdiChild, FormDocument)

            Dim i As Integer
            For i = 1 To "\/<>|?*".Length
                ' Rejects names containing any of \ / < > | ? * or ending with a period.
                If TextBox1.Text.IndexOfAny(("\/<>|?*").ToCharArray) <> -1 Or TextBox1.Text.EndsWith(".") Then
                    MsgBox(m_ResMan.GetString("RES_RENPAG_INVALIDCHARS"), MsgBoxStyle.Exclamation, m_ResMan.GetString("RES_ERROR"))
                    TextBox1.Focus()
                    Exit Sub
                End If
            Next

            Dim x As System.IO.FileInfo
            Try
                x = New System.IO.FileInfo(TextBox1.Text)
            Catch ex As Exception
                MsgBox(m_ResMan.GetString("RES_RENPAG_INVALIDFILE"), MsgBoxStyle.Exclamation, m_ResMan.GetString("RES_ERROR"))
                TextBox1.Focus()
                Exit Sub
            End Try

            ' The user types the name without an extension; a typed ".pag" is refused because
            ' ".pag" is appended below.
            If UCase(x.Extension) = ".PAG" Then
                MsgBox(m_ResMan.GetString("RES_RENPAG_PAGEXT"), MsgBoxStyle.Exclamation, m_ResMan.GetString("RES_ERROR"))
                TextBox1.Focus()
                Exit Sub
            End If

            'check if the file already exist
            x = New System.IO.FileInfo(ListBoxPages.SelectedItem)
            Dim filenameto As String = x.DirectoryName + "\" + TextBox1.Text + ".pag"

            Dim filenamechecked As New System.IO.FileInfo(filenameto)

            ' A new name that differs only in letter case from the current path, or not at all,
            ' closes the editor without touching any file.
            If UCase(filenamechecked.FullName) = UCase(ListBoxPages.SelectedItem) Then
                ListBoxPages.Controls.Remove(TextBox1)
                TextBox1.Hide()
                ListBoxPages.Invalidate(ListBoxPages.GetItemRectangle(ListBoxPages.SelectedIndex))
                Exit Sub
            End If

            If filenamechecked.Exists Then
                MsgBox(m_ResMan.GetString("RES_RENPAG_EXISTS"), MsgBoxStyle.Exclamation, m_ResMan.GetString("RES_ERROR"))
                TextBox1.Focus()
                Exit Sub
            End If


            'Get web extension before
            Dim webext As String
            ' The web extension is read while the page file still has its old name, before MoveTo.
            webext = .m_kernel.GetWebExtensionFromPageFile(ListBoxPages.SelectedItem)

            Try
                'rename page
                x = New System.IO.FileInfo(ListBoxPages.SelectedItem)
                x.MoveTo(filenameto)

            Catch ex As Exception

                MsgBox(m_ResMan.GetString("RES_RENPAG_RENERR"), MsgBoxStyle.Exclamation, m_ResMan.GetString("RES_ERROR"))
                TextBox1.Focus()
                Exit Sub
            End Try

            Dim filenamefrom0 As String
            Dim filenameto0 As String
            'Delete web
            filenamefrom0 = lmutil.FileToRelatifPath(.m_kernel.ScnPath, ListBoxPages.SelectedItem) 'Enleve Chemin de base
            filenamefrom0 = lmutil.FileToAbsolutePath(.m_kernel.WebPath, filenamefrom0) 'Rajoute Chemin web
            filenamefrom0 = lmutil.ValidateNameForFTP(.m_kernel.WebPath, filenamefrom0)
            filenamefrom0 = filenamefrom0.Replace(".pag", webext)

            filenameto0 = lmutil.FileToRelatifPath(.m_kernel.ScnPath, filenameto)
            filenameto0 = lmutil.FileToAbsolutePath(.m_kernel.WebPath, filenameto0)
            filenameto0 = lmutil.ValidateNameForFTP(.m_kernel.WebPath, filenameto0)
            filenameto0 = filenameto0.Replace(".pag", webext)

            CleanWebFileAndDependencis(filenamefrom0)


            'If $CurrentPage=$this
            If ListBoxPages.Items(ListBoxPages.SelectedIndex) = .m_kernel.GetCurrentPageFilename Then
                Dim page As CLMPage
                .m_kernel.GetObjectFromName(.m_kernel.GetPageObjectName(), page)
                page.Filename = filenameto
                .m_kernel.SetCurrentPageFilename(filenameto)
            End If

            'Rename
            'Rename first page
            Dim firstpage As Boolean = False
            ' Whether this was the project's first page must be checked before the list entry is
            ' overwritten; if it was, the project records the new path and is saved.
            If ListBoxPages.Items(ListBoxPages.SelectedIndex) = CType(.m_project, ILMProject).FirstPageFilename Then
                firstpage = True
            End If

            ' The entry is replaced in place; any cache entry under the old filename no longer
            ' matches, so DrawItem builds a new one for this path.
            ListBoxPages.Items(ListBoxPages.SelectedIndex) = filenameto

            If firstpage Then
                CType(.m_project, ILMProject).FirstPageFilename = filenameto
                CType(.m_project, ILMProject).Save()
            End If
            ListBoxPages.Controls.Remove(TextBox1)
            TextBox1.Hide()
            ListBoxPages.Invalidate(ListBoxPages.GetItemRectangle(ListBoxPages.SelectedIndex))
        End With
    End Sub
    ''' <summary>
    ''' Enter moves focus back to the list, which raises LostFocus and commits the rename; Escape
    ''' sets the "CANCEL" tag before hiding the box, so the LostFocus that follows returns early.
    ''' </summary>
    Private Sub TextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter 'To RET
                ListBoxPages.Focus()
            Case Keys.Escape
                TextBox1.Tag = "CANCEL"
                ListBoxPages.Controls.Remove(TextBox1)
                TextBox1.Hide()
            Case Else

        End Select
    End Sub
#End Region

#End Region

#Region "Private Methods"
    ''' <summary>
    ''' The Delete key runs the same handler as the delete button, including its Enabled check.
    ''' </summary>
    Private Sub ListBoxPages_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListBoxPages.KeyDown
        Select Case e.KeyCode
            Case Keys.OemPeriod
            Case Keys.Delete
                butDeletePage_Click(Nothing, Nothing)
        End Select
    End Sub

    ''' <summary>
    ''' Tracks the palette color picked in the property grid, using -1 when the selection is empty
    ''' or is not a CPaletteColor.
    ''' </summary>
    Private Sub m_progridpalette_SelectedGridItemChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.SelectedGridItemChangedEventArgs) Handles m_progridpalette.SelectedGridItemChanged

        If e.NewSelection Is Nothing Then
            m_selectedColor = -1
        Else
            If TypeOf e.NewSelection.Value Is RalreRel.CPaletteColor Then
                Dim paletteColor As RalreRel.CPaletteColor = e.NewSelection.Value
                m_selectedColor = paletteColor.ColorIndex
                CheckControlContext()
            Else
                m_selectedColor = -1
                CheckControlContext()
            End If
        End If

    End Sub


    ''' <summary>
    ''' Detaches the subclass from the list box window when the form closes.
    ''' </summary>
    Private Sub FormToolPages_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        SC_ListBox2.ReleaseHandle()
    End Sub

    ''' <summary>
    ''' Keeps the upper 16 bits of l and divides by 65536: &amp;H00050003 (327683) gives 327680 /
    ''' 256 / 256 = 5.
    ''' </summary>
    Public Function GetHiWord(ByVal l As Integer) As Short
        GetHiWord = (l And &HFFFF0000) / &H100 / &H100
    End Function

    ''' <summary>
    ''' Filters list box messages. For WM_PAINT (&amp;HF) while skipPaint is set, it clears the
    ''' flag, returns 0 and marks the whole client area valid, so Windows stops requesting that
    ''' paint without the list redrawing. All other messages go to the default window procedure.
    ''' </summary>
    Private Sub SC_ListBox2_CallBackProc(ByRef m As System.Windows.Forms.Message) Handles SC_ListBox2.CallBackProc
        Dim bDefAction As Boolean = True

        Select Case m.Msg

            Case &HF

                If skipPaint Then
                    skipPaint = False
                    bDefAction = False
                    m.Result = New IntPtr(0)
                    ValidateRect(ListBoxPages.Handle, 0)
                End If
        End Select
        If bDefAction Then SC_ListBox2.CallDefWndProc(m)
    End Sub

    ''' <summary>
    ''' An item height of 255 fits the 250-pixel thumbnail plus margins; 40 leaves room for the two
    ''' text lines.
    ''' </summary>
    Private Sub CheckPreview_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckPreview.CheckedChanged
        If CheckPreview.Checked Then
            ListBoxPages.ItemHeight = 255
        Else
            ListBoxPages.ItemHeight = 40
        End If
        ListBoxPages.Refresh()

    End Sub

    Private Sub ButOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButOK.Click
        SaveWindowState()
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    ''' <summary>
    ''' Writes the form state under "&lt;kernel key base&gt;Environnement\FormPages" in
    ''' HKEY_CURRENT_USER, creating the key if needed. Width, height and position are stored only in
    ''' the Normal state, so maximized or minimized bounds never replace the last normal ones.
    ''' </summary>
    Public Function SaveWindowState()
        If m_kernel Is Nothing Then Return Nothing
        If m_loadingReg Then Return Nothing
        Dim k As Microsoft.Win32.RegistryKey
        Dim base As String
        m_kernel.GetRegKeyBase(base)
        base = base & "Environnement\FormPages"
        k = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(base, True)
        If k Is Nothing Then
            k = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(base)
            If k Is Nothing Then
                Return Nothing
            End If
        End If


        With Me
            ' Saved as Manual, so on the next load the saved Location is used.
            k.SetValue("StartPosition", CInt(FormStartPosition.Manual))
            k.SetValue("WindowState", CInt(.WindowState))
            If .WindowState = FormWindowState.Normal Then
                k.SetValue("Width", .Width)
                k.SetValue("Height", .Height)
                k.SetValue("X", .Location.X)
                k.SetValue("Y", .Location.Y)
            End If
        End With

        ' CInt(True) stores -1; LoadWindowState converts any nonzero value back to True.
        k.SetValue("CheckPreview", CInt(CheckPreview.Checked))
        k.Close()

    End Function


    ''' <summary>
    ''' Applies the state saved by SaveWindowState. A missing key means centering on the parent,
    ''' creating the key, and keeping the current size and position through the GetValue defaults.
    ''' m_loadingReg is reset on every exit after it is set.
    ''' </summary>
    Public Function LoadWindowState()
        If m_kernel Is Nothing Then Return Nothing
        m_loadingReg = True
        Dim k As Microsoft.Win32.RegistryKey
        Dim base As String
        m_kernel.GetRegKeyBase(base)
        base = base & "Environnement\FormPages"
        k = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(base, True)
        If k Is Nothing Then
            Me.StartPosition = FormStartPosition.CenterParent
            k = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(base)
            If k Is Nothing Then
                m_loadingReg = False
                Return Nothing
            End If
        End If

        Me.StartPosition = CType(k.GetValue("StartPosition", FormStartPosition.CenterParent), Integer)
        Me.Width = CType(k.GetValue("Width", Me.Width), Integer)
        Me.Height = CType(k.GetValue("Height", Me.Height), Integer)

        Me.Location = New Point(CType((k.GetValue("X", Me.Location.X)), Integer), (CType(k.GetValue("Y", Me.Location.Y), Integer)))

        ' WindowState is applied after size and position, so the restored normal bounds are in
        ' place before any maximize.
        Me.WindowState = CType(k.GetValue("WindowState", FormWindowState.Normal), Integer)

        ' Preview defaults to on when nothing was saved.
        CheckPreview.Checked = CType(k.GetValue("CheckPreview", True), Boolean)
        k.Close()

        m_loadingReg = False
    End Function

#End Region


    ''' <summary>
    ''' Cache entry for one list entry. A non-empty thumbfn means a thumbnail load was already
    ''' attempted, and thumb stays Nothing when it failed or no file existed.
    ''' </summary>
    Private Class PageInfo
        Public logicalName As String
        Public pagefn As String
        Public thumb As Image
        Public thumbfn As String
    End Class


    ''' <summary>
    ''' Forwards each window message to CallBackProc instead of handling it; a message reaches the
    ''' default procedure only if a handler calls CallDefWndProc.
    ''' </summary>
    Public Class SubClass
        Inherits System.Windows.Forms.NativeWindow
        Event CallBackProc(ByRef m As Message)
        Public Sub New(ByVal handle As IntPtr)
            MyBase.AssignHandle(handle)
        End Sub

        Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
            RaiseEvent CallBackProc(m)
        End Sub

        Public Sub CallDefWndProc(ByRef m As System.Windows.Forms.Message)
            MyBase.WndProc(m)
        End Sub
    End Class


    ''' <summary>
    ''' Wraps one object of the active document's kernel, identified by UserID, and exposes its
    ''' thumbnail, info text, visibility and lock state.
    ''' </summary>
    Public Class ListObjectInfo
        Public UserID As String
        Public m_bmp As Bitmap
        Public m_bmpcache As Bitmap
        Public m_hbmpcache As Integer
        Private m_hbitmap As Integer
        Dim m_ncc As Object = Nothing
        Dim m_XtraInfo As String

        ''' <summary>
        ''' An explicitly set m_bmp always wins. Otherwise a bitmap built from the handle is reused
        ''' while m_hbmpcache still equals hbitmap; on a mismatch the cache and stored handle are
        ''' cleared, so hbitmap falls back to the object's own 32×32 thumbnail, which is then
        ''' converted with magenta made transparent.
        ''' </summary>
        Public Property bmp() As Bitmap
            Get
                If Not m_bmp Is Nothing Then Return m_bmp
                If Not m_bmpcache Is Nothing Then
                    If m_hbmpcache = hbitmap Then
                        Return m_bmpcache
                    Else
                        m_bmpcache = Nothing
                        m_hbitmap = 0
                    End If
                End If
                If hbitmap = 0 Then Return Nothing

                System.GC.WaitForPendingFinalizers()

                m_bmpcache = Image.FromHbitmap(New IntPtr(hbitmap))
                m_bmpcache.MakeTransparent(Color.Magenta)
                m_hbitmap = hbitmap
                m_hbmpcache = m_hbitmap

                Return m_bmpcache
            End Get
            Set(ByVal Value As System.Drawing.Bitmap)
                m_bmp = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns a handle set through the setter if nonzero; otherwise it asks the object for a
        ''' 32×32 thumbnail handle, or returns 0 when no object is found.
        ''' </summary>
        Public Property hbitmap() As Integer
            Get
                If m_hbitmap <> 0 Then Return m_hbitmap

                Dim obj As LMHypKernelWrp9.CLMObject = GetObject()
                If obj Is Nothing Then Return 0
                Return obj.GetThumnail(32, 32)
            End Get
            Set(ByVal Value As Integer)
                m_hbitmap = Value
            End Set
        End Property
        ''' <summary>
        ''' Returns the object stored by SetNetComClass if there is one. Otherwise it gets a
        ''' properties object for UserID from the kernel and late-binds Init with the kernel and
        ''' grid; that object is returned but not stored.
        ''' </summary>
        Public Function GetNetComClass(ByRef pgrid As System.Windows.Forms.PropertyGrid) As Object
            If Not m_ncc Is Nothing Then
                Return m_ncc
            End If

            Dim ncc As Object
            GetKernel.GetObjectPropertiesFromName(UserID, ncc)
            If ncc Is Nothing Then Return Nothing
            ncc.Init(GetKernel(), pgrid)
            Return ncc
        End Function
        Public Sub SetNetComClass(ByVal ncc As Object)
            m_ncc = ncc
        End Sub

        ''' <summary>
        ''' A non-empty value set here overrides the object's own Info text.
        ''' </summary>
        Public Property XtraInfo() As String
            Get
                If Not m_XtraInfo = "" Then Return m_XtraInfo
                Dim obj As LMHypKernelWrp9.CLMObject = GetObject()
                If obj Is Nothing Then Return ""
                Return obj.Info
            End Get
            Set(ByVal Value As String)
                m_XtraInfo = Value
            End Set
        End Property
        ''' <summary>
        ''' Without an object the getter yields False. The setter hides or shows the object inside
        ''' an undo property mark after clearing the selection, passing the flag as CInt (True is
        ''' -1).
        ''' </summary>
        Public Property Visible() As Boolean
            Get
                Dim obj As LMHypKernelWrp9.CLMObject = GetObject()
                If obj Is Nothing Then Return Nothing
                Return obj.IsEditVisible
            End Get
            Set(ByVal Value As Boolean)
                GetKernel.UndoPropertyMarkBegin(False)
                GetKernel.UnSelectAll()
                GetKernel.SetEditVisibleStateToObject(UserID, CInt(Value))
                GetKernel.UndoPropertyMarkEnd(False)
            End Set
        End Property
        ''' <summary>
        ''' The page object itself is always reported as unlocked; the setter follows the same
        ''' undo-mark pattern as Visible.
        ''' </summary>
        Public Property Locked() As Boolean
            Get
                Dim obj As LMHypKernelWrp9.CLMObject = GetObject()
                If obj Is Nothing Then Return Nothing
                If obj.objectname = GetKernel.GetPageObjectName Then Return False
                Return obj.IsLock
            End Get
            Set(ByVal Value As Boolean)
                GetKernel.UndoPropertyMarkBegin(False)
                GetKernel.UnSelectAll()
                GetKernel.SetLockStateToObject(UserID, CInt(Value))
                GetKernel.UndoPropertyMarkEnd(False)
            End Set
        End Property
        ''' <summary>
        ''' Uses the kernel of whichever document is active when called, through the shared m_app,
        ''' or Nothing when no document is open.
        ''' </summary>
        Private Function GetKernel() As LMHypKernelWrp9.CLMKernel
            If m_app.ActiveMdiChild Is Nothing Then Return Nothing
            With CType(m_app.ActiveMdiChild, FormDocument)
                Return .m_kernel
            End With
        End Function
    End Class

End Class
