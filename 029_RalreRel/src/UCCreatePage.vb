' Runs a step-by-step wizard that creates a page, or the first page of a new project, from
' template libraries kept in the application's Lib folder. Init parses the .lml libraries into
' Categorie, LibStyle, LibPage and LibTheme objects and fills the style and theme list views.
' Changing tabs then walks the steps Style, Page, Theme and Color; entering the Color tab builds a
' throwaway page in a temp folder and loads it into a second kernel shown in PanelPreview. The
' host must call Init first, then SetForNewProject or SetForNewPage, and UCDispose at the end.
' CreatePage writes the real page: it copies the template, localizes the page, rewrites its theme
' references and copies theme images. The current choices are read back through GetCurrentStyle,
' GetCurrentPageIndex and GetCurrentTheme.
Imports System.IO
Imports System.Resources
Imports LMUtilCOM9

Public Class UCCreatePage

    ''' <summary>
    ''' Folder of the executable with a trailing backslash, set by Init. Every Lib path and every
    ''' FileToAbsolutePath call resolves against it, so no loader may run before Init has set it.
    ''' </summary>
    Dim m_apppath As String
    Dim lmutil As CLMUtil = New CLMUtil
    ''' <summary>
    ''' Every project style read from the .lml files, in load order. It is a 1-based Collection,
    ''' which is why the loops below use intI + 1. Item 1 is expected to come from default.lml.
    ''' </summary>
    Public catStyles As Categorie
    ''' <summary>
    ''' Stay Nothing when the kernel reports isjQueryMobileVersion, because both theme loaders exit
    ''' before creating them.
    ''' </summary>
    Public catThemesColorFix As Categorie
    Public catThemesAbstract As Categorie
    ''' <summary>
    ''' Set by SetForNewProject or SetForNewPage. CreatePage reads it to decide how to handle an
    ''' empty name, CreatePreview to decide whether to copy palettes, and the tab handler to set the
    ''' step text and keep Finish enabled.
    ''' </summary>
    Dim bNewProject As Boolean
    Dim m_kernel As LMHypKernelWrp9.CLMKernel
    ''' <summary>
    ''' Second kernel that renders the Color-step preview. It is created in CreatePreview and
    ''' released in DestroyPreview. Nothing means no preview exists, and SavePalette, CopyPalettes
    ''' and SavePaletteToPage check for that.
    ''' </summary>
    Dim m_kernelPreview As LMHypKernelWrp9.CLMKernel
    ''' <summary>
    ''' Temp folder of the current preview, with a trailing backslash. DestroyPreview deletes the
    ''' folder and resets this to "".
    ''' </summary>
    Dim m_pathpreview As String = ""
    ''' <summary>
    ''' Base name, the text before the first dot, of the library the kernel reports as LMLFilename.
    ''' Init uses it to preselect the matching style.
    ''' </summary>
    Dim m_fromlib As String
    ''' <summary>
    ''' True while FillListViewPage rebuilds ListViewPage. The owner-draw handler then skips
    ''' drawing, and GeneratePageName leaves a name that is already typed.
    ''' </summary>
    Dim m_DontDrawListView As Boolean = False
    Dim m_localizer As ClassLocalizeProject = New ClassLocalizeProject
    ''' <summary>
    ''' Public so that the nested LangItem can read localized language names through its m_ctrl
    ''' reference.
    ''' </summary>
    Public m_ResMan As System.Resources.ResourceManager = New System.Resources.ResourceManager("RalreRel.strings", Me.GetType().Assembly)
    Dim m_skipRegen As Boolean = False
    Dim paletteStyles As Collection

    ''' <summary>
    ''' Standard Win32 message numbers, used by SyreNix.WndProc.
    ''' </summary>
    Private Const WM_LBUTTONDOWN As Integer = 513
    Private Const WM_MOUSEACTIVATE As Integer = 33
    Private Const WM_SETFOCUS As Integer = 7
    Private Const WM_QUERYUISTATE As Integer = 297
    Private Const WM_GETDLGCODE As Integer = 135

    ''' <summary>
    ''' Panel that hosts the preview kernel's drawing surface and forwards keyboard focus to the
    ''' kernel; CreatePreview assigns m_kernel.
    ''' </summary>
    Public Class SyreNix
        Inherits Panel
        Public m_kernel As LMHypKernelWrp9.CLMKernel

        Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
            Select Case m.Msg
                Case WM_QUERYUISTATE
                    ' Answers the UI-state query itself with no flags and skips default
                    ' processing.
                    m.Result = New IntPtr(0)
                Case WM_MOUSEACTIVATE
                    ' Moves focus to the panel's grandparent before default activation. The panel
                    ' must therefore sit at least two levels deep.
                    Me.Parent.Parent.Focus()
                    MyBase.WndProc(m)
                Case (&H7) 'WM_SETFOCUS
                    ' Before a kernel is attached, the message only gets default handling.
                    If Not (m_kernel Is Nothing) Then
                        m_kernel.SetFocus()
                    End If
                    MyBase.WndProc(m)
                Case WM_GETDLGCODE
                    ' Returns the Win32 DLGC_WANTALLKEYS flag, so that navigation keys reach the
                    ' panel and its kernel instead of being consumed by dialog key handling.
                    m.Result = New IntPtr(4)
                Case Else
                    MyBase.WndProc(m)
            End Select
        End Sub
    End Class

    ''' <summary>
    ''' One project style. Filename is the style template, LibFilename is the .lml it was read from,
    ''' and ListPages holds its LibPage entries.
    ''' </summary>
    Public Class LibStyle
        Public Description As String
        Public Thumbnail As String
        Public Filename As String
        ''' <summary>
        ''' The file-name prefix of this path ("default", "wc6_st", "v5", "modele" or anything else)
        ''' decides which style list shows the style and whether themes apply.
        ''' </summary>
        Public LibFilename As String
        Public read_only As Boolean
        Public removable As Boolean
        ''' <summary>
        ''' 0-based index into ListPages, a 1-based Collection. ListViewPage_ItemSelectionChanged
        ''' updates it, so each style remembers its own page choice.
        ''' </summary>
        Public IndexPageSelect As Integer
        Public ListPages As Collection = New Collection
    End Class
    Public Class LibPage
        Public Description As String
        Public Thumbnail As String
        Public Filename As String
    End Class
    ''' <summary>
    ''' Path is the resolved folder that holds the theme's TH* image files. Theme is the short name
    ''' cut from the raw path line, which Init compares with the kernel's LWCTheme.
    ''' </summary>
    Public Class LibTheme
        Public Description As String
        Public Path As String
        Public Theme As String
        Public Thumbnail As String
    End Class
    ''' <summary>
    ''' Named group of library objects. ListObjects holds LibStyle or LibTheme items, depending on
    ''' the loader that created it.
    ''' </summary>
    Public Class Categorie
        Public name As String
        Public Filename As String
        Public ListObjects As Collection = New Collection
    End Class
    ''' <summary>
    ''' Combo-box entry that keeps a fixed English key in m_lang, which CreatePage switches on,
    ''' while the combo displays the localized name from ToString.
    ''' </summary>
    Public Class LangItem
        Public m_lang As String
        Private m_ctrl As UCCreatePage
        Public Sub New(ByVal ctrl As UCCreatePage, ByVal lang As String)
            m_lang = lang
            m_ctrl = ctrl
        End Sub

        ''' <summary>
        ''' The combo box calls this for display text. Only the six keys that Init adds are mapped
        ''' to resource strings.
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim Resource_lang As String
            Select Case m_lang
                Case "Dutch"
                    Resource_lang = m_ctrl.m_ResMan.GetString("RES_DUTCH")
                Case "English"
                    Resource_lang = m_ctrl.m_ResMan.GetString("RES_ENGLISH")
                Case "French"
                    Resource_lang = m_ctrl.m_ResMan.GetString("RES_FRENCH")
                Case "German"
                    Resource_lang = m_ctrl.m_ResMan.GetString("RES_GERMAN")
                Case "Spanish"
                    Resource_lang = m_ctrl.m_ResMan.GetString("RES_SPANISH")
                Case "Vietnamese"
                    Resource_lang = m_ctrl.m_ResMan.GetString("RES_VIETNAMESE")

            End Select
            Return Resource_lang
        End Function
    End Class

    ''' <summary>
    ''' Linear search of the color-fix list for an item whose tag's Theme equals the argument.
    ''' Returns -1 when there is no match, and Init then falls back to 0.
    ''' </summary>
    Public Function GetThemeColorFixIndex(ByVal theme As String) As Integer
        For intI As Integer = 0 To Me.ListViewThemeColorFix.Items.Count - 1
            Dim s As LibTheme = ListViewThemeColorFix.Items(intI).Tag
            If (theme = s.Theme) Then
                Return intI
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Same search over the abstract theme list. Every item tag must be a LibTheme.
    ''' </summary>
    Public Function GetThemeAbstractIndex(ByVal theme As String) As Integer
        For intI As Integer = 0 To Me.ListViewThemeAbstract.Items.Count - 1
            Dim s As LibTheme = ListViewThemeAbstract.Items(intI).Tag
            If (theme = s.Theme) Then
                Return intI
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Order matters. The kernel and m_apppath must be set before the loaders run, the loaders must
    ''' finish before the Fill methods use their categories, and the lists must be filled before
    ''' items are selected.
    ''' </summary>
    Public Sub Init(ByVal kern As LMHypKernelWrp9.CLMKernel)
        m_kernel = kern
        Dim oFileInfo As New IO.FileInfo(Application.ExecutablePath)
        m_apppath = oFileInfo.Directory.FullName + "\"

        cboLanguage.Items.Add(New LangItem(Me, "Dutch"))
        cboLanguage.Items.Add(New LangItem(Me, "English"))
        cboLanguage.Items.Add(New LangItem(Me, "French"))
        cboLanguage.Items.Add(New LangItem(Me, "German"))
        cboLanguage.Items.Add(New LangItem(Me, "Spanish"))
        cboLanguage.Items.Add(New LangItem(Me, "Vietnamese"))

        ' InStr is 1-based, so Mid(s, 1, pos - 1) keeps the text before the first dot. For
        ' example, "v5_blue.lml" gives pos 6 and "v5_blue".
        m_kernel.GetApplicationData("LMLFilename", m_fromlib)
        Dim pos As Object = InStr(m_fromlib, ".")
        If (pos > 0) Then
            m_fromlib = Mid(m_fromlib, 1, pos - 1)
            m_fromlib = m_fromlib.Trim
        End If
        LoadProjectFiles()
        LoadThemeFileColorFix()
        LoadThemeFileAbstract()
        FillListViewStyle()
        FillListViewTheme()
        ' Selects the V6 item whose library base name equals m_fromlib. If nothing matches,
        ' nothing is selected and GetCurrentStyle later picks item 0. An empty m_fromlib selects
        ' item 0 directly.
        If (m_fromlib <> "") Then
            Dim intI As Integer
            For intI = 0 To Me.ListViewStyleV6.Items.Count - 1
                Dim s As LibStyle = ListViewStyleV6.Items(intI).Tag
                Dim oFileInfo2 As New IO.FileInfo(s.LibFilename)
                pos = InStr(oFileInfo2.Name, ".")
                Dim str As String
                If (pos > 0) Then
                    str = Mid(oFileInfo2.Name, 1, pos - 1)
                    str = str.Trim
                End If
                If (m_fromlib = str) Then
                    ListViewStyleV6.Items(intI).Selected = True
                    Exit For
                End If
            Next
        Else
            ListViewStyleV6.Items(0).Selected = True
        End If

        ' Same base-name match in the V5 list. Each list is searched on its own, so only the list
        ' that holds the library gets a match.
        If (m_fromlib <> "") Then
            Dim intI As Integer
            For intI = 0 To Me.ListViewStyleV5.Items.Count - 1
                Dim s As LibStyle = ListViewStyleV5.Items(intI).Tag
                Dim oFileInfo2 As New IO.FileInfo(s.LibFilename)
                pos = InStr(oFileInfo2.Name, ".")
                Dim str As String
                If (pos > 0) Then
                    str = Mid(oFileInfo2.Name, 1, pos - 1)
                    str = str.Trim
                End If
                If (m_fromlib = str) Then
                    ListViewStyleV5.Items(intI).Selected = True
                    Exit For
                End If
            Next
        Else
            ListViewStyleV5.Items(0).Selected = True
        End If
        ' Same base-name match in the list of older styles.
        If (m_fromlib <> "") Then
            Dim intI As Integer
            For intI = 0 To Me.ListViewStyleVx.Items.Count - 1
                Dim s As LibStyle = ListViewStyleVx.Items(intI).Tag
                Dim oFileInfo2 As New IO.FileInfo(s.LibFilename)
                pos = InStr(oFileInfo2.Name, ".")
                Dim str As String
                If (pos > 0) Then
                    str = Mid(oFileInfo2.Name, 1, pos - 1)
                    str = str.Trim
                End If
                If (m_fromlib = str) Then
                    ListViewStyleVx.Items(intI).Selected = True
                    Exit For
                End If
            Next
        Else
            ListViewStyleVx.Items(0).Selected = True
        End If



        ' The three style lists share one area. The radio-button handlers then toggle which one is
        ' visible and enabled.
        ListViewStyleV6.Dock = DockStyle.Fill
        ListViewStyleV5.Dock = DockStyle.Fill
        ListViewStyleVx.Dock = DockStyle.Fill
        Dim Row As Object = 0
        Dim Col As Object = 0

        ' A theme name containing "Abstract" is looked up in the abstract list and sets that radio
        ' button. Any other name is looked up in the color-fix list. A missing name, or an empty
        ' one, falls back to index 0.
        Dim theme As String
        m_kernel.GetApplicationData("LWCTheme", theme)
        If (theme <> "") Then
            If InStr(theme, "Abstract") > 0 Then
                Col = GetThemeAbstractIndex(theme)
                If (Col < 0) Then
                    Col = 0
                End If
                Row = 0
                RadioThemeAbstract.Checked = True
            Else
                Row = GetThemeColorFixIndex(theme)
                If (Row < 0) Then
                    Row = 0
                End If
                Col = 0
            End If
        Else
            Row = 0
            Col = 0
        End If
        ' With isjQueryMobileVersion the theme lists have no items, so Items.Item(0) throws.
        ' Because the three lines share one Try, an exception on an earlier line also skips the
        ' selections after it.
        Try
            ListViewThemeColorFix.Items.Item(Row).Selected = True
            ListViewThemeAbstract.Items.Item(Col).Selected = True
            ListViewThemeEmpty.Items.Item(0).Selected = True
        Catch
        End Try
        ListViewThemeColorFix.Dock = DockStyle.Fill
        ListViewThemeAbstract.Dock = DockStyle.Fill
        ListViewThemeEmpty.Dock = DockStyle.Fill

        ' Maps the label text to the combo index. The order matches the Items.Add calls above. Any
        ' other text leaves no language selected.
        Dim lang As String = Me.LabelIndexLangage.Text
        If (lang = "Dutch") Then
            cboLanguage.SelectedIndex = 0
        ElseIf (lang = "English") Then
            cboLanguage.SelectedIndex = 1
        ElseIf (lang = "French") Then
            cboLanguage.SelectedIndex = 2
        ElseIf (lang = "German") Then
            cboLanguage.SelectedIndex = 3
        ElseIf (lang = "Spanish") Then
            cboLanguage.SelectedIndex = 4
        ElseIf (lang = "Vietnamese") Then
            cboLanguage.SelectedIndex = 5
        End If

        ' Puts the wizard in the step-1 state. Checking RadioStyleV5 runs its handler, which shows
        ' and enables only ListViewStyleV5.
        cboExtention.SelectedIndex = 0
        cboExtention.Text = ".html"
        ButPrevious.Enabled = False
        ButNext.Enabled = True
        ButFinish.Enabled = False
        LabelStep.Text = m_ResMan.GetString("RES_LABELSTEP1")
        LabelStep2.Text = m_ResMan.GetString("RES_LABELSTEP1b")
        RadioStyleV5.Checked = True
        Me.Update()
    End Sub

    ''' <summary>
    ''' Releases the preview kernel and deletes its temp folder. The host calls this when the
    ''' control is no longer needed.
    ''' </summary>
    Public Sub UCDispose()
        DestroyPreview()
    End Sub

    ''' <summary>
    ''' In new-project mode the folder combo stays empty, so CreatePage writes at the root of
    ''' ScnPath, and an empty name becomes "index".
    ''' </summary>
    Public Sub SetForNewProject()
        bNewProject = True
        TextPageName.Text = "index"
        TabControl.Visible = True
    End Sub

    ''' <summary>
    ''' New-page mode: it proposes a free page name and lists ".\" plus eligible subfolders of the
    ''' project folder.
    ''' </summary>
    Public Sub SetForNewPage()
        bNewProject = False
        GeneratePageName()

        cboFolders.Enabled = True
        butNewFolder.Enabled = True
        LabelSubFolder.Enabled = True

        cboFolders.Items.Add(".\")
        Dim oDirInfo As New DirectoryInfo(m_kernel.ScnPath)
        Dim odirs() As DirectoryInfo = oDirInfo.GetDirectories

        For intI As Integer = 0 To UBound(odirs)
            ' Keeps a top-level subfolder that holds at least one .pag file or holds no files at
            ' all.
            If ((odirs(intI).GetFiles("*.pag").Length >= 1) Or (odirs(intI).GetFiles("*.*").Length = 0)) Then
                cboFolders.Items.Add(".\" & odirs(intI).Name)
            End If
        Next

        ' Selecting index 0 raises cboFolders_SelectedIndexChanged, which generates the name again
        ' for the root folder.
        cboFolders.SelectedIndex = 0


        TabControl.Dock = DockStyle.None
        TabControl.Left = 2000
        TabControl.Visible = True
        ' Switching to TabPage raises TabControl_SelectedIndexChanged, which fills the page list
        ' for the current style.
        TabControl.SelectedTab = TabPage
        TabControl.Dock = DockStyle.Fill


    End Sub

    ''' <summary>
    ''' Reads one project library. The expected layout is: "Description {", a description line, a
    ''' line containing "Projects,Pages", and a flags line (Read_Write, Removable). It then skips to
    ''' "Projects {" and reads the style's description, thumbnail and template lines, then skips to
    ''' "Pages {" and reads page records. A failed header check returns without adding anything. If
    ''' the file cannot be opened, the exception propagates, because the reader is created outside
    ''' the Try.
    ''' </summary>
    Private Sub LoadProjectFile(ByVal libfilename As String)
        Dim sr As StreamReader = New StreamReader(libfilename, System.Text.Encoding.UTF8)
        Try
            Dim strline As String
            ' At end of file ReadLine returns Nothing, so Trim throws. The outer Catch absorbs
            ' that, which ends parsing quietly.
            strline = sr.ReadLine().Trim()
            If (strline <> "Description {") Then
                sr.Close()
                Exit Sub
            End If
            Dim description As String = sr.ReadLine().Trim()
            strline = sr.ReadLine().Trim
            If (InStr(strline, "Projects,Pages") <= 0) Then
                sr.Close()
                Exit Sub
            End If
            ' InStr returns a position, and If treats any non-zero position as True, so the flag
            ' words may appear anywhere on the line.
            Dim read_only As Object = True
            Dim removable As Object = False
            strline = sr.ReadLine().Trim
            If (InStr(strline, "Read_Write")) Then
                read_only = False
            End If
            If (InStr(strline, "Removable")) Then
                removable = True
            End If
            While (Not sr.EndOfStream)
                Dim strtmp As String = sr.ReadLine().Trim()
                If (strtmp = "Projects {") Then
                    Exit While
                End If
            End While
            If (sr.EndOfStream) Then
                sr.Close()
                Exit Sub
            End If
            ' Created on the first file that passes the header checks. Its Filename therefore
            ' records that first file only.
            If (catStyles Is Nothing) Then
                catStyles = New Categorie
                catStyles.name = "Web Creator Project"
                catStyles.Filename = libfilename
                catStyles.ListObjects = New Collection
            End If
            Dim libstyle As LibStyle = New LibStyle
            libstyle.LibFilename = libfilename
            libstyle.read_only = read_only
            libstyle.removable = removable
            strline = sr.ReadLine().Trim
            libstyle.Description = strline
            ' "NULL" in the file stands for an empty value. A thumbnail of "" is still passed to
            ' FileToAbsolutePath below.
            If (libstyle.Description = "NULL") Then
                libstyle.Description = ""
            End If
            strline = sr.ReadLine().Trim
            libstyle.Thumbnail = strline
            If (libstyle.Thumbnail = "NULL") Then
                libstyle.Thumbnail = ""
            End If

            libstyle.Thumbnail = lmutil.FileToAbsolutePath(m_apppath, libstyle.Thumbnail)
            Dim filename As String
            filename = sr.ReadLine().Trim
            libstyle.Filename = filename
            libstyle.Filename = lmutil.FileToAbsolutePath(m_apppath, libstyle.Filename)
            libstyle.IndexPageSelect = 0
            ' The style is added before its pages are read, so a file with a missing or truncated
            ' Pages section still adds the style, with fewer pages.
            catStyles.ListObjects.Add(libstyle)
            While ((Not sr.EndOfStream))
                strline = sr.ReadLine().Trim()
                If (strline = "Pages {") Then
                    Exit While
                End If
            End While
            If (sr.EndOfStream) Then
                sr.Close()
                Exit Sub
            End If
            ' Each page record has four lines: description, thumbnail, template file, and a
            ' separator. A "}" in the description or thumbnail position, or as the separator, ends
            ' the list. The template line is not checked for "}".
            While (Not (sr.EndOfStream))
                Dim model As LibPage = New LibPage
                strline = sr.ReadLine().Trim
                If (strline = "}") Then
                    Exit While
                End If
                model.Description = strline
                If (model.Description = "NULL") Then
                    model.Description = ""
                End If
                strline = sr.ReadLine().Trim
                If (strline = "}") Then
                    Exit While
                End If
                model.Thumbnail = strline
                If (model.Thumbnail = "NULL") Then
                    model.Thumbnail = ""
                End If
                model.Thumbnail = lmutil.FileToAbsolutePath(m_apppath, model.Thumbnail)
                filename = sr.ReadLine().Trim
                model.Filename = filename
                model.Filename = lmutil.FileToAbsolutePath(m_apppath, model.Filename)
                libstyle.ListPages.Add(model)
                ' The separator read may hit end of file (ReadLine gives Nothing); the local Catch
                ' turns that into the end of the list.
                Try
                    strline = sr.ReadLine().Trim
                    If (strline = "}") Then
                        Exit While
                    End If
                Catch ex As Exception
                    Exit While
                End Try

            End While
        Catch ex As Exception
        End Try
        sr.Close()
    End Sub

    ''' <summary>
    ''' default.lml is loaded first so that its style becomes item 1 of catStyles. FillListViewStyle
    ''' and FillListViewTheme read item 1 directly.
    ''' </summary>
    Private Sub LoadProjectFiles()
        catStyles = Nothing
        LoadProjectFile(m_apppath & "Lib\default.lml")
        Try
            Dim files() As String = IO.Directory.GetFiles(m_apppath & "Lib\", "*.lml")
            For Each filename As String In files
                ' Skips every name ending in "default.lml", compared in lower case, so the default
                ' library is not added twice.
                If (filename.ToLower.EndsWith("default.lml") = False) Then
                    LoadProjectFile(filename)
                End If
            Next
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Parses Themes.lml the same way as LoadProjectFile. The header must contain "Themes", records
    ''' follow "Themes {", and each record is description, thumbnail, path line and separator. It
    ''' does nothing in the isjQueryMobileVersion variant.
    ''' </summary>
    Private Sub LoadThemeFileColorFix()
        If (m_kernel.isjQueryMobileVersion = True) Then
            Exit Sub
        End If
        Dim libfilename As String = m_apppath & "Lib\Themes.lml"
        Dim sr As New StreamReader(libfilename, System.Text.Encoding.UTF8)
        Try
            Dim strline As String
            strline = sr.ReadLine().Trim()
            If (strline <> "Description {") Then
                sr.Close()
                Exit Sub
            End If
            Dim description As String = sr.ReadLine().Trim()
            strline = sr.ReadLine().Trim
            If (InStr(strline, "Themes") <= 0) Then
                sr.Close()
                Exit Sub
            End If
            Dim read_only As Object = True
            strline = sr.ReadLine().Trim
            If (InStr(strline, "Read_Write")) Then
                read_only = False
            End If
            While (Not sr.EndOfStream)
                Dim strtmp As String = sr.ReadLine().Trim()
                If (strtmp = "Themes {") Then
                    Exit While
                End If
            End While
            If (sr.EndOfStream) Then
                sr.Close()
                Exit Sub
            End If
            If (catThemesColorFix Is Nothing) Then
                catThemesColorFix = New Categorie
                catThemesColorFix.name = "Web Creator Theme"
                catThemesColorFix.Filename = libfilename
                catThemesColorFix.ListObjects = New Collection
            End If
            While (Not sr.EndOfStream)
                Dim [lib] As LibTheme = New LibTheme()
                strline = sr.ReadLine().Trim
                If (strline = "}") Then
                    Exit While
                End If
                [lib].Description = strline
                If ([lib].Description = "NULL") Then
                    [lib].Description = ""
                End If
                strline = sr.ReadLine().Trim
                If (strline = "}") Then
                    Exit While
                End If
                [lib].Thumbnail = strline
                If ([lib].Thumbnail = "NULL") Then
                    [lib].Thumbnail = ""
                End If
                [lib].Thumbnail = lmutil.FileToAbsolutePath(m_apppath, [lib].Thumbnail)
                strline = sr.ReadLine().Trim
                If (strline = "}") Then
                    Exit While
                End If
                ' Drops the first six characters and the last one of the raw path line. For
                ' ".\Lib\Blue\" (11 characters), Mid(s, 7, 4) gives "Blue".
                [lib].Theme = Mid(strline, 7, strline.Length - 7)
                [lib].Path = strline
                [lib].Path = lmutil.FileToAbsolutePath(m_apppath, [lib].Path)
                catThemesColorFix.ListObjects.Add([lib])
                Try
                    strline = sr.ReadLine().Trim
                    If (strline = "}") Then
                        Exit While
                    End If
                Catch ex As Exception
                    Exit While
                End Try

            End While
        Catch ex As Exception
        End Try
        sr.Close()
    End Sub

    ''' <summary>
    ''' Same parsing as LoadThemeFileColorFix, applied to ThemesAbstract.lml, and it fills
    ''' catThemesAbstract.
    ''' </summary>
    Private Sub LoadThemeFileAbstract()
        If (m_kernel.isjQueryMobileVersion = True) Then
            Exit Sub
        End If
        Dim libfilename As String = m_apppath & "Lib\ThemesAbstract.lml"
        Dim sr As New StreamReader(libfilename, System.Text.Encoding.UTF8)
        Try
            Dim strline As String
            strline = sr.ReadLine().Trim()
            If (strline <> "Description {") Then
                sr.Close()
                Exit Sub
            End If
            Dim description As String = sr.ReadLine().Trim()
            strline = sr.ReadLine().Trim
            If (InStr(strline, "Themes") <= 0) Then
                sr.Close()
                Exit Sub
            End If
            Dim read_only As Object = True
            strline = sr.ReadLine().Trim
            If (InStr(strline, "Read_Write")) Then
                read_only = False
            End If
            While (Not sr.EndOfStream)
                Dim strtmp As String = sr.ReadLine().Trim()
                If (strtmp = "Themes {") Then
                    Exit While
                End If
            End While
            If (sr.EndOfStream) Then
                sr.Close()
                Exit Sub
            End If
            If (catThemesAbstract Is Nothing) Then
                catThemesAbstract = New Categorie
                catThemesAbstract.name = "Web Creator Theme"
                catThemesAbstract.Filename = libfilename
                catThemesAbstract.ListObjects = New Collection
            End If
            While (Not sr.EndOfStream)
                Dim [lib] As LibTheme = New LibTheme()
                strline = sr.ReadLine().Trim
                If (strline = "}") Then
                    Exit While
                End If
                [lib].Description = strline
                If ([lib].Description = "NULL") Then
                    [lib].Description = ""
                End If
                strline = sr.ReadLine().Trim
                If (strline = "}") Then
                    Exit While
                End If
                [lib].Thumbnail = strline
                If ([lib].Thumbnail = "NULL") Then
                    [lib].Thumbnail = ""
                End If
                [lib].Thumbnail = lmutil.FileToAbsolutePath(m_apppath, [lib].Thumbnail)
                strline = sr.ReadLine().Trim
                If (strline = "}") Then
                    Exit While
                End If
                ' Same cut as the color-fix loader: characters 7 up to the one before the last.
                [lib].Theme = Mid(strline, 7, strline.Length - 7)
                [lib].Path = strline
                [lib].Path = lmutil.FileToAbsolutePath(m_apppath, [lib].Path)
                catThemesAbstract.ListObjects.Add([lib])
                Try
                    strline = sr.ReadLine().Trim
                    If (strline = "}") Then
                        Exit While
                    End If
                Catch ex As Exception
                    Exit While
                End Try

            End While
        Catch ex As Exception
        End Try
        sr.Close()
    End Sub

    ''' <summary>
    ''' Builds three style lists, each with its own ImageList keyed by LibStyle.Filename. Each list
    ''' starts with the "default" style. V6 then shows wc6_st styles, V5 shows v5 styles, and the
    ''' third list shows "modele" styles labeled "V4 :" followed by all others labeled "V3 :".
    ''' </summary>
    Public Sub FillListViewStyle()
        Dim h As Integer = 255
        Dim w As Integer = 255
        h = 250
        w = 250
        Dim ImageList As New ImageList
        ' Size takes width first, so V6 thumbnails are 250 wide and 256 tall.
        ImageList.ImageSize = New System.Drawing.Size(h, w + 6)
        ImageList.ColorDepth = ColorDepth.Depth24Bit

        ' Assumes catStyles exists with the default style at item 1. If no library loaded,
        ' catStyles is Nothing and this throws.
        Dim [lib] As LibStyle = CType(catStyles.ListObjects(1), LibStyle)
        GC.WaitForPendingFinalizers()
        Using bmp As Image = Image.FromFile([lib].Thumbnail)
            ' Copying into a new Bitmap lets Using dispose the loaded image, which releases its
            ' file. The Filename key is what IndexOfKey looks up when the items are built.
            ImageList.Images.Add([lib].Filename, New Bitmap(bmp))
        End Using
        ' Runs intI from 1 so that intI + 1 visits items 2..Count, skipping item 1, which was
        ' added above.
        For intI As Integer = 1 To catStyles.ListObjects.Count - 1
            [lib] = CType(catStyles.ListObjects(intI + 1), LibStyle)
            Dim fileInfo As New FileInfo([lib].LibFilename)
            If (fileInfo.Name.ToLower.StartsWith("wc6_st") = False) Then
                Continue For
            End If
            GC.WaitForPendingFinalizers()
            Using bmp As Image = Image.FromFile([lib].Thumbnail)
                ImageList.Images.Add([lib].Filename, New Bitmap(bmp))
            End Using

        Next
        Me.ListViewStyleV6.BeginUpdate()
        Me.ListViewStyleV6.View = View.LargeIcon
        Me.ListViewStyleV6.Items.Clear()
        Me.ListViewStyleV6.LargeImageList = ImageList
        ' Adds only the first style whose library starts with "default", then stops. That puts it
        ' at the top of the list.
        For intI As Integer = 0 To catStyles.ListObjects.Count - 1
            [lib] = CType(catStyles.ListObjects(intI + 1), LibStyle)
            Dim fileInfo As New FileInfo([lib].LibFilename)
            If (fileInfo.Name.ToLower.StartsWith("default") = False) Then
                Continue For
            End If
            ' The constructor text is overwritten at once. The Tag carries the LibStyle that
            ' GetCurrentStyle returns.
            Dim itm As ListViewItem = New ListViewItem(Convert.ToString(intI))
            itm.Tag = [lib]
            itm.Text = [lib].Description
            ' IndexOfKey returns -1 if no image was stored under this Filename.
            itm.ImageIndex = ImageList.Images.IndexOfKey([lib].Filename)
            Me.ListViewStyleV6.Items.Add(itm)
            Exit For
        Next
        For intI As Integer = 0 To catStyles.ListObjects.Count - 1
            [lib] = CType(catStyles.ListObjects(intI + 1), LibStyle)
            Dim fileInfo As New FileInfo([lib].LibFilename)
            If (fileInfo.Name.ToLower.StartsWith("wc6_st") = False) Then
                Continue For
            End If
            Dim itm As ListViewItem = New ListViewItem(Convert.ToString(intI))
            itm.Tag = [lib]
            itm.Text = [lib].Description
            itm.ImageIndex = ImageList.Images.IndexOfKey([lib].Filename)
            Me.ListViewStyleV6.Items.Add(itm)
        Next

        Me.ListViewStyleV6.EndUpdate()

        h = 225
        w = 225
        Dim ImageList2 As New ImageList
        ' V5 thumbnails are 225 wide and 231 tall.
        ImageList2.ImageSize = New System.Drawing.Size(h, w + 6)
        ImageList2.ColorDepth = ColorDepth.Depth24Bit

        [lib] = CType(catStyles.ListObjects(1), LibStyle)
        GC.WaitForPendingFinalizers()
        Using bmp As Image = Image.FromFile([lib].Thumbnail)
            ImageList2.Images.Add([lib].Filename, New Bitmap(bmp))
        End Using
        For intI As Integer = 1 To catStyles.ListObjects.Count - 1
            [lib] = CType(catStyles.ListObjects(intI + 1), LibStyle)
            Dim fileInfo As New FileInfo([lib].LibFilename)
            If (fileInfo.Name.ToLower.StartsWith("v5") = False) Then
                Continue For
            End If
            GC.WaitForPendingFinalizers()
            Using bmp As Image = Image.FromFile([lib].Thumbnail)
                ImageList2.Images.Add([lib].Filename, New Bitmap(bmp))
            End Using

        Next

        Me.ListViewStyleV5.BeginUpdate()
        Me.ListViewStyleV5.View = View.LargeIcon
        Me.ListViewStyleV5.Items.Clear()
        Me.ListViewStyleV5.LargeImageList = ImageList2
        For intI As Integer = 0 To catStyles.ListObjects.Count - 1
            [lib] = CType(catStyles.ListObjects(intI + 1), LibStyle)
            Dim fileInfo As New FileInfo([lib].LibFilename)
            If (fileInfo.Name.ToLower.StartsWith("default") = False) Then
                Continue For
            End If
            Dim itm As ListViewItem = New ListViewItem(Convert.ToString(intI))
            itm.Tag = [lib]
            itm.Text = [lib].Description
            itm.ImageIndex = ImageList2.Images.IndexOfKey([lib].Filename)
            Me.ListViewStyleV5.Items.Add(itm)
            Exit For
        Next
        For intI As Integer = 0 To catStyles.ListObjects.Count - 1
            [lib] = CType(catStyles.ListObjects(intI + 1), LibStyle)
            Dim fileInfo As New FileInfo([lib].LibFilename)
            If (fileInfo.Name.ToLower.StartsWith("v5") = False) Then
                Continue For
            End If
            Dim itm As ListViewItem = New ListViewItem(Convert.ToString(intI))
            itm.Tag = [lib]
            ' V5 captions add " + " and the Theme tab's caption, for example "Blue + Theme".
            itm.Text = [lib].Description + " + " & TabTheme.Text
            itm.ImageIndex = ImageList2.Images.IndexOfKey([lib].Filename)
            Me.ListViewStyleV5.Items.Add(itm)
        Next

        Me.ListViewStyleV5.EndUpdate()

        h = 100
        w = 100
        Dim ImageList3 As New ImageList
        ' The third list uses small 100 by 130 images.
        ImageList3.ImageSize = New System.Drawing.Size(h, w + 30)
        ImageList3.ColorDepth = ColorDepth.Depth24Bit

        ' Loads images for every style except wc6_st and v5 ones. That set includes the default
        ' style, which the third list also shows first.
        For intI As Integer = 0 To catStyles.ListObjects.Count - 1
            [lib] = CType(catStyles.ListObjects(intI + 1), LibStyle)
            Dim fileInfo As New FileInfo([lib].LibFilename)
            If ((fileInfo.Name.ToLower.StartsWith("wc6_st")) Or (fileInfo.Name.ToLower.StartsWith("v5"))) Then
                Continue For
            End If
            GC.WaitForPendingFinalizers()
            Using bmp As Image = Image.FromFile([lib].Thumbnail)
                ImageList3.Images.Add([lib].Filename, New Bitmap(bmp))
            End Using
        Next
        Me.ListViewStyleVx.BeginUpdate()
        Me.ListViewStyleVx.View = View.LargeIcon
        Me.ListViewStyleVx.Items.Clear()
        Me.ListViewStyleVx.LargeImageList = ImageList3
        For intI As Integer = 0 To catStyles.ListObjects.Count - 1
            [lib] = CType(catStyles.ListObjects(intI + 1), LibStyle)
            Dim fileInfo As New FileInfo([lib].LibFilename)
            If (fileInfo.Name.ToLower.StartsWith("default") = False) Then
                Continue For
            End If
            Dim itm As ListViewItem = New ListViewItem(Convert.ToString(intI))
            itm.Tag = [lib]
            itm.Text = [lib].Description
            itm.ImageIndex = ImageList3.Images.IndexOfKey([lib].Filename)
            Me.ListViewStyleVx.Items.Add(itm)
            Exit For
        Next

        For intI As Integer = 0 To catStyles.ListObjects.Count - 1
            [lib] = CType(catStyles.ListObjects(intI + 1), LibStyle)
            Dim fileInfo As New FileInfo([lib].LibFilename)
            If (fileInfo.Name.ToLower.StartsWith("modele") = False) Then
                Continue For
            End If
            Dim itm As ListViewItem = New ListViewItem(Convert.ToString(intI))
            itm.Tag = [lib]
            itm.Text = "V4 : " & [lib].Description
            itm.ImageIndex = ImageList3.Images.IndexOfKey([lib].Filename)
            Me.ListViewStyleVx.Items.Add(itm)
        Next

        For intI As Integer = 0 To catStyles.ListObjects.Count - 1
            [lib] = CType(catStyles.ListObjects(intI + 1), LibStyle)
            Dim fileInfo As New FileInfo([lib].LibFilename)
            ' Everything not claimed by another prefix falls into the "V3 :" group.
            If (fileInfo.Name.ToLower.StartsWith("default") Or fileInfo.Name.ToLower.StartsWith("wc6_st") Or fileInfo.Name.ToLower.StartsWith("v5") Or fileInfo.Name.ToLower.StartsWith("modele")) Then
                Continue For
            End If
            Dim itm As ListViewItem = New ListViewItem(Convert.ToString(intI))
            itm.Tag = [lib]
            itm.Text = "V3 : " & [lib].Description
            itm.ImageIndex = ImageList3.Images.IndexOfKey([lib].Filename)
            Me.ListViewStyleVx.Items.Add(itm)
        Next

        Me.ListViewStyleVx.EndUpdate()

    End Sub


    ''' <summary>
    ''' Shows the pages of the current style. Images are 250 by 256 when V6 is checked, otherwise
    ''' 100 by 106, and images are added in page order so ImageIndex can equal the loop index.
    ''' </summary>
    Public Sub FillListViewPage()

        Dim style As LibStyle = GetCurrentStyle()
        Dim models As Collection = style.ListPages

        Dim ImageList As New ImageList
        If (RadioStyleV6.Checked) Then
            ImageList.ImageSize = New System.Drawing.Size(250, 256)
        Else
            ImageList.ImageSize = New System.Drawing.Size(100, 106)
        End If

        ImageList.ColorDepth = ColorDepth.Depth24Bit
        For intI As Integer = 0 To models.Count - 1
            Dim [lib] As LibPage = CType(models.Item(intI + 1), LibPage)
            If (System.IO.File.Exists([lib].Thumbnail) = True) Then
                GC.WaitForPendingFinalizers()
                Using bmp As Image = Image.FromFile([lib].Thumbnail)
                    ImageList.Images.Add([lib].Filename, New Bitmap(bmp))
                End Using
            Else
                ' A missing thumbnail is swapped for notfound.bmp only when its path contains
                ' "~tn_Empty.gif". Any other missing path is left unchanged and Image.FromFile
                ' throws.
                Dim fileemptygif As String = [lib].Thumbnail.Replace("~tn_Empty.gif", "notfound.bmp")
                GC.WaitForPendingFinalizers()
                Using bmp As Image = Image.FromFile(fileemptygif)
                    ImageList.Images.Add([lib].Filename, New Bitmap(bmp))
                End Using
            End If
        Next
        Me.ListViewPage.BeginUpdate()
        ' Selecting an item below raises SelectedIndexChanged. With this flag set,
        ' GeneratePageName keeps a name the user already typed, and item drawing is suppressed
        ' until EndUpdate.
        m_DontDrawListView = True
        Me.ListViewPage.View = View.LargeIcon
        Me.ListViewPage.Items.Clear()
        Me.ListViewPage.LargeImageList = ImageList
        For intI As Integer = 0 To models.Count - 1
            Dim itm As ListViewItem = New ListViewItem(Convert.ToString(intI))
            Dim [lib] As LibPage = CType(models.Item(intI + 1), LibPage)
            itm.Text = [lib].Description
            itm.ImageIndex = intI
            ' Restores the page last chosen for this style, so going back to this tab keeps the
            ' earlier choice.
            If (intI = style.IndexPageSelect) Then
                itm.Selected = True
            End If
            Me.ListViewPage.Items.Add(itm)
        Next
        Me.ListViewPage.EndUpdate()
        m_DontDrawListView = False
    End Sub

    ''' <summary>
    ''' Outside the isjQueryMobileVersion variant, fills both theme lists with 100 by 100 thumbnails
    ''' keyed by thumbnail path, with an empty caption and a LibTheme tag. In every variant it then
    ''' builds the single-item ListViewThemeEmpty.
    ''' </summary>
    Public Sub FillListViewTheme()
        If (m_kernel.isjQueryMobileVersion = False) Then
            Dim ImageListColorFix As New ImageList
            ImageListColorFix.ImageSize = New System.Drawing.Size(100, 100)
            ImageListColorFix.ColorDepth = ColorDepth.Depth24Bit
            For intI As Integer = 0 To catThemesColorFix.ListObjects.Count - 1
                Dim [lib] As LibTheme = CType(catThemesColorFix.ListObjects.Item(intI + 1), LibTheme)
                GC.WaitForPendingFinalizers()
                Using bmp As Image = Image.FromFile([lib].Thumbnail)
                    ImageListColorFix.Images.Add([lib].Thumbnail, New Bitmap(bmp))
                End Using
            Next
            Me.ListViewThemeColorFix.BeginUpdate()
            Me.ListViewThemeColorFix.View = View.LargeIcon
            Me.ListViewThemeColorFix.Items.Clear()
            Me.ListViewThemeColorFix.LargeImageList = ImageListColorFix
            For intI As Integer = 0 To catThemesColorFix.ListObjects.Count - 1
                Dim itm As ListViewItem = New ListViewItem(Convert.ToString(intI))
                Dim [lib] As LibTheme = CType(catThemesColorFix.ListObjects.Item(intI + 1), LibTheme)
                itm.Text = ""
                itm.Tag = [lib]
                itm.ImageIndex = intI
                Me.ListViewThemeColorFix.Items.Add(itm)
            Next
            Me.ListViewThemeColorFix.EndUpdate()

            Dim ImageListAbstract As New ImageList
            ImageListAbstract.ImageSize = New System.Drawing.Size(100, 100)
            ImageListAbstract.ColorDepth = ColorDepth.Depth24Bit
            For intI As Integer = 0 To catThemesAbstract.ListObjects.Count - 1
                Dim [lib] As LibTheme = CType(catThemesAbstract.ListObjects.Item(intI + 1), LibTheme)
                GC.WaitForPendingFinalizers()
                Using bmp As Image = Image.FromFile([lib].Thumbnail)
                    ImageListAbstract.Images.Add([lib].Thumbnail, New Bitmap(bmp))
                End Using
            Next
            Me.ListViewThemeAbstract.BeginUpdate()
            Me.ListViewThemeAbstract.View = View.LargeIcon
            Me.ListViewThemeAbstract.Items.Clear()
            Me.ListViewThemeAbstract.LargeImageList = ImageListAbstract
            For intI As Integer = 0 To catThemesAbstract.ListObjects.Count - 1
                Dim itm As ListViewItem = New ListViewItem(Convert.ToString(intI))
                Dim [lib] As LibTheme = CType(catThemesAbstract.ListObjects.Item(intI + 1), LibTheme)
                itm.Text = ""
                itm.Tag = [lib]
                itm.ImageIndex = intI
                Me.ListViewThemeAbstract.Items.Add(itm)
            Next
            Me.ListViewThemeAbstract.EndUpdate()
        End If

        ' The placeholder image is the thumbnail of the first page of catStyles item 1. That style
        ' must exist and have at least one page.
        Dim style As LibStyle = CType(catStyles.ListObjects.Item(1), LibStyle)
        Dim models As Collection = style.ListPages
        Dim ImageListEmpty As New ImageList
        ImageListEmpty.ImageSize = New System.Drawing.Size(100, 100)
        ImageListEmpty.ColorDepth = ColorDepth.Depth24Bit
        Dim model As LibPage = CType(models.Item(1), LibPage)
        If (System.IO.File.Exists(model.Thumbnail) = True) Then
            GC.WaitForPendingFinalizers()
            Using bmp As Image = Image.FromFile(model.Thumbnail)
                ImageListEmpty.Images.Add(model.Filename, New Bitmap(bmp))
            End Using
        Else
            ' Same fallback as in FillListViewPage: only a "~tn_Empty.gif" path becomes
            ' notfound.bmp.
            Dim fileemptygif As String = model.Thumbnail.Replace("~tn_Empty.gif", "notfound.bmp")
            GC.WaitForPendingFinalizers()
            Using bmp As Image = Image.FromFile(fileemptygif)
                ImageListEmpty.Images.Add(model.Filename, New Bitmap(bmp))
            End Using
        End If

        Me.ListViewThemeEmpty.View = View.LargeIcon
        Me.ListViewThemeEmpty.Items.Clear()
        Me.ListViewThemeEmpty.LargeImageList = ImageListEmpty
        Dim item As ListViewItem = New ListViewItem(Convert.ToString(0))
        item.Text = ""
        item.ImageIndex = 0
        Me.ListViewThemeEmpty.Items.Add(item)
    End Sub

    ''' <summary>
    ''' Proposes a page name that is not yet used in the chosen folder. It starts from "page", or
    ''' from the selected page's caption cut before "(". For "Contact (form)", IndexOf gives 8 and
    ''' Substring(0, 7) gives "Contact", dropping the space as well.
    ''' </summary>
    Private Function GetGenaratedPageName() As String
        Dim pagename As String = "page"
        If (Me.ListViewPage.SelectedItems.Count = 1) Then
            Dim currentitem As ListViewItem = Me.ListViewPage.SelectedItems(0)
            pagename = currentitem.Text
            Dim ch As Object = pagename.IndexOf("(")
            If (ch > 0) Then
                pagename = pagename.Substring(0, ch - 1)
            End If
        End If
        ' Mid(..., 3) strips the leading ".\" of the folder entry, so the root entry ".\" adds "".
        Dim filename As String = m_kernel.ScnPath + Mid(Me.cboFolders.Text, 3) + "\" + pagename + ".pag"
        If (File.Exists(filename) = True) Then
            ' Tries suffixes 2, 3, and so on. If page.pag and page2.pag exist, the result is
            ' "page3".
            Dim n As Object = 2
            Do
                filename = m_kernel.ScnPath + Mid(Me.cboFolders.Text, 3) + "\" + pagename + CStr(n) + ".pag"
                If (File.Exists(filename) = True) Then
                    n += 1
                Else
                    pagename = pagename + CStr(n)
                    Exit Do
                End If
            Loop
        End If
        Return pagename
    End Function

    ''' <summary>
    ''' Skips only when a name is present and the page list is being rebuilt. Otherwise it
    ''' overwrites both boxes, using the FTP-validated name for the file and the raw name for the
    ''' title.
    ''' </summary>
    Private Sub GeneratePageName()
        If (TextPageName.Text <> "") And (m_DontDrawListView = True) Then
            Exit Sub
        End If
        Dim pagename As String = GetGenaratedPageName()
        TextPageName.Text = lmutil.ValidateNameForFTP("", pagename)
        TextTitle.Text = pagename
    End Sub

    Private Sub cboFolders_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFolders.SelectedIndexChanged
        GeneratePageName()
    End Sub

    ''' <summary>
    ''' Moves one tab forward and stays put on the last tab. The tab change itself runs
    ''' TabControl_SelectedIndexChanged, which does the step's work.
    ''' </summary>
    Private Sub ButNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButNext.Click
        Select Case TabControl.SelectedIndex
            Case 0
                TabControl.SelectedIndex = 1
            Case 1
                TabControl.SelectedIndex = 2
            Case 2
                TabControl.SelectedIndex = 3
            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' Mirror of ButNext_Click: moves one tab back and stays put on the first tab.
    ''' </summary>
    Private Sub ButPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButPrevious.Click
        Select Case TabControl.SelectedIndex
            Case 3
                TabControl.SelectedIndex = 2
            Case 2
                TabControl.SelectedIndex = 1
            Case 1
                TabControl.SelectedIndex = 0
            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' Shows a progress form and drops the previous preview. It creates a fresh temp folder and
    ''' runs CreatePage into it by swapping the kernel's ScnPath. It then starts a preview kernel on
    ''' PanelPreview, applies the style's TagH lines, loads the page and sizes the panel to it.
    ''' </summary>
    Private Sub CreatePreview()
        Cursor = Cursors.WaitCursor
        Update()
        Dim form As FormGeneratePage = New FormGeneratePage()
        form.Show()
        form.Update()
        DestroyPreview()
        Dim pathTemp As Object = System.IO.Path.GetTempPath & "DALSATIX Web Creator\"
        System.IO.Directory.CreateDirectory(pathTemp)
        Dim intI As Integer
        ' Takes the first tmpN folder, for N from 1 to 1000, that does not exist yet. If all
        ' exist, m_pathpreview is left at the last candidate, tmp1000.
        For intI = 1 To 1000
            Try
                m_pathpreview = pathTemp + "tmp" + CStr(intI) + "\"
                If (System.IO.Directory.Exists(m_pathpreview) = False) Then
                    System.IO.Directory.CreateDirectory(m_pathpreview)
                    Exit For
                End If

            Catch ex As Exception

            End Try

        Next
        Dim savepath As String = m_kernel.ScnPath
        ' CreatePage writes under m_kernel.ScnPath, so the real project path is swapped out and
        ' restored in Finally, even if CreatePage throws.
        m_kernel.ScnPath = m_pathpreview
        Dim m_filepreview As String
        Try
            m_filepreview = CreatePage()
        Finally
            m_kernel.ScnPath = savepath
        End Try
        ' When a page is added to an existing project, the project's .LMPAL palettes are copied
        ' into the preview folder so the preview sees the same palettes.
        If (bNewProject = False) Then
            CopyPalettes(m_kernel.ScnPath, m_pathpreview)
        End If
        m_kernelPreview = New LMHypKernelWrp9.CLMKernelClass
        m_kernelPreview.Initialise(PanelPreview.Handle, "", "", "", Application.ExecutablePath, "", "", "", "", 0, m_kernel.isjQueryMobileVersion)
        ' Lets SyreNix forward focus to the preview kernel.
        PanelPreview.m_kernel = m_kernelPreview
        Dim style As LibStyle = GetCurrentStyle()
        Dim sr As StreamReader = New StreamReader(style.Filename, System.Text.Encoding.UTF8)
        ' Reads the style template for the first "TagH {" block. Its next six lines are passed to
        ' SetGlobalHn with positions 1 to 6, and lines reading "NULL" are skipped.
        While (sr.EndOfStream = False)
            Dim strline As String
            strline = sr.ReadLine().TrimEnd()
            If (strline = "TagH {") Then
                Dim tagh1 As String
                Dim tagh2 As String
                Dim tagh3 As String
                Dim tagh4 As String
                Dim tagh5 As String
                Dim tagh6 As String
                tagh1 = sr.ReadLine().TrimEnd()
                tagh2 = sr.ReadLine().TrimEnd()
                tagh3 = sr.ReadLine().TrimEnd()
                tagh4 = sr.ReadLine().TrimEnd()
                tagh5 = sr.ReadLine().TrimEnd()
                tagh6 = sr.ReadLine().TrimEnd()
                If (tagh1 <> "NULL") Then
                    m_kernelPreview.SetGlobalHn(1, tagh1)
                End If
                If (tagh2 <> "NULL") Then
                    m_kernelPreview.SetGlobalHn(2, tagh2)
                End If
                If (tagh3 <> "NULL") Then
                    m_kernelPreview.SetGlobalHn(3, tagh3)
                End If
                If (tagh4 <> "NULL") Then
                    m_kernelPreview.SetGlobalHn(4, tagh4)
                End If
                If (tagh5 <> "NULL") Then
                    m_kernelPreview.SetGlobalHn(5, tagh5)
                End If
                If (tagh6 <> "NULL") Then
                    m_kernelPreview.SetGlobalHn(6, tagh6)
                End If
                Exit While
            End If
        End While
        sr.Close()

        m_kernelPreview.ScnPath = m_pathpreview
        m_kernelPreview.SetSilent(True)
        m_kernelPreview.LoadFile(m_filepreview)
        Dim W As Integer
        Dim H As Integer
        m_kernelPreview.GetWH(W, H)
        ' The panel is made 4 pixels larger than the page extent that the kernel reports.
        PanelPreview.Width = W + 4
        PanelPreview.Height = H + 4
        m_kernelPreview.SetExtent(0, 0, W, H)

        PanelPreview.Refresh()
        ' Binds the palette control to the preview kernel. DestroyPreview unbinds it with Clean
        ' before disposing the kernel.
        UcPalette1.Init(m_kernelPreview)
        form.Hide()
        form.Dispose()
        Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Steps run in order: unbind the palette control, stop events, clear the selection, dispose
    ''' the kernel, then delete the temp folder recursively. An exception skips the remaining steps
    ''' but is swallowed, and the path is reset anyway.
    ''' </summary>
    Private Sub DestroyPreview()
        If (m_kernelPreview Is Nothing) Then
            Exit Sub
        End If
        Try
            UcPalette1.Clean()
            m_kernelPreview.DeactivateEvent()
            m_kernelPreview.UnSelectAll()
            m_kernelPreview.Dispose()
            m_kernelPreview = Nothing
            System.IO.Directory.Delete(m_pathpreview, True)
        Catch ex As Exception

        End Try
        m_pathpreview = ""
    End Sub

    ''' <summary>
    ''' Saves the preview kernel's template colors under the name shown in the palette control.
    ''' </summary>
    Public Sub SavePalette()
        If (m_kernelPreview Is Nothing) Then
            Exit Sub
        End If
        m_kernelPreview.SaveTemplateColors(Me.UcPalette1.txtPaletteName.Text)
    End Sub

    ''' <summary>
    ''' Copies palettes created or edited during the preview back into the project folder. It does
    ''' nothing when no preview exists.
    ''' </summary>
    Public Sub CopyPalettes()
        If (m_kernelPreview Is Nothing) Then
            Exit Sub
        End If
        If (m_pathpreview = "") Then
            Exit Sub
        End If
        CopyPalettes(m_pathpreview, m_kernel.ScnPath)
    End Sub

    ''' <summary>
    ''' Rewrites a page file so that the line after each "MASKCOLOR {" points to the current palette
    ''' file by name only. For example, "C:\x\My.LMPAL" becomes ".\My.LMPAL". Output goes to a "tmp"
    ''' sibling that then replaces the original, and every line is written with trailing spaces
    ''' trimmed.
    ''' </summary>
    Public Sub SavePaletteToPage(ByVal pagename As String)
        If (m_kernelPreview Is Nothing) Then
            Exit Sub
        End If
        Dim srcsr As StreamReader = New StreamReader(pagename, System.Text.Encoding.UTF8)
        Dim dstsw As StreamWriter = New StreamWriter(pagename & "tmp", False, System.Text.Encoding.UTF8)
        While (srcsr.EndOfStream = False)
            Dim strline As String = srcsr.ReadLine().TrimEnd()
            If (strline = "MASKCOLOR {") Then
                dstsw.WriteLine(strline)
                Dim strold As String = srcsr.ReadLine().Trim()
                Dim strnew As String
                strnew = Me.UcPalette1.txtPaletteName.Text
                ' InStrRev finds the last backslash, so only the file name after it is kept.
                Dim P As Object = InStrRev(strnew, "\")
                If (P > 0) Then
                    strnew = Mid(strnew, P + 1)
                    strnew = strnew.Trim
                End If
                dstsw.WriteLine(".\" & strnew)
            Else
                dstsw.WriteLine(strline)
            End If
        End While
        srcsr.Close()
        dstsw.Close()
        Kill(pagename)
        Rename(pagename & "tmp", pagename)
    End Sub

    ''' <summary>
    ''' Copies each *.LMPAL in src to dst unless dst already holds a file of that name with
    ''' identical lines. dst must end with a backslash, because the name is appended directly.
    ''' </summary>
    Private Sub CopyPalettes(ByVal src As String, ByVal dst As String)
        Try
            Dim files() As String = IO.Directory.GetFiles(src, "*.LMPAL")
            Dim copy As Boolean = True
            For Each filename As String In files
                copy = True
                Dim finfo As FileInfo = New FileInfo(filename)
                Dim dstfilename As String = dst & finfo.Name
                If (File.Exists(filename)) And (File.Exists(dstfilename)) Then
                    Dim srcsr As StreamReader = New StreamReader(filename, System.Text.Encoding.Default)
                    Dim dstsr As StreamReader = New StreamReader(dstfilename, System.Text.Encoding.Default)
                    While (True)
                        ' Both files ending together after all lines matched means identical
                        ' content, so the copy is skipped. Any mismatch or unequal length leaves
                        ' copy True.
                        If (srcsr.EndOfStream And dstsr.EndOfStream) Then
                            srcsr.Close()
                            dstsr.Close()
                            copy = False
                            Exit While
                        End If
                        If (srcsr.EndOfStream) Then
                            Exit While
                        End If
                        If (dstsr.EndOfStream) Then
                            Exit While
                        End If
                        Dim str1, str2 As Object
                        str1 = srcsr.ReadLine
                        str2 = dstsr.ReadLine
                        If (str1 <> str2) Then
                            Exit While
                        End If
                    End While
                    srcsr.Close()
                    dstsr.Close()
                End If
                If (copy = True) Then
                    FileCopy(filename, dst & finfo.Name)
                End If
            Next
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Central step logic. It sets the step captions and Previous/Next state for the tab just
    ''' entered, shows the style list that matches the radio buttons, refills pages, chooses which
    ''' theme list applies, and builds the preview on the Color tab.
    ''' </summary>
    Private Sub TabControl_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl.SelectedIndexChanged
        If (TabControl.SelectedTab Is TabStyle) Then
            LabelStep.Text = m_ResMan.GetString("RES_LABELSTEP1")
            LabelStep2.Text = m_ResMan.GetString("RES_LABELSTEP1b")
            ButPrevious.Enabled = False
            ButNext.Enabled = True
            If (RadioStyleV6.Checked = True) Then
                ListViewStyleV6.Visible = True
                ListViewStyleV6.Enabled = True
                ListViewStyleV5.Visible = False
                ListViewStyleV5.Enabled = False
                ListViewStyleVx.Visible = False
                ListViewStyleVx.Enabled = False
            ElseIf (RadioStyleV5.Checked = True) Then
                ListViewStyleV6.Visible = False
                ListViewStyleV6.Enabled = False
                ListViewStyleV5.Visible = True
                ListViewStyleV5.Enabled = True
                ListViewStyleVx.Visible = False
                ListViewStyleVx.Enabled = False
            Else
                ListViewStyleV6.Visible = False
                ListViewStyleV6.Enabled = False
                ListViewStyleV5.Visible = False
                ListViewStyleV5.Enabled = False
                ListViewStyleVx.Visible = True
                ListViewStyleVx.Enabled = True
            End If
        ElseIf (TabControl.SelectedTab Is TabPage) Then
            LabelStep.Text = m_ResMan.GetString("RES_LABELSTEP2")
            If (bNewProject = True) Then
                LabelStep2.Text = m_ResMan.GetString("RES_LABELSTEP2b")
            Else
                LabelStep2.Text = ""
            End If
            ButPrevious.Enabled = True
            ButNext.Enabled = True
            ' Pages are refilled on each entry, so a style changed in step 1 is reflected here.
            FillListViewPage()
        ElseIf (TabControl.SelectedTab Is TabTheme) Then
            LabelStep.Text = m_ResMan.GetString("RES_LABELSTEP3")
            LabelStep2.Text = m_ResMan.GetString("RES_LABELSTEP3b")
            ButPrevious.Enabled = True
            ButNext.Enabled = True
            ' The Enabled state of the style lists tells which style family is active. V6 styles
            ' get only the placeholder and theme choice is disabled.
            If (ListViewStyleV6.Enabled = True) Then
                ListViewThemeColorFix.Visible = False
                ListViewThemeAbstract.Visible = False
                ListViewThemeEmpty.Visible = True
                RadioThemeColorFix.Enabled = False
                RadioThemeAbstract.Enabled = False
            ElseIf ((ListViewStyleV5.Enabled = True) And (GetCurrentPageIndex() > 0)) Then
                RadioThemeColorFix.Enabled = True
                RadioThemeAbstract.Enabled = True
                If (Me.RadioThemeColorFix.Checked = True) Then
                    ListViewThemeColorFix.Visible = True
                    ListViewThemeAbstract.Visible = False
                Else
                    ListViewThemeColorFix.Visible = False
                    ListViewThemeAbstract.Visible = True
                End If
                ListViewThemeEmpty.Visible = False
            Else
                ListViewThemeColorFix.Visible = False
                ListViewThemeAbstract.Visible = False
                ListViewThemeEmpty.Visible = True
                RadioThemeColorFix.Enabled = False
                RadioThemeAbstract.Enabled = False
            End If

        ElseIf (TabControl.SelectedTab Is TabColor) Then
            LabelStep.Text = m_ResMan.GetString("RES_LABELSTEP4")
            LabelStep2.Text = m_ResMan.GetString("RES_LABELSTEP4b")
            ButPrevious.Enabled = True
            ButNext.Enabled = False
            ButFinish.Enabled = True

            ' Each entry into the Color tab rebuilds the preview from the current choices;
            ' CreatePreview destroys the old one first.
            CreatePreview()

        End If

        ' When adding a page to an existing project, Finish stays available on every tab.
        If (Me.bNewProject = False) Then
            Me.ButFinish.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Shared owner-draw handler. It centers the thumbnail 2 pixels below the top and draws it as a
    ''' square of the image's width. A selected item gets a highlight overlay at alpha 150. The
    ''' caption goes on one line when it is at most 96 pixels wide; otherwise it is split into two
    ''' lines.
    ''' </summary>
    Private Sub ListViewDraw_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawListViewItemEventArgs) Handles ListViewStyleV6.DrawItem, ListViewPage.DrawItem, ListViewStyleV5.DrawItem, ListViewStyleVx.DrawItem, ListViewThemeAbstract.DrawItem, ListViewThemeColorFix.DrawItem, ListViewThemeEmpty.DrawItem
        If (m_DontDrawListView = True) Then
            Exit Sub
        End If
        Dim g As Graphics = e.Graphics
        Dim currentitem As ListViewItem = e.Item
        Dim image As Image = currentitem.ImageList.Images(currentitem.ImageIndex)
        g.DrawImage(image, e.Bounds.X + CInt((e.Bounds.Width - image.Width) / 2), e.Bounds.Y + 2, image.Width, image.Width)
        Dim textbrush As Brush
        If (currentitem.Selected) Then
            textbrush = System.Drawing.SystemBrushes.HighlightText
            Dim penColor As Color = Color.FromArgb(150, System.Drawing.SystemColors.Highlight.R, System.Drawing.SystemColors.Highlight.G, System.Drawing.SystemColors.Highlight.B)
            Dim drawBrush As SolidBrush = New SolidBrush(penColor)
            g.FillRectangle(drawBrush, e.Bounds)
            drawBrush.Dispose()
        Else
            textbrush = System.Drawing.SystemBrushes.WindowText
        End If

        Dim Size As SizeF = g.MeasureString(currentitem.Text, currentitem.Font)
        If (Size.Width <= 96) Then
            Dim dy As Integer = image.Height + 3
            g.DrawString(currentitem.Text, currentitem.Font, textbrush, e.Bounds.X + CInt((e.Bounds.Width - Size.Width) / 2) + 3, e.Bounds.Y + dy)
        Else
            'spilt string before '-'
            Dim p As Integer
            ' Splits at the first " - ", or failing that at the first " – " with an en dash. "Blue
            ' - Corporate layout" becomes "Blue" and "Corporate layout".
            p = InStr(currentitem.Text, " - ")
            If (p = 0) Then
                p = InStr(currentitem.Text, " – ")
            End If
            Dim str1, str2 As String
            If (p > 0) Then
                str1 = Mid(currentitem.Text, 1, p - 1)
                ' p + 3 skips the three-character separator.
                str2 = Mid(currentitem.Text, p + 3)
                Size = g.MeasureString(str2, currentitem.Font)
                If (Size.Width > (e.Bounds.Width - 10)) Then
                    ' Removes one character at a time until the text plus "..." fits within the
                    ' item width minus 10 pixels.
                    Dim str As String = Mid(str2, 1, str2.Length - 1)
                    While (True)
                        Size = g.MeasureString(str & "...", currentitem.Font)
                        If (Size.Width <= (e.Bounds.Width - 10)) Then
                            Exit While
                        End If
                        str = Mid(str, 1, str.Length - 1)
                    End While
                    str2 = str & "..."
                End If
            Else
                str1 = currentitem.Text
                str2 = ""
            End If

            ' Two lines are drawn only when both parts are non-empty. The first line starts 15
            ' pixels above the image bottom, and the second follows 3 pixels below it.
            If ((str1 <> "") And (str2 <> "")) Then
                Dim dy As Integer = image.Height - 15
                Size = g.MeasureString(str1, currentitem.Font)
                g.DrawString(str1, currentitem.Font, textbrush, e.Bounds.X + CInt((e.Bounds.Width - Size.Width) / 2) + 3, e.Bounds.Y + dy)
                dy += Size.Height + 3
                Size = g.MeasureString(str2, currentitem.Font)
                g.DrawString(str2, currentitem.Font, textbrush, e.Bounds.X + CInt((e.Bounds.Width - Size.Width) / 2) + 3, e.Bounds.Y + dy)
            Else
                Dim dy As Integer = image.Height + 3
                Size = g.MeasureString(str1, currentitem.Font)
                g.DrawString(str1, currentitem.Font, textbrush, e.Bounds.X + CInt((e.Bounds.Width - Size.Width) / 2) + 3, e.Bounds.Y + dy)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Records the chosen page in the current style's IndexPageSelect; an empty selection leaves it
    ''' unchanged.
    ''' </summary>
    Private Sub ListViewPage_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewPage.ItemSelectionChanged
        Dim style As LibStyle = GetCurrentStyle()
        Try
            If (ListViewPage.SelectedItems.Count > 0) Then
                style.IndexPageSelect = (ListViewPage.SelectedItems(0).Index)
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Picks the active list by checking the Enabled flags of V6, V5, then the third list. If
    ''' nothing is selected, it selects item 0 and returns that, so calling this can change the
    ''' selection. An empty list throws.
    ''' </summary>
    Public Function GetCurrentStyle() As LibStyle
        Dim listview As ListView
        If (ListViewStyleV6.Enabled = True) Then
            listview = ListViewStyleV6
        ElseIf (ListViewStyleV5.Enabled = True) Then
            listview = ListViewStyleV5
        Else
            listview = ListViewStyleVx
        End If
        If (listview.SelectedItems.Count = 0) Then
            Dim itm As ListViewItem = listview.Items.Item(0)
            itm.Selected = True
            Return CType(itm.Tag, LibStyle)
        End If
        Dim item As ListViewItem = listview.SelectedItems(0)
        Return CType(item.Tag, LibStyle)
    End Function

    Public Function GetCurrentPageIndex() As Integer
        Dim style As LibStyle = GetCurrentStyle()
        Return style.IndexPageSelect
    End Function

    ''' <summary>
    ''' In the isjQueryMobileVersion variant it returns a blank LibTheme whose Path is Nothing.
    ''' Otherwise it returns the tag of the chosen item in whichever list the abstract radio
    ''' selects.
    ''' </summary>
    Public Function GetCurrentTheme() As LibTheme
        If (m_kernel.isjQueryMobileVersion = True) Then
            Return New LibTheme
        End If
        If (RadioThemeAbstract.Checked = False) Then
            Dim index As Integer = GetCurrentThemeColorFixIndex()
            Return CType(ListViewThemeColorFix.Items.Item(index).Tag, LibTheme)
        Else
            Dim index As Integer = GetCurrentThemeAbstractIndex()
            Return CType(ListViewThemeAbstract.Items.Item(index).Tag, LibTheme)
        End If
    End Function

    ''' <summary>
    ''' Index in whichever theme list the abstract radio selects. CreatePage adds 1 to it to build
    ''' TH file names.
    ''' </summary>
    Public Function GetCurrentThemeIndex() As Integer
        If (RadioThemeAbstract.Checked = False) Then
            Return GetCurrentThemeColorFixIndex()
        End If
        Return GetCurrentThemeAbstractIndex()
    End Function

    ''' <summary>
    ''' Returns 0 for any style that is not v5 without touching the list. For a v5 style with
    ''' nothing selected, it selects item 0 first.
    ''' </summary>
    Public Function GetCurrentThemeColorFixIndex() As Integer
        Dim style As LibStyle = GetCurrentStyle()
        Dim fileInfo As New FileInfo(style.LibFilename)
        If (fileInfo.Name.ToLower.StartsWith("v5") = False) Then
            Return 0
        End If
        If (ListViewThemeColorFix.SelectedItems.Count = 0) Then
            Dim itm As ListViewItem = ListViewThemeColorFix.Items.Item(0)
            itm.Selected = True
            Return 0
        End If
        Return ListViewThemeColorFix.SelectedItems(0).Index
    End Function

    ''' <summary>
    ''' Same rules as GetCurrentThemeColorFixIndex, applied to the abstract list.
    ''' </summary>
    Public Function GetCurrentThemeAbstractIndex() As Integer
        Dim style As LibStyle = GetCurrentStyle()
        Dim fileInfo As New FileInfo(style.LibFilename)
        If (fileInfo.Name.ToLower.StartsWith("v5") = False) Then
            Return 0
        End If
        If (ListViewThemeAbstract.SelectedItems.Count = 0) Then
            Dim itm As ListViewItem = ListViewThemeAbstract.Items.Item(0)
            itm.Selected = True
            Return 0
        End If
        Return ListViewThemeAbstract.SelectedItems(0).Index
    End Function

    ''' <summary>
    ''' Creates the page under m_kernel.ScnPath and returns its full .pag path, or Nothing if the
    ''' user declines to overwrite. Steps: resolve name and folder, copy the template and its
    ''' thumbnail, localize, rewrite theme references, then for v5 styles copy theme images and
    ''' delete TH1* files.
    ''' </summary>
    Public Function CreatePage() As String
        Dim extension As String = cboExtention.Text
        Dim pagename As String
        ' An empty name ends the loop in new-project mode and becomes "index". In new-page mode,
        ' GeneratePageName fills it and the loop reads it again.
        While (True)
            pagename = TextPageName.Text.Trim
            If (pagename <> "") Then
                Exit While
            End If
            If (bNewProject = True) Then
                Exit While
            End If
            GeneratePageName()
        End While
        If (pagename = "") Then
            pagename = "index"
        End If

        Dim style As LibStyle = GetCurrentStyle()
        Dim models As Collection = style.ListPages
        Dim model As LibPage = CType(models.Item(GetCurrentPageIndex + 1), LibPage)
        Dim shortname As String = pagename
        ' Keeps the text before the first dot, so "about.html" becomes "about".
        Dim pos0 As Object = InStr(shortname, ".")
        If (pos0 > 0) Then
            shortname = Mid(shortname, 1, pos0 - 1)
            shortname = shortname.Trim
        End If
        Dim fileInfo1 As New FileInfo(model.Filename)
        ' Adds a trailing backslash to the kernel's ScnPath itself, and all paths below are built
        ' on it.
        If (m_kernel.ScnPath(m_kernel.ScnPath.Length - 1) <> "\") Then
            m_kernel.ScnPath = m_kernel.ScnPath + "\"
        End If
        Dim folder As Object = ""
        Dim imagefilename As String = ""
        Dim filetname As String
        Dim imagefolder As String
        ' The folder combo has no selection in new-project mode, which means the root. Otherwise
        ' ".\news" becomes "news\", giving ScnPath\news\about.pag and a thumbnail named
        ' ~tn_about.png or ~tn_about.gif.
        If (cboFolders.SelectedIndex <> -1) Then
            folder = Mid(cboFolders.Text, 3)
            If (folder <> "") Then
                folder = folder + "\"
                folder = folder.Replace("\\", "\")
            End If
            Directory.CreateDirectory(m_kernel.ScnPath + folder)
            filetname = m_kernel.ScnPath + folder + shortname + ".pag"
            imagefolder = m_kernel.ScnPath + folder + "~tn_" + shortname + ".png"
            ' Keeps .png when that thumbnail already exists, otherwise uses .gif. The extension
            ' also chooses which template thumbnail is copied below.
            If (File.Exists(imagefolder) = True) Then
                imagefilename = ".png"
            Else
                imagefilename = ".gif"
                imagefolder = m_kernel.ScnPath + folder + "~tn_" + shortname + ".gif"
            End If
        Else
            filetname = m_kernel.ScnPath + shortname + ".pag"
            imagefolder = m_kernel.ScnPath + "~tn_" + shortname + ".png"
            If (File.Exists(imagefolder) = True) Then
                imagefilename = ".png"
            Else
                imagefilename = ".gif"
                imagefolder = m_kernel.ScnPath + "~tn_" + shortname + ".gif"
            End If

        End If
        ' For an existing page, answering No returns Nothing before anything is written.
        If (File.Exists(filetname) = True) Then
            Dim rep As MsgBoxResult = MsgBox(m_ResMan.GetString("RES_PAGE_EXISTS"), MsgBoxStyle.YesNo, m_ResMan.GetString("RES_ERROR"))
            If (rep = MsgBoxResult.No) Then
                Return Nothing
            End If
        End If
        If (m_kernel.CreatePageFromTemplate(m_kernel, filetname, model.Filename, TextTitle.Text, 1) = True) Then
            Try
                Dim folderfrom As String
                folderfrom = fileInfo1.DirectoryName
                ' Builds the template's thumbnail path "~tn_" + template base name + extension in
                ' the template's folder. For "home.pag" with .gif this gives "~tn_home.gif".
                ' File.Copy does not overwrite, so an existing thumbnail raises an exception,
                ' which is swallowed.
                folderfrom = folderfrom & "\~tn_" & Mid(fileInfo1.Name, 1, Len(fileInfo1.Name) - Len(fileInfo1.Extension)) & imagefilename
                File.Copy(folderfrom, imagefolder)
            Catch ex As Exception

            End Try
        End If

        ' Localizes the new page and every *.MNU file under ScnPath. If no language is selected,
        ' SelectedItem is Nothing and reading m_lang throws.
        Dim itemlang As LangItem = CType(cboLanguage.SelectedItem, LangItem)
        Select Case itemlang.m_lang
            Case "Dutch"
                m_localizer.LocalizeFile(filetname, ClassLocalizeProject.LM_LANG.DUTCH)
                m_localizer.LocalizeBranch(m_kernel.ScnPath, "*.MNU", ClassLocalizeProject.LM_LANG.DUTCH)
            Case "English"
                m_localizer.LocalizeFile(filetname, ClassLocalizeProject.LM_LANG.ENGLISH)
                m_localizer.LocalizeBranch(m_kernel.ScnPath, "*.MNU", ClassLocalizeProject.LM_LANG.ENGLISH)
            Case "French"
                m_localizer.LocalizeFile(filetname, ClassLocalizeProject.LM_LANG.FRENCH)
                m_localizer.LocalizeBranch(m_kernel.ScnPath, "*.MNU", ClassLocalizeProject.LM_LANG.FRENCH)
            Case "German"
                m_localizer.LocalizeFile(filetname, ClassLocalizeProject.LM_LANG.GERMAN)
                m_localizer.LocalizeBranch(m_kernel.ScnPath, "*.MNU", ClassLocalizeProject.LM_LANG.GERMAN)
            Case "Spanish"
                m_localizer.LocalizeFile(filetname, ClassLocalizeProject.LM_LANG.SPANISH)
                m_localizer.LocalizeBranch(m_kernel.ScnPath, "*.MNU", ClassLocalizeProject.LM_LANG.SPANISH)
            Case "Vietnamese"
                m_localizer.LocalizeFile(filetname, ClassLocalizeProject.LM_LANG.VIETNAMESE)
                m_localizer.LocalizeBranch(m_kernel.ScnPath, "*.MNU", ClassLocalizeProject.LM_LANG.VIETNAMESE)
        End Select

        ' Despite its name, colorfix is True exactly when the abstract radio is checked, and that
        ' picks the mask rewrite below.
        Dim colorfix As Object = True
        If (RadioThemeAbstract.Checked = False) Then
            colorfix = False
        End If

        Dim sr As StreamReader = New StreamReader(filetname, System.Text.Encoding.UTF8)
        ' Pages in a subfolder get "." in front, turning ".\Images" into "..\Images".
        Dim prefix As Object = ""
        If (folder <> "") Then
            prefix = "."
        End If
        Dim strnew As String
        While (sr.EndOfStream = False)
            Dim strline As String
            strline = sr.ReadLine()
            If (InStr(strline, ".\TH") <> 0) Then
                If (colorfix = False) Then
                    ' Replaces every ".\TH1" on the line with the selected theme's image path.
                    ' With index 2 and a subfolder, it becomes "..\Images\TH3".
                    strnew = strnew + Replace(strline, ".\TH1", prefix + ".\Images\TH" & (GetCurrentThemeIndex() + 1), 1, -1) + vbCrLf
                Else
                    Dim strimg1 As String = ""
                    ' Abstract case: drops the next two lines and cuts the text built so far at
                    ' its last "1", dropping everything after it, and writes "2" in its place. It
                    ' then takes the digit after "_IMG" on this line and writes five lines: an
                    ' a.msk path, "ARGB:00FFFFFF", a b.msk path, "ARGB:80DDDDDD" and "Value:127".
                    ' The built text must contain a "1", and that character must be a digit.
                    sr.ReadLine()
                    sr.ReadLine()
                    Dim pos As Integer
                    pos = InStrRev(strnew, "1")
                    Dim strtmp As String = Mid(strnew, 1, pos - 1)
                    strnew = strtmp & "2" + vbCrLf
                    pos = InStrRev(strline, "_IMG")
                    strimg1 = Mid(strline, pos + 4, 1)
                    Dim n As Object = CInt(strimg1)
                    strimg1 = prefix + ".\Images\TH" & (GetCurrentThemeIndex() + 1) & "_IMG" & n.ToString & "a.msk" & vbCrLf
                    strimg1 = strimg1 + "ARGB:00FFFFFF" + vbCrLf
                    strimg1 = strimg1 + prefix + ".\Images\TH" & (GetCurrentThemeIndex() + 1) & "_IMG" & n.ToString & "b.msk" & vbCrLf
                    strimg1 = strimg1 + "ARGB:80DDDDDD" + vbCrLf
                    strimg1 = strimg1 + "Value:127" + vbCrLf
                    strnew = strnew + strimg1
                End If
            ElseIf (strline = "PAGE {") And (m_kernel.isjQueryMobileVersion) Then
                strnew = strnew & strline & vbCrLf
                strline = sr.ReadLine()
                strnew = strnew & strline & vbCrLf
                strline = sr.ReadLine()
                Dim carray() As Char = strline.ToCharArray
                carray(20) = "3"c
                carray(21) = "2"c
                carray(22) = "0"c
                carray(23) = "."c
                carray(24) = "0"c
                carray(25) = "0"c
                strline = New String(carray)
                strnew = strnew & strline & vbCrLf
            Else
                strnew = strnew + strline + vbCrLf
            End If
        End While
        sr.Close()
        ' The file is rewritten with all lines joined by CRLF.
        Dim sw As StreamWriter = New StreamWriter(filetname, False, System.Text.Encoding.UTF8)
        sw.Write(strnew)
        sw.Close()

        Dim stylefilename As New FileInfo(style.LibFilename)
        ' Only v5 styles carry theme images. The TH<n>* files of the chosen theme are copied into
        ' ScnPath\Images unless a file of that name exists. Errors such as a Nothing theme path
        ' are swallowed.
        If (stylefilename.Name.ToLower.StartsWith("v5") = True) Then
            Dim filename As String
            Dim filespath() As String
            Dim filter As String
            Try
                Dim theme As LibTheme
                theme = GetCurrentTheme()
                filter = "TH" + CStr(GetCurrentThemeIndex() + 1) + "*"
                filespath = IO.Directory.GetFiles(theme.Path, filter)
                For Each filename In filespath
                    stylefilename = New FileInfo(filename)
                    Dim filenametotest As New FileInfo(m_kernel.ScnPath + "Images\" + stylefilename.Name)
                    If (filenametotest.Exists = False) Then
                        System.IO.Directory.CreateDirectory(m_kernel.ScnPath + "Images\")
                        FileCopy(filename, m_kernel.ScnPath + "Images\" + stylefilename.Name)
                    End If
                Next
            Catch
            End Try
            ' Deletes the TH1* files from the page's own folder. A failed delete is reported in a
            ' message box and the loop goes on.
            filter = "TH1*"
            filespath = IO.Directory.GetFiles(m_kernel.ScnPath + folder, filter)
            For Each filename In filespath
                Try
                    System.IO.File.Delete(filename)
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            Next
        End If

        Return filetname
    End Function

    ''' <summary>
    ''' Finish only raises FinishClick; the host decides what finishing does.
    ''' </summary>
    Private Sub ButFinish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButFinish.Click
        RaiseEvent FinishClick(sender, e)
    End Sub

    Public Event FinishClick(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event ButFinishEnabledChanged()
    ''' <summary>
    ''' Relays changes of Finish's enabled state so the host can mirror it.
    ''' </summary>
    Private Sub ButFinish_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButFinish.EnabledChanged
        RaiseEvent ButFinishEnabledChanged()
    End Sub

    ''' <summary>
    ''' Backslashes are stripped from the typed name. The folder is created under ScnPath and
    ''' selected, which generates the page name again for that folder.
    ''' </summary>
    Private Sub butNewFolder_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butNewFolder.Click
        Dim dlgnfp As FormNewPageFolder = New FormNewPageFolder(Me.m_kernel)
        dlgnfp.ShowDialog()
        If (dlgnfp.DialogResult = Windows.Forms.DialogResult.OK) Then
            Dim name As Object = dlgnfp.TextBox1.Text.Replace("\", "")
            Me.cboFolders.Items.Add(".\" + name)
            Directory.CreateDirectory(m_kernel.ScnPath + name)
            Me.cboFolders.SelectedIndex = cboFolders.Items.Count - 1
        End If
        dlgnfp.Dispose()
    End Sub

    ''' <summary>
    ''' Runs on both check and uncheck. Because this handler and the abstract one set opposite
    ''' visibility, the one that runs last decides which list shows.
    ''' </summary>
    Private Sub RadioThemeColorFix_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioThemeColorFix.CheckedChanged
        ListViewThemeColorFix.Visible = True
        ListViewThemeAbstract.Visible = False
    End Sub

    Private Sub RadioThemeAbstract_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioThemeAbstract.CheckedChanged
        ListViewThemeColorFix.Visible = False
        ListViewThemeAbstract.Visible = True
    End Sub

    ''' <summary>
    ''' The three style handlers set Visible and Enabled together, because GetCurrentStyle and the
    ''' tab logic read Enabled to find the active list.
    ''' </summary>
    Private Sub RadioStyleV6_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioStyleV6.CheckedChanged
        ListViewStyleV6.Visible = True
        ListViewStyleV6.Enabled = True
        ListViewStyleV5.Visible = False
        ListViewStyleV5.Enabled = False
        ListViewStyleVx.Visible = False
        ListViewStyleVx.Enabled = False
    End Sub

    Private Sub RadioStyleV5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioStyleV5.CheckedChanged
        ListViewStyleV6.Visible = False
        ListViewStyleV6.Enabled = False
        ListViewStyleV5.Visible = True
        ListViewStyleV5.Enabled = True
        ListViewStyleVx.Visible = False
        ListViewStyleVx.Enabled = False
    End Sub

    Private Sub RadioStyleVx_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioStyleVx.CheckedChanged
        ListViewStyleV6.Visible = False
        ListViewStyleV6.Enabled = False
        ListViewStyleV5.Visible = False
        ListViewStyleV5.Enabled = False
        ListViewStyleVx.Visible = True
        ListViewStyleVx.Enabled = True
    End Sub

    Private Sub ListViewPage_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListViewPage.SelectedIndexChanged
        ' SelectedIndexChanged also fires when the old item is deselected; that intermediate empty
        ' state is ignored.
        If (Me.ListViewPage.SelectedItems.Count = 0) Then
            Exit Sub
        End If
        GeneratePageName()
    End Sub

    ''' <summary>
    ''' Double-clicking any style, page or theme list acts like Next.
    ''' </summary>
    Private Sub ListViewStyleV6_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListViewStyleV6.DoubleClick, ListViewStyleV5.DoubleClick, ListViewThemeAbstract.DoubleClick, ListViewThemeColorFix.DoubleClick, ListViewThemeEmpty.DoubleClick, ListViewStyleVx.DoubleClick, ListViewPage.DoubleClick
        ButNext_Click(Nothing, Nothing)
    End Sub

End Class
