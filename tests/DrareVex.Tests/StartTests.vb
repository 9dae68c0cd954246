Imports System.Reflection
Imports LMHypAppWRP9

''' <summary>
''' The program's start: a user's start stops at the licence gate; behind it (licensed by the
''' test's own call) the main window opens a project in the page editor.
''' </summary>
<TestFixture>
Public Class StartTests
    Private ReadOnly m_bin As String = Path.GetDirectoryName(GetType(StartTests).Assembly.Location)

    Private Shared Function NewFolder(ByVal name As String) As String
        Dim dir As String = Path.Combine(Path.GetTempPath(), name & "-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Return dir
    End Function

    ' The user's start, as the README runs it, with a home of its own (no preferences): splash,
    ' then the activation dialog (the licence stand-in refuses); closing that dialog ends it.
    ' A second start with a project meanwhile hands it to this running one and ends (before its
    ' own gate).
    <Test>
    Public Sub UsersStartEndsAtTheActivationDialog()
        Dim home As String = NewFolder("drarevex-home")
        Dim start = Function(args As String)
                        Dim psi As New ProcessStartInfo("mono", """" & Path.Combine(m_bin, "DrareVex.exe") & """" & args)
                        psi.UseShellExecute = False
                        psi.EnvironmentVariables("HOME") = home
                        psi.EnvironmentVariables.Remove("XDG_CONFIG_HOME")
                        psi.EnvironmentVariables("MONO_IOMAP") = "all"
                        Return Process.Start(psi)
                    End Function
        Dim second As Process = Nothing
        Using p As Process = start("")
            Try
                Dim dialog As IntPtr = X11.WaitForWindow("Activation", 90)
                Assert.AreNotEqual(IntPtr.Zero, dialog, "no activation dialog")
                StringAssert.Contains("Splash shown", File.ReadAllText(Path.Combine(home, ".config", "DALSATIX", "DrareVex.exe", "WC6INIT.LOG")))
                second = start(" """ & Path.Combine(home, "other", "other.lmc") & """")
                Assert.IsTrue(second.WaitForExit(90000), "the second start did not hand over")
                Assert.AreEqual(0, second.ExitCode)
                Assert.AreEqual(IntPtr.Zero, X11.WaitForWindow("Unhandled exception", 0))
                X11.Close(dialog)
                Assert.IsTrue(p.WaitForExit(30000), "the program did not end")
                Assert.AreEqual(0, p.ExitCode)
            Finally
                If Not p.HasExited Then p.Kill()
                If second IsNot Nothing AndAlso Not second.HasExited Then second.Kill()
            End Try
        End Using
        Directory.Delete(home, True)
    End Sub

    ' Behind the gate: the main window opens with its ribbon and the docked object tree and
    ' element panel; a project made by the test opens in the page editor; a page is added, a
    ' header is added from the ribbon, and the ribbon's Save writes it into the page's HTML.
    <Test>
    Public Sub BehindTheGateAProjectOpensAndAPageWithAnObjectIsSaved()
        Dim work As String = NewFolder("drarevex-app")
        Dim oldConfig As String = Environment.GetEnvironmentVariable("XDG_CONFIG_HOME")
        Dim errors As New List(Of String)
        Dim onError As Threading.ThreadExceptionEventHandler = Sub(o, ev) errors.Add(ev.Exception.ToString())
        ' The program's own preferences go to the test's folder.
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(work, "config"))
        AddHandler Application.ThreadException, onError
        CLMLicence.SetLicensedForTest(True)
        Try
            ' The tutorials window (it has no close button) turned off, as its own tick box does.
            Dim regBase As String = New Resources.ResourceManager("DrareVex.mobilecreator", GetType(DrareVex.FormApp).Assembly).GetString("RES_APPREGBASEKEY")
            Dim pref As New CLMPreference()
            pref.Load(regBase)
            pref.SaveSetting(DrareVex.FormMCTutorials.STRING_DONT_SHOW_MC_TUTORIAL_ON_STARTUP_REGISTRY, "True")
            ' The project: a copy of the program's new-project template, named the way the
            ' program names the projects it makes (folder\name).
            Dim site As String = Path.Combine(work, "site")
            Directory.CreateDirectory(site)
            For Each f As String In Directory.GetFiles(Path.Combine(m_bin, "Lib", "Materials", "Projects"))
                File.Copy(f, Path.Combine(site, Path.GetFileName(f)))
            Next

            Using app As DrareVex.FormApp = MainForm()
                app.Show()
                ' The splash closes a moment after the main window shows.
                Assert.IsTrue(PumpUntil(Function() Not Application.OpenForms.OfType(Of DrareVex.FormLoad)().Any(), 30), "splash")
                Assert.IsTrue(Find(Of Elegant.Ui.Ribbon)(app, "ribFormApp").Visible, "ribbon")
                Assert.IsTrue(app.Contains(app.m_FormBarListElements), "docked panel")
                Assert.IsTrue(Find(Of Control)(app.m_FormBarListElements, "UcObjectTree1").Visible, "object tree")
                Assert.IsTrue(app.m_UcElement.Visible AndAlso app.m_FormBarListElements.Contains(app.m_UcElement), "element panel")

                Dim client As Size = app.ClientSize
                app.OpenDocument(site & "\Project.lmc", False)
                Dim doc As DrareVex.FormDocument = TryCast(app.ActiveMdiChild, DrareVex.FormDocument)
                Assert.IsNotNull(doc, "page editor")
                ' The maximized page editor adds no menu bar over the ribbon.
                Assert.AreEqual(client, app.ClientSize, "main window's client area")

                WhenShown(Of RalreRel.FormSelectPageMC)(Sub(f)
                                                             ' The dialog fills its page styles once it is activated.
                                                             PumpUntil(Function() Find(Of ListView)(f, "ListViewStyleV1").Items.Count > 0, 20)
                                                             Find(Of TextBox)(f, "TextPageName").Text = "second"
                                                             Find(Of Button)(f, "ButFinish").PerformClick()
                                                         End Sub)
                Find(Of Elegant.Ui.Button)(app, "ribObjPage").PerformClick()
                Assert.IsTrue(File.Exists(Path.Combine(site, "second.pag")), "page file")

                Dim before As String() = ObjectNames(doc)
                Find(Of Elegant.Ui.Button)(app, "ribObjHeader").PerformClick()
                Dim header As String = ObjectNames(doc).Except(before).Single()
                Find(Of Elegant.Ui.Button)(app, "ribFileSave2").PerformClick()
                Dim html As String = Directory.GetFiles(site, "second.htm*", SearchOption.AllDirectories).FirstOrDefault()
                Assert.IsNotNull(html, "page HTML")
                StringAssert.Contains("<div id='" & header & "' ", File.ReadAllText(html))
                Assert.IsEmpty(errors)
            End Using
        Finally
            CLMLicence.SetLicensedForTest(False)
            RemoveHandler Application.ThreadException, onError
            Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", oldConfig)
        End Try
        Directory.Delete(work, True)
    End Sub

End Class
