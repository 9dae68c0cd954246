' Hosts a multi-step wizard that creates a new project's first page or adds a page to an existing
' project, from page templates described in .lml library files. Init loads the style library into
' catStyles (and, outside the mobile mode, two theme libraries), fills the style list and
' preselects a style. The tab control then drives the flow: the style tab, the page tab
' (FillListViewPage) and the colour tab (CreatePreview). CreatePreview builds the chosen page in a
' temporary folder with CreatePage and shows it in a second kernel; a later CreatePage call writes
' into the real ScnPath. The selected style and page are shared through the list views,
' GetCurrentStyle and each style's IndexPageSelect.
Imports System.Collections.Generic
Imports System.Text
Imports System.IO
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports System.Resources

Public Class UCCreatePageMC

    ''' <summary>
    ''' Folder of the running executable, always ending in a backslash; relative library paths are
    ''' resolved against it.
    ''' </summary>
    Private m_apppath As String
    Private lmutil As LMUtilCOM9.CLMUtil = New LMUtilCOM9.CLMUtilClass
    Public catStyles As Categorie
    Public catThemesColorFix As Categorie
    Public catThemesAbstract As Categorie
    ''' <summary>
    ''' True when configured by SetForNewProject; changes the default page name, the step texts,
    ''' when Finish is enabled and whether project palettes are copied into the preview.
    ''' </summary>
    Private bNewProject As Boolean
    ''' <summary>
    ''' Kernel of the open project, set by Init; its ScnPath is the folder that pages are written
    ''' to.
    ''' </summary>
    Private m_kernel As LMHypKernelWrp9.CLMKernel
    ''' <summary>
    ''' Second kernel that renders the colour preview in PanelPreview; Nothing when no preview
    ''' exists, which the palette methods test before doing anything.
    ''' </summary>
    Private m_kernelPreview As LMHypKernelWrp9.CLMKernel
    ''' <summary>
    ''' Temporary folder of the current preview, or empty once DestroyPreview has run.
    ''' </summary>
    Private m_pathpreview As String = ""
    ''' <summary>
    ''' Library file name reported by the kernel, cut before its first dot, used to preselect the
    ''' matching style.
    ''' </summary>
    Private m_fromlib As String
    ''' <summary>
    ''' Set while FillListViewPage repopulates the page list, so owner drawing and automatic
    ''' renaming are skipped during the rebuild.
    ''' </summary>
    Private m_DontDrawListView As Boolean = False

    Private m_localizer As New ClassLocalizeProject
    Public m_ResMan As New ResourceManager("RalreRel.strings", Me.GetType().Assembly)

    Private m_skipRegen As Boolean = False

    Private paletteStyles As Microsoft.VisualBasic.Collection 'of strings

    ''' <summary>
    ''' Raised when Finish is clicked; the host decides what to do with the wizard's result.
    ''' </summary>
    Public Event FinishClick(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event ButFinishEnabledChanged()

    ''' <summary>
    ''' Window message numbers handled by the SyreNix panel's WndProc below.
    ''' </summary>
    Private Const WM_LBUTTONDOWN As Integer = &H201 'The left mouse button is pressed
    Private Const WM_MOUSEACTIVATE As Integer = &H21 'The button has been pressed
    Private Const WM_SETFOCUS As Integer = &H7 'The active window is gaining the focus

    Private Const WM_QUERYUISTATE As Integer = &H129 '297 ' XP

    Private Const WM_GETDLGCODE As Integer = &H87

    ''' <summary>
    ''' Panel that hosts a kernel's drawing surface and adjusts focus and keyboard messages for it;
    ''' its m_kernel field is set from outside, as CreatePreview does for PanelPreview.
    ''' </summary>
    Public Class SyreNix
        Inherits Windows.Forms.Panel

        Public m_kernel As LMHypKernelWrp9.CLMKernel

        Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
            Select Case m.Msg
                ' The UI-state query gets a zero result and is not passed to the base panel.
                Case WM_QUERYUISTATE
                m.Result = 0
                ' A mouse click gives focus to the panel's grandparent before normal processing,
                ' so the parent chain must have at least two levels.
                Case WM_MOUSEACTIVATE
                Me.Parent.Parent.Focus()
                MyBase.WndProc(m)

                ' Focus arriving on the panel is forwarded to the hosted kernel when one is
                ' attached.
                Case WM_SETFOCUS
                If Not m_kernel Is Nothing Then
                    m_kernel.SetFocus()
                End If
                MyBase.WndProc(m)

                ' Answers the dialog-code query with all-keys, so keys such as Tab and arrows
                ' reach the panel instead of driving dialog navigation; the base handler is not
                ' called.
                Case WM_GETDLGCODE
                m.Result = 4 'DLGC_WANTALLKEYS  

                Case Else
                MyBase.WndProc(m)


            End Select

        End Sub
    End Class


    ''' <summary>
    ''' Must run first: it stores the project kernel, fills the language list, loads the libraries,
    ''' fills the style list and selects a style and language before the wizard is shown.
    ''' </summary>
    Public Sub Init(ByVal kern As LMHypKernelWrp9.CLMKernel)
        m_kernel = kern

        ' The application folder comes from the executable's path, e.g. C:\App\tool.exe gives
        ' C:\App\.
        Dim di As IO.FileInfo = New IO.FileInfo(Application.ExecutablePath)
        m_apppath = di.Directory.FullName & "\"


        ' The order of these six items must match the indexes 0 to 5 chosen from LabelIndexLangage
        ' below.
        cboLanguage.Items.Add(New LangItem(Me, "Dutch"))
        cboLanguage.Items.Add(New LangItem(Me, "English"))
        cboLanguage.Items.Add(New LangItem(Me, "French"))
        cboLanguage.Items.Add(New LangItem(Me, "German"))
        cboLanguage.Items.Add(New LangItem(Me, "Spanish"))
        cboLanguage.Items.Add(New LangItem(Me, "Vietnamese"))

        'load lib
        m_kernel.GetApplicationData("LMLFilename", m_fromlib)

        ' Keeps only the text before the first dot, e.g. "default.lml" becomes "default"; a name
        ' without a dot is left untouched.
        Dim findchar
        findchar = InStr(m_fromlib, ".")
        If findchar > 0 Then
            m_fromlib = Mid(m_fromlib, 1, findchar - 1)
            m_fromlib = m_fromlib.Trim
        End If

        ' The project library has to be loaded before FillListViewStyle, which reads catStyles.
        LoadProjectFiles()
        LoadThemeFileColorFix()
        LoadThemeFileAbstract()
        FillListViewStyle()

        If m_fromlib <> "" Then
            ' Compares each style's library file name, cut before its first dot in the same way,
            ' with m_fromlib and selects the first match; if none matches, nothing is selected
            ' here.
            For n = 0 To ListViewStyleV1.Items.Count - 1
                Dim styleItem As LibStyle = ListViewStyleV1.Items(n).Tag
                di = New IO.FileInfo(styleItem.LibFilename)
                Dim res As String
                findchar = InStr(di.Name, ".")
                If findchar > 0 Then
                    res = Mid(di.Name, 1, findchar - 1)
                    res = res.Trim
                End If
                ' If a style's file name has no dot, res stays Nothing, which VB compares equal to
                ' an empty string, so that style does not match a non-empty m_fromlib.
                If m_fromlib = res Then
                    ListViewStyleV1.Items(n).Selected = True
                    Exit For
                End If
            Next
        Else
            ' With no library name reported, the first listed style is selected; this needs at
            ' least one item in the list.
            ListViewStyleV1.Items(0).Selected = True

        End If

        ListViewStyleV1.Dock = DockStyle.Fill

        ' The language combo follows the text of a hidden label; any other text leaves the combo
        ' without a selection.
        Select Case LabelIndexLangage.Text
            Case "Dutch"
                cboLanguage.SelectedIndex = 0
            Case "English"
                cboLanguage.SelectedIndex = 1
            Case "French"
                cboLanguage.SelectedIndex = 2
            Case "German"
                cboLanguage.SelectedIndex = 3
            Case "Spanish"
                cboLanguage.SelectedIndex = 4
            Case "Vietnamese"
                cboLanguage.SelectedIndex = 5
        End Select
        ' The output extension defaults to .html; CreatePage reads this box but later sets its own
        ' extension variable for thumbnails.
        cboExtention.SelectedIndex = 0
        cboExtention.Text = ".html"


        ButPrevious.Enabled = False
        ButNext.Enabled = True
        ButFinish.Enabled = False


        ' Every "4" in the localized step texts becomes "3"; the same replacement is used wherever
        ' these labels are set.
        LabelStep.Text = m_ResMan.GetString("RES_LABELSTEP1").Replace("4", "3")
        LabelStep2.Text = m_ResMan.GetString("RES_LABELSTEP1b").Replace("4", "3")

        Me.Update()

    End Sub


    ''' <summary>
    ''' Lets the host release the preview kernel and delete its temporary folder.
    ''' </summary>
    Public Sub UCDispose()
        DestroyPreview()

    End Sub

    ''' <summary>
    ''' New project: the first page is named "index" and the folder choice stays as it is, so
    ''' CreatePage writes into the project root.
    ''' </summary>
    Public Sub SetForNewProject()
        bNewProject = True
        TextPageName.Text = "index"

        TabControl.Visible = True
    End Sub

    ''' <summary>
    ''' Adding a page: proposes a free name, enables folder selection and jumps straight to the page
    ''' tab; needs Init to have run because it reads m_kernel.ScnPath.
    ''' </summary>
    Public Sub SetForNewPage()
        bNewProject = False
        GeneratePageName()
        cboFolders.Enabled = True
        butNewFolder.Enabled = True
        LabelSubFolder.Enabled = True
        ' ".\" stands for the project root; subfolders are listed as ".\name" and CreatePage
        ' strips the first two characters to get the relative folder.
        cboFolders.Items.Add(".\")
        Dim di_folder As New IO.DirectoryInfo(m_kernel.ScnPath)
        Dim subdi() As IO.DirectoryInfo = di_folder.GetDirectories()
        For i = 0 To UBound(subdi)
            ' A subfolder is offered only if it holds at least one .pag file or contains no files
            ' at all.
            If subdi(i).GetFiles("*.pag").Length >= 1 Or subdi(i).GetFiles("*.*").Length = 0 Then

                cboFolders.Items.Add(".\" + subdi(i).Name)
            End If
        Next
        ' Setting the index raises cboFolders_SelectedIndexChanged, which proposes a name again
        ' for the chosen folder.
        cboFolders.SelectedIndex = 0

        TabControl.Dock = DockStyle.None
        TabControl.Left = 2000
        TabControl.Visible = True
        ' Selecting the page tab raises TabControl_SelectedIndexChanged, which fills the page list
        ' for the current style.
        TabControl.SelectedTab = TabPage
        TabControl.Dock = DockStyle.Fill


    End Sub

    'Class Lib

    Public Class Categorie
        ''' <summary>
        ''' Categorie groups the objects read from one library: catStyles holds LibStyle items, the
        ''' theme categories hold LibTheme items, in a 1-based VB Collection.
        ''' </summary>
        Public name As String
        Public Filename As String
        Public ListObjects As New Collection
    End Class

    ''' <summary>
    ''' LibStyle is one project template from an .lml file: its description, thumbnail, base .pag
    ''' file, the library it came from, its access flags and the pages it offers.
    ''' </summary>
    Public Class LibStyle
        Public Description As String
        Public Thumbnail As String
        Public Filename As String
        Public LibFilename As String
        Public read_only As Boolean
        Public removable As Boolean
        ''' <summary>
        ''' Zero-based index of the page last chosen for this style; FillListViewPage reselects it
        ''' and CreatePage uses it (plus one) to pick from ListPages.
        ''' </summary>
        Public IndexPageSelect As Integer
        Public ListPages As New Collection
    End Class


    ''' <summary>
    ''' LibPage is one page template: caption, thumbnail path and .pag file path.
    ''' </summary>
    Public Class LibPage
        Public Description As String
        Public Thumbnail As String
        Public Filename As String
    End Class


    ''' <summary>
    ''' LibTheme is one theme entry: caption, thumbnail, the middle part of its path line, and that
    ''' line as an absolute path.
    ''' </summary>
    Public Class LibTheme
        Public Description As String
        Public Thumbnail As String
        Public Theme As String
        Public Path As String
    End Class

    ''' <summary>
    ''' Parses one library file and appends at most one style, with its pages, to catStyles.
    ''' Expected layout: "Description {", a description line, a type line containing
    ''' "Projects,Pages", an access line, then a "Projects {" block with description, thumbnail and
    ''' .pag lines, then a "Pages {" block of four-line entries.
    ''' </summary>
    Private Sub LoadProjectFile(ByVal libfilename As String)

        Dim fmode As String

        ' The reader is opened before the Try, so a missing or unreadable file raises out of this
        ' method; errors after this point are swallowed and the reader is closed.
        Dim tr As New StreamReader(libfilename, System.Text.Encoding.UTF8)



        Try
            Dim Title As String
            Title = tr.ReadLine().Trim() 'Title
            ' Lines are trimmed before comparison, so indentation in the file does not matter.
            If Title <> "Description {" Then
                tr.Close()
                Exit Sub
            End If

            fmode = tr.ReadLine.Trim() 'Description
            Dim libtype As String
            libtype = tr.ReadLine.Trim() 'Library type
            ' Files whose type line does not contain "Projects,Pages" are skipped without adding
            ' anything.
            If InStr(libtype, "Projects,Pages") <= 0 Then

                tr.Close()
                Exit Sub
            End If

            'Read library file
            Dim line As String
            Dim p_read_only = True
            Dim p_removable = False
            ' Access is read-only and not removable unless this line contains "Read_Write" or
            ' "Removable"; both words may appear together.
            line = tr.ReadLine.Trim() 'Acces rights
            If InStr(line, "Read_Write") Then
                p_read_only = False
            End If
            If InStr(line, "Removable") Then
                p_removable = True
            End If


            ' Lines up to "Projects {" are skipped; if that marker is missing the file contributes
            ' nothing.
            While Not tr.EndOfStream
                Dim EndOfBlockName = tr.ReadLine.Trim()

                If EndOfBlockName = "Projects {" Then
                    Exit While
                End If

            End While

            If tr.EndOfStream Then
                tr.Close()
                Exit Sub
            End If

            ' The category is created only by the first file that reaches this point, so every
            ' later library adds to the same catStyles collection.
            If catStyles Is Nothing Then
                catStyles = New Categorie
                catStyles.name = "Web Creator Project"
                catStyles.Filename = libfilename
                catStyles.ListObjects = New Microsoft.VisualBasic.Collection

            End If

            'Reads styles
            Dim lib_style As New LibStyle
            lib_style.LibFilename = libfilename
            lib_style.read_only = p_read_only
            lib_style.removable = p_removable


            ' The literal text NULL in any field means an empty value.
            line = tr.ReadLine.Trim() 'Description
            lib_style.Description = line
            If lib_style.Description = "NULL" Then lib_style.Description = ""

            line = tr.ReadLine.Trim() 'Thumbnail
            lib_style.Thumbnail = line
            If lib_style.Thumbnail = "NULL" Then lib_style.Thumbnail = ""
            ' Relative paths in the library are resolved against the application folder with
            ' FileToAbsolutePath.
            lib_style.Thumbnail = lmutil.FileToAbsolutePath(m_apppath, lib_style.Thumbnail)

            line = tr.ReadLine.Trim() 'PAG file
            lib_style.Filename = line
            lib_style.Filename = lmutil.FileToAbsolutePath(m_apppath, lib_style.Filename)

            lib_style.IndexPageSelect = 0

            ' The style is added before its pages are read, so a file that ends or fails later
            ' still leaves the style with whatever pages were read.
            catStyles.ListObjects.Add(lib_style)

            'we need to find "Pages {"
            While Not tr.EndOfStream
                ' Lines between the style fields and "Pages {" are skipped; without that marker
                ' the style has no pages.
                Dim EnOfBlockName = tr.ReadLine.Trim()

                If EnOfBlockName = "Pages {" Then
                    Exit While
                End If

            End While

            If tr.EndOfStream Then
                tr.Close()
                Exit Sub
            End If

            ' Each page entry is title, thumbnail, file name and one more line; a "}" in the
            ' title, thumbnail or fourth position ends the block. A fourth line that is not "}" is
            ' read and discarded.
            While Not tr.EndOfStream

                Dim lib_page As New LibPage

                line = tr.ReadLine.Trim() 'Title
                If line = "}" Then Exit While

                lib_page.Description = line
                If lib_page.Description = "NULL" Then lib_page.Description = ""

                line = tr.ReadLine.Trim() 'Thumbnail
                If line = "}" Then Exit While
                lib_page.Thumbnail = line
                If lib_page.Thumbnail = "NULL" Then lib_page.Thumbnail = ""
                lib_page.Thumbnail = lmutil.FileToAbsolutePath(m_apppath, lib_page.Thumbnail)

                line = tr.ReadLine.Trim() 'Filename
                lib_page.Filename = line
                lib_page.Filename = lmutil.FileToAbsolutePath(m_apppath, lib_page.Filename)

                lib_style.ListPages.Add(lib_page)

                ' The fourth line may be missing at end of file; the read error then just ends the
                ' page list.
                Try

                    line = tr.ReadLine.Trim() '}
                    If line = "}" Then Exit While
                Catch ex As Exception
                    Exit While
                End Try

            End While


        Catch ex As Exception

        End Try
        ' Also closes the reader after a swallowed exception.
        tr.Close()

    End Sub

    ''' <summary>
    ''' Rebuilds catStyles from scratch: default.lml is read first, so its style, if valid, becomes
    ''' item 1 and the first entry in the style list.
    ''' </summary>
    Private Sub LoadProjectFiles()

        catStyles = Nothing

        ' This call is outside the Try, so an error opening default.lml propagates to Init.
        LoadProjectFile(m_apppath + "Lib\default.lml")


        Try
            Dim files() As String
            Dim filename As String
            files = Directory.GetFiles(m_apppath + "Lib\", "*.lml")
            For Each filename In files
                ' default.lml is skipped here (case-insensitive match on the end of the path) so
                ' it is not added twice; errors while listing or reading other files end the loop
                ' silently.
                If filename.ToLower.EndsWith("default.lml") Then Continue For
                LoadProjectFile(filename)
            Next
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Reads the colour-fix theme library into catThemesColorFix using the same header layout as
    ''' the project libraries, with a "Themes {" block of four-line entries.
    ''' </summary>
    Private Sub LoadThemeFileColorFix()

        ' In the mobile mode no theme library is read and the category stays as it was.
        If m_kernel.isjQueryMobileVersion Then Exit Sub


        Dim fmode As String
        Dim libfilename = m_apppath + "Lib\Themes.lml"
        ' As in LoadProjectFile, a missing library file raises here, before the Try.
        Dim tr As New StreamReader(libfilename, System.Text.Encoding.UTF8)


        Try
            Dim Title As String
            Title = tr.ReadLine().Trim() 'Title
            If Title <> "Description {" Then
                tr.Close()
                Exit Sub
            End If

            fmode = tr.ReadLine.Trim() 'Description
            Dim libtype As String
            libtype = tr.ReadLine.Trim() 'Library type
            If InStr(libtype, "Themes") <= 0 Then

                tr.Close()
                Exit Sub
            End If

            'Read library file
            Dim line As String
            Dim p_read_only = True

            line = tr.ReadLine.Trim() 'Acces rights
            If InStr(line, "Read_Write") <> 0 Then 'default read_only
                p_read_only = False
            End If


            While Not tr.EndOfStream
                Dim EndOfBlockName = tr.ReadLine.Trim()

                If EndOfBlockName = "Themes {" Then
                    Exit While
                End If

            End While

            If tr.EndOfStream Then
                tr.Close()
                Exit Sub
            End If

            If catThemesColorFix Is Nothing Then
                catThemesColorFix = New Categorie
                catThemesColorFix.name = "Web Creator Theme"
                catThemesColorFix.Filename = libfilename
                catThemesColorFix.ListObjects = New Microsoft.VisualBasic.Collection
            End If

            ' An entry is title, thumbnail, path line and one separator line; a "}" in any of the
            ' first three positions or as the separator ends the block.
            While Not tr.EndOfStream

                Dim themeItem As New LibTheme

                line = tr.ReadLine.Trim() 'Title
                If line = "}" Then Exit While
                themeItem.Description = line
                If themeItem.Description = "NULL" Then themeItem.Description = ""

                line = tr.ReadLine.Trim() 'Thumbnail
                If line = "}" Then Exit While
                themeItem.Thumbnail = line
                If themeItem.Thumbnail = "NULL" Then themeItem.Thumbnail = ""
                themeItem.Thumbnail = lmutil.FileToAbsolutePath(m_apppath, themeItem.Thumbnail)

                line = tr.ReadLine.Trim() 'Filename
                If line = "}" Then Exit While

                ' Theme keeps the path line without its first six characters and its last one; for
                ' a 20-character line, Mid(line, 7, 13) returns characters 7 through 19.
                themeItem.Theme = Mid(line, 7, line.Length - 7)
                themeItem.Path = line

                themeItem.Path = lmutil.FileToAbsolutePath(m_apppath, themeItem.Path)

                catThemesColorFix.ListObjects.Add(themeItem)

                Try
                    line = tr.ReadLine.Trim() '}

                    If line = "}" Then Exit While

                Catch ex As Exception
                    Exit While
                End Try

            End While


        Catch ex As Exception

        End Try
        tr.Close()


    End Sub

    ''' <summary>
    ''' Same parser as LoadThemeFileColorFix but reads ThemesAbstract.lml into catThemesAbstract.
    ''' </summary>
    Private Sub LoadThemeFileAbstract()

        If m_kernel.isjQueryMobileVersion Then Exit Sub


        Dim fmode As String
        Dim libfilename = m_apppath + "Lib\ThemesAbstract.lml"
        Dim tr As New StreamReader(libfilename, System.Text.Encoding.UTF8)


        Try
            Dim Title As String
            Title = tr.ReadLine().Trim() 'Title
            If Title <> "Description {" Then
                tr.Close()
                Exit Sub
            End If

            fmode = tr.ReadLine.Trim() 'Description
            Dim libtype As String
            libtype = tr.ReadLine.Trim() 'Library type
            If InStr(libtype, "Themes") <= 0 Then

                tr.Close()
                Exit Sub
            End If

            'Read library file
            Dim line As String
            Dim p_read_only = True

            line = tr.ReadLine.Trim() 'Acces rights
            If InStr(line, "Read_Write") <> 0 Then 'default read_only
                p_read_only = False
            End If


            While Not tr.EndOfStream
                Dim EndOfBlockName = tr.ReadLine.Trim()

                If EndOfBlockName = "Themes {" Then
                    Exit While
                End If

            End While

            If tr.EndOfStream Then
                tr.Close()
                Exit Sub
            End If

            If catThemesAbstract Is Nothing Then
                catThemesAbstract = New Categorie
                catThemesAbstract.name = "Web Creator Theme"
                catThemesAbstract.Filename = libfilename
                catThemesAbstract.ListObjects = New Microsoft.VisualBasic.Collection
            End If

            While Not tr.EndOfStream

                Dim themeItem As New LibTheme

                line = tr.ReadLine.Trim() 'Title
                If line = "}" Then Exit While
                themeItem.Description = line
                If themeItem.Description = "NULL" Then themeItem.Description = ""

                line = tr.ReadLine.Trim() 'Thumbnail
                If line = "}" Then Exit While
                themeItem.Thumbnail = line
                If themeItem.Thumbnail = "NULL" Then themeItem.Thumbnail = ""
                themeItem.Thumbnail = lmutil.FileToAbsolutePath(m_apppath, themeItem.Thumbnail)

                line = tr.ReadLine.Trim() 'Filename
                If line = "}" Then Exit While

                themeItem.Theme = Mid(line, 7, line.Length - 7)
                themeItem.Path = line

                themeItem.Path = lmutil.FileToAbsolutePath(m_apppath, themeItem.Path)

                catThemesAbstract.ListObjects.Add(themeItem)

                Try
                    line = tr.ReadLine.Trim() '}

                    If line = "}" Then Exit While

                Catch ex As Exception
                    Exit While
                End Try

            End While


        Catch ex As Exception

        End Try
        tr.Close()


    End Sub

    ''' <summary>
    ''' Builds the thumbnail image list for every loaded style and, in the mobile mode, one
    ''' large-icon item per style tagged with its LibStyle; other code relies on those tags.
    ''' </summary>
    Public Sub FillListViewStyle()

        Dim w = 255
        Dim h = 255

        w = 250
        h = 250

        Dim imageListStyle As New ImageList

        ' Images are 250 by 256 pixels, the same size FillListViewPage uses for page thumbnails.
        imageListStyle.ImageSize = New System.Drawing.Size(w, h + 6)
        imageListStyle.ColorDepth = ColorDepth.Depth24Bit

        Dim styleItem As LibStyle

        Dim lvi As ListViewItem
        Dim n As Integer
        'utiliser ListViewStyleV1 / TabStyle 

        Dim di As IO.FileInfo
        Dim disource As IO.FileInfo


        ' VB Collections are 1-based: item 1 is loaded first and the loop then adds items 2 to
        ' Count. An empty catStyles, or a missing thumbnail file, raises here.
        styleItem = catStyles.ListObjects(1)


        ' Each bitmap is copied into a new Bitmap and the loaded one is disposed at the end of
        ' Using, so the thumbnail file is not kept locked by Image.FromFile.
        GC.WaitForPendingFinalizers()
        Using bmp As Image = System.Drawing.Bitmap.FromFile(styleItem.Thumbnail)
            imageListStyle.Images.Add(styleItem.Filename, New System.Drawing.Bitmap(bmp))
        End Using


        ' di is assigned here but not read later in this method.
        For n = 1 To catStyles.ListObjects.Count - 1
            styleItem = catStyles.ListObjects(n + 1)

            di = New IO.FileInfo(styleItem.LibFilename)


            GC.WaitForPendingFinalizers()
            Using bmp As Image = System.Drawing.Bitmap.FromFile(styleItem.Thumbnail)
                imageListStyle.Images.Add(styleItem.Filename, New System.Drawing.Bitmap(bmp))
            End Using

        Next


        ListViewStyleV1.BeginUpdate()
        ListViewStyleV1.View = View.LargeIcon
        ListViewStyleV1.Items.Clear()
        ListViewStyleV1.LargeImageList = imageListStyle

        ' List items are added only when the kernel reports the mobile mode; they are numbered 0
        ' to Count-1 and read ListObjects(n + 1).
        If m_kernel.isjQueryMobileVersion Then
            For n = 0 To catStyles.ListObjects.Count - 1

                styleItem = catStyles.ListObjects(n + 1)

                disource = New IO.FileInfo(styleItem.LibFilename)

                lvi = New ListViewItem(Convert.ToString(n))
                lvi.Tag = styleItem
                lvi.Text = styleItem.Description
                ' Images were keyed by the style's .pag path, so the key lookup finds the right
                ' thumbnail; two styles with the same path share one image, since ImageList keys
                ' are not unique.
                lvi.ImageIndex = imageListStyle.Images.IndexOfKey(styleItem.Filename)

                ListViewStyleV1.Items.Add(lvi)


            Next
        End If
        ListViewStyleV1.EndUpdate()

    End Sub


    ''' <summary>
    ''' Rebuilds the page list for the current style; it calls GetCurrentStyle, which selects the
    ''' first style if none is selected.
    ''' </summary>
    Public Sub FillListViewPage()

        Dim n As Integer
        Dim libstylecurrent = GetCurrentStyle()
        Dim lp As Collection = libstylecurrent.ListPages

        ' Creation de la liste des PAGES
        Dim imageListPage As New ImageList
        imageListPage.ImageSize = New System.Drawing.Size(250, 256)
        imageListPage.ColorDepth = ColorDepth.Depth24Bit
        Dim page As LibPage
        For n = 0 To lp.Count - 1
            page = lp(n + 1)


            If IO.File.Exists(page.Thumbnail) Then
                GC.WaitForPendingFinalizers()
                Using bmp As Image = System.Drawing.Bitmap.FromFile(page.Thumbnail)
                    imageListPage.Images.Add(page.Filename, New System.Drawing.Bitmap(bmp))
                End Using
            Else
                ' A missing thumbnail is replaced by notfound.bmp in the same folder, but only if
                ' the path ends in "~tn_Empty.gif"; any other missing file makes FromFile throw.
                Dim tn_notfound As String = page.Thumbnail.Replace("~tn_Empty.gif", "notfound.bmp")
                GC.WaitForPendingFinalizers()
                Using bmp As Image = System.Drawing.Bitmap.FromFile(tn_notfound)
                    imageListPage.Images.Add(page.Filename, New System.Drawing.Bitmap(bmp))
                End Using
            End If

        Next

        ListViewPage.BeginUpdate()
        ' Set for the duration of the rebuild: DrawItem draws nothing, and GeneratePageName keeps
        ' a name already typed while selection events fire.
        m_DontDrawListView = True
        ListViewPage.View = View.LargeIcon
        ListViewPage.Items.Clear()
        ListViewPage.LargeImageList = imageListPage


        Dim pageItem As LibPage
        Dim lvi As ListViewItem
        For n = 0 To lp.Count - 1

            lvi = New ListViewItem(Convert.ToString(n))
            pageItem = lp(n + 1)

            lvi.Text = pageItem.Description
            ' Image n belongs to page n because both loops walk the pages in the same order.
            lvi.ImageIndex = n

            ' Restores the page last chosen for this style, e.g. IndexPageSelect 2 reselects the
            ' third page.
            If n = libstylecurrent.IndexPageSelect Then lvi.Selected = True

            ListViewPage.Items.Add(lvi)

        Next

        ListViewPage.EndUpdate()
        m_DontDrawListView = False

    End Sub

    ''' <summary>
    ''' Derives a page name from the selected page's caption, or "page" when not exactly one item is
    ''' selected, then appends the first free number from 2 upward if a .pag of that name already
    ''' exists in the chosen folder.
    ''' </summary>
    Private Function GetGenaratedPageName() As String
        Dim name = "page"

        'Verifies if a page already exists
        If ListViewPage.SelectedItems.Count = 1 Then

            Dim lvi As ListViewItem = ListViewPage.SelectedItems(0)
            name = lvi.Text

            Dim ind
            ind = name.IndexOf("(")
            ' Drops everything from the character before "(": for "Home (blue)", IndexOf gives 5
            ' and Substring(0, 4) gives "Home". A "(" at position 0 is ignored.
            If ind > 0 Then
                name = name.Substring(0, ind - 1)
            End If
        End If

        ' Mid(…, 3) removes the leading ".\" of the folder entry, so ".\news" gives "news" and
        ' ".\" gives the project root.
        Dim filePag As String = m_kernel.ScnPath & Mid(cboFolders.Text, 3) + "\" + name + ".pag"
        ' Example: if page.pag and page2.pag exist but page3.pag does not, the result is "page3".
        If IO.File.Exists(filePag) Then
            Dim index
            index = 2
            Do
                filePag = m_kernel.ScnPath & Mid(cboFolders.Text, 3) & "\" & name & index & ".pag"
                If IO.File.Exists(filePag) Then
                    index = index + 1
                Else
                    name = name & index
                    Exit Do
                End If
            Loop
        End If

        Return name

    End Function

    ''' <summary>
    ''' Fills the page name and title boxes from GetGenaratedPageName; the file name is passed
    ''' through ValidateNameForFTP while the title keeps the raw name.
    ''' </summary>
    Private Sub GeneratePageName()
        ' During a list rebuild a non-empty name is kept, so refreshing the page list does not
        ' overwrite the user's entry.
        If TextPageName.Text <> "" And m_DontDrawListView = True Then Exit Sub

        Dim name As String = GetGenaratedPageName()

        TextPageName.Text = lmutil.ValidateNameForFTP("", name)
        TextTitle.Text = name

    End Sub

    ''' <summary>
    ''' Changing folder recomputes the name, because the numbering depends on files already in that
    ''' folder.
    ''' </summary>
    Private Sub cboFolders_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFolders.SelectedIndexChanged

        GeneratePageName()
    End Sub

    ''' <summary>
    ''' Advances one tab, up to the fourth; the tab change handler then updates labels and buttons.
    ''' </summary>
    Private Sub ButNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButNext.Click

        Select Case TabControl.SelectedIndex
            Case 0
                TabControl.SelectedIndex = 1


            Case 1

                TabControl.SelectedIndex = 2
            Case 2

                TabControl.SelectedIndex = 3
        End Select


    End Sub

    ''' <summary>
    ''' Moves back one tab, down to the first.
    ''' </summary>
    Private Sub ButPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButPrevious.Click

        Select Case TabControl.SelectedIndex

            Case 3
                TabControl.SelectedIndex = 2


            Case 2

                TabControl.SelectedIndex = 1
            Case 1

                TabControl.SelectedIndex = 0

        End Select


    End Sub


    ''' <summary>
    ''' Builds the chosen page into a fresh temporary folder and loads it into a second kernel shown
    ''' in PanelPreview, removing any previous preview first.
    ''' </summary>
    Private Sub CreatePreview()
        Me.Cursor = Cursors.WaitCursor
        Me.Update()
        Dim w As FormGeneratePage = New FormGeneratePage
        w.Show()
        w.Update()

        ' Releases the earlier preview kernel and deletes its folder before a new one is made.
        DestroyPreview()

        Dim tmppath = System.IO.Path.GetTempPath() & "DALSATIX Web Creator\"
        System.IO.Directory.CreateDirectory(tmppath)


        ' Picks the first folder tmp1 to tmp1000 under the temp directory that does not yet exist
        ' and creates it; errors on one number move on to the next.
        For i = 1 To 1000

            Try
                m_pathpreview = tmppath & "tmp" & CStr(i) & "\"


                If Not System.IO.Directory.Exists(m_pathpreview) Then
                    System.IO.Directory.CreateDirectory(m_pathpreview)
                    Exit For
                End If

            Catch ex As Exception

            End Try
        Next


        ' ScnPath is pointed at the preview folder so CreatePage writes there, and the Finally
        ' restores it even if CreatePage throws.
        Dim currentPath As String
        currentPath = m_kernel.ScnPath
        m_kernel.ScnPath = m_pathpreview


        Dim pagename As String
        Try
            pagename = CreatePage()
        Finally
            m_kernel.ScnPath = currentPath
        End Try
        ' For an existing project, its palette files are copied into the preview folder so the
        ' preview can use them.
        If Not bNewProject Then
            CopyPalettes(m_kernel.ScnPath, m_pathpreview)

        End If

        ' The preview kernel draws into PanelPreview's window handle; the mobile flag is taken
        ' from the project kernel.
        m_kernelPreview = New LMHypKernelWrp9.CLMKernelClass
        m_kernelPreview.Initialise(PanelPreview.Handle, "", "", "", Application.ExecutablePath, "", "", "", "", 0, m_kernel.isjQueryMobileVersion())

        PanelPreview.m_kernel = m_kernelPreview

        'Color of pages

        Dim libstylecurrent = GetCurrentStyle()
        ' Reads the style's .pag file up to its first "TagH {" line; the next six lines are passed
        ' to SetGlobalHn for levels 1 to 6, skipping any that read NULL.
        Dim tr As New StreamReader(libstylecurrent.Filename, System.Text.Encoding.UTF8)
        Do Until tr.EndOfStream

            Dim line = tr.ReadLine.TrimEnd
            If line = "TagH {" Then
                Dim l1 = tr.ReadLine.TrimEnd
                Dim l2 = tr.ReadLine.TrimEnd
                Dim l3 = tr.ReadLine.TrimEnd
                Dim l4 = tr.ReadLine.TrimEnd
                Dim l5 = tr.ReadLine.TrimEnd
                Dim l6 = tr.ReadLine.TrimEnd
                If l1 <> "NULL" Then m_kernelPreview.SetGlobalHn(1, l1)
                If l2 <> "NULL" Then m_kernelPreview.SetGlobalHn(2, l2)
                If l3 <> "NULL" Then m_kernelPreview.SetGlobalHn(3, l3)
                If l4 <> "NULL" Then m_kernelPreview.SetGlobalHn(4, l4)
                If l5 <> "NULL" Then m_kernelPreview.SetGlobalHn(5, l5)
                If l6 <> "NULL" Then m_kernelPreview.SetGlobalHn(6, l6)
                Exit Do
            End If

        Loop

        tr.Close()
        m_kernelPreview.ScnPath = m_pathpreview
        m_kernelPreview.SetSilent(True)
        m_kernelPreview.LoadFile(pagename)


        ' The panel is sized 4 pixels wider and taller than the page extent reported by the
        ' preview kernel.
        Dim w1, h1 As Integer
        m_kernelPreview.GetWH(w1, h1)

        PanelPreview.Width = w1 + 4
        PanelPreview.Height = h1 + 4
        m_kernelPreview.SetExtent(0, 0, w1, h1)
        PanelPreview.Refresh()

        UcPalette1.Init(m_kernelPreview)

        w.Hide()
        w.Dispose()
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Tears down the preview in a fixed order: palette control, kernel events, selection, kernel
    ''' disposal, then the temporary folder. Errors are swallowed, and the folder path is cleared in
    ''' any case.
    ''' </summary>
    Private Sub DestroyPreview()

        If m_kernelPreview Is Nothing Then Exit Sub

        Try
            UcPalette1.Clean()
            m_kernelPreview.DeactivateEvent()
            m_kernelPreview.UnSelectAll()
            ' The kernel is released before its folder is deleted, so the folder that held the
            ' loaded page is removed last.
            m_kernelPreview.Dispose()

            m_kernelPreview = Nothing
            System.IO.Directory.Delete(m_pathpreview, True)
        Catch ex As Exception
        End Try
        ' Cleared even if deletion failed, so the public CopyPalettes does nothing until a new
        ' preview exists.
        m_pathpreview = ""
    End Sub

#Region "Palette"

    ''' <summary>
    ''' Saves the colours edited in the preview under the name shown in the palette control; does
    ''' nothing without a preview.
    ''' </summary>
    Public Sub SavePalette()
        If m_kernelPreview Is Nothing Then Exit Sub
        m_kernelPreview.SaveTemplateColors(UcPalette1.txtPaletteName.Text)

    End Sub

    ''' <summary>
    ''' Copies palette files from the preview folder back into the project folder; needs a live
    ''' preview.
    ''' </summary>
    Public Sub CopyPalettes()
        If m_kernelPreview Is Nothing Then Exit Sub
        If m_pathpreview = "" Then Exit Sub

        'Copy all palettes
        CopyPalettes(m_pathpreview, m_kernel.ScnPath)

    End Sub

    ''' <summary>
    ''' Rewrites a page file so the line after "MASKCOLOR {" names the palette by file name only,
    ''' relative to the page folder. The file is written to a temporary copy, then swapped in.
    ''' </summary>
    Public Sub SavePaletteToPage(ByVal pagename As String)
        If m_kernelPreview Is Nothing Then Exit Sub

        Dim xsource As New IO.StreamReader(pagename, System.Text.Encoding.UTF8)

        Dim xdestination As New IO.StreamWriter(pagename + "tmp", False, System.Text.Encoding.UTF8)


        Do Until xsource.EndOfStream
            Dim line As String
            line = xsource.ReadLine.TrimEnd
            ' Lines are compared after TrimEnd and written back trimmed at the end, so trailing
            ' spaces are lost throughout the file.
            If line = "MASKCOLOR {" Then
                xdestination.WriteLine(line)
                xsource.ReadLine.Trim()
                Dim s = UcPalette1.txtPaletteName.Text
                ' Keeps the text after the last backslash, e.g. "a\b\Blue.LMPAL" gives
                ' ".\Blue.LMPAL"; a name without a backslash is used as is.
                Dim i = InStrRev(s, "\")

                If i > 0 Then
                    s = Mid(s, i + 1)
                    s = s.Trim
                End If
                xdestination.WriteLine(".\" & s)
            Else
                xdestination.WriteLine(line)
            End If
        Loop
        xsource.Close()
        xdestination.Close()
        ' The original is deleted before the rename; Rename raises if the temporary file cannot
        ' take its name.
        Kill(pagename)
        Rename(pagename + "tmp", pagename)
    End Sub

    ''' <summary>
    ''' Copies each *.LMPAL file from src into dst unless dst already holds a file of the same name
    ''' with identical lines. dst must end in a separator because names are appended directly.
    ''' Errors stop the copying silently.
    ''' </summary>
    Private Sub CopyPalettes(ByVal src As String, ByVal dst As String)

        Try
            Dim xfilenames() As String = System.IO.Directory.GetFiles(src, "*.LMPAL")


            Dim xfilename As String
            Dim bCopy As Boolean = True


            For Each xfilename In xfilenames
                bCopy = True
                Dim xdi As IO.FileInfo = New IO.FileInfo(xfilename)


                Dim currentFile As String = dst + xdi.Name

                ' Both files are read line by line; any difference or one file ending first leaves
                ' bCopy True.
                If System.IO.File.Exists(xfilename) And System.IO.File.Exists(currentFile) Then
                    Dim xsource1 As New IO.StreamReader(xfilename, System.Text.Encoding.Default)
                    Dim xsource2 As New IO.StreamReader(currentFile, System.Text.Encoding.Default)

                    Do
                        ' Equality is reached only when both files end together after all lines
                        ' matched.
                        If xsource1.EndOfStream And xsource2.EndOfStream Then
                            xsource1.Close()
                            xsource2.Close()
                            bCopy = False
                            Exit Do
                        End If
                        If xsource1.EndOfStream Then Exit Do
                        If xsource2.EndOfStream Then Exit Do

                        Dim line1, line2
                        line1 = xsource1.ReadLine
                        line2 = xsource2.ReadLine
                        If line1 <> line2 Then
                            Exit Do
                        End If


                    Loop

                    xsource1.Close()
                    xsource2.Close()


                End If

                ' For files that differ, FileCopy writes the source over the copy in dst.
                If bCopy Then FileCopy(xfilename, dst & xdi.Name)

            Next

        Catch ex As Exception

        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Updates step texts and buttons for the tab just shown; entering the page tab refills the
    ''' page list and entering the colour tab rebuilds the preview.
    ''' </summary>
    Private Sub TabControl_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl.SelectedIndexChanged

        If TabControl.SelectedTab Is TabStyle Then
            LabelStep.Text = m_ResMan.GetString("RES_LABELSTEP1").Replace("4", "3")
            LabelStep2.Text = m_ResMan.GetString("RES_LABELSTEP1b").Replace("4", "3")


            ButPrevious.Enabled = False
            ButNext.Enabled = True
            ListViewStyleV1.Visible = True
            ListViewStyleV1.Enabled = True


        ElseIf TabControl.SelectedTab Is TabPage Then
            LabelStep.Text = m_ResMan.GetString("RES_LABELSTEP2").Replace("4", "3")

            If bNewProject Then

                LabelStep2.Text = m_ResMan.GetString("RES_LABELSTEP2b").Replace("4", "3")
            Else
                LabelStep2.Text = ""

            End If

            ButPrevious.Enabled = True
            ButNext.Enabled = True
            ' The page list is rebuilt from the current style each time this tab is entered, so a
            ' changed style selection takes effect here.
            FillListViewPage()

        ElseIf TabControl.SelectedTab Is TabColor Then
            LabelStep.Text = m_ResMan.GetString("RES_LABELSTEP4").Replace("4", "3")
            LabelStep2.Text = m_ResMan.GetString("RES_LABELSTEP4b").Replace("4", "3")


            ButPrevious.Enabled = True
            ButNext.Enabled = False
            ButFinish.Enabled = True

            ' The preview is rebuilt on every entry to the colour tab, so changes in the earlier
            ' tabs are reflected.
            CreatePreview()

        End If
        ' When adding to an existing project, Finish stays enabled from any tab once a tab change
        ' has happened.
        If Not bNewProject Then
            ButFinish.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Owner-draws items of both list views: the thumbnail centred at the top, a translucent
    ''' highlight for selected items, and the caption on one line or split into two lines.
    ''' </summary>
    Private Sub ListViewDraw_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawListViewItemEventArgs) Handles ListViewPage.DrawItem, ListViewStyleV1.DrawItem


        ' Nothing is drawn while FillListViewPage rebuilds the page list.
        If m_DontDrawListView Then Exit Sub

        Dim g As Graphics = e.Graphics
        Dim myBrush As Brush

        Dim myItem As ListViewItem = e.Item

        Dim ilist As ImageList = myItem.ImageList
        Dim img As Image = ilist.Images.Item(myItem.ImageIndex)


        ' The image is scaled into a square whose side is its own width.
        g.DrawImage(img, e.Bounds.X + CInt((e.Bounds.Width - img.Width) / 2), e.Bounds.Y + 2, img.Width, img.Width)

        'default values
        Dim fl1 As New SizeF
        Dim solidBrush As SolidBrush
        Dim cl As Color

        ' Selected items get the system highlight colour at alpha 150 over the whole item bounds
        ' and highlight text colour for the caption.
        If myItem.Selected Then
            myBrush = SystemBrushes.HighlightText
            cl = Color.FromArgb(150, SystemColors.Highlight.R, SystemColors.Highlight.G, SystemColors.Highlight.B)
            solidBrush = New SolidBrush(cl)


            g.FillRectangle(solidBrush, e.Bounds)
            solidBrush.Dispose()
        Else
            myBrush = SystemBrushes.WindowText
        End If

        'default values
        Dim y1, y2 As Integer
        fl1 = g.MeasureString(myItem.Text, myItem.Font)

        ' Captions up to 96 pixels wide go on one line, 3 pixels below the image.
        If fl1.Width <= 96 Then
            y1 = img.Height + 3
            g.DrawString(myItem.Text, myItem.Font, myBrush, e.Bounds.X + CInt((e.Bounds.Width - fl1.Width) / 2) + 3, e.Bounds.Y + y1)

        Else

            Dim ind As Integer

            ' Wider captions split at the first " - ", or at the first " – " with an en dash if
            ' there is none; InStr returns a 1-based position, 0 when absent.
            ind = InStr(myItem.Text, " - ")
            If ind = 0 Then ind = InStr(myItem.Text, " – ")

            Dim s1, s2 As String


            If ind > 0 Then

                s1 = Mid(myItem.Text, 1, ind - 1)

                s2 = Mid(myItem.Text, ind + 3)
                fl1 = g.MeasureString(s2, myItem.Font)

                ' The second part is cut one character at a time until it plus "..." fits in the
                ' item width minus 10 pixels.
                If fl1.Width > e.Bounds.Width - 10 Then
                    Dim d As String
                    d = Mid(s2, 1, s2.Length - 1)
                    Do

                        fl1 = g.MeasureString(d & "...", myItem.Font)
                        If fl1.Width <= e.Bounds.Width - 10 Then Exit Do
                        d = Mid(d, 1, d.Length - 1)

                    Loop
                    s2 = d + "..."
                End If

            Else
                s1 = myItem.Text
                s2 = ""
            End If

            If s1 <> "" And s2 <> "" Then


                ' Two-line captions start 15 pixels above the image bottom; the second line
                ' follows the first's measured height plus 3. Example: "Business - Contact" gives
                ' "Business" and "Contact".
                y1 = img.Height - 15
                fl1 = g.MeasureString(s1, myItem.Font)
                g.DrawString(s1, myItem.Font, myBrush, e.Bounds.X + CInt((e.Bounds.Width - fl1.Width) / 2) + 3, e.Bounds.Y + y1)
                y1 = y1 + (fl1.Height + 3)
                fl1 = g.MeasureString(s2, myItem.Font)
                g.DrawString(s2, myItem.Font, myBrush, e.Bounds.X + CInt((e.Bounds.Width - fl1.Width) / 2) + 3, e.Bounds.Y + y1)
            Else
                y2 = img.Height + 3
                fl1 = g.MeasureString(s1, myItem.Font)
                g.DrawString(s1, myItem.Font, myBrush, e.Bounds.X + CInt((e.Bounds.Width - fl1.Width) / 2) + 3, e.Bounds.Y + y2)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Records the selected page's index in the current style so FillListViewPage and CreatePage
    ''' use the same page later.
    ''' </summary>
    Private Sub ListViewPage_ItemSelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListViewPage.ItemSelectionChanged

        Dim libstylecurrent = GetCurrentStyle()
        Try
            If ListViewPage.SelectedItems.Count > 0 Then
                libstylecurrent.IndexPageSelect = ListViewPage.SelectedItems(0).Index
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Returns the LibStyle tagged on the selected style item; if none is selected, it selects the
    ''' first item and returns that one, so calling it can change the selection.
    ''' </summary>
    Public Function GetCurrentStyle() As LibStyle

        Dim currentListView As ListView

        If ListViewStyleV1.Enabled Then
            currentListView = ListViewStyleV1

        End If

        ' Requires the style list to be enabled and to hold at least one item.
        If currentListView.SelectedItems.Count = 0 Then
            Dim currentItem As ListViewItem = currentListView.Items(0)
            currentItem.Selected = True
            Return currentItem.Tag
        Else
            Dim currentItem As ListViewItem = currentListView.SelectedItems(0)
            Return currentItem.Tag

        End If

    End Function

    ''' <summary>
    ''' Zero-based index of the chosen page within the current style's ListPages.
    ''' </summary>
    Public Function GetCurrentPageIndex() As Integer
        Dim libstylecurrent = GetCurrentStyle()
        Return libstylecurrent.IndexPageSelect
    End Function

    ''' <summary>
    ''' Creates the .pag file from the chosen page template in ScnPath (or the chosen subfolder),
    ''' copies the template's thumbnail, localizes the page and menus, and returns the page path.
    ''' Returns Nothing if the user declines to overwrite an existing page.
    ''' </summary>
    Public Function CreatePage() As String

        Dim extention As String
        extention = cboExtention.Text


        Dim pagename As String

        Dim di As IO.FileInfo
        ' An empty name becomes "index" for a new project; otherwise GeneratePageName fills the
        ' box and the loop reads it again.
        Do
            pagename = TextPageName.Text.Trim
            If pagename = "" Then
                If bNewProject Then
                    pagename = "index"
                    Exit Do
                Else
                    GeneratePageName()
                End If
            Else
                Exit Do
            End If
        Loop

        Dim libstylecurrent = GetCurrentStyle()


        Dim lislib As Collection
        lislib = libstylecurrent.ListPages

        Dim p As LibPage

        ' IndexPageSelect is zero-based while the Collection is 1-based, hence the plus one.
        p = lislib(GetCurrentPageIndex() + 1)


        Dim fnomination As String
        fnomination = pagename
        Dim findchar
        ' The file name is cut at its first dot, e.g. "about.html" becomes "about".
        findchar = InStr(fnomination, ".")
        If findchar > 0 Then
            fnomination = Mid(fnomination, 1, findchar - 1)
            fnomination = fnomination.Trim
        End If


        di = New IO.FileInfo(p.Filename)


        ' Later paths are built by appending to ScnPath, so a trailing backslash is added here if
        ' it has no separator (\ or /) at its end.
        If m_kernel.ScnPath(m_kernel.ScnPath.Length - 1) <> "\" And m_kernel.ScnPath(m_kernel.ScnPath.Length - 1) <> "/" Then
            m_kernel.ScnPath = m_kernel.ScnPath + "\"
        End If

        ' subPath ends up as "" for the root entry or as the folder name plus a backslash, e.g.
        ' ".\news" gives "news\"; the folder is created if it does not exist yet.
        Dim subPath As Object = ""
        Dim filePag As String
        Dim fileTN As String
        extention = ""
        ' With no folder entry selected, as for a new project, the page goes directly into
        ' ScnPath.
        If Me.cboFolders.SelectedIndex <> -1 Then
            subPath = Mid(cboFolders.Text, 3)
            If subPath <> "" Then
                subPath = subPath + "\"
                subPath = subPath.Replace("\\", "\")
            End If

            System.IO.Directory.CreateDirectory(m_kernel.ScnPath + subPath)
            filePag = m_kernel.ScnPath + subPath + fnomination + ".pag"
            fileTN = m_kernel.ScnPath + subPath + "~tn_" + fnomination + ".png"
            ' A .png thumbnail is used if one already exists at the target; otherwise .gif. The
            ' template thumbnail is later copied with the same extension.
            If IO.File.Exists(fileTN) Then
                extention = ".png"
            Else
                extention = ".gif"
                fileTN = m_kernel.ScnPath + subPath + "~tn_" + fnomination + ".gif"
            End If
        Else
            filePag = m_kernel.ScnPath + fnomination + ".pag"
            fileTN = m_kernel.ScnPath + "~tn_" + fnomination + ".png"
            If IO.File.Exists(fileTN) Then
                extention = ".png"
            Else
                extention = ".gif"
                fileTN = m_kernel.ScnPath + "~tn_" + fnomination + ".gif"
            End If
        End If



        ' An existing page is overwritten only after the user answers Yes.
        If IO.File.Exists(filePag) Then
            If MsgBox(m_ResMan.GetString("RES_PAGE_EXISTS"), MsgBoxStyle.YesNo, m_ResMan.GetString("RES_ERROR")) = MsgBoxResult.No Then
                Exit Function
            End If

        End If

        ' Only when the kernel reports success is the thumbnail copied; a failed copy, for example
        ' because the target exists, is ignored.
        If m_kernel.CreatePageFromTemplate(m_kernel, filePag, p.Filename, TextTitle.Text, 1) Then
            Try
                Dim fileTNTemplate As String = di.DirectoryName
                ' The template thumbnail sits beside the template: for "…\blue.pag" and extension
                ' .gif it is "…\~tn_blue.gif".
                fileTNTemplate = fileTNTemplate + "\" + "~tn_" + Mid(di.Name, 1, Len(di.Name) - Len(di.Extension)) + extention
                System.IO.File.Copy(fileTNTemplate, fileTN)
            Catch

            End Try
        End If


        ' The language item's m_lang key picks the target language for the new page and for every
        ' *.MNU file under ScnPath.
        Dim itm As LangItem = cboLanguage.SelectedItem
        Select Case itm.m_lang
            Case "Dutch"
                m_localizer.LocalizeFile(filePag, ClassLocalizeProject.LM_LANG.DUTCH)
                m_localizer.LocalizeBranch(m_kernel.ScnPath, "*.MNU", ClassLocalizeProject.LM_LANG.DUTCH)

            Case "English"
                m_localizer.LocalizeFile(filePag, ClassLocalizeProject.LM_LANG.ENGLISH)
                m_localizer.LocalizeBranch(m_kernel.ScnPath, "*.MNU", ClassLocalizeProject.LM_LANG.ENGLISH)

            Case "French"

                m_localizer.LocalizeFile(filePag, ClassLocalizeProject.LM_LANG.FRENCH)
                m_localizer.LocalizeBranch(m_kernel.ScnPath, "*.MNU", ClassLocalizeProject.LM_LANG.FRENCH)

            Case "German"

                m_localizer.LocalizeFile(filePag, ClassLocalizeProject.LM_LANG.GERMAN)
                m_localizer.LocalizeBranch(m_kernel.ScnPath, "*.MNU", ClassLocalizeProject.LM_LANG.GERMAN)

            Case "Spanish"

                m_localizer.LocalizeFile(filePag, ClassLocalizeProject.LM_LANG.SPANISH)
                m_localizer.LocalizeBranch(m_kernel.ScnPath, "*.MNU", ClassLocalizeProject.LM_LANG.SPANISH)
            Case "Vietnamese"
                m_localizer.LocalizeFile(filePag, ClassLocalizeProject.LM_LANG.VIETNAMESE)
                m_localizer.LocalizeBranch(m_kernel.ScnPath, "*.MNU", ClassLocalizeProject.LM_LANG.VIETNAMESE)

        End Select

        Dim reader As New StreamReader(filePag, System.Text.Encoding.UTF8)

        Dim result As String = ""
        Dim line As String
        Dim current As Object = ""
        If subPath <> "" Then
            current = "."
        End If



        ' The page file is read back and rewritten in full with CRLF line ends; only the mobile
        ' mode changes content.
        Do While Not reader.EndOfStream
            line = reader.ReadLine
            ' In the mobile mode, the second line after "PAGE {" has characters 20 to 25
            ' overwritten with "320.00"; that line must be at least 26 characters long.
            If line = "PAGE {" And (m_kernel.isjQueryMobileVersion) Then
                result = result + line + vbCrLf

                line = reader.ReadLine
                result = result + line + vbCrLf

                line = reader.ReadLine
                Dim t() As Char
                t = line.ToCharArray
                t(20) = "3"
                t(21) = "2"
                t(22) = "0"
                t(23) = "."
                t(24) = "0"
                t(25) = "0"
                line = New String(t)
                result = result + line + vbCrLf

            Else

                result = result + line + vbCrLf
            End If

        Loop
        reader.Close()

        Dim writer As New StreamWriter(filePag, False, System.Text.Encoding.UTF8)
        writer.Write(result)
        writer.Close()

        ' The returned path is what CreatePreview loads into the preview kernel.
        Return filePag

    End Function

    ''' <summary>
    ''' Forwards the click to the host through FinishClick.
    ''' </summary>
    Private Sub ButFinish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButFinish.Click
        RaiseEvent FinishClick(sender, e)
    End Sub

    ''' <summary>
    ''' Tells the host whenever Finish becomes enabled or disabled.
    ''' </summary>
    Private Sub ButFinish_EnabledChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButFinish.EnabledChanged
        RaiseEvent ButFinishEnabledChanged()
    End Sub


    ''' <summary>
    ''' Asks for a new folder name, strips backslashes so it stays one level deep, creates it under
    ''' ScnPath and selects it.
    ''' </summary>
    Private Sub butNewFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butNewFolder.Click
        Dim form As New FormNewPageFolder(m_kernel)

        form.ShowDialog()


        If form.DialogResult = Windows.Forms.DialogResult.OK Then
            ' Selecting the new entry raises cboFolders_SelectedIndexChanged, which proposes a
            ' page name for that folder.
            Dim foldername = form.TextBox1.Text.Replace("\", "")
            cboFolders.Items.Add(".\" + foldername)
            System.IO.Directory.CreateDirectory(m_kernel.ScnPath + foldername)
            cboFolders.SelectedIndex = cboFolders.Items.Count - 1
        End If
        form.Dispose()

    End Sub

    ''' <summary>
    ''' A new page selection proposes a matching name; events with no selection are ignored.
    ''' </summary>
    Private Sub ListViewPage_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListViewPage.SelectedIndexChanged
        If ListViewPage.SelectedItems.Count = 0 Then Exit Sub
        GeneratePageName()
    End Sub

    ''' <summary>
    ''' LangItem is one entry of the language combo: m_lang holds the fixed key used by Init and
    ''' CreatePage, while ToString shows the localized name from the control's resources.
    ''' </summary>
    Public Class LangItem

        Sub New(ByVal ctrl As UCCreatePageMC, ByVal lang As String)
            m_lang = lang
            m_ctrl = ctrl
        End Sub

        Public m_lang As String
        Private m_ctrl As UCCreatePageMC

        ''' <summary>
        ''' Returns Nothing for a key outside the six listed languages.
        ''' </summary>
        Public Overrides Function ToString() As String
            Select Case m_lang
                Case "Dutch"
                    Return m_ctrl.m_ResMan.GetString("RES_DUTCH")
                Case "English"
                    Return m_ctrl.m_ResMan.GetString("RES_ENGLISH")
                Case "French"
                    Return m_ctrl.m_ResMan.GetString("RES_FRENCH")
                Case "German"
                    Return m_ctrl.m_ResMan.GetString("RES_GERMAN")
                Case "Spanish"
                    Return m_ctrl.m_ResMan.GetString("RES_SPANISH")
                Case "Vietnamese"
                    Return m_ctrl.m_ResMan.GetString("RES_VIETNAMESE")
            End Select
        End Function

    End Class

    ''' <summary>
    ''' Double-clicking a style or page acts like Next.
    ''' </summary>
    Private Sub ListViewStyleV1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewStyleV1.DoubleClick, ListViewPage.DoubleClick
        ButNext_Click(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' Redraws the preview panel while its container scrolls.
    ''' </summary>
    Private Sub PanelBackPreview_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles PanelBackPreview.Scroll
        PanelPreview.Refresh()

    End Sub

End Class
