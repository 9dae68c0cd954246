Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports LMHypKernelWrp9

''' <summary>
''' The web jobs and the tools and help jobs of the main window, behind the licence gate, on a copy
''' of the new-project template.
''' </summary>
<TestFixture>
Public Class WebToolsJobsTests
    Private m_app As LicensedApp
    Private m_messages As New List(Of String)
    Private m_answer As Timer

    Private ReadOnly Property App() As DrareVex.FormApp
        Get
            Return m_app.App
        End Get
    End Property

    Private ReadOnly Property Kernel() As CLMKernel
        Get
            Return m_app.Doc.m_kernel
        End Get
    End Property

    ''' <summary>A control of the main window by its field.</summary>
    Private Function Ribbon(Of T)(ByVal name As String) As T
        Return m_app.Field(Of T)(name)
    End Function

    Private Sub Press(ByVal name As String)
        Dim b As Elegant.Ui.Button = Ribbon(Of Elegant.Ui.Button)(name)
        Assert.IsTrue(PumpUntil(Function() b.Enabled, 5), name & " enabled")
        b.PerformClick()
    End Sub

    ''' <summary>Runs answer on the shown dialog of type T once ready says it is.</summary>
    Private Shared Sub WhenReady(Of T As Form)(ByVal ready As Func(Of T, Boolean), ByVal answer As Action(Of T))
        Dim tm As New Timer() With {.Interval = 50}
        AddHandler tm.Tick, Sub()
                                Dim f As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible AndAlso ready(x))
                                If f Is Nothing Then Return
                                tm.Stop()
                                answer(f)
                            End Sub
        tm.Start()
    End Sub

    ''' <summary>The dialog's first activation (where these dialogs fill themselves), once shown.</summary>
    Private Shared Sub Activate(ByVal f As Form)
        GetType(Form).GetMethod("OnActivated", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {EventArgs.Empty})
    End Sub

    Private Shared Function Field(Of T)(ByVal owner As Object, ByVal name As String) As T
        Return DirectCast(owner.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(owner), T)
    End Function

    ''' <summary>The page's web file as the engine wrote it.</summary>
    Private Function PageHtml() As String
        Dim html As String = ""
        Kernel.GetCurrentHTMLName(html)
        Return html
    End Function

    ''' <summary>A shell script at file that appends its name and arguments to log.</summary>
    Private Shared Sub Recorder(ByVal file As String, ByVal log As String)
        Directory.CreateDirectory(Path.GetDirectoryName(file))
        IO.File.WriteAllText(file, "#!/bin/sh" & vbLf & "echo ""$0|$*"" >> '" & log & "'" & vbLf)
        Process.Start(New ProcessStartInfo("chmod", "+x """ & file & """") With {.UseShellExecute = False}).WaitForExit()
    End Sub

    Private Shared Function Lines(ByVal log As String, ByVal count As Integer) As String()
        PumpUntil(Function() IO.File.Exists(log) AndAlso IO.File.ReadAllLines(log).Length >= count, 10)
        Return If(IO.File.Exists(log), IO.File.ReadAllLines(log), New String() {})
    End Function

    <OneTimeSetUp>
    Public Sub OpenProject()
        m_app = New LicensedApp()
        ' Message boxes are noted and answered: Yes (save the page) where asked, else the first button.
        m_answer = New Timer() With {.Interval = 50}
        AddHandler m_answer.Tick, Sub()
                                      For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                          If f.GetType().Name = "MessageBoxForm" AndAlso f.Visible Then
                                              m_messages.Add(Field(Of String)(f, "msgbox_text"))
                                              Dim buttons = f.Controls.OfType(Of Button)()
                                              Dim answer As Button = If(buttons.FirstOrDefault(Function(b) b.DialogResult = DialogResult.Yes), buttons.First())
                                              answer.PerformClick()
                                          End If
                                      Next
                                  End Sub
        m_answer.Start()
    End Sub

    <OneTimeTearDown>
    Public Sub CloseProject()
        m_answer.Stop()
        m_app.Dispose()
    End Sub

    <SetUp>
    Public Sub Clear()
        m_messages.Clear()
        m_app.Errors.Clear()
    End Sub

#Region "Web"

    ' A browser added from the ribbon joins the browser list; choosing it there, with the page
    ' changed, saves the page (the user agrees) and starts that browser on the page's web file.
    <Test>
    Public Sub ABrowserAddedPreviewsThePage()
        Dim log As String = Path.Combine(m_app.Work, "browser.log")
        Dim browser As String = Path.Combine(m_app.Work, "bin", "recorder")
        Recorder(browser, log)
        WhenShown(Of DrareVex.FormBrowser)(Sub(f)
                                               Find(Of TextBox)(f, "txtBrowserName").Text = "Recorder"
                                               Find(Of TextBox)(f, "txtFilename").Text = browser
                                               Find(Of Button)(f, "ButOK").PerformClick()
                                           End Sub)
        Press("ribWebAddBrowser")
        Dim before As String() = ObjectNames(m_app.Doc)
        Ribbon(Of Elegant.Ui.NavigationBarItem)("ribObjText").PerformClick()
        Dim text As String = ObjectNames(m_app.Doc).Except(before).Single()
        BrowserItems("ribWebBrowserList").Single(Function(b) b.Text = "Recorder").PerformClick()
        Assert.AreEqual({browser & "|" & PageHtml()}, Lines(log, 1))
        Assert.AreEqual(1, m_messages.Count, "save the changes?")
        StringAssert.Contains("id='" & text & "'", File.ReadAllText(PageHtml()))
        ' With no changes and no web file yet, the page's HTML is written for the browser.
        File.Delete(PageHtml())
        BrowserItems("ribWebBrowserList").Single(Function(b) b.Text = "Recorder").PerformClick()
        Assert.AreEqual(2, Lines(log, 2).Length)
        Assert.IsTrue(File.Exists(PageHtml()), "the page's web file")
        ' Edit shows the browser's name and program and keeps the change; Remove takes it out of
        ' the preferences and of every list.
        Dim shown As String() = Nothing
        WhenShown(Of DrareVex.FormBrowser)(Sub(f)
                                               shown = {Find(Of TextBox)(f, "txtBrowserName").Text, Find(Of TextBox)(f, "txtFilename").Text}
                                               Find(Of TextBox)(f, "txtBrowserName").Text = "Renamed"
                                               Find(Of TextBox)(f, "txtFilename").Text = browser & "2"
                                               Find(Of Button)(f, "ButOK").PerformClick()
                                           End Sub)
        BrowserItems("ribWebEditBrowser").Single(Function(b) b.Text = "Recorder").PerformClick()
        Assert.AreEqual({"Recorder", browser}, shown)
        Dim pref As New LMHypAppWRP9.CLMPreference()
        pref.Load(AppStrings.GetString("RES_APPREGBASEKEY"))
        Dim name As String = "", program As String = ""
        pref.GetBrowser(0, name, program)
        Assert.AreEqual({"Renamed", browser & "2"}, {name, program})
        BrowserItems("ribWebRemoveBrowser").Single(Function(b) b.Text = "Renamed").PerformClick()
        Assert.AreEqual(0, pref.GetBrowserCount)
        Assert.IsEmpty({"ribWebBrowserList", "ribWebEditBrowser", "ribWebRemoveBrowser"}.SelectMany(AddressOf BrowserItems))
        Assert.IsEmpty(m_app.Errors)
    End Sub

    Private Function BrowserItems(ByVal list As String) As IEnumerable(Of Elegant.Ui.Button)
        Return Ribbon(Of Elegant.Ui.DropDown)(list).Popup.Items.OfType(Of Elegant.Ui.Button)()
    End Function

    <Test>
    Public Sub MetaTagsReachThePageHtml()
        WhenShown(Of DrareVex.FormMetatags)(Sub(f)
                                                Activate(f)
                                                Find(Of TextBox)(f, "TxtPrjMetagtags").Text = "<meta name=""keywords"" content=""kites"">"
                                                Find(Of Button)(f, "ButOK").PerformClick()
                                            End Sub)
        Press("ribWebMetatags")
        Press("ribFileSave2")
        StringAssert.Contains("<meta name=""keywords"" content=""kites"">", File.ReadAllText(PageHtml()))
        Assert.IsEmpty(m_app.Errors)
    End Sub

    ' A charset meta tag is refused: the dialog says so and stays open; nothing reaches the project.
    <Test>
    Public Sub ACharsetMetaTagIsRefused()
        Dim before As String = m_app.Doc.m_project.MetaTags
        Dim stayed As Boolean
        WhenShown(Of DrareVex.FormMetatags)(Sub(f)
                                                Activate(f)
                                                Find(Of TextBox)(f, "TxtPrjMetagtags").Text = "<meta charset=""latin1"">"
                                                Find(Of Button)(f, "ButOK").PerformClick()
                                                stayed = f.Visible
                                                Find(Of Button)(f, "ButCancel").PerformClick()
                                            End Sub)
        Press("ribWebMetatags")
        Assert.IsTrue(stayed)
        Assert.AreEqual(1, m_messages.Count)
        Assert.AreEqual(before, m_app.Doc.m_project.MetaTags)
    End Sub

    ' The project's H1 chosen in the headings dialog (italic) reaches the project and the engine,
    ' which the label objects' headings read.
    <Test>
    Public Sub HeadingsReachTheProject()
        WhenShown(Of DrareVex.FormTagHn)(Sub(f)
                                             Activate(f)
                                             WhenShown(Of RalreRel.FormChooseFont)(Sub(c)
                                                                                       Find(Of CheckBox)(c, "chkItalic").Checked = True
                                                                                       Find(Of Button)(c, "butOK").PerformClick()
                                                                                   End Sub)
                                             Find(Of Button)(f, "ButPrjH1").PerformClick()
                                             Find(Of Button)(f, "ButOK").PerformClick()
                                         End Sub)
        Press("ribWebHeaders")
        Dim h1 As New LMUtilRes9.CLogFont("", 0, 0)
        h1.fontcolorStr = Kernel.GetHn(1)
        Assert.AreNotEqual(0, h1.lfItalic)
        Assert.AreEqual(m_app.Doc.m_project.GetHn(1), Kernel.GetHn(1))
        Press("ribFileSave2")
        StringAssert.IsMatch("h1\{[^}]*font-style:italic", File.ReadAllText(Path.ChangeExtension(PageHtml(), ".css")))
        Assert.IsEmpty(m_app.Errors)
    End Sub

    <Test>
    Public Sub GoogleAnalyticsReachesThePageHtml()
        WhenShown(Of DrareVex.FormGoogleAnalytics)(Sub(f)
                                                       Activate(f)
                                                       Find(Of TextBox)(f, "TxtPageGoogleAnalytics").Text = "G-TEST123"
                                                       Find(Of Button)(f, "ButOK").PerformClick()
                                                   End Sub)
        Press("ribWebGoogleAnalytics")
        Press("ribFileSave2")
        StringAssert.Contains("gtag('config', 'G-TEST123')", File.ReadAllText(PageHtml()))
        Assert.IsEmpty(m_app.Errors)
    End Sub

    ' The site saved, then its site map made under the address typed in the dialog (cancelled
    ' if the address is refused).
    Private Sub MakeSiteMap(ByVal address As String)
        Press("ribFileSave2")
        WhenShown(Of DrareVex.FormSiteMap)(Sub(f)
                                               Activate(f)
                                               Dim box As TextBox = Find(Of TextBox)(f, "TextWebSite")
                                               box.Focus()
                                               box.Text = address
                                               Find(Of Button)(f, "ButOk").Focus()
                                               Find(Of Button)(f, "ButOk").PerformClick()
                                               If f.Visible Then Find(Of Button)(f, "ButCancel").PerformClick()
                                           End Sub)
        Press("ribWebSitemap")
    End Sub

    ' The site map lists the site's address (ended by "/" when the box is left) and every web page
    ' of the site under it.
    <Test>
    Public Sub SiteMapListsTheGeneratedPages()
        MakeSiteMap("http://www.kites.test")
        Dim sitemap As String = File.ReadAllText(Kernel.WebPath & "sitemap.xml")
        Dim pages As String() = Directory.GetFiles(Kernel.WebPath, "*.htm*", SearchOption.AllDirectories)
        CollectionAssert.IsNotEmpty(pages)
        StringAssert.Contains("<loc><![CDATA[http://www.kites.test/]]></loc>", sitemap)
        For Each page As String In pages
            StringAssert.Contains("<loc><![CDATA[http://www.kites.test/" & page.Substring(Kernel.WebPath.Length).Replace("\", "/") & "]]></loc>", sitemap)
        Next
        Assert.IsEmpty(m_app.Errors)
    End Sub

    ' Without a web address of its own the site map is refused and not written.
    <Test>
    Public Sub SiteMapNeedsTheSiteAddress()
        File.Delete(Kernel.WebPath & "sitemap.xml")
        WhenShown(Of DrareVex.FormSiteMap)(Sub(f)
                                               Activate(f)
                                               Find(Of Button)(f, "ButOk").PerformClick()
                                               Find(Of Button)(f, "ButCancel").PerformClick()
                                           End Sub)
        Press("ribWebSitemap")
        Assert.AreEqual(1, m_messages.Count)
        Assert.IsFalse(File.Exists(Kernel.WebPath & "sitemap.xml"))
    End Sub

    ' Runs Optimise from the ribbon and answers its dialog with OK once the scan has ended.
    Private Sub Optimise()
        WhenShown(Of DrareVex.FormSiteOptimazation)(Sub(f)
                                                        Activate(f)
                                                        Dim ok As Button = Find(Of Button)(f, "ButOK")
                                                        Assert.IsTrue(PumpUntil(Function() ok.Enabled, 30), "optimisation ends")
                                                        If f.Visible Then ok.PerformClick()
                                                    End Sub)
        Press("ribWebOptimize")
    End Sub

    ' Optimise deletes the files of the web folder that no page uses and keeps the pages' own.
    <Test>
    Public Sub OptimiseDeletesWhatNoPageUses()
        Press("ribFileSave2")
        Dim orphan As String = Path.Combine(Kernel.WebPath, "unused", "orphan.png")
        Directory.CreateDirectory(Path.GetDirectoryName(orphan))
        File.WriteAllBytes(orphan, {1, 2, 3})
        Optimise()
        Assert.IsFalse(File.Exists(orphan))
        Assert.IsFalse(Directory.Exists(Path.GetDirectoryName(orphan)))
        Assert.IsTrue(File.Exists(PageHtml()))
        Assert.IsTrue(File.Exists(Path.ChangeExtension(PageHtml(), ".css")))
        Assert.IsTrue(File.Exists(Path.ChangeExtension(PageHtml(), ".js")))
        Assert.IsTrue(File.Exists(Path.Combine(Kernel.WebPath, "lmpres.js")))
        Assert.IsEmpty(m_app.Errors)
    End Sub

    ' Optimise keeps every image an RSS file of the web folder names, not only its first one.
    <Test>
    Public Sub OptimiseKeepsEveryImageOfAnRssFile()
        Press("ribFileSave2")
        Dim images As String() = {Path.Combine(Kernel.WebPath, "first.png"), Path.Combine(Kernel.WebPath, "second.png")}
        For Each image As String In images
            File.WriteAllBytes(image, {1, 2, 3})
        Next
        File.WriteAllText(Path.Combine(Kernel.WebPath, "news_rss.xml"),
                          "<rss><![CDATA[http://www.example.com/first.png]]><![CDATA[http://www.example.com/second.png]]></rss>")
        Optimise()
        For Each image As String In images
            Assert.IsTrue(File.Exists(image), image)
        Next
        Assert.IsEmpty(m_app.Errors)
    End Sub

    ' Rebuild writes again the web file of every page of the project (the open page and a page
    ' that was never generated).
    <Test>
    Public Sub RebuildRegeneratesEveryPage()
        Press("ribFileSave2")
        File.Copy(Path.Combine(m_app.Site, "index.pag"), Path.Combine(m_app.Site, "other.pag"), True)
        Dim pages As String() = Directory.GetFiles(m_app.Site, "*.pag")
        Assert.AreEqual(2, pages.Length)
        For Each html As String In Directory.GetFiles(Kernel.WebPath, "*.htm*", SearchOption.AllDirectories)
            File.Delete(html)
        Next
        Press("ribWebRebuild")
        For Each page As String In pages
            Assert.IsTrue(Directory.GetFiles(Kernel.WebPath, Path.GetFileNameWithoutExtension(page) & ".htm*", SearchOption.AllDirectories).Any(), page)
        Next
        Assert.IsEmpty(m_app.Errors)
    End Sub

    ' Page weight lists the page's web file and its stylesheet among the files it sizes.
    <Test>
    Public Sub PageWeightSizesThePage()
        Press("ribFileSave2")
        Dim listed As String() = Nothing
        Dim size As String = Nothing
        WhenShown(Of DrareVex.FormDownloadTime)(Sub(f)
                                                    listed = Find(Of ListView)(f, "ListView1").Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToArray()
                                                    size = Find(Of Label)(f, "lblPageSize").Text
                                                    Find(Of Button)(f, "ButClose").PerformClick()
                                                End Sub)
        Press("ribHomePageWeight")
        Assert.IsTrue(listed.Any(Function(t) t.EndsWith(Path.GetFileName(PageHtml()))), String.Join(",", listed))
        Dim css As String = Path.ChangeExtension(PageHtml(), ".css")
        CollectionAssert.Contains(listed, Path.GetFileName(css))
        Assert.GreaterOrEqual(CInt(size.Split(" "c)(0)), (New FileInfo(PageHtml()).Length + New FileInfo(css).Length) \ 1024)
        Assert.IsEmpty(m_app.Errors)
    End Sub

    ' Upload sends the generated site to an FTP server started here on 127.0.0.1 (python3-pyftpdlib),
    ' through the project's kept connection.
    <Test>
    Public Sub UploadSendsTheSiteToTheServer()
        Dim python As String = {"/usr/bin/python3", "python3"}.FirstOrDefault(Function(p) Runs(p, "-c ""import pyftpdlib"""))
        Assume.That(python, [Is].Not.Null, "python3-pyftpdlib is not installed")
        Dim root As String = Path.Combine(m_app.Work, "ftp")
        Directory.CreateDirectory(Path.Combine(root, "www"))
        Dim port As Integer = FreePort()
        Using server As Process = Process.Start(New ProcessStartInfo(python, String.Format("-m pyftpdlib -i 127.0.0.1 -p {0} -u user -P pass -d ""{1}"" -w", port, root)) With {.UseShellExecute = False, .RedirectStandardError = True, .RedirectStandardOutput = True})
            Try
                server.BeginErrorReadLine()
                server.BeginOutputReadLine()
                Assert.IsTrue(PumpUntil(Function() Listens(port), 15), "FTP server")
                Press("ribFileSave2")
                Dim hosting As New GALLETO.DALSATIXHosting("", "", m_app.Doc.m_project)
                hosting.m_servers.Add(New GALLETO.DALSATIXHostingServer("Test server", "", "ftp://127.0.0.1", port, "user", "pass", "www", "www", GALLETO.ConnectionType.CUSTOM, DateTime.MinValue))
                hosting.m_defaultCon = "Test server"
                hosting.m_remoteFolder = "www"
                hosting.Save()
                ' Its first activation loads the connections (pumping messages on the way): the
                ' upload starts once the kept connection is chosen.
                WhenReady(Of GALLETO.FormMain2)(Function(f) Find(Of ComboBox)(f, "ComboBox1").SelectedItem IsNot Nothing,
                                                Sub(f)
                                                    Find(Of Button)(f, "ButUpload").PerformClick()
                                                    f.Close()
                                                End Sub)
                Press("ribWebUpload")
                Dim sent As String = Path.Combine(root, "www", PageHtml().Substring(Kernel.WebPath.Length))
                FileAssert.AreEqual(PageHtml(), sent)
                Assert.AreEqual(1, m_messages.Count, String.Join("|", m_messages))
                Assert.IsEmpty(m_app.Errors)
            Finally
                If Not server.HasExited Then server.Kill()
                server.WaitForExit(5000)
            End Try
        End Using
    End Sub

    Private Shared Function Runs(ByVal exe As String, ByVal args As String) As Boolean
        Try
            Using p As Process = Process.Start(New ProcessStartInfo(exe, args) With {.UseShellExecute = False, .RedirectStandardError = True})
                p.WaitForExit()
                Return p.ExitCode = 0
            End Using
        Catch
            Return False
        End Try
    End Function

    ''' <summary>A free port the FTP component's ServerPort (a 16-bit signed number) can take.</summary>
    Private Shared Function FreePort() As Integer
        Dim rnd As New Random()
        Do
            Dim port As Integer = rnd.Next(10000, 32000)
            Try
                Dim l As New TcpListener(IPAddress.Loopback, port)
                l.Start()
                l.Stop()
                Return port
            Catch ex As SocketException
            End Try
        Loop
    End Function

    Private Shared Function Listens(ByVal port As Integer) As Boolean
        Try
            Using c As New TcpClient("127.0.0.1", port)
            End Using
            Return True
        Catch ex As SocketException
            Return False
        End Try
    End Function

#End Region

#Region "Tools and help"

    Private Shared ReadOnly AppStrings As New Resources.ResourceManager("DrareVex.mobilecreator", GetType(DrareVex.FormApp).Assembly)
    Private Shared ReadOnly Strings As New Resources.ResourceManager("DrareVex.strings", GetType(DrareVex.FormApp).Assembly)

    ''' <summary>
    ''' Presses the buttons with the working folder at a folder of the test's where a recorder
    ''' stands at the path of each web address: there is no web browser here, and Mono runs a
    ''' program found at the address (from the working folder) before it looks for one. The
    ''' addresses the recorders saw, in order.
    ''' </summary>
    Private Function Opened(ByVal urls As String(), ByVal buttons As String()) As String()
        Dim dir As String = Path.Combine(m_app.Work, "web")
        Dim log As String = Path.Combine(m_app.Work, "opened.log")
        File.Delete(log)
        For Each url As String In urls
            Recorder(Path.Combine(dir, url), log)
        Next
        Dim cwd As String = Environment.CurrentDirectory
        Environment.CurrentDirectory = dir
        Try
            ' One at a time: each recorder runs apart from the program.
            For i As Integer = 0 To buttons.Length - 1
                Press(buttons(i))
                Lines(log, i + 1)
            Next
        Finally
            Environment.CurrentDirectory = cwd
        End Try
        Return Lines(log, buttons.Length).Select(Function(l) l.Substring(dir.Length + 1).TrimEnd("|"c)).ToArray()
    End Function

    <Test>
    Public Sub HelpLinksOpenTheirAddresses()
        Dim urls As String() = {AppStrings.GetString("RES_HELP"), Strings.GetString("RES_URLUPDATES"), AppStrings.GetString("RES_DIDACT"),
                                AppStrings.GetString("RES_HOSTING"), Strings.GetString("RES_URLFAQ"), "http://www.webmaker.example/secure/webelixir.asp"}
        Assert.AreEqual(urls, Opened(urls, {"helpRbnBtn", "updatesRbnBtn", "stepsRbnBtn", "tipsRbnBtn", "helpcenterRbnBtn", "ribToolsWebElixir"}))
        Assert.IsEmpty(m_app.Errors)
    End Sub

    ' Without the spell-checker installed, each of its commands opens the page about it instead.
    <Test>
    Public Sub SpellCheckerCommandsOpenItsPageWhenNotInstalled()
        Dim page As String = "http://www.dalsatix.com/antidote.asp"
        Assert.AreEqual({page, page, page}, Opened({page}, {"correctRbnBtn", "dictRbnBtn", "guideRbnBtn"}))
        Assert.IsEmpty(m_app.Errors)
    End Sub

    ' The companion programs beside the program start when present (the mobile edition hides
    ' their buttons).
    <Test>
    Public Sub ExternalToolsThatArePresentStart()
        Dim dir As String = Path.GetDirectoryName(Application.ExecutablePath)
        Dim log As String = Path.Combine(m_app.Work, "tools.log")
        Dim tools As String() = {Path.Combine(dir, "RSSEditor.exe"), Path.Combine(dir, "FlashVideoCreator.exe")}
        Try
            For Each tool As String In tools
                Recorder(tool, log)
            Next
            Press("ribToolsRSSEditor")
            Assert.AreEqual({tools(0) & "|"}, Lines(log, 1))
            Press("ribToolsFlashConverter")
            Assert.AreEqual({tools(0) & "|", tools(1) & "|"}, Lines(log, 2))
        Finally
            For Each tool As String In tools
                File.Delete(tool)
            Next
        End Try
        Assert.IsEmpty(m_app.Errors)
    End Sub

    <Test>
    Public Sub AboutShowsTheProductVersionAndLicence()
        Dim texts As String() = Nothing
        WhenShown(Of DrareVex.FormAbout)(Sub(f)
                                             texts = {f.Text, Field(Of Label)(f, "_lblVersion").Text, Field(Of Label)(f, "_lblLicence").Text}
                                             Field(Of Button)(f, "_butOK").PerformClick()
                                         End Sub)
        Press("aboutRbnBtn")
        Assert.AreEqual("About " & AppStrings.GetString("RES_APPNAME"), texts(0))
        StringAssert.Contains(App.ProductVersion, texts(1))
        StringAssert.StartsWith("Registered.", texts(2))
    End Sub

    ' The navigation bar's button hides and shows the bar of objects and keeps the choice.
    <Test>
    Public Sub NavigationBarIsHiddenAndShownAndKept()
        Dim toggle As Elegant.Ui.ToggleButton = Ribbon(Of Elegant.Ui.ToggleButton)("ribToolsToggleNavbar")
        Dim bar As Panel = Ribbon(Of Panel)("Panel3")
        Dim pref As New LMHypAppWRP9.CLMPreference()
        pref.Load(AppStrings.GetString("RES_APPREGBASEKEY"))
        toggle.Pressed = False
        Assert.IsFalse(bar.Visible)
        Assert.AreEqual("False", pref.GetSetting("NavBarVisible", ""))
        toggle.Pressed = True
        Assert.IsTrue(bar.Visible)
        Assert.AreEqual("True", pref.GetSetting("NavBarVisible", ""))
    End Sub

    ' Reset toolbars builds the docked panel again: a new object tree on the open page, with the
    ' element panel in it.
    <Test>
    Public Sub ResetToolbarsDocksANewPanel()
        Dim old As DrareVex.FormListElements = App.m_FormBarListElements
        Press("ribHomeResetToolbars")
        Dim panel As DrareVex.FormListElements = App.m_FormBarListElements
        Assert.AreNotSame(old, panel)
        Assert.IsFalse(App.Contains(old))
        Assert.IsTrue(App.Contains(panel) AndAlso panel.Visible)
        Assert.IsTrue(panel.Contains(App.m_UcElement))
        Assert.AreSame(Kernel, Field(Of CLMKernel)(Find(Of Control)(panel, "UcObjectTree1"), "m_kernel"))
        Assert.IsEmpty(m_app.Errors)
    End Sub

    ''' <summary>
    ''' An unhandled error as the application framework hands it to the program
    ''' (My.Application's UnhandledException); the event's arguments after the program's handler.
    ''' </summary>
    Private Shared Function Unhandled(ByVal ex As Exception) As ApplicationServices.UnhandledExceptionEventArgs
        Dim myApp As Object = GetType(DrareVex.FormApp).Assembly.GetType("DrareVex.My.MyProject").GetProperty("Application", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Dim e As New ApplicationServices.UnhandledExceptionEventArgs(True, ex)
        GetType(ApplicationServices.WindowsFormsApplicationBase).GetMethod("OnUnhandledException", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(myApp, {e})
        Return e
    End Function

    ' The crash dialog shows the error; with the report ticked, Ignore sends the report to the
    ' maker's server, which is not reachable here (no fixed address: a name that does not resolve):
    ' the report gives up after its wait, and the program goes on.
    <Test>
    Public Sub CrashDialogReportsAndTheProgramGoesOn()
        Dim shown As String = Nothing
        Dim closing As TimeSpan
        WhenShown(Of DrareVex.FormUnhandledException)(Sub(f)
                                                          shown = Find(Of TextBox)(f, "TextBoxStack").Text
                                                          Find(Of CheckBox)(f, "cboxReportBug").Checked = True
                                                          Dim start As Date = Now
                                                          Find(Of Button)(f, "ButIgnore").PerformClick()
                                                          closing = Now - start
                                                      End Sub)
        Dim e As ApplicationServices.UnhandledExceptionEventArgs = Unhandled(New InvalidOperationException("test failure"))
        StringAssert.Contains("System.InvalidOperationException: test failure", shown)
        Assert.IsFalse(e.ExitApplication)
        ' The report waits its two seconds for an answer that does not come.
        Assert.That(closing.TotalSeconds, [Is].InRange(1.5, 10))
        Assert.IsEmpty(m_app.Errors)
    End Sub

    ' Terminate (the report not ticked) lets the error end the program.
    <Test>
    Public Sub CrashDialogTerminateEndsTheProgram()
        WhenShown(Of DrareVex.FormUnhandledException)(Sub(f) Find(Of Button)(f, "ButTerminate").PerformClick())
        Assert.IsTrue(Unhandled(New InvalidOperationException("test failure")).ExitApplication)
    End Sub

    ' The meta tags, headings and tracking code dialogs confirmed with OK say OK to their caller.
    <Test>
    Public Sub WebDialogsConfirmedWithOkSayOk()
        Dim shown As New List(Of Form)
        Dim confirm As Action(Of Form) = Sub(f)
                                             Activate(f)
                                             shown.Add(f)
                                             Find(Of Button)(f, "ButOK").PerformClick()
                                         End Sub
        WhenShown(Of DrareVex.FormMetatags)(confirm)
        Press("ribWebMetatags")
        WhenShown(Of DrareVex.FormTagHn)(confirm)
        Press("ribWebHeaders")
        WhenShown(Of DrareVex.FormGoogleAnalytics)(confirm)
        Press("ribWebGoogleAnalytics")
        Assert.AreEqual({DialogResult.OK, DialogResult.OK, DialogResult.OK}, shown.Select(Function(f) f.DialogResult).ToArray())
        Assert.IsEmpty(m_app.Errors)
    End Sub

    ' A site served over https gets its site map under its https address.
    <Test>
    Public Sub SiteMapTakesAnHttpsAddress()
        MakeSiteMap("https://www.kites.test")
        Assert.IsEmpty(m_messages)
        StringAssert.Contains("<loc><![CDATA[https://www.kites.test/]]></loc>", File.ReadAllText(Kernel.WebPath & "sitemap.xml"))
    End Sub

    ' A site map entry without the optional changefreq and priority keeps the settings of the
    ' entries after it.
    <Test>
    Public Sub SiteMapKeepsSettingsAfterAnEntryWithoutOptions()
        Press("ribFileSave2")
        Dim page As String = "http://www.kites.test/" & PageHtml().Substring(Kernel.WebPath.Length).Replace("\", "/")
        File.WriteAllText(Kernel.WebPath & "sitemap.xml", "<?xml version=""1.0"" encoding=""utf-8""?><urlset xmlns=""http://www.sitemaps.org/schemas/sitemap/0.9"">" &
                          "<url><loc>http://www.kites.test/</loc></url>" &
                          "<url><loc>" & page & "</loc><changefreq>weekly</changefreq><priority>0.9</priority></url></urlset>")
        WhenShown(Of DrareVex.FormSiteMap)(Sub(f)
                                               Activate(f)
                                               Find(Of Button)(f, "ButOk").PerformClick()
                                           End Sub)
        Press("ribWebSitemap")
        StringAssert.IsMatch("<loc><!\[CDATA\[" & Text.RegularExpressions.Regex.Escape(page) & "\]\]></loc>\s*<changefreq>weekly</changefreq>\s*<priority>0.9</priority>", File.ReadAllText(Kernel.WebPath & "sitemap.xml"))
        Assert.IsEmpty(m_app.Errors)
    End Sub

    ' The display-scaling notice (shown at start on a screen not at 96 dpi) opens its web page in
    ' the browser the registry names; with none there, as under Mono, its link says so.
    <Test>
    Public Sub ScalingNoticeLinkSaysWhenNoBrowserIsFound()
        WhenShown(Of DrareVex.FormDYK_DPIScaling)(Sub(f)
                                                      Try
                                                          GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Find(Of LinkLabel)(f, "LinkLabel1"), {New LinkLabelLinkClickedEventArgs(Nothing)})
                                                      Finally
                                                          f.Close()
                                                      End Try
                                                  End Sub)
        Using notice As New DrareVex.FormDYK_DPIScaling(Kernel)
            notice.ShowDialog(App)
        End Using
        Assert.AreEqual(1, m_messages.Count)
        StringAssert.StartsWith("Could not launch URL.", m_messages(0))
        Assert.IsEmpty(m_app.Errors)
    End Sub

#End Region

    ' The page's web file missing, its web folder gone (deleted by hand since the page was saved):
    ' the page weight still opens, with nothing to size.
    <Test>
    Public Sub PageWeightOpensWithoutThePageWebFile()
        Press("ribFileSave2")
        Dim web As String = Path.GetDirectoryName(PageHtml())
        Directory.Move(web, web & "-kept")
        Dim listed As String() = Nothing
        Try
            WhenShown(Of DrareVex.FormDownloadTime)(Sub(f)
                                                        listed = Find(Of ListView)(f, "ListView1").Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToArray()
                                                        Find(Of Button)(f, "ButClose").PerformClick()
                                                    End Sub)
            Press("ribHomePageWeight")
        Finally
            If Directory.Exists(web) Then Directory.Delete(web, True)
            Directory.Move(web & "-kept", web)
        End Try
        Assert.IsNotNull(listed, "the page weight dialog")
        Assert.IsEmpty(listed)
        Assert.IsEmpty(m_app.Errors)
    End Sub

End Class
