''' <summary>
''' The page's settings (012): the page tab UCElement shows for the page (TabPage) and the page
''' password dialog of the Page tab's ButPassword (FormPassword), on a project opened as 030's
''' FormDocument opens it; the edits are saved into the page file, loaded back and exported.
''' </summary>
<TestFixture>
Public Class PageTests
    Inherits PageEditorTest(Of KernelManageObject.CLMManageObject)

    Public Sub New()
        MyBase.New("PageRes9Tests", "pageres", True)
    End Sub

    ' As FormDocument: document, kernel, project, first page; then the page object as UCElement
    ' and FormApp's ButPassword_Click take it (GetObjectFromName(GetPageObjectName())).
    Private Function OpenPage(ByRef k As CLMKernel) As CLMPage
        k = Open()
        Dim pg As CLMPage = Nothing
        k.GetObjectFromName(k.GetPageObjectName(), pg)
        Return pg
    End Function

    ' A colour picked in a colour combo: its SettingChanged event.
    Private Shared Sub Pick(ByVal combo As RalreRel.UCLibColorCombo, ByVal colour As String)
        combo.Couleur = colour
        CType(GetType(RalreRel.UCLibColorCombo).GetField("SettingChangedEvent", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(combo), [Delegate]).DynamicInvoke()
    End Sub

    ' UCElement's page tab (New TabPage(page, m_lang), Init): title, page language, right-click
    ' blocking and background colour are set there, saved in the page's PAGE block, loaded back
    ' into the tab, and written into the page's HTML and CSS.
    <Test>
    Public Sub PageTabEditsReachTheSavedPageAndItsHtml()
        Dim k As CLMKernel = Nothing
        Dim pg As CLMPage = OpenPage(k)
        Using host As New System.Windows.Forms.TabPage(), tab As New LMWebCreatorPageRes9.TabPage(pg, "en-US")
            tab.Init()
            host.Controls.Add(tab)
            Assert.AreEqual("Home", Find(Of TextBox)(tab, "TextTitle").Text)
            Find(Of TextBox)(tab, "TextTitle").Text = "Our shop"
            Raise(Find(Of TextBox)(tab, "TextTitle"), "OnLostFocus", EventArgs.Empty)
            Dim langs As ComboBox = Find(Of ComboBox)(tab, "ComboWebResLang")
            langs.SelectedItem = langs.Items.Cast(Of LMWebCreatorPageRes9.TabPage.LangItem)().First(Function(i) i.m_lang = "de")
            Find(Of CheckBox)(tab, "chkBlockRightClick").Checked = True
            Pick(Find(Of RalreRel.UCLibColorCombo)(tab, "UcLibBGColor"), "ARGB:FF336699")
        End Using
        k.SaveClick()
        Assert.That(File.ReadAllLines(m_dir & "index.pag"), Has.Member("TT:Our shop").And.Member("WebResLang:de").And.Member("BlockRightClick:1").And.Member("BGColor:ARGB:FF336699"))

        Dim k2 As CLMKernel = Nothing
        Using tab As New LMWebCreatorPageRes9.TabPage(OpenPage(k2), "en-US")
            tab.Init()
            Assert.AreEqual("Our shop", Find(Of TextBox)(tab, "TextTitle").Text)
            Assert.AreEqual("German", Find(Of ComboBox)(tab, "ComboWebResLang").Text)
            Assert.IsTrue(Find(Of CheckBox)(tab, "chkBlockRightClick").Checked)
            Assert.IsTrue(Find(Of RadioButton)(tab, "RadioColor").Checked)
            Assert.AreEqual("ARGB:FF336699", Find(Of RalreRel.UCLibColorCombo)(tab, "UcLibBGColor").Couleur)
        End Using
        k2.SaveClick()
        StringAssert.Contains("<title>Our shop</title>", File.ReadAllText(m_dir & "Web/index.html"))
        StringAssert.StartsWith("body{margin:0px;padding:0px;background-color:rgba(51,102,153,1);", File.ReadAllText(m_dir & "Web/index.css"))
    End Sub

    ' A page with a background image opens in image mode; choosing "Colour" drops the image and
    ' its masks from the page.
    <Test>
    Public Sub ColourModeDropsTheBackgroundImageAndMasks()
        Dim k As CLMKernel = Nothing
        Dim pg As CLMPage = OpenPage(k)
        pg.BackgroundFile = m_dir & "back.png"
        pg.AddMask(m_dir & "mask.png", "GlobalColor2")
        Using tab As New LMWebCreatorPageRes9.TabPage(pg, "en-US")
            tab.Init()
            Assert.IsTrue(Find(Of RadioButton)(tab, "RadioBkFilename").Checked)
            Assert.AreEqual(m_dir & "back.png", Find(Of TextBox)(tab, "LmBackgroundFile").Text)
            Assert.AreEqual("GlobalColor2", Find(Of RalreRel.UCLibColorCombo)(tab, "UcLibColorCombo1").Couleur)
            Find(Of RadioButton)(tab, "RadioColor").Checked = True
        End Using
        Dim n As Integer = -1
        pg.GetNMasks(n)
        Assert.AreEqual({"", "0"}, {pg.BackgroundFile, CStr(n)})
    End Sub

    ' FormApp's ButPassword_Click: FormPassword on the page; protection, login, password, session
    ' time (minutes in the dialog, seconds in the page) and error page are saved and come back
    ' into the dialog when it opens again.
    <Test>
    Public Sub PasswordFromThePasswordDialogIsSaved()
        Dim k As CLMKernel = Nothing
        Dim pg As CLMPage = OpenPage(k)
        ' The engine's option that shows the page password settings.
        k.SetApplicationData("SHOW_PAGEPASSWORD", "1")
        Dim answered As Boolean = False
        WhenShown(Of LMWebCreatorPageRes9.FormPassword)(
            Sub(f)
                Find(Of CheckBox)(f, "CheckPassword").Checked = True
                Find(Of TextBox)(f, "TextLogin").Text = "member"
                Find(Of TextBox)(f, "TextPassword").Text = "secret1"
                Find(Of TextBox)(f, "TextSessionTime").Text = "1.5"
                Find(Of TextBox)(f, "txtPageError").Text = m_dir & "sorry.pag"
                Find(Of Button)(f, "ButOk").PerformClick()
                answered = True
            End Sub)
        Using form As New LMWebCreatorPageRes9.FormPassword(pg)
            Assert.AreEqual(DialogResult.OK, form.ShowDialog())
        End Using
        Assert.IsTrue(answered)
        k.SaveClick()
        Assert.That(File.ReadAllLines(m_dir & "index.pag"), Has.Member("IsPassword:1").And.Member("Login:member").And.Member("Password:secret1").And.Member("TimeSession:90").And.Member("PageError:.\\sorry.pag"))

        Dim k2 As CLMKernel = Nothing
        Dim pg2 As CLMPage = OpenPage(k2)
        k2.SetApplicationData("SHOW_PAGEPASSWORD", "1")
        Dim shown As String() = Nothing
        WhenShown(Of LMWebCreatorPageRes9.FormPassword)(
            Sub(f)
                shown = {CStr(Find(Of CheckBox)(f, "CheckPassword").Checked), Find(Of TextBox)(f, "TextLogin").Text, Find(Of TextBox)(f, "TextPassword").Text,
                         Find(Of TextBox)(f, "TextSessionTime").Text, Find(Of TextBox)(f, "txtPageError").Text}
                f.Close()
            End Sub)
        Using form As New LMWebCreatorPageRes9.FormPassword(pg2)
            form.ShowDialog()
        End Using
        Assert.AreEqual({"True", "member", "secret1", "1.5", m_dir & "sorry.pag"}, shown)
    End Sub

    ' Enter in the password dialog with the session time box emptied: the box's check asks for a
    ' time (answered OK) and the dialog stays open; with 30 minutes Enter saves.
    <Test>
    Public Sub EnterInAnEmptiedSessionTimeAsksForATime()
        Dim k As CLMKernel = Nothing
        Dim pg As CLMPage = OpenPage(k)
        k.SetApplicationData("SHOW_PAGEPASSWORD", "1")
        Dim asked As Integer = 0, failure As Exception = Nothing
        Dim tm As New Timer() With {.Interval = 50}
        AddHandler tm.Tick, Sub()
                                For Each m As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                    If m.GetType().Name = "MessageBoxForm" AndAlso m.Visible Then
                                        asked += 1
                                        m.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
                                    End If
                                Next
                            End Sub
        WhenShown(Of LMWebCreatorPageRes9.FormPassword)(
            Sub(f)
                Find(Of CheckBox)(f, "CheckPassword").Checked = True
                Find(Of TextBox)(f, "TextLogin").Text = "member"
                Find(Of TextBox)(f, "TextPassword").Text = "secret1"
                Dim time As TextBox = Find(Of TextBox)(f, "TextSessionTime")
                time.Text = ""
                f.ActiveControl = time
                tm.Start()
                Dim enter = Sub() GetType(LMWebCreatorPageRes9.FormPassword).GetMethod("ProcessDialogKey", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {Keys.Enter})
                Try
                    enter()
                    Assert.IsTrue(f.Visible)
                    time.Text = "30"
                    enter()
                Catch ex As Exception
                    failure = ex
                    time.Text = "30"
                    f.Close()
                End Try
            End Sub)
        Using form As New LMWebCreatorPageRes9.FormPassword(pg)
            form.ShowDialog()
        End Using
        tm.Stop()
        Assert.IsNull(failure)
        Assert.AreEqual(1, asked)
        Assert.AreEqual(1800, pg.TimeSession)
    End Sub

    ' Runs answer on the dialog of type T once it shows (the dialog's modal loop runs the timer).
    ' FormPassword loads the page when activated; the window manager's focus may come after the
    ' timer (or never, with no window manager), so the shown dialog is activated here first (a
    ' later Activated does nothing).
    Private Shared Sub WhenShown(Of T As Form)(ByVal answer As Action(Of T))
        FormKit.WhenShown(Of T)(Sub(f)
                                    GetType(Form).GetMethod("OnActivated", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {EventArgs.Empty})
                                    answer(f)
                                End Sub)
    End Sub
End Class
