Imports LMHypKernelWrp9

''' <summary>
''' The page jobs and the page look jobs of the main window, behind the licence gate, on a copy of
''' the new-project template with a second page added from the page library.
''' </summary>
<TestFixture>
Public Class PageJobsTests
    Private m_app As LicensedApp
    Private m_second As String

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

    ''' <summary>A control of the main window by its field (also those of the ribbon pages the mobile edition removes).</summary>
    Private Function Ribbon(Of T)(ByVal name As String) As T
        Return m_app.Field(Of T)(name)
    End Function

    ''' <summary>Runs answer on the first shown form whose title is title (message and input boxes).</summary>
    Private Shared Sub WhenTitled(ByVal title As String, ByVal answer As Action(Of Form))
        WhenFormShown(Function(f) f.Text = title, answer)
    End Sub

    ''' <summary>Clicks the button of a form whose caption (without its mnemonic) is text.</summary>
    Private Shared Sub Click(ByVal f As Form, ByVal text As String)
        For Each b As Button In AllControls(f).OfType(Of Button)()
            If b.Text.Replace("&", "") = text Then
                b.PerformClick()
                Return
            End If
        Next
        Assert.Fail("no button " & text & " on " & f.Text)
    End Sub

    Private Shared Function AllControls(ByVal c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control)().SelectMany(Function(x) {x}.Concat(AllControls(x)))
    End Function

    Private Function CurrentPage() As String
        Return Path.GetFileName(Kernel.GetCurrentPageFilename().Replace("\", "/"))
    End Function

    <OneTimeSetUp>
    Public Sub OpenProjectWithTwoPages()
        m_app = New LicensedApp()
        ' Opened again by a path of this system ("/" only), as the browse tree and the command line give it.
        App.OpenDocument(Path.Combine(m_app.Site, "Project.lmc"), False)
        StringAssert.DoesNotContain("\", m_app.Doc.m_project.Filename)
        WhenShown(Of RalreRel.FormSelectPageMC)(Sub(f)
                                                     PumpUntil(Function() Find(Of ListView)(f, "ListViewStyleV1").Items.Count > 0, 20)
                                                     Find(Of TextBox)(f, "TextPageName").Text = "second"
                                                     Find(Of Button)(f, "ButFinish").PerformClick()
                                                 End Sub)
        Ribbon(Of Elegant.Ui.Button)("ButtonNewPage").PerformClick()
        m_second = Path.Combine(m_app.Site, "second.pag")
        Assert.IsTrue(File.Exists(m_second), "second page")
    End Sub

    <OneTimeTearDown>
    Public Sub CloseProject()
        m_app.Dispose()
    End Sub

    <Test>
    Public Sub TheGalleryOfPagesSwitchesPages()
        ShowPage("second.pag")
        ShowPage("index.pag")
        Assert.IsEmpty(m_app.Errors)
    End Sub

    ''' <summary>Saves the page (so no prompt asks to), then goes to page name through the page gallery.</summary>
    Private Sub ShowPage(ByVal name As String)
        Ribbon(Of Elegant.Ui.Button)("ribFileSave2").PerformClick()
        Dim gallery As Elegant.Ui.Gallery = Ribbon(Of Elegant.Ui.Gallery)("GallerySelectPage")
        gallery.PerformItemClick(gallery.Items.Cast(Of Elegant.Ui.GalleryItem)().Single(Function(i) i.TooltipText = name))
        Assert.AreEqual(name, CurrentPage())
    End Sub

    ''' <summary>Adds a text object from the navigation bar; its name.</summary>
    Private Function AddText() As String
        Dim before As String() = ObjectNames(m_app.Doc)
        Ribbon(Of Elegant.Ui.NavigationBarItem)("ribObjText").PerformClick()
        Return ObjectNames(m_app.Doc).Except(before).Single()
    End Function

    ''' <summary>
    ''' Opens Manage pages, selects the page named page in its list, runs act on the dialog, then
    ''' closes it if act left it open.
    ''' </summary>
    Private Sub ManagePages(ByVal page As String, ByVal act As Action(Of DrareVex.FormPages2))
        WhenShown(Of DrareVex.FormPages2)(Sub(f)
                                              Dim list As ListView = Find(Of ListView)(f, "ListViewPages")
                                              PumpUntil(Function() list.Items.Count > 0, 10)
                                              list.SelectedItems.Clear()
                                              list.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text.StartsWith(page & vbNewLine)).Selected = True
                                              act(f)
                                              If f.Visible Then Find(Of Button)(f, "ButClose").PerformClick()
                                          End Sub)
        Ribbon(Of Elegant.Ui.Button)("ButtonManagePage").PerformClick()
    End Sub

    Private Shared ReadOnly Strings As New Resources.ResourceManager("DrareVex.strings", GetType(DrareVex.FormApp).Assembly)

    ''' <summary>A page of the project made for a test: a copy of the second page.</summary>
    ' Copy in the Manage pages dialog, the copy named in the page name dialog.
    Private Sub CopyPage(ByVal f As DrareVex.FormPages2, ByVal name As String)
        WhenShown(Of RalreRel.FormPageName)(Sub(n)
                                                Find(Of TextBox)(n, "txtPageName").Text = name
                                                Find(Of Button)(n, "ButOk").PerformClick()
                                            End Sub)
        Find(Of Button)(f, "butCopyPage").PerformClick()
    End Sub

    Private Function CopyOfSecond(ByVal name As String) As String
        Dim file As String = Path.Combine(m_app.Site, name)
        IO.File.Copy(m_second, file, True)
        ' The page lists as the program refreshes them after a page is saved.
        m_app.Doc.UpdateListPages()
        App.UpdateRibPages()
        Return file
    End Function

    <Test>
    Public Sub ManagePagesCopiesAPage()
        ManagePages("second.pag", Sub(f) CopyPage(f, "copied"))
        Dim copy As String = Path.Combine(m_app.Site, "copied.pag")
        Assert.IsTrue(File.Exists(copy))
        Assert.AreEqual(File.ReadAllLines(m_second).Length, File.ReadAllLines(copy).Length)
        Assert.IsEmpty(m_app.Errors)
    End Sub

    <Test>
    Public Sub ManagePagesRenamesAPage()
        Dim old As String = CopyOfSecond("oldname.pag")
        ManagePages("oldname.pag", Sub(f)
                                       WhenTitled(Strings.GetString("RES_NEWPAGENAMETITLE"), Sub(box)
                                                                                                  AllControls(box).OfType(Of TextBox)().Single().Text = "newname"
                                                                                                  Click(box, "OK")
                                                                                              End Sub)
                                       Find(Of Button)(f, "butRenamePage").PerformClick()
                                   End Sub)
        Assert.IsFalse(File.Exists(old))
        Assert.IsTrue(File.Exists(Path.Combine(m_app.Site, "newname.pag")))
        Assert.IsEmpty(m_app.Errors)
    End Sub

    <Test>
    Public Sub ManagePagesDeletesAPageAndItsWebFile()
        Dim page As String = CopyOfSecond("gone.pag")
        ShowPage("gone.pag")
        Ribbon(Of Elegant.Ui.Button)("ribFileSave2").PerformClick()
        Dim html As String = Directory.GetFiles(m_app.Site, "gone.htm*", SearchOption.AllDirectories).Single()
        ShowPage("index.pag")
        ManagePages("gone.pag", Sub(f)
                                    WhenTitled(Strings.GetString("RES_WARNING"), Sub(box) Click(box, "Yes"))
                                    Find(Of Button)(f, "butDeletePage").PerformClick()
                                End Sub)
        Assert.IsFalse(File.Exists(page))
        Assert.IsFalse(File.Exists(html))
        Assert.IsEmpty(m_app.Errors)
    End Sub

    <Test>
    Public Sub ManagePagesGoesToAPage()
        ShowPage("index.pag")
        ManagePages("second.pag", Sub(f) Find(Of Button)(f, "butGotoPage").PerformClick())
        Assert.AreEqual("second.pag", CurrentPage())
        Assert.IsEmpty(m_app.Errors)
    End Sub

    <Test>
    Public Sub FollowLinkGoesToThePageTheSelectedObjectLinksTo()
        ShowPage("index.pag")
        Dim name As String = AddText()
        Dim obj As CLMObject = Nothing
        Kernel.GetObjectFromName(name, obj)
        Dim link As CLMBranch = Nothing
        obj.GetBranch(0, link)
        link.LinkTo = m_second
        Ribbon(Of Elegant.Ui.Button)("ribFileSave2").PerformClick()
        Kernel.SetListNameSelect({name})
        Dim follow As Elegant.Ui.Button = Ribbon(Of Elegant.Ui.Button)("ribSelectFollowLink")
        Assert.IsTrue(PumpUntil(Function() follow.Enabled, 5), "follow link enabled")
        follow.PerformClick()
        Assert.AreEqual("second.pag", CurrentPage())
        Assert.IsEmpty(m_app.Errors)
    End Sub

    <Test>
    Public Sub ReloadDropsTheChangesNotSaved()
        ShowPage("second.pag")
        Dim saved As String() = ObjectNames(m_app.Doc)
        AddText()
        Ribbon(Of Elegant.Ui.Button)("ribHomeReload").PerformClick()
        CollectionAssert.AreEquivalent(saved, ObjectNames(m_app.Doc))
        Assert.AreEqual("second.pag", CurrentPage())
        Assert.IsEmpty(m_app.Errors)
    End Sub

    ' The project's first page cannot be deleted (its Delete button and key do nothing).
    <Test>
    Public Sub ManagePagesKeepsTheFirstPage()
        ManagePages("index.pag", Sub(f)
                                     Assert.IsFalse(Find(Of Button)(f, "butDeletePage").Enabled)
                                     Raise(Find(Of ListView)(f, "ListViewPages"), "OnKeyDown", New KeyEventArgs(Keys.Delete))
                                 End Sub)
        Assert.IsTrue(File.Exists(Path.Combine(m_app.Site, "index.pag")))
        Assert.IsEmpty(m_app.Errors)
    End Sub

    <Test>
    Public Sub PagePropertiesShowThePageInTheElementPanel()
        Kernel.UnSelectAll()
        Ribbon(Of Elegant.Ui.Button)("ButPageProperties").PerformClick()
        Dim sel As String() = Nothing
        Kernel.GetListNameSelect(sel)
        CollectionAssert.AreEqual({Kernel.GetPageObjectName()}, sel)
        Dim tabs As TabControl = Find(Of TabControl)(App.m_UcElement, "TabControl1")
        Assert.IsInstanceOf(Of LMWebCreatorPageRes9.TabPage)(tabs.TabPages(0).Controls(0))
        Assert.IsEmpty(m_app.Errors)
    End Sub

    <Test>
    Public Sub DeviceDetectionOfTheMobileEditionTellsOfTheFullVersion()
        Dim shown As String = Nothing
        WhenShown(Of GALLETO.FormMobileInfo)(Sub(f)
                                                 shown = f.Text
                                                 f.Close()
                                             End Sub)
        Ribbon(Of Elegant.Ui.Button)("ButDeviceDetection2").PerformClick()
        Assert.IsNotNull(shown)
        Assert.IsEmpty(m_app.Errors)
    End Sub

    ''' <summary>The kernel's palette colour i as r,g,b.</summary>
    Private Function MaskColor(ByVal i As Integer) As String
        Dim r, g, b, t As Integer
        Dim name As String = ""
        Kernel.GetMaskColorAt(i, r, g, b, t, name)
        Return r & "," & g & "," & b
    End Function

    <Test>
    Public Sub APaletteOfTheGalleryColoursThePage()
        Dim gallery As Elegant.Ui.Gallery = Ribbon(Of Elegant.Ui.Gallery)("GalleryPalette")
        ' Ocean (Lib\Palettes.lml): its first colour is 0 51 102.
        gallery.PerformItemClick(gallery.Items.Cast(Of Elegant.Ui.GalleryItem)().Single(Function(i) i.TooltipText = "Ocean"))
        Assert.IsTrue(PumpUntil(Function() MaskColor(0) = "0,51,102", 5), MaskColor(0))
        Assert.IsEmpty(m_app.Errors)
    End Sub

    <Test>
    Public Sub EditingThePaletteAddsAColour()
        Dim count As Integer = Kernel.GetNMaskColor()
        WhenShown(Of DrareVex.FormPalettes)(Sub(f)
                                                Find(Of Button)(f, "butAddColor").PerformClick()
                                                Find(Of Button)(f, "ButOK").PerformClick()
                                            End Sub)
        Ribbon(Of Elegant.Ui.Button)("ButModifyPaletteColors").PerformClick()
        Assert.AreEqual(count + 1, Kernel.GetNMaskColor())
        Assert.IsEmpty(m_app.Errors)
    End Sub

    <Test>
    Public Sub APaletteFileOfTheProjectGivesItsColours()
        Dim file As String = Path.Combine(m_app.Site, "Mine.LMPAL")
        Dim names As String() = {"GlobalColor1", "GlobalColor2", "GlobalRollover", "GlobalSelect", "Color5", "Color6", "Color7", "Color8", "Color9", "Color10"}
        IO.File.WriteAllLines(file, {"MASKCOLOR {"}.Concat(names.Select(Function(n, i) n & " 100 " & (10 + i) & " 20 30")).Concat({"}"}))
        WhenShown(Of RalreRel.FormSelectPalette)(Sub(f)
                                                     Dim list As ListBox = Find(Of ListBox)(f, "ListBoxPalettes")
                                                     PumpUntil(Function() list.Items.Count > 0, 10)
                                                     list.SelectedItem = list.Items.Cast(Of String)().Single(Function(s) s.EndsWith("Mine.LMPAL"))
                                                     Find(Of Button)(f, "butOK").PerformClick()
                                                 End Sub)
        Ribbon(Of Elegant.Ui.Button)("ButManagePalette").PerformClick()
        StringAssert.EndsWith("Mine.LMPAL", Kernel.PaletteFilename)
        Assert.AreEqual("10,20,30", MaskColor(0))
        Assert.IsEmpty(m_app.Errors)
    End Sub

    <Test>
    Public Sub CustomCodeOfThePageReachesItsHtml()
        ShowPage("second.pag")
        WhenShown(Of DrareVex.FormEditCode)(Sub(f)
                                                Dim boxes As TextBox() = AllControls(f).OfType(Of TextBox)().ToArray()
                                                boxes(0).Text = "<meta name='made-by' content='test'>"
                                                boxes(1).Text = "<script>var made = 1;</script>"
                                                Click(f, "OK")
                                            End Sub)
        Ribbon(Of Elegant.Ui.Button)("ribHomeCustomCode").PerformClick()
        Ribbon(Of Elegant.Ui.Button)("ribFileSave2").PerformClick()
        Dim html As String = File.ReadAllText(Directory.GetFiles(m_app.Site, "second.htm*", SearchOption.AllDirectories).Single())
        StringAssert.Contains("<meta name='made-by' content='test'>", html.Substring(0, html.IndexOf("</head>")))
        StringAssert.Contains("<script>var made = 1;</script>", html.Substring(html.IndexOf("<body")))
        Assert.IsEmpty(m_app.Errors)
    End Sub

    <Test>
    Public Sub RegenerateWritesTheHtmlOfEveryPage()
        ShowPage("second.pag")
        ' Each page keeps its own web extension: a page saved as .php beside the home page's .html.
        Dim contact As String = CopyOfSecond("contact.pag")
        File.WriteAllText(contact, File.ReadAllText(contact).Replace("WEBEXT:.html", "WEBEXT:.php"))
        Dim pages As String() = Directory.GetFiles(m_app.Site, "*.pag")
        Dim webs As Func(Of String()) = Function() pages.Select(Function(p) Path.GetFileNameWithoutExtension(p) & Kernel.GetWebExtensionFromPageFile(p)).ToArray()
        Dim before As String() = webs()
        CollectionAssert.IsSubsetOf({"contact.php", "index.html"}, before)
        For Each f As String In Directory.GetFiles(Kernel.WebPath, "*.*", SearchOption.AllDirectories).Where(Function(w) before.Contains(Path.GetFileName(w)))
            File.Delete(f)
        Next
        Ribbon(Of Elegant.Ui.Button)("ribMCRegenerate").PerformClick()
        CollectionAssert.AreEqual(before, webs())
        For Each web As String In before
            Assert.IsTrue(File.Exists(Path.Combine(Kernel.WebPath, web)), web)
        Next
        Assert.AreEqual("second.pag", CurrentPage())
        Assert.IsFalse(Application.OpenForms.OfType(Of DrareVex.FormWaitGenerateProject)().Any())
        Assert.IsEmpty(m_app.Errors)
    End Sub

    ''' <summary>Raises a protected On... event method of a control, as Windows Forms does for the user's input.</summary>
    Private Shared Sub Raise(ByVal c As Control, ByVal method As String, ByVal e As EventArgs)
        c.GetType().GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(c, {e})
    End Sub

    ''' <summary>The page as the editor shows it.</summary>
    Private Function PagePicture() As Bitmap
        Dim panel As Panel = Find(Of Panel)(m_app.Doc, "panelPlay")
        Dim b As New Bitmap(panel.Width, panel.Height)
        panel.DrawToBitmap(b, New Rectangle(0, 0, b.Width, b.Height))
        Return b
    End Function

    <Test>
    Public Sub TheGridShowsInItsColourAndSizeAndSnaps()
        ShowPage("second.pag")
        Ribbon(Of Elegant.Ui.ComboBox)("ribHomeGridColor").SelectedIndex = 2
        For Each box As String In {"ribHomeGridWidth", "ribHomeGridHeight"}
            Dim size As Control = Ribbon(Of Control)(box)
            size.Text = "25"
            Raise(size, "OnKeyUp", New KeyEventArgs(Keys.Return))
        Next
        Ribbon(Of Elegant.Ui.ToggleButton)("ribHomeGridVisible").Pressed = True
        ' Red lines every 25 pixels of the page (seen where no object lies).
        Dim red As Integer = Color.FromArgb(255, 0, 0).ToArgb()
        Using pic As Bitmap = PagePicture()
            Assert.AreEqual(red, pic.GetPixel(500, 612).ToArgb())
            Assert.AreEqual(red, pic.GetPixel(512, 600).ToArgb())
            Assert.AreNotEqual(red, pic.GetPixel(501, 612).ToArgb())
        End Using
        ' Snapped: the corner of an object dragged with the mouse lands on the grid.
        Ribbon(Of Elegant.Ui.ToggleButton)("ribHomeGridActive").Pressed = True
        Dim obj As CLMObject = Nothing
        Kernel.GetObjectFromName(AddText(), obj)
        Kernel.SetListNameSelect({obj.objectname})
        Dim panel As Panel = Find(Of Panel)(m_app.Doc, "panelPlay")
        Dim corner As New Point(obj.x + obj.w - 1, obj.y + obj.h - 1)
        Raise(panel, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, corner.X, corner.Y, 0))
        Raise(panel, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, corner.X + 9, corner.Y + 7, 0))
        Raise(panel, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, corner.X + 9, corner.Y + 7, 0))
        Assert.AreEqual(0, (obj.x + obj.w) Mod 25)
        Assert.AreEqual(0, (obj.y + obj.h) Mod 25)
        Ribbon(Of Elegant.Ui.ToggleButton)("ribHomeGridActive").Pressed = False
        Ribbon(Of Elegant.Ui.ToggleButton)("ribHomeGridVisible").Pressed = False
        Using pic As Bitmap = PagePicture()
            Assert.AreNotEqual(red, pic.GetPixel(500, 612).ToArgb())
        End Using
        Assert.IsEmpty(m_app.Errors)
    End Sub

    Private Shared Function SamePicture(ByVal a As Bitmap, ByVal b As Bitmap) As Boolean
        For x As Integer = 0 To a.Width - 1
            For y As Integer = 0 To a.Height - 1
                If a.GetPixel(x, y) <> b.GetPixel(x, y) Then Return False
            Next
        Next
        Return True
    End Function

    ' A box keeps its picture until it is regenerated: a colour set on it shows once the page's
    ' objects are regenerated (Refresh).
    <Test>
    Public Sub RefreshRegeneratesTheObjectsOfThePage()
        ShowPage("second.pag")
        Dim before As String() = ObjectNames(m_app.Doc)
        Ribbon(Of Elegant.Ui.NavigationBarItem)("ribObjBox").PerformClick()
        Dim name As String = ObjectNames(m_app.Doc).Except(before).Single()
        Kernel.UnSelectAll()
        Dim box As Object = m_app.Doc.m_kernelmanage.GetManageObjectFromName(Kernel, name)
        Using old As Bitmap = PagePicture()
            box.m_BodyGradientColor1 = "Color10"
            Using stale As Bitmap = PagePicture()
                Assert.IsTrue(SamePicture(old, stale))
            End Using
            Ribbon(Of Elegant.Ui.Button)("ribHomeRefresh").PerformClick()
            Using now As Bitmap = PagePicture()
                Assert.IsFalse(SamePicture(old, now))
            End Using
        End Using
        Assert.IsEmpty(m_app.Errors)
    End Sub

    ''' <summary>Opens the Page tab's Password dialog, runs edit on it once it shows the page's values, then OK.</summary>
    Private Sub PagePassword(ByVal edit As Action(Of Form))
        Dim filled As Boolean
        WhenShown(Of LMWebCreatorPageRes9.FormPassword)(Sub(f)
                                                            ' The dialog shows the page's values once it is activated.
                                                            filled = PumpUntil(Function() Find(Of TextBox)(f, "TextSessionTime").Text <> "", 10)
                                                            ' (An empty session time would keep OK from closing it.)
                                                            If Not filled Then Find(Of TextBox)(f, "TextSessionTime").Text = "10"
                                                            edit(f)
                                                            Find(Of Button)(f, "ButOk").PerformClick()
                                                        End Sub)
        Ribbon(Of Elegant.Ui.Button)("ButPassword").PerformClick()
        Assert.IsTrue(filled, "the dialog shows the page's password")
    End Sub

    <Test>
    Public Sub ThePagePasswordReachesThePage()
        ShowPage("second.pag")
        PagePassword(Sub(f)
                         Find(Of CheckBox)(f, "CheckPassword").Checked = True
                         Find(Of TextBox)(f, "TextLogin").Text = "member"
                         Find(Of TextBox)(f, "TextPassword").Text = "secret"
                     End Sub)
        Dim page As LMHypPageWRP9.CLMPage = Nothing
        Kernel.GetObjectFromName(Kernel.GetPageObjectName(), page)
        Assert.IsTrue(page.IsPassword)
        Assert.AreEqual("member", page.Login)
        Assert.AreEqual("secret", page.Password)
        Ribbon(Of Elegant.Ui.Button)("ribFileSave2").PerformClick()
        Dim html As String = Directory.GetFiles(m_app.Site, "second.htm*", SearchOption.AllDirectories).Single()
        StringAssert.Contains("'secret'", File.ReadAllText(html))
        PagePassword(Sub(f) Find(Of CheckBox)(f, "CheckPassword").Checked = False)
        Ribbon(Of Elegant.Ui.Button)("ribFileSave2").PerformClick()
        StringAssert.DoesNotContain("'secret'", File.ReadAllText(html))
        Assert.IsEmpty(m_app.Errors)
    End Sub

    ' An image whose file is gone when its page loads: the page load report lists it with its message.
    <Test>
    Public Sub ThePageLoadReportListsAMissingImage()
        Dim pag As String = CopyOfSecond("lighthouse.pag")
        ShowPage("lighthouse.pag")
        Dim png As String = Path.Combine(m_app.Site, "lighthouse.png")
        Using b As New Bitmap(8, 8)
            b.Save(png)
        End Using
        Dim img As String = Kernel.AddObjectNoDlgDim0("LMIMG")
        Kernel.GetManagedObject(img).Filename = png
        ShowPage("index.pag")
        File.Delete(png)
        Dim rows As String() = Nothing
        WhenShown(Of DrareVex.FormLoadLog)(Sub(f)
                                               rows = Find(Of ListView)(f, "ListView1").Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(1).Text & ": " & i.Text).ToArray()
                                               f.Close()
                                           End Sub)
        ShowPage("lighthouse.pag")
        ShowPage("index.pag")
        File.Delete(pag)
        m_app.Doc.UpdateListPages()
        App.UpdateRibPages()
        CollectionAssert.AreEqual({img & ": IMAGE:Load - filename not found " & png}, rows)
        Assert.IsEmpty(m_app.Errors)
    End Sub

    ' Preview off, a page copied (its thumbnail joins the list), then preview on: the other pages
    ' that have a thumbnail show it too.
    <Test>
    Public Sub ManagePagesPreviewShowsEveryThumbnailAfterACopy()
        For Each page As String In {"index", "second"}
            Using b As New Bitmap(40, 30)
                b.Save(Path.Combine(m_app.Site, "~tn_" & page & ".png"), Imaging.ImageFormat.Png)
            End Using
        Next
        m_app.Doc.UpdateListPages()
        ManagePages("second.pag", Sub(f) Find(Of CheckBox)(f, "CheckPreview").Checked = False)
        Dim missing As String() = Nothing
        ManagePages("second.pag", Sub(f)
                                      CopyPage(f, "previewed")
                                      Find(Of CheckBox)(f, "CheckPreview").Checked = True
                                      missing = Find(Of ListView)(f, "ListViewPages").Items.Cast(Of ListViewItem)().Where(Function(i) i.ImageIndex < 0 AndAlso CType(i.Tag, DrareVex.ClassPages.PageInfo).m_thumbnail <> "").Select(Function(i) i.Text).ToArray()
                                  End Sub)
        Assert.IsTrue(File.Exists(Path.Combine(m_app.Site, "previewed.pag")))
        Assert.IsEmpty(missing)
        Assert.IsEmpty(m_app.Errors)
    End Sub

    ' Of two pages deleted together, the one whose file cannot be removed stays listed and on disk.
    <Test>
    Public Sub ManagePagesKeepsListedAPageItCannotDelete()
        Dim locked As String = CopyOfSecond("locked.pag")
        Dim freed As String = CopyOfSecond("freed.pag")
        Dim chattr As Func(Of String, Boolean) = Function(flag)
                                                     Using p As Process = Process.Start(New ProcessStartInfo("chattr", flag & " """ & locked & """") With {.UseShellExecute = False})
                                                         p.WaitForExit()
                                                         Return p.ExitCode = 0
                                                     End Using
                                                 End Function
        Assume.That(chattr("+i"), "chattr +i (an immutable file) is not available")
        Dim listed As String() = Nothing
        Try
            ManagePages("locked.pag", Sub(f)
                                          Dim list As ListView = Find(Of ListView)(f, "ListViewPages")
                                          list.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text.StartsWith("freed.pag" & vbNewLine)).Selected = True
                                          WhenTitled(Strings.GetString("RES_WARNING"), Sub(box) Click(box, "Yes"))
                                          WhenTitled(Strings.GetString("RES_ERROR"), Sub(box) Click(box, "OK"))
                                          Find(Of Button)(f, "butDeletePage").PerformClick()
                                          listed = list.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text.Substring(0, i.Text.IndexOf(vbNewLine))).ToArray()
                                      End Sub)
        Finally
            chattr("-i")
        End Try
        Assert.IsTrue(File.Exists(locked))
        Assert.IsFalse(File.Exists(freed))
        CollectionAssert.Contains(listed, "locked.pag")
        CollectionAssert.DoesNotContain(listed, "freed.pag")
        Assert.IsEmpty(m_app.Errors)
    End Sub

End Class
