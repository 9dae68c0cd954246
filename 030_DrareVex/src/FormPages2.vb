''' <summary>
''' Shows the pages of the active document's project in a list and lets the user open, create, copy,
''' rename and delete page files. On first activation the list is built from the document's folder
''' and page records, and each item carries its PageInfo in Tag. Thumbnails are added to
''' ImageListPages only while the preview box is checked. Every selection change recomputes which
''' toolbar buttons are enabled. Window bounds and the preview choice are kept in the current user's
''' registry under the kernel's base key, loaded in the constructor and saved on close. Deleting or
''' renaming a page also removes the web files generated for it under the kernel's WebPath.
''' </summary>
Public Class FormPages2
    Inherits System.Windows.Forms.Form

    Private fitmp As New System.IO.FileInfo(Application.ExecutablePath)
    ''' <summary>
    ''' Supplies the texts for every message box and input box in this form, from the
    ''' "DrareVex.strings" resources of this assembly.
    ''' </summary>
    Public m_ResMan As System.Resources.ResourceManager = New System.Resources.ResourceManager("DrareVex.strings", Me.GetType.Assembly)
    ''' <summary>
    ''' Set at the end of the first OnActivated, so the list is built once per form instance and
    ''' later activations leave it as it is.
    ''' </summary>
    Private m_blnInitDone As Boolean = False
    ''' <summary>
    ''' True while LoadWindowState applies stored values, so SaveWindowState cannot write back a
    ''' state that is only partly loaded.
    ''' </summary>
    Private m_loadingReg As Boolean = False
#Region "Declarations"
    ''' <summary>
    ''' Shared by all instances of the form, and each constructor overwrites it with its own app.
    ''' </summary>
    Public Shared m_app As FormApp
    Private lmutil As LMUtilCOM9.CLMUtil = New LMUtilCOM9.CLMUtilClass
    Private apppath As String
#End Region

#Region "Constructeurs"
    Private m_kernel As LMHypKernelWrp9.CLMKernel
    ''' <summary>
    ''' InitializeComponent must run before the controls are touched. m_kernel must be set before
    ''' LoadWindowState, because that method returns at once when the kernel is Nothing.
    ''' </summary>
    Public Sub New(ByRef app As FormApp, ByRef kern As LMHypKernelWrp9.CLMKernel)
        InitializeComponent()

        m_app = app
        Dim fInfo As System.IO.FileInfo = New System.IO.FileInfo(Application.ExecutablePath)
        ' The stored directory path always ends with a backslash, so file names can be appended
        ' directly.
        apppath = fInfo.Directory.FullName & "\"

        m_kernel = kern
        ' The mobile icon is read from the executable's own directory.
        If (m_kernel.isjQueryMobileVersion()) Then
            Dim fInfoApp As System.IO.FileInfo = New System.IO.FileInfo(Application.ExecutablePath)
            Me.Icon = New System.Drawing.Icon(fInfoApp.Directory.FullName & "\mobile.ico")
        End If
        RalreRel.VBHelpers.LMInitControls(Me.Controls, m_kernel)

        LoadWindowState()
    End Sub
#End Region

#Region "Activation de la forme"
    ''' <summary>
    ''' Only the first activation does work. The wait cursor is shown on the main window, this form
    ''' and the list while the pages and any thumbnails load.
    ''' </summary>
    Protected Overrides Sub OnActivated(ByVal e As System.EventArgs)
        If (m_blnInitDone) Then
            Exit Sub
        End If

        m_app.Cursor = Cursors.WaitCursor
        Me.Cursor = Cursors.WaitCursor
        Me.ListViewPages.Cursor = Cursors.WaitCursor

        LoadPagesList()

        Me.ListViewPages.Focus()

        Me.ListViewPages.Cursor = Cursors.Default
        Me.Cursor = Cursors.Default
        m_app.Cursor = Cursors.Default
        m_blnInitDone = True
    End Sub
    ''' <summary>
    ''' The list is cleared first, so on every early exit (no active child, no project, or a project
    ''' with an empty Filename) it stays empty. CType raises an exception if the active child is not
    ''' a FormDocument.
    ''' </summary>
    Private Sub LoadPagesList()
        ClearPagesList()
        If (m_app.ActiveMdiChild Is Nothing) Then Exit Sub
        Dim mdi As FormDocument = CType(m_app.ActiveMdiChild, FormDocument)
        If (mdi.m_project Is Nothing) Then Exit Sub
        If (CType(mdi.m_project, LMHypAppWRP9.ILMProject).Filename = "") Then Exit Sub
        Dim filenamecurrentpage As String

        ' Used below to preselect the item of the page currently open, by an exact, case-sensitive
        ' string comparison with m_physiquename.
        filenamecurrentpage = m_kernel.GetCurrentPageFilename()

        Dim pageIndex As Integer

        Me.ListViewPages.BeginUpdate()
        Dim finfo As ClassPages.FolderInfo
        Dim pinfo As ClassPages.PageInfo
        For Each finfo In mdi.m_folder_pages.m_folders_files
            For Each pinfo In finfo.m_pages
                ' -1 means no image yet. LoadListImages fills in the index later when previews are
                ' on.
                pageIndex = -1
                Dim itm = New System.Windows.Forms.ListViewItem
                itm.Tag = pinfo
                itm.ImageIndex = pageIndex
                ' Item text is the page name, a line break, then the logical name in parentheses.
                itm.Text = pinfo.m_name & vbNewLine & " (" & pinfo.m_logicalname & ")"
                Me.ListViewPages.Items.Add(itm)
                If (filenamecurrentpage = pinfo.m_physiquename) Then
                    itm.Selected = True
                    itm.Focused = True
                End If
            Next
        Next
        Me.ListViewPages.EndUpdate()

        ' With the preview box off, items keep -1 until the box is checked, which then calls
        ' LoadListImages.
        If (Me.CheckPreview.Checked) Then
            LoadListImages()
        End If
    End Sub
    ''' <summary>
    ''' Items that already have a thumbnail are skipped, so ClearPagesList must run first to rebuild
    ''' them. Each thumbnail's index is its position in ImageListPages: the third thumbnail added gets
    ''' index 2. Pages without a thumbnail keep -1 and do not use up an index.
    ''' </summary>
    Public Sub LoadListImages()

        ' The cursor is restored to whatever it was before, not forced to Default, because callers
        ' may already show a wait cursor.
        Dim savedCursor As Cursor = Me.Cursor
        Me.Cursor = Cursors.WaitCursor
        Dim pinfo As ClassPages.PageInfo
        Dim bmp As LMUtilRes9.CBmp
        Dim pageindex As Object
        Dim itm As System.Windows.Forms.ListViewItem
        For Each itm In Me.ListViewPages.Items
            If (itm.ImageIndex >= 0) Then Continue For
            pinfo = CType(itm.Tag, ClassPages.PageInfo)
            ' CreateThumbnail can return Nothing. That item then keeps -1 and is tried again on
            ' the next call.
            bmp = pinfo.CreateThumbnail()
            If (Not (bmp Is Nothing)) Then
                Me.ImageListPages.Images.Add(bmp.GetCopyBitmap)
                pageindex = Me.ImageListPages.Images.Count - 1
                itm.ImageIndex = pageindex
            End If
        Next
        Me.Cursor = savedCursor
    End Sub
    ''' <summary>
    ''' Images and items are cleared together so thumbnail indices cannot point at images of a
    ''' previous list. The image list is then reattached as LargeImageList.
    ''' </summary>
    Public Sub ClearPagesList()
        Me.ImageListPages.Images.Clear()
        Me.ListViewPages.Items.Clear()
        Me.ListViewPages.LargeImageList = Me.ImageListPages
    End Sub
#End Region

#Region "Save And Reload Windows state"
    ''' <summary>
    ''' Closing by any means behaves like the Close button, so the window state is saved each time.
    ''' </summary>
    Private Sub FormPage2_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ButClose_Click(Nothing, Nothing)
    End Sub
    ''' <summary>
    ''' State is saved before DialogResult is set, and setting DialogResult is what closes the
    ''' dialog when it is shown modally.
    ''' </summary>
    Private Sub ButClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButClose.Click
        SaveWindowState()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub
    ''' <summary>
    ''' Does nothing without a kernel or while loading. The key is opened writable, or created when
    ''' it does not exist yet.
    ''' </summary>
    Public Function SaveWindowState()
        If (m_kernel Is Nothing) Then Exit Function
        If (m_loadingReg = True) Then Exit Function
        Dim basekey As String
        m_kernel.GetRegKeyBase(basekey)
        basekey = basekey & "Environnement\FormPages"
        Dim reg As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(basekey, True)
        If (reg Is Nothing) Then
            reg = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(basekey)
            If (reg Is Nothing) Then Exit Function
        End If
        ' Saved as Manual, so the next load places the window at the stored X and Y
        ' instead of centring it.
        reg.SetValue("StartPosition", CInt(FormStartPosition.Manual))
        ' WindowState is stored as its integer value and converted back on load.
        reg.SetValue("WindowState", CInt(Me.WindowState))
        ' Size and position are written only in the Normal state, so a minimized or maximized
        ' window does not overwrite the last restore bounds.
        If (Me.WindowState = System.Windows.Forms.FormWindowState.Normal) Then
            reg.SetValue("Width", Me.Width)
            reg.SetValue("Height", Me.Height)
            reg.SetValue("X", Me.Location.X)
            reg.SetValue("Y", Me.Location.Y)
        End If
        ' CInt of a Boolean gives -1 for True and 0 for False. On load, -1 converts back to
        ' Checked = True and 0 to False.
        reg.SetValue("CheckPreview", CInt(Me.CheckPreview.Checked))
        reg.Close()
    End Function
    ''' <summary>
    ''' Each value falls back to the form's current value when it is missing. On a first run the key
    ''' does not exist, so StartPosition becomes CenterParent, the key is created empty, and every
    ''' GetValue then returns its default.
    ''' </summary>
    Public Function LoadWindowState()
        If (m_kernel Is Nothing) Then Exit Function

        m_loadingReg = True
        Dim basekey As String
        m_kernel.GetRegKeyBase(basekey)
        basekey = basekey & "Environnement\FormPages"

        Dim reg As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(basekey, True)
        If (reg Is Nothing) Then
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            reg = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(basekey)
            If (reg Is Nothing) Then
                m_loadingReg = False
                Exit Function
            End If
        End If
        ' GetValue returns Object, and the values are converted implicitly to the property types.
        Me.StartPosition = reg.GetValue("StartPosition", System.Windows.Forms.FormStartPosition.CenterParent)
        Me.Width = reg.GetValue("Width", Me.Width)
        Me.Height = reg.GetValue("Height", Me.Height)
        Me.Location = New Point(reg.GetValue("X", Me.Location.X), reg.GetValue("Y", Me.Location.Y))
        Me.WindowState = reg.GetValue("WindowState", System.Windows.Forms.FormWindowState.Normal)
        ' Previews are on by default when nothing has been stored yet.
        Me.CheckPreview.Checked = reg.GetValue("CheckPreview", True)
        reg.Close()

        m_loadingReg = False
    End Function
#End Region

#Region "Boutons de la toolbar"
    ''' <summary>
    ''' Acts only with exactly one selected item. It does nothing when that page is already the
    ''' current one, otherwise it saves the window state, sets DialogResult and asks the app to
    ''' switch to the page.
    ''' </summary>
    Private Sub ListViewPages_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewPages.DoubleClick
        If (m_app Is Nothing) Then Exit Sub
        If (m_app.ActiveMdiChild Is Nothing) Then Exit Sub
        If (Me.ListViewPages.SelectedItems.Count <> 1) Then Exit Sub

        Dim mdi As FormDocument = CType(m_app.ActiveMdiChild, FormDocument)
        Dim itm As System.Windows.Forms.ListViewItem = Me.ListViewPages.SelectedItems(0)
        Dim pageinfo As ClassPages.PageInfo = itm.Tag()
        If (pageinfo.m_physiquename = m_kernel.GetCurrentPageFilename()) Then
            Exit Sub
        End If

        ButClose_Click(Nothing, Nothing)

        m_app.SwitchToPage(pageinfo.m_physiquename)
    End Sub
    ''' <summary>
    ''' The Go to button shares the double-click logic, including its checks.
    ''' </summary>
    Private Sub butGotoPage_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butGotoPage.Click
        ListViewPages_DoubleClick(Nothing, Nothing)
    End Sub
    ''' <summary>
    ''' Each deletion has its own Try, so a missing file does not stop the rest. For
    ''' C:\web\home.html this removes home.html, home.js, home.css, then C:\web\images\home_*.* and
    ''' C:\web\buttons\home_*.*, since Kill accepts wildcards.
    ''' </summary>
    Public Sub CleanWebFileAndDependencis(ByVal filename As String)
        Try
            Kill(filename)
        Catch ex As Exception
        End Try
        Dim fileInfo As System.IO.FileInfo = New System.IO.FileInfo(filename)
        ' path is the full file name without its extension. filtername is the bare name without
        ' extension, used for the wildcard patterns.
        Dim path As String = filename.Substring(0, filename.Length - fileInfo.Extension.Length)
        Dim filtername As String = fileInfo.Name.Substring(0, fileInfo.Name.Length - fileInfo.Extension.Length)
        'Kill webpage files
        Try
            Kill(path & ".js")
        Catch ex As Exception
        End Try
        Try
            Kill(path & ".css")
        Catch ex As Exception
        End Try
        Try
            path = fileInfo.DirectoryName & "\images\" & filtername & "_*.*"
            Kill(path)
        Catch ex As Exception
        End Try
        Try
            path = fileInfo.DirectoryName & "\buttons\" & filtername & "_*.*"
            Kill(path)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Under On Error Resume Next a failing statement is skipped and the next one runs. The Enabled
    ''' check makes the Delete key obey the same rules as the button, as set by CheckControlContext.
    ''' </summary>
    Sub butDeletePage_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butDeletePage.Click
        On Error Resume Next
        If (Not Me.butDeletePage.Enabled) Then
            Exit Sub
        End If
        If (m_app Is Nothing) Then Exit Sub
        If (m_app.ActiveMdiChild Is Nothing) Then Exit Sub
        If (Me.ListViewPages.SelectedItems.Count < 0) Then Exit Sub
        If (m_app.ActiveMdiChild Is Nothing) Then Exit Sub
        Dim mdi As FormDocument = CType(m_app.ActiveMdiChild, FormDocument)

        Dim res As System.Windows.Forms.DialogResult = CType(MsgBox(m_ResMan.GetString("RES_CONFIRM_PAGES_DELETE"), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, m_ResMan.GetString("RES_WARNING")), System.Windows.Forms.DialogResult)
        If (res <> System.Windows.Forms.DialogResult.Yes) Then Exit Sub
        Dim i As Integer

        Me.Cursor = Cursors.WaitCursor
        Me.ListViewPages.BeginUpdate()

        For i = 0 To Me.ListViewPages.SelectedItems.Count - 1
            Dim itm As System.Windows.Forms.ListViewItem = Me.ListViewPages.SelectedItems(i)
            Dim pageinfo As ClassPages.PageInfo = itm.Tag()
            If (pageinfo.m_physiquename = CType(mdi.m_project, LMHypAppWRP9.ILMProject).FirstPageFilename) Then
                Me.ListViewPages.SelectedItems.Clear()
                itm.Selected = True
                ListViewPages_DoubleClick(Nothing, Nothing)
                Exit For
            End If
        Next
        ' Walks the selection backwards because removing an item shrinks SelectedItems, and going
        ' from the end keeps the remaining lower indices valid.
        For i = Me.ListViewPages.SelectedIndices.Count - 1 To 0 Step -1
            Dim itm As System.Windows.Forms.ListViewItem = Me.ListViewPages.SelectedItems(i)
            Dim pageinfo As ClassPages.PageInfo = itm.Tag()
            Dim filename As String = pageinfo.m_physiquename
            Dim extension As String = m_kernel.GetWebExtensionFromPageFile(filename)
            Dim fi As New System.IO.FileInfo(filename)
            ' Base name without extension, used to build the thumbnail names ~tn_<base>.gif and
            ' ~tn_<base>.png.
            Dim filtername As String = Mid(fi.Name, 1, Len(fi.Name) - Len(fi.Extension))
            ' Err is cleared so that the test below sees only this Kill. If the file still exists
            ' after an error, the error is shown and the item is kept in the list.
            Err.Clear()
            Kill(filename)
            If (Err.Number <> 0 And System.IO.File.Exists(filename)) Then
                MsgBox(Err.Description, MsgBoxStyle.Exclamation, m_ResMan.GetString("RES_ERROR"))
                Continue For
            End If
            Me.ListViewPages.Items.Remove(itm)

            Dim pagepath As String = fi.DirectoryName
            ' Both thumbnail formats are attempted, and a missing file is ignored because of
            ' Resume Next.
            pagepath = fi.DirectoryName & "\~tn_" & filtername & ".gif"
            Kill(pagepath)
            pagepath = fi.DirectoryName & "\~tn_" & filtername & ".png"
            Kill(pagepath)
            ' The page path is made relative to ScnPath, rebased under WebPath and passed through
            ' ValidateNameForFTP. Then every ".pag" in it is replaced by the page's web extension
            ' to reach the generated web file.
            filename = lmutil.FileToRelatifPath(m_kernel.ScnPath, filename)
            filename = lmutil.FileToAbsolutePath(m_kernel.WebPath, filename)
            filename = lmutil.ValidateNameForFTP(m_kernel.WebPath, filename)
            filename = filename.Replace(".pag", extension)
            CleanWebFileAndDependencis(filename)

            ' For ".html" pages a second file is also removed: ...\home.html becomes
            ' ...\homepag.html.
            If (extension = ".html") Then
                filename = filename.Replace(".html", "pag.html")
                Kill(filename)
            End If
        Next
        Me.ListViewPages.EndUpdate()
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Proceeds only when IsSave returns 1, and then only if the library dialog returns True. The
    ''' new file is loaded into the document, its web extension is set and it is saved before its
    ''' PageInfo and thumbnail are built.
    ''' </summary>
    Private Sub butNewPage_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butNewPage.Click
        If (m_app.ActiveMdiChild Is Nothing) Then Exit Sub
        Dim mdi As FormDocument = CType(m_app.ActiveMdiChild, FormDocument)
        Dim res As Object
        Dim extension As String
        res = m_kernel.IsSave()
        If (res <> 1) Then Exit Sub

        m_kernel.UnSelectAll()

        Dim util As New RalreRel.Util
        Dim filename As String
        Dim pinfo As ClassPages.PageInfo
        Dim bmp As LMUtilRes9.CBmp
        Dim pageindex As Integer
        Dim itm As System.Windows.Forms.ListViewItem
        If (util.GetNewPageFromLibrairie(Me, Me.m_kernel, filename, extension)) Then
            mdi.m_document.LoadFile(filename)
            Dim page As LMHypPageWRP9.CLMPage
            m_kernel.GetObjectFromName(m_kernel.GetPageObjectName(), page)

            page.SetWebExtension(extension)

            m_kernel.SaveClick()
            pinfo = mdi.m_folder_pages.CreatePageInfo(filename)


            ' Same index rule as LoadListImages: the thumbnail is added right away, even when the
            ' preview box is off, and its index is the last position in ImageListPages.
            pageindex = -1
            bmp = pinfo.CreateThumbnail()
            If (Not bmp Is Nothing) Then
                Me.ImageListPages.Images.Add(bmp.GetCopyBitmap)
                pageindex = Me.ImageListPages.Images.Count - 1
            End If
            itm = New System.Windows.Forms.ListViewItem
            itm.Tag = pinfo
            itm.ImageIndex = pageindex
            itm.Text = pinfo.m_name & vbNewLine & pinfo.m_logicalname
            Me.ListViewPages.Items.Add(itm)

            ' The object tree is reloaded so it shows the newly loaded page.
            m_app.m_FormBarListElements.UcObjectTree1.ReloadAll()
        End If
        util = Nothing
    End Sub
    ''' <summary>
    ''' Needs exactly one selected item. If it is the current page, IsSave runs first so the copy is
    ''' made from the saved file. The target name comes from FormPageName in the same directory, and
    ''' Cancel aborts.
    ''' </summary>
    Private Sub butCopyPage_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butCopyPage.Click
        If (m_app.ActiveMdiChild Is Nothing) Then Exit Sub
        Dim mdi As FormDocument = CType(m_app.ActiveMdiChild, FormDocument)
        If (Me.ListViewPages.SelectedItems.Count <> 1) Then Exit Sub
        Dim itm As System.Windows.Forms.ListViewItem = Me.ListViewPages.SelectedItems(0)
        Dim pageinfo As ClassPages.PageInfo = itm.Tag()
        Dim curpage As Boolean = False
        Try
            curpage = (pageinfo.m_physiquename = m_kernel.GetCurrentPageFilename())
        Catch
        End Try
        If (curpage) Then
            m_kernel.IsSave()
        End If

        Dim fi As New System.IO.FileInfo(pageinfo.m_physiquename)
        Dim f As New RalreRel.FormPageName(fi.DirectoryName, m_kernel)
        f.ShowDialog(Me)
        If (f.DialogResult = Windows.Forms.DialogResult.Cancel) Then Exit Sub

        Dim filename As String = f.Filename
        Dim i, j As Integer

        ' The source is read line by line into sTab. Any line containing "~gen" or "_gen" is
        ' replaced by "NULL", so "x_gen1" is written as "NULL", and each line is written back
        ' ending in CRLF.
        i = FreeFile()
        FileOpen(i, fi.FullName, OpenMode.Input)
        Try
            j = FreeFile()
            FileOpen(j, filename, OpenMode.Output)

            Dim sTab() As String
            While Not EOF(i)
                ' The array grows by one slot per line, and ReDim Preserve keeps the lines already
                ' read.
                If (sTab Is Nothing) Then
                    ReDim sTab(0)
                Else
                    ReDim Preserve sTab(UBound(sTab) + 1)
                End If
                sTab(UBound(sTab)) = LineInput(i)
                If (InStr(sTab(UBound(sTab)), "~gen")) Then sTab(UBound(sTab)) = "NULL"
                If (InStr(sTab(UBound(sTab)), "_gen")) Then sTab(UBound(sTab)) = "NULL"
            End While
            FileClose(i)
            ' i is zeroed after its close so that Finally does not close it a second time. j is
            ' always closed in Finally.
            i = 0
            For k As Integer = 0 To UBound(sTab)
                Print(j, sTab(k) & vbCrLf)
            Next
        Finally
            If (i <> 0) Then FileClose(i)
            If (j <> 0) Then FileClose(j)
        End Try

        ' The PNG thumbnail is preferred: ~tn_home.png is copied to ~tn_<newname>.png, and the GIF
        ' is copied only when no PNG exists.
        Dim fname As New System.IO.FileInfo(fi.FullName)
        Dim tname As New System.IO.FileInfo(filename)
        Dim img1 As String = fname.DirectoryName & "\~tn_" & fi.Name.Replace(".pag", ".png")
        If (System.IO.File.Exists(img1)) Then
            Dim img2 As String = tname.DirectoryName & "\~tn_" & tname.Name.Replace(".pag", ".png")
            System.IO.File.Copy(img1, img2)
        Else
            img1 = fname.DirectoryName & "\~tn_" & fi.Name.Replace(".pag", ".gif")
            If (System.IO.File.Exists(img1)) Then
                Dim img2 As String = tname.DirectoryName & "\~tn_" & tname.Name.Replace(".pag", ".gif")
                System.IO.File.Copy(img1, img2)
            End If
        End If

        ' The copy gets its own PageInfo and thumbnail and is appended at the end of the list.
        pageinfo = mdi.m_folder_pages.CreatePageInfo(filename)
        Dim pageindex = -1
        Dim bmp As LMUtilRes9.CBmp = pageinfo.CreateThumbnail()
        If (Not bmp Is Nothing) Then
            Me.ImageListPages.Images.Add(bmp.GetCopyBitmap)
            pageindex = Me.ImageListPages.Images.Count - 1
        End If
        itm = New System.Windows.Forms.ListViewItem
        itm.Tag = pageinfo
        itm.ImageIndex = pageindex
        itm.Text = pageinfo.m_name & vbNewLine & pageinfo.m_logicalname
        Me.ListViewPages.Items.Add(itm)
    End Sub
    ''' <summary>
    ''' With no app or no active child, all five buttons are disabled.
    ''' </summary>
    Public Sub CheckControlContext()
        If (m_app Is Nothing) Then
            Me.butNewPage.Enabled = False
            Me.butCopyPage.Enabled = False
            Me.butDeletePage.Enabled = False
            Me.butGotoPage.Enabled = False
            Me.butRenamePage.Enabled = False
            Exit Sub
        End If
        If (m_app.ActiveMdiChild Is Nothing) Then
            Me.butNewPage.Enabled = False
            Me.butCopyPage.Enabled = False
            Me.butDeletePage.Enabled = False
            Me.butGotoPage.Enabled = False
            Me.butRenamePage.Enabled = False
            Exit Sub
        End If
        Dim mdi As FormDocument = CType(m_app.ActiveMdiChild, FormDocument)
        Dim selFirstPage As Boolean = False
        Dim i As Integer
        ' Checks whether the project's first page is among the selected items, since that page
        ' must not be deleted.
        For i = 0 To Me.ListViewPages.Items.Count - 1
            Dim itm As System.Windows.Forms.ListViewItem = Me.ListViewPages.Items(i)
            Dim pageinfo As ClassPages.PageInfo = itm.Tag()
            If (pageinfo.m_physiquename = CType(mdi.m_project, LMHypAppWRP9.ILMProject).FirstPageFilename And itm.Selected) Then
                selFirstPage = True
            End If
        Next
        Me.butNewPage.Enabled = True
        Me.butCopyPage.Enabled = (Me.ListViewPages.SelectedItems.Count = 1)
        ' Copy and Rename need exactly one selected item. Delete needs at least one and never the
        ' first page.
        Me.butDeletePage.Enabled = (Me.ListViewPages.SelectedItems.Count > 0) And (Not selFirstPage)
        Dim curpage As Boolean = False
        Try
            If (Me.ListViewPages.SelectedItems.Count = 1) Then
                Dim itm As System.Windows.Forms.ListViewItem = Me.ListViewPages.SelectedItems(0)
                Dim pageinfo As ClassPages.PageInfo = itm.Tag()
                ' An error while reading the current page is swallowed, leaving curpage False so
                ' Go to stays enabled.
                curpage = (pageinfo.m_physiquename = m_kernel.GetCurrentPageFilename())
            End If
        Catch
        End Try
        Me.butGotoPage.Enabled = (Me.ListViewPages.SelectedItems.Count = 1) And (Not curpage)
        Me.butRenamePage.Enabled = (Me.ListViewPages.SelectedItems.Count = 1)
    End Sub

    ''' <summary>
    ''' The proposed name drops the last four characters of m_name, so "home.pag" is offered as
    ''' "home". A cancelled or empty input box leaves without changes.
    ''' </summary>
    Private Sub butRenamePage_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butRenamePage.Click
        If (Me.ListViewPages.SelectedItems.Count <> 1) Then Exit Sub
        Dim itm As System.Windows.Forms.ListViewItem = Me.ListViewPages.SelectedItems(0)
        Dim pageinfo As ClassPages.PageInfo = itm.Tag()
        Dim newfilename As String = InputBox(m_ResMan.GetString("RES_NEWPAGENAMETEXTE"), m_ResMan.GetString("RES_NEWPAGENAMETITLE"), pageinfo.m_name.Remove(pageinfo.m_name.Length - 4))
        If (newfilename = Nothing Or newfilename = "") Then Exit Sub
        Dim i As Integer

        If (m_app Is Nothing) Then Exit Sub
        If (m_app.ActiveMdiChild Is Nothing) Then Exit Sub
        Dim mdi As FormDocument = CType(m_app.ActiveMdiChild, FormDocument)

        Dim newthumbnail As String = ""
        ' Everything from the first dot on is dropped: "news.v2" becomes "news", and ".x" becomes
        ' empty and aborts.
        Dim indx As Integer = newfilename.IndexOf(".")
        If (indx >= 0) Then
            newfilename = newfilename.Substring(0, indx)
            If (newfilename.Length <= 0) Then
                Exit Sub
            End If
        End If

        Dim fi As New System.IO.FileInfo(pageinfo.m_name)
        Dim filtername As String = fi.Name.Substring(0, fi.Name.Length - fi.Extension.Length)
        ' Rejects any of \ / < > | ? * and a trailing dot. The FileInfo constructor below catches
        ' other invalid names.
        For i = 1 To "\/<>|?*".Length
            If (newfilename.IndexOfAny("\/<>|?*".ToCharArray()) <> -1) Or newfilename.EndsWith(".") Then
                MsgBox(m_ResMan.GetString("RES_RENPAG_INVALIDCHARS"), MsgBoxStyle.Exclamation, m_ResMan.GetString("RES_ERROR"))
                Exit Sub
            End If
        Next

        Try
            fi = New System.IO.FileInfo(newfilename)
        Catch f2 As Exception
            MsgBox(m_ResMan.GetString("RES_RENPAG_INVALIDFILE"), MsgBoxStyle.Exclamation, m_ResMan.GetString("RES_ERROR"))
            Exit Sub
        End Try
        If (UCase(fi.Extension) = ".PAG") Then
            MsgBox(m_ResMan.GetString("RES_RENPAG_PAGEXT"), MsgBoxStyle.Exclamation, m_ResMan.GetString("RES_ERROR"))
            Exit Sub
        End If

        ' The target stays in the same directory as the old page, with ".pag" appended. A target
        ' equal to the old path, compared case-insensitively, is a no-op, and an existing file is
        ' an error.
        fi = New System.IO.FileInfo(pageinfo.m_physiquename)
        Dim node As String = fi.DirectoryName & "\" & newfilename & ".pag"
        fi = New System.IO.FileInfo(node)
        If (fi.FullName.ToUpper() = pageinfo.m_physiquename.ToUpper()) Then
            Exit Sub
        End If
        If (fi.Exists()) Then
            MsgBox(m_ResMan.GetString("RES_RENPAG_EXISTS"), MsgBoxStyle.Exclamation, m_ResMan.GetString("RES_ERROR"))
            Exit Sub
        End If

        Dim oldextension As String
        ' The web extension is read before the move, while the page file still has its old name.
        oldextension = m_kernel.GetWebExtensionFromPageFile(pageinfo.m_physiquename)

        Try
            fi = New System.IO.FileInfo(pageinfo.m_physiquename)
            ' If moving the page fails, an error is shown and nothing else changes. Thumbnail
            ' moves are best-effort, GIF then PNG, so newthumbnail holds the PNG path when both
            ' exist.
            fi.MoveTo(node)
            Try
                Dim oldPage As String = fi.DirectoryName & "\~tn_" & filtername & ".gif"
                Dim newPage As String = fi.DirectoryName & "\~tn_" & newfilename & ".gif"
                If (System.IO.File.Exists(oldPage)) Then
                    System.IO.File.Move(oldPage, newPage)
                    newthumbnail = newPage
                End If
            Catch f2 As Exception
            End Try
            Try
                Dim oldPage As String = fi.DirectoryName & "\~tn_" & filtername & ".png"
                Dim newPage As String = fi.DirectoryName & "\~tn_" & newfilename & ".png"
                If (System.IO.File.Exists(oldPage)) Then
                    System.IO.File.Move(oldPage, newPage)
                    newthumbnail = newPage
                End If
            Catch f2 As Exception
            End Try
        Catch f As Exception
            MsgBox(m_ResMan.GetString("RES_RENPAG_RENERR"), MsgBoxStyle.Exclamation, m_ResMan.GetString("RES_ERROR"))
            Exit Sub
        End Try

        Dim webnode As String
        ' Old and new web paths are derived the same way as in deletion, and the old generated web
        ' files are removed.
        webnode = lmutil.FileToRelatifPath(m_kernel.ScnPath, pageinfo.m_physiquename)
        webnode = lmutil.FileToAbsolutePath(m_kernel.WebPath, webnode)
        webnode = lmutil.ValidateNameForFTP(m_kernel.WebPath, webnode)
        webnode = webnode.Replace(".pag", oldextension)
        Dim webnewnode As String
        webnewnode = lmutil.FileToRelatifPath(m_kernel.ScnPath, node)
        webnewnode = lmutil.FileToAbsolutePath(m_kernel.WebPath, webnewnode)
        webnewnode = lmutil.ValidateNameForFTP(m_kernel.WebPath, webnewnode)
        webnewnode = webnewnode.Replace(".pag", oldextension)
        CleanWebFileAndDependencis(webnode)

        ' When the renamed page is open, both the page object and the kernel are pointed at the
        ' new path.
        If (pageinfo.m_physiquename = mdi.m_kernel.GetCurrentPageFilename()) Then
            Dim pg As LMHypPageWRP9.CLMPage
            mdi.m_kernel.GetObjectFromName(mdi.m_kernel.GetPageObjectName(), pg)
            pg.Filename = node
            mdi.m_kernel.SetCurrentPageFilename(node)
        End If

        ' Must be tested before m_physiquename is overwritten below. A renamed first page is
        ' written back to the project, which is then saved.
        Dim wasFirstPage As Boolean = False
        If (pageinfo.m_physiquename = CType(mdi.m_project, LMHypAppWRP9.ILMProject).FirstPageFilename) Then
            wasFirstPage = True
        End If
        pageinfo.m_name = newfilename & ".pag"
        pageinfo.m_physiquename = node
        pageinfo.m_thumbnail = newthumbnail
        itm.Text = pageinfo.m_name & vbNewLine & pageinfo.m_logicalname
        If (wasFirstPage) Then
            CType(mdi.m_project, LMHypAppWRP9.ILMProject).FirstPageFilename = node
            CType(mdi.m_project, LMHypAppWRP9.ILMProject).Save()
        End If
        mdi.UpdateCaptionTitle()
    End Sub

    ''' <summary>
    ''' Delete and F2 go through the same handlers, and so the same checks, as the Delete and Rename
    ''' buttons.
    ''' </summary>
    Private Sub ListViewPages_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListViewPages.KeyDown
        If (e.KeyCode = Keys.Delete) Then
            butDeletePage_Click(Nothing, Nothing)
        ElseIf (e.KeyCode = Keys.F2) Then
            butRenamePage_Click(Nothing, Nothing)
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Turning previews on loads any missing thumbnails and switches to the large icon view.
    ''' Turning them off switches to the list view and keeps the images already loaded.
    ''' </summary>
    Private Sub CheckPreview_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckPreview.CheckedChanged
        If (Me.CheckPreview.Checked) Then
            LoadListImages()
            Me.ListViewPages.View = View.LargeIcon
            Me.ListViewPages.Focus()
        Else
            Me.ListViewPages.View = View.List
            Me.ListViewPages.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Button states are recomputed on every selection change.
    ''' </summary>
    Private Sub ListViewPages_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListViewPages.SelectedIndexChanged
        CheckControlContext()
    End Sub

End Class
