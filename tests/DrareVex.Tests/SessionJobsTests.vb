Imports System.Reflection

''' <summary>Answers to the program's message boxes and common dialogs (Mono's own windows).</summary>
Public MustInherit Class SessionDialogs
    Private Shared m_answering As Timer
    Private Shared ReadOnly m_timers As New List(Of Timer)

    ''' <summary>No answer outlives its test.</summary>
    <TearDown>
    Public Sub StopAnswering()
        For Each tm As Timer In m_timers
            tm.Dispose()
        Next
        m_timers.Clear()
        m_answering = Nothing
    End Sub

    ''' <summary>
    ''' Message boxes shown from now on (until the next call): their text is noted and the button
    ''' of the given answer pressed (Mono's buttons are known by their text).
    ''' </summary>
    Protected Shared Function AnswerMessages(ByVal answer As DialogResult) As List(Of String)
        If m_answering IsNot Nothing Then m_answering.Dispose()
        Dim texts As New List(Of String)
        m_answering = New Timer() With {.Interval = 50}
        m_timers.Add(m_answering)
        AddHandler m_answering.Tick, Sub()
                                         For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                             If f.GetType().Name = "MessageBoxForm" AndAlso f.Visible Then
                                                 texts.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                                                 f.Controls.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = answer.ToString()).PerformClick()
                                             End If
                                         Next
                                     End Sub
        m_answering.Start()
        Return texts
    End Function

    ''' <summary>Runs answer on the next common dialog (Mono's own window, its owner the dialog object) once it shows.</summary>
    Protected Shared Sub WhenCommonDialogShown(ByVal answer As Action(Of Form, CommonDialog))
        Dim tm As New Timer() With {.Interval = 50}
        m_timers.Add(tm)
        Dim dialog As Form = Nothing
        ' The timer runs on until the dialog is gone: its ticks keep the dialog's loop going.
        AddHandler tm.Tick, Sub()
                                If dialog IsNot Nothing Then
                                    If Not dialog.Visible Then tm.Dispose()
                                    Exit Sub
                                End If
                                dialog = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(o) o.GetType().Name = "DialogForm" AndAlso o.Visible)
                                If dialog Is Nothing Then Exit Sub
                                ' Answered from the dialog's own loop (a tick can come while it is still being shown).
                                Dim owner As CommonDialog = DirectCast(dialog.GetType().GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialog), CommonDialog)
                                Dim f As Form = dialog
                                f.BeginInvoke(Sub() answer(f, owner))
                            End Sub
        tm.Start()
    End Sub

    ''' <summary>Answers the next file dialog with the file name given.</summary>
    Protected Shared Sub AnswerFileDialog(ByVal filename As String)
        WhenCommonDialogShown(Sub(f, dlg)
                                  Dim field = Function(name As String) GetType(FileDialog).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dlg)
                                  DirectCast(field("fileNameComboBox"), ComboBox).Text = filename
                                  DirectCast(field("openSaveButton"), Button).PerformClick()
                              End Sub)
    End Sub
End Class

''' <summary>
''' The session and project jobs of the main window, behind the licence gate: opening a project
''' (recent list, browse tree, drop, command line, a second instance), a new project from the
''' wizard, save as, close with the unsaved-changes prompt, convert an old project, print, the
''' project tab (home page, index file, alignment, admin area). Save: StartTests.
''' </summary>
<TestFixture>
Public Class SessionJobsTests
    Inherits SessionDialogs
    Private m_app As LicensedApp

    <OneTimeSetUp>
    Public Sub Start()
        m_app = New LicensedApp()
    End Sub

    <OneTimeTearDown>
    Public Sub Finish()
        m_app.Dispose()
    End Sub

    Private Function Site(ByVal name As String) As String
        Dim dir As String = Path.Combine(m_app.Work, "projects", name)
        Directory.CreateDirectory(dir)
        For Each f As String In Directory.GetFiles(Path.Combine(m_app.Site))
            If f.EndsWith(".lmc") Or f.EndsWith(".pag") Then File.Copy(f, Path.Combine(dir, Path.GetFileName(f)), True)
        Next
        Return Path.Combine(dir, "Project.lmc")
    End Function

    ''' <summary>A control of the main window by its field (the mobile edition takes some tabs out of the ribbon).</summary>
    Private Function Ctl(Of T)(ByVal name As String) As T
        Return m_app.Field(Of T)(name)
    End Function

    Private Shared Function Text(ByVal key As String) As String
        Return New Resources.ResourceManager("DrareVex.strings", GetType(DrareVex.FormApp).Assembly).GetString(key)
    End Function

    Private Shared Function Unix(ByVal name As String) As String
        Return name.Replace("\", "/").Replace("//", "/")
    End Function

    Private Sub CloseProject()
        Dim answers As List(Of String) = AnswerMessages(DialogResult.No)
        Find(Of Elegant.Ui.BackstageViewButton)(m_app.App, "ribFileClose2").PerformClick()
        Assert.IsNull(m_app.App.ActiveMdiChild, "closed")
        ' The user's File tab: the backstage with its Open page.
        Find(Of Elegant.Ui.Ribbon)(m_app.App, "ribFormApp").BackstageViewVisible = True
        PumpUntil(Function() Find(Of ListView)(m_app.App, "ListViewRecent").IsHandleCreated, 5)
    End Sub

    ' Recent list of the backstage Open page: the project opened before is listed; Open opens it.
    <Test>
    Public Sub OpenFromTheRecentList()
        Dim app As DrareVex.FormApp = m_app.App
        Dim project As String = Site("recent")
        app.OpenDocument(project, False)
        CloseProject()
        Dim recent As ListView = Find(Of ListView)(app, "ListViewRecent")
        Dim item As ListViewItem = recent.Items.Cast(Of ListViewItem).First(Function(i) CStr(i.Tag) = project)
        Find(Of Elegant.Ui.TabControl)(app, "ribTabControlOpen").SelectedTabPage = Find(Of Elegant.Ui.TabPage)(app, "ribTabPageRecent")
        recent.SelectedItems.Clear()
        item.Selected = True
        Find(Of Elegant.Ui.Button)(app, "ribButOpenOK").PerformClick()
        Assert.AreEqual(project, m_app.Doc.m_project.Filename)
        Assert.IsEmpty(m_app.Errors)
    End Sub

    ' Browse tab: the folder chosen in the tree lists the projects in it and one level below.
    <Test>
    Public Sub OpenFromTheBrowseTree()
        Dim app As DrareVex.FormApp = m_app.App
        Dim project As String = Site("browsed")
        CloseProject()
        Dim tabs = Find(Of Elegant.Ui.TabControl)(app, "ribTabControlOpen")
        tabs.SelectedTabPage = Find(Of Elegant.Ui.TabPage)(app, "ribTabPageBrowse")
        Dim browser As RalreRel.UCExplorerBrowser = Find(Of RalreRel.UCExplorerBrowser)(app, "UcExplorerBrowser1")
        Dim tree As TreeView = Find(Of TreeView)(browser, "TreeView1")
        ' Down the tree as the clicks on its arrows go: My Computer, the root drive, each folder.
        Dim node As RalreRel.UCExplorerBrowser.LMTreeNode = tree.Nodes.Cast(Of RalreRel.UCExplorerBrowser.LMTreeNode).First(Function(n) n.m_fullPath = RalreRel.UCExplorerBrowser.VD_MY_COMPUTER)
        node = node.Nodes.Cast(Of RalreRel.UCExplorerBrowser.LMTreeNode).First(Function(n) n.m_fullPath.StartsWith("/"))
        Dim target As String = Path.Combine(m_app.Work, "projects")
        For Each part As String In target.Split("/"c).Where(Function(p) p <> "")
            node.RefreshNode(browser)
            node.Expand()
            node = node.Nodes.Cast(Of RalreRel.UCExplorerBrowser.LMTreeNode).First(Function(n) n.m_fullPath.TrimEnd("\"c).EndsWith("/" & part))
        Next
        tree.SelectedNode = node
        Dim list As ListView = Find(Of ListView)(app, "ListView1")
        ' The tree gives its folders with a trailing "\" (the file names follow it).
        list.Items.Cast(Of ListViewItem).First(Function(i) Unix(CStr(i.Tag)) = project).Selected = True
        Find(Of Elegant.Ui.Button)(app, "ribButOpenOK").PerformClick()
        Assert.AreEqual(project, Unix(m_app.Doc.m_project.Filename))
        Assert.IsEmpty(m_app.Errors)
    End Sub

    ' A project file dropped on the main window opens.
    <Test>
    Public Sub OpenByDropOnTheWindow()
        Dim app As DrareVex.FormApp = m_app.App
        Dim project As String = Site("dropped")
        Dim data As New DataObject(DataFormats.FileDrop, New String() {project})
        Dim e As New DragEventArgs(data, 0, 10, 10, DragDropEffects.Copy, DragDropEffects.None)
        Dim raise As MethodInfo = GetType(Control).GetMethod("OnDragOver", BindingFlags.NonPublic Or BindingFlags.Instance)
        raise.Invoke(app, {e})
        Assert.AreEqual(DragDropEffects.Copy, e.Effect)
        GetType(Control).GetMethod("OnDragDrop", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(app, {e})
        Assert.AreEqual(project, m_app.Doc.m_project.Filename)
        Assert.IsEmpty(m_app.Errors)
    End Sub

    ' The command line as the main window reads it at start (one argument, quoted by the shell).
    <Test>
    Public Sub OpenFromTheCommandLine()
        Dim app As DrareVex.FormApp = m_app.App
        Dim project As String = Site("command line")
        app.OpenDocumentsMobile(New String() {"""" & project & """"})
        Assert.AreEqual(project, m_app.Doc.m_project.Filename)
        Assert.IsEmpty(m_app.Errors)
    End Sub

    ' Backstage New project: the wizard makes the project's folder, first page and project file
    ' from a page style; the main window sets it to HTML pages aligned left and opens it.
    <Test>
    Public Sub NewProjectFromTheWizard()
        Dim app As DrareVex.FormApp = m_app.App
        Dim folder As String = Path.Combine(m_app.Work, "new")
        Directory.CreateDirectory(folder)
        WhenShown(Of RalreRel.FormSelectProjectMC)(Sub(f)
                                                       PumpUntil(Function() Find(Of ListView)(f, "ListViewStyleV1").Items.Count > 0, 20)
                                                       Find(Of Control)(f, "TextBoxFolder").Text = folder
                                                       Find(Of TextBox)(f, "TextProjectName").Text = "fresh"
                                                       ' Style, page, colours: Finish on the last step.
                                                       Find(Of ListView)(f, "ListViewStyleV1").Items(0).Selected = True
                                                       Find(Of Button)(f, "ButNext").PerformClick()
                                                       Find(Of Button)(f, "ButNext").PerformClick()
                                                       Find(Of Button)(f, "ButFinish").PerformClick()
                                                   End Sub)
        Find(Of Elegant.Ui.Button)(app, "ribFileNewProject2").PerformClick()
        Dim doc As DrareVex.FormDocument = m_app.Doc
        Assert.AreEqual(Path.Combine(folder, "fresh", "fresh.lmc"), Unix(doc.m_project.Filename))
        Assert.AreEqual(Path.Combine(folder, "fresh", "index.pag"), Unix(doc.m_kernel.GetCurrentPageFilename()))
        Assert.AreEqual(CInt(LMHypAppWRP9.LM_ALIGNTYPE.LM_ALIGNLEFT), CInt(doc.m_project.projectAlignment))
        ' A folder inside that project is refused; the wizard stays open and is cancelled.
        Dim texts As List(Of String) = AnswerMessages(DialogResult.OK)
        WhenShown(Of RalreRel.FormSelectProjectMC)(Sub(f)
                                                       PumpUntil(Function() Find(Of ListView)(f, "ListViewStyleV1").Items.Count > 0, 20)
                                                       Find(Of Control)(f, "TextBoxFolder").Text = Path.Combine(folder, "fresh")
                                                       Find(Of TextBox)(f, "TextProjectName").Text = "inner"
                                                       Find(Of ListView)(f, "ListViewStyleV1").Items(0).Selected = True
                                                       Find(Of Button)(f, "ButNext").PerformClick()
                                                       Find(Of Button)(f, "ButNext").PerformClick()
                                                       Find(Of Button)(f, "ButFinish").PerformClick()
                                                       Find(Of Button)(f, "ButCancel").PerformClick()
                                                   End Sub)
        Find(Of Elegant.Ui.Button)(app, "ribFileNewProject2").PerformClick()
        Assert.AreEqual({New Resources.ResourceManager("RalreRel.strings", GetType(RalreRel.FormSelectProjectMC).Assembly).GetString("RES_LWC_INPATH")}, texts)
        Assert.IsFalse(Directory.Exists(Path.Combine(folder, "fresh", "inner")))
        Assert.IsEmpty(m_app.Errors)
    End Sub

    ' Project tab: home page, index file name, alignment and the admin area, each saved into the
    ' project file and, on the first page's save, into the site.
    <Test>
    Public Sub ProjectTabSettingsReachTheProjectAndTheSite()
        Dim app As DrareVex.FormApp = m_app.App
        Dim project As String = Site("settings")
        File.Copy(Path.Combine(Path.GetDirectoryName(project), "index.pag"), Path.Combine(Path.GetDirectoryName(project), "about.pag"))
        app.OpenDocument(project, False)
        Dim doc As DrareVex.FormDocument = m_app.Doc
        Dim home As Elegant.Ui.ComboBox = Ctl(Of Elegant.Ui.ComboBox)("ribProjectHomepage")
        home.SelectedIndex = home.Items.Cast(Of Object).ToList().FindIndex(Function(i) i.ToString() = "about.pag")
        Dim index As Elegant.Ui.ComboBox = Ctl(Of Elegant.Ui.ComboBox)("ribProjectIndex")
        index.SelectedIndex = index.Items.IndexOf("index.php")
        Ctl(Of Elegant.Ui.ToggleButton)("ribProjectRight").Pressed = True
        Ctl(Of Elegant.Ui.CheckBox)("ribProjectAdminEnabled").Checked = True
        Dim user As Elegant.Ui.TextBox = Ctl(Of Elegant.Ui.TextBox)("ribProjectAdminUser")
        user.Text = "webmaster"
        GetType(Control).GetMethod("OnKeyUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(user, {New KeyEventArgs(Keys.Enter)})
        Dim password As Control = Ctl(Of Control)("ribProjectAdminPassword")
        password.Text = "s3cret"
        GetType(Control).GetMethod("OnLostFocus", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(password, {EventArgs.Empty})
        Dim lines As String() = File.ReadAllLines(project)
        Assert.AreEqual(".\about.pag", lines(1))
        Assert.AreEqual("index.php", lines(Array.IndexOf(lines, "EXPORTHTML {") + 1))
        CollectionAssert.IsSubsetOf({"USEADMIN:1", "ADMINUSER:webmaster", "ADMINPASSWORD:s3cret", "ALIGN:5"}, lines)
        ' Opened again, the project starts on its home page; that page's save writes the site: the
        ' index file leading to it, the page aligned right, the admin area.
        CloseProject()
        app.OpenDocument(project, False)
        Assert.AreEqual("about.pag", Path.GetFileName(m_app.Doc.m_kernel.GetCurrentPageFilename()))
        Find(Of Elegant.Ui.Button)(app, "ribFileSave2").PerformClick()
        Dim web As String = Path.Combine(Path.GetDirectoryName(project), "Web")
        Assert.That(File.ReadAllText(Path.Combine(web, "index.php")), Does.Match("url=(\./)?about\.html"))
        StringAssert.Contains("margin-left:auto;", File.ReadAllText(Path.Combine(web, "about.css")))
        StringAssert.Contains("webmaster", File.ReadAllText(Path.Combine(web, "admin", "index.php")))
        Assert.IsEmpty(m_app.Errors)
    End Sub

    ' Save as: the project's folder is copied under the name given and the copy opens; the
    ' original stays as it was. A folder holding other projects is refused.
    <Test>
    Public Sub SaveAsCopiesTheProjectAndOpensTheCopy()
        Dim app As DrareVex.FormApp = m_app.App
        Dim project As String = Site("original")
        app.OpenDocument(project, False)
        Dim texts As List(Of String) = AnswerMessages(DialogResult.OK)
        AnswerFileDialog(Path.Combine(m_app.Work, "projects", "copy.lmc"))
        Find(Of Elegant.Ui.Button)(app, "ribFileSaveAs2").PerformClick()
        Assert.AreEqual({Text("RES_PROJECT_CANT_HAVE_OTHER_PROJECTS_UNDER")}, texts)
        Assert.AreEqual(project, m_app.Doc.m_project.Filename)

        Dim folder As String = Path.Combine(m_app.Work, "copies")
        Directory.CreateDirectory(folder)
        AnswerFileDialog(Path.Combine(folder, "copy.lmc"))
        Find(Of Elegant.Ui.Button)(app, "ribFileSaveAs2").PerformClick()
        Assert.AreEqual(Path.Combine(folder, "copy.lmc"), Unix(m_app.Doc.m_project.Filename))
        Assert.IsTrue(File.Exists(Path.Combine(folder, "index.pag")))
        Assert.IsTrue(File.Exists(project))
        Assert.IsEmpty(m_app.Errors)
    End Sub

    ' Closing with unsaved changes asks to save them: Cancel keeps the project open, Yes saves
    ' the page and closes it.
    <Test>
    Public Sub CloseAsksToSaveTheChanges()
        Dim app As DrareVex.FormApp = m_app.App
        Dim project As String = Site("closing")
        app.OpenDocument(project, False)
        Dim doc As DrareVex.FormDocument = m_app.Doc
        Dim before As String() = ObjectNames(doc)
        Find(Of Elegant.Ui.Button)(app, "ribObjHeader").PerformClick()
        Dim header As String = ObjectNames(doc).Except(before).Single()
        Dim texts As List(Of String) = AnswerMessages(DialogResult.Cancel)
        Find(Of Elegant.Ui.Button)(app, "ribFileClose2").PerformClick()
        Assert.AreEqual(1, texts.Count)
        Assert.AreSame(doc, app.ActiveMdiChild)
        texts = AnswerMessages(DialogResult.Yes)
        Find(Of Elegant.Ui.Button)(app, "ribFileClose2").PerformClick()
        Assert.AreEqual(1, texts.Count)
        Assert.IsNull(app.ActiveMdiChild)
        StringAssert.Contains(header, File.ReadAllText(Path.Combine(Path.GetDirectoryName(project), "index.pag")))
        Assert.IsEmpty(m_app.Errors)
    End Sub

    ' A project of an older version is converted when it opens: a copy "<folder>_V6" is made,
    ' its pages are saved again (their HTML written), and the copy opens.
    <Test>
    Public Sub OldProjectIsConvertedWhenItOpens()
        Dim app As DrareVex.FormApp = m_app.App
        Dim project As String = Site("old")
        File.WriteAllText(project, File.ReadAllText(project).Replace("VERSION:9.0.0.30", "VERSION:6.0.0.0"))
        Dim texts As List(Of String) = AnswerMessages(DialogResult.OK)
        app.OpenDocument(project, False)
        ' The warning (OK: convert), then the end of the conversion.
        Assert.AreEqual(2, texts.Count)
        Dim copy As String = Path.Combine(m_app.Work, "projects", "old_V6", "Project_V6.lmc")
        Assert.AreEqual(copy, Unix(m_app.Doc.m_project.Filename))
        Assert.IsTrue(File.Exists(Path.Combine(m_app.Work, "projects", "old_V6", "Web", "index.html")))
        StringAssert.Contains("VERSION:9.", File.ReadAllText(copy))
        StringAssert.Contains("VERSION:6.0.0.0", File.ReadAllText(project))
        Assert.IsEmpty(m_app.Errors)
    End Sub

    ' A second start of the program with a project (here one of its pages, whose project is
    ' found in the page's folder) hands it to the running one, which opens it; the second start
    ' ends there (before the licence gate).
    <Test>
    Public Sub SecondInstanceHandsItsProjectToTheFirst()
        Dim project As String = Site("handed")
        Dim bin As String = Path.GetDirectoryName(Application.ExecutablePath)
        Dim psi As New ProcessStartInfo("mono", """" & Path.Combine(bin, "DrareVex.exe") & """ """ & Path.Combine(Path.GetDirectoryName(project), "index.pag") & """")
        psi.UseShellExecute = False
        psi.EnvironmentVariables("HOME") = Path.Combine(m_app.Work, "second")
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        Using p As Process = Process.Start(psi)
            Try
                Assert.IsTrue(PumpUntil(Function() p.HasExited AndAlso m_app.Doc IsNot Nothing AndAlso m_app.Doc.m_project.Filename = project, 90), "handed over")
                Assert.AreEqual(0, p.ExitCode)
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
        Assert.IsEmpty(m_app.Errors)
    End Sub

    ' Print (Ctrl+P reaches the same method; the edition hides the button): the print dialog of
    ' the page shows; cancelled, nothing is printed.
    <Test>
    Public Sub PrintShowsThePrintDialog()
        Dim app As DrareVex.FormApp = m_app.App
        app.OpenDocument(Site("print"), False)
        Dim shown As CommonDialog = Nothing
        WhenCommonDialogShown(Sub(f, dlg)
                                  shown = dlg
                                  f.Controls.OfType(Of Button)().First(Function(b) b.Text = "Cancel").PerformClick()
                              End Sub)
        Find(Of Elegant.Ui.Button)(app, "ribFilePrint2").PerformClick()
        Assert.AreSame(Ctl(Of PrintDialog)("PrintDialog1"), shown)
        Assert.IsEmpty(m_app.Errors)
    End Sub

    ' A project whose library folder holds an empty palette file opens with the library's
    ' palettes in the gallery.
    <Test>
    Public Sub AnEmptyLibraryPaletteKeepsTheGalleryPalettes()
        Dim project As String = Site("empty palette")
        ' The program looks for it as "lib\default" beside itself (the project's library is default.lml).
        Dim libDir As String = Path.Combine(Path.GetDirectoryName(Application.ExecutablePath), "lib")
        Directory.CreateDirectory(Path.Combine(libDir, "default"))
        Try
            File.WriteAllText(Path.Combine(libDir, "default", "Empty.lmpal"), "")
            m_app.App.OpenDocument(project, False)
            Dim names = Ctl(Of Elegant.Ui.Gallery)("GalleryPalette").Items.Cast(Of Elegant.Ui.GalleryItem)().Select(Function(i) i.TooltipText)
            CollectionAssert.IsSupersetOf(names, {"Default", "Ocean", "Forest"})
        Finally
            Directory.Delete(Path.Combine(libDir, "default"), True)
            If Not Directory.EnumerateFileSystemEntries(libDir).Any() Then Directory.Delete(libDir)
        End Try
        Assert.IsEmpty(m_app.Errors)
    End Sub

End Class

''' <summary>Exit from the backstage (it closes the main window, so it has its own main window).</summary>
<TestFixture>
Public Class SessionJobsExitTests
    Inherits SessionDialogs

    ' With unsaved changes the page asks first: Cancel keeps the program open; No ends it, and
    ' the window's layout and bounds are saved for the next start.
    <Test>
    Public Sub ExitAsksForUnsavedChangesThenEnds()
        Using licensed As New LicensedApp()
            Dim app As DrareVex.FormApp = licensed.App
            Find(Of Elegant.Ui.Button)(app, "ribObjHeader").PerformClick()
            Dim texts As List(Of String) = AnswerMessages(DialogResult.Cancel)
            Find(Of Elegant.Ui.Button)(app, "ribFileExit2").PerformClick()
            Assert.AreEqual(1, texts.Count)
            Assert.IsFalse(app.IsDisposed)
            Assert.IsNotNull(licensed.Doc)
            texts = AnswerMessages(DialogResult.No)
            Find(Of Elegant.Ui.Button)(app, "ribFileExit2").PerformClick()
            Assert.AreEqual(1, texts.Count)
            Assert.IsTrue(app.IsDisposed)
            Dim layout As String = Path.Combine(licensed.Work, "config", "DALSATIX", Path.GetFileName(Application.ExecutablePath), "MAGIC.XML")
            Assert.IsTrue(File.Exists(layout), layout)
            Assert.IsEmpty(licensed.Errors)
        End Using
    End Sub
End Class
