Imports System.Reflection
Imports LMHypKernelWrp9

''' <summary>
''' The page editor's object jobs and the layout/arrange buttons, from the
''' main window's ribbon, navigation bar, galleries, object tree and element panel, behind the
''' licence gate, through the engine stand-in and the plug-ins. One main window for the fixture;
''' each test starts on an empty page.
''' </summary>
<TestFixture>
Public Class ObjectJobsTests
    Private m_app As LicensedApp

    Private ReadOnly Property App() As DrareVex.FormApp
        Get
            Return m_app.App
        End Get
    End Property

    Private ReadOnly Property Doc() As DrareVex.FormDocument
        Get
            Return m_app.Doc
        End Get
    End Property

    Private ReadOnly Property K() As CLMKernel
        Get
            Return Doc.m_kernel
        End Get
    End Property

    <OneTimeSetUp>
    Public Sub OpenApp()
        m_app = New LicensedApp()
    End Sub

    <OneTimeTearDown>
    Public Sub CloseApp()
        m_app.Dispose()
    End Sub

    <SetUp>
    Public Sub EmptyPage()
        K.SelectAllClick()
        K.DeleteSelectObjets()
        m_app.Errors.Clear()
    End Sub

    <TearDown>
    Public Sub NoUnhandledErrors()
        Assert.IsEmpty(m_app.Errors)
    End Sub

#Region "adding objects"

    ' The navigation bar's common path (AddObjectNoDlgDim0 + FormListElements.AddElement), here
    ' the label: the object is made by its plug-in, selected, listed in the object tree, and the
    ' element panel shows its Element tab and its property class in the grid.
    <Test>
    Public Sub AnObjectAddedFromTheNavigationBarIsSelectedListedAndShownInTheElementPanel()
        Dim name As String = AddFromRibbon("ribObjLabel")
        Assert.AreEqual("LMLABEL.DLL", Obj(name).dllname)
        Assert.IsNotNull(K.GetManagedObject(name), "plug-in OBJ")
        CollectionAssert.AreEqual({name}, Selection())
        Assert.IsTrue(CType(TreeField("m_nodeList"), ArrayList).Cast(Of Object)().Any(Function(n) n.Text = name), "tree")
        Dim tabs As TabControl = Find(Of TabControl)(App.m_UcElement, "TabControl1")
        Assert.AreEqual("TabElement", tabs.SelectedTab.Name)
        Assert.AreEqual(1, App.m_UcElement.PropertyGrid.SelectedObjects.Length)
        Assert.AreEqual("LMLabel.LabelPropertyClass", App.m_UcElement.PropertyGrid.SelectedObjects(0).GetType().FullName)
    End Sub

    ' The types whose add path differs from the common one: the document's own inserts (text,
    ' button, menu, box, line, form field), the mobile form, and the engine's own types, which
    ' get the engine's property object in the grid.
    <Test>
    Public Sub EachObjectTypeWithItsOwnAddPathGivesItsType()
        Dim expected As New Dictionary(Of String, String) From {
            {"ribObjText", "LMTXT.DLL"}, {"ribObjButton", "LMJQBUTTON.DLL"}, {"ribObjMenu", "LMMENUSYSTEM.DLL"},
            {"ribObjBox", "LMBOX.DLL"}, {"ribObjLine", "LMLINE.DLL"}, {"ribObjForm", "LMFORMW.DLL"},
            {"ribObjFormField", "LMFFIELD.DLL"}, {"ribObjWeb", "OBVOTRA.DLL"}, {"ribObjCounter", "LMCOUN.DLL"}}
        For Each kv In expected
            Dim name As String = AddFromRibbon(kv.Key)
            Assert.AreEqual(kv.Value, Obj(name).dllname, kv.Key)
            CollectionAssert.AreEqual({name}, Selection(), kv.Key)
            Assert.AreEqual(1, App.m_UcElement.PropertyGrid.SelectedObjects.Length, kv.Key & " in the grid")
        Next
    End Sub

    ' Header and footer: one each per page; a second one is refused with a message.
    <Test>
    Public Sub APageTakesOneHeaderAndOneFooter()
        Dim header As String = AddFromRibbon("ribObjHeader")
        Dim footer As String = AddFromRibbon("ribObjFooter")
        Assert.AreEqual(1, Obj(header).HeaderFooter)
        Assert.AreEqual(2, Obj(footer).HeaderFooter)
        Dim message As String = Nothing
        WhenFormShown(Function(f) f.GetType().Name = "MessageBoxForm", Sub(f)
                                                                          message = CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
                                                                          f.Close()
                                                                      End Sub)
        Assert.IsEmpty(Added(Sub() Click("ribObjHeader")))
        StringAssert.Contains("header", message)
    End Sub

    ' Image, video and sound ask for their file in their element tab: the chosen file is the
    ' object's file.
    <Test>
    Public Sub ImageVideoAndSoundTakeTheFileChosenWhenAdded()
        Dim png As String = MediaFile("photo.png")
        AnswerOpenFile(png)
        Dim img As String = AddFromRibbon("ribObjImage")
        Assert.AreEqual(png, K.GetManagedObject(img).Filename)

        Dim mp4 As String = MediaFile("clip.mp4")
        AnswerOpenFile(mp4)
        Dim video As String = AddFromRibbon("ribObjVideo")
        StringAssert.EndsWith("clip.mp4", CStr(K.GetManagedObject(video).m_filename))

        Dim mp3 As String = MediaFile("tune.mp3")
        AnswerOpenFile(mp3)
        Dim sound As String = AddFromRibbon("ribObjSound")
        StringAssert.EndsWith("tune.mp3", CStr(K.GetManagedObject(sound).m_filename))
    End Sub

    ' An item of the image library gallery: after the gallery's delay an image object takes a
    ' copy of the library file in the project's Images folder.
    <Test>
    Public Sub ALibraryGalleryImageIsCopiedIntoTheProjectAndAdded()
        Dim gallery As Elegant.Ui.Gallery = Ctl(Of Elegant.Ui.Gallery)("GalleryImages")
        Assert.IsNotEmpty(gallery.Items, "library items")
        Dim before As String() = ObjectNames(Doc)
        GetType(Elegant.Ui.Gallery).GetMethod("PickItem", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(gallery, {gallery.Items(0)})
        Assert.IsTrue(PumpUntil(Function() ObjectNames(Doc).Length > before.Length, 5), "no object")
        Dim name As String = ObjectNames(Doc).Except(before).Single()
        Dim file As String = K.GetManagedObject(name).Filename
        StringAssert.StartsWith(Path.Combine(m_app.Site, "Images"), file.Replace("\", "/"))
        FileAssert.Exists(file)
    End Sub

    ' Files dropped on the page: an image becomes an image object of its plug-in, the file copied
    ' into the project's Images folder; sound and video drops make objects only in the standard
    ' edition, so the mobile edition leaves them.
    <Test>
    Public Sub ADroppedImageFileBecomesAnImageObject()
        Dim files As String() = {MediaFile("drop.png"), MediaFile("drop.mp3"), MediaFile("drop.mp4")}
        Dim at As Point = Find(Of Control)(Doc, "panelPlay").PointToScreen(New Point(300, 200))
        Dim data As New DataObject(DataFormats.FileDrop, files)
        Dim name As String = Added(Sub() Raise(Find(Of Control)(Doc, "panelPlay"), "OnDragDrop", New DragEventArgs(data, 0, at.X, at.Y, DragDropEffects.Copy, DragDropEffects.Copy))).Single()
        Assert.AreEqual("LMIMG.DLL", Obj(name).dllname)
        Dim file As String = K.GetManagedObject(name).Filename
        FileAssert.Exists(file)
        StringAssert.StartsWith(Path.Combine(m_app.Site, "Images"), file.Replace("\", "/"))
    End Sub

#End Region

#Region "object tree and element panel"

    ' The object tree: a click on a row selects its object; the z-order arrows move the selected
    ' object one place up or down among its parent's objects; typing in the find box marks the
    ' first object whose name matches.
    <Test>
    Public Sub TheObjectTreeSelectsReordersAndFinds()
        Dim first As String = AddFromRibbon("ribObjLabel")
        Dim second As String = AddFromRibbon("ribObjPanel")
        SelectObjects("Page")
        ClickTreeRow(second, MouseButtons.Left)
        CollectionAssert.AreEqual({second}, Selection())

        Dim order As Func(Of Integer) = Function() Array.IndexOf(ObjectNames(Doc), first) - Array.IndexOf(ObjectNames(Doc), second)
        Assert.Less(order(), 0)
        CType(Find(Of Control)(Tree(), "butUp"), Object).PerformClick()
        Assert.Greater(order(), 0, "one place up")
        CType(Find(Of Control)(Tree(), "butDown"), Object).PerformClick()
        Assert.Less(order(), 0, "one place down")

        Find(Of TextBox)(Tree(), "txtFind").Text = second.Substring(0, 4)
        Assert.AreEqual(second, TreeField("m_foundNode"))
    End Sub

    ' A row of the object tree whose name is the text of the find box is painted with its name on
    ' red (the tree passes that match to the row's painting).
    <Test>
    Public Sub ATreeRowMatchingTheFindBoxIsPaintedWithItsNameOnRed()
        Dim name As String = AddFromRibbon("ribObjLabel")
        SelectObjects("Page")
        Dim node As Object = CType(TreeField("m_nodeList"), ArrayList).Cast(Of Object)().First(Function(n) n.Text = name)
        Using bmp As New Bitmap(400, 36)
            Using g As Graphics = Graphics.FromImage(bmp)
                node.PaintNode(g, New Rectangle(0, 0, 400, 36), False, False, True, False)
            End Using
            Dim red As Integer = 0
            For x As Integer = 0 To bmp.Width - 1
                For y As Integer = 0 To bmp.Height - 1
                    If bmp.GetPixel(x, y).ToArgb() = Color.Red.ToArgb() Then red += 1
                Next
            Next
            Assert.Greater(red, 0)
        End Using
    End Sub

    ' The element panel: a selected object shows its tabs, and a value edited in the property
    ' grid reaches the object.
    <Test>
    Public Sub APropertyEditedInTheGridReachesTheObject()
        Dim name As String = AddFromRibbon("ribObjBox")
        Dim tabs As TabControl = Find(Of TabControl)(App.m_UcElement, "TabControl1")
        Assert.GreaterOrEqual(tabs.TabPages.Count, 3)
        Dim grid As PropertyGrid = App.m_UcElement.PropertyGrid
        Dim item As GridItem = GridItems(grid).First(Function(g) g.PropertyDescriptor IsNot Nothing AndAlso g.PropertyDescriptor.Name = "Height")
        Dim err As String = Nothing
        Dim args As Object() = {"123", err}
        item.GetType().GetMethod("SetValue", BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {GetType(Object), GetType(String).MakeByRefType()}, Nothing).Invoke(item, args)
        Application.DoEvents()
        Assert.AreEqual(123, Obj(name).h)
    End Sub

    ' The navigation bar's element tab: a click on a button's row selects it, and a caption typed
    ' for it (Enter) reaches the page's HTML.
    <Test>
    Public Sub ANavbarButtonClickedInItsTabTakesATypedCaption()
        AddFromRibbon("ribObjNavBar")
        Dim editor As Control = AllControls(App.m_UcElement).First(Function(c) c.GetType().Name = "UCItemEditor")
        Dim row As Control = editor.GetType().GetNestedType("MIstruct").GetField("root").GetValue(Nothing).children(1).m_panel
        Cursor.Position = row.PointToScreen(New Point(5, 5))
        Assert.IsTrue(PumpUntil(Function() CType(editor, Object).mis_over IsNot Nothing, 5), "pointer on the row")
        Raise(row, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        Raise(row, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        Dim caption As TextBox = Find(Of TextBox)(App.m_UcElement, "txtCaption")
        Assert.AreEqual("Item1", caption.Text, "selected")
        caption.Text = "Contact us"
        Raise(caption, "OnKeyDown", New KeyEventArgs(Keys.Enter))
        StringAssert.Contains(">Contact us</a>", PageHtml())
    End Sub

    ' The mobile edition has no select and format tabs: there the object tree's right-click menu
    ' (the document's context menu) brings an object to the front and puts the selection into a
    ' new panel (Add to panel, first entry).
    <Test>
    Public Sub TheObjectTreesContextMenuOrdersAndPutsTheSelectionIntoANewPanel()
        Dim first As String = AddFromRibbon("ribObjBox")
        AddFromRibbon("ribObjIFrame")
        Dim menu As ContextMenuStrip = TreeContextMenu(first)
        menu.Items.OfType(Of ToolStripMenuItem)().First(Function(i) i.Text = MenuText("C1CmdToFront")).PerformClick()
        menu.Close()
        Assert.AreEqual(first, ObjectNames(Doc).Last())

        menu = TreeContextMenu(first)
        Dim addTo As ToolStripMenuItem = menu.Items.OfType(Of ToolStripMenuItem)().First(Function(i) i.Text = MenuText("C1SubAddParent"))
        addTo.ShowDropDown()
        Dim panel As String = Added(Sub() CType(addTo.DropDownItems(0), ToolStripMenuItem).PerformClick()).Single()
        menu.Close()
        Assert.AreEqual("SYRENIX.DLL", Obj(panel).dllname)
        Assert.AreEqual(panel, Obj(first).GetParentObject().objectname)
    End Sub

#End Region

#Region "clipboard, undo"

    ' Copy and paste make a second object of the same type; cut takes the object away and paste
    ' brings it back; select all selects every object; delete removes the selection.
    <Test>
    Public Sub CutCopyPasteSelectAllAndDelete()
        Dim name As String = AddFromRibbon("ribObjLabel")
        Click("ribHomeCopy")
        Dim copy As String = Added(Sub() Click("ribHomePaste")).Single()
        Assert.AreEqual("LMLABEL.DLL", Obj(copy).dllname)

        SelectObjects(name)
        Click("ribHomeCut")
        Assert.IsNull(Obj(name), "cut")
        Assert.AreEqual(1, Added(Sub() Click("ribHomePaste")).Length, "paste after cut")

        Click("ribHomeSelectAll")
        Assert.AreEqual(ObjectNames(Doc).Length - 1, Selection().Length)
        Find(Of Control)(Doc, "panelPlay").Focus()
        Click("ribHomeDelete")
        CollectionAssert.AreEqual({"Page"}, ObjectNames(Doc))
    End Sub

    ' Undo takes back the last change: an added object goes away.
    <Test>
    Public Sub UndoTakesBackTheLastAddedObject()
        Dim first As String = AddFromRibbon("ribObjLabel")
        Dim second As String = AddFromRibbon("ribObjBox")
        Click("ribHomeUndo")
        Assert.IsNull(Obj(second))
        Assert.IsNotNull(Obj(first))
    End Sub

#End Region

#Region "arrange"

    ''' <summary>Two objects placed freely (not floating) at given places and sizes, both selected, the first one first.</summary>
    Private Function TwoPlacedObjects() As String()
        Dim a As String = AddFromRibbon("ribObjBox")
        Dim b As String = AddFromRibbon("ribObjIFrame")
        For Each n In {a, b}
            Obj(n).floating = 0
        Next
        Obj(a).x = 40 : Obj(a).y = 50 : Obj(a).w = 100 : Obj(a).h = 60
        Obj(b).x = 300 : Obj(b).y = 200 : Obj(b).w = 50 : Obj(b).h = 30
        SelectObjects(a, b)
        Return {a, b}
    End Function

    ' Align: left, right, top, bottom, centre and middle line the second object up
    ' with the first.
    <Test>
    Public Sub AlignButtonsLineTheSelectionUpWithItsFirstObject()
        Dim ab As String() = TwoPlacedObjects()
        Dim b As CLMObject = Obj(ab(1))
        Click("ribSelectAlignLeft")
        Assert.AreEqual(40, b.x, "left")
        Click("ribSelectAlignRight")
        Assert.AreEqual(140, b.x + b.w, "right")
        Click("ribSelectAlignCenter")
        Assert.AreEqual(90, b.x + b.w \ 2, "centre")
        Click("ribSelectAlignTop")
        Assert.AreEqual(50, b.y, "top")
        Click("ribSelectAlignBottom")
        Assert.AreEqual(110, b.y + b.h, "bottom")
        Click("ribSelectAlignMiddle")
        Assert.AreEqual(80, b.y + b.h \ 2, "middle")
    End Sub

    ' Same width, same height, same size: the second object takes the first one's.
    <Test>
    Public Sub SameSizeButtonsGiveTheFirstObjectsSize()
        Dim ab As String() = TwoPlacedObjects()
        Dim b As CLMObject = Obj(ab(1))
        Click("ribSelectSameWidth")
        Assert.AreEqual(New Size(100, 30), New Size(b.w, b.h))
        Click("ribSelectSameHeight")
        Assert.AreEqual(New Size(100, 60), New Size(b.w, b.h))
        b.w = 10 : b.h = 10
        Click("ribSelectSameSizeBoth")
        Assert.AreEqual(New Size(100, 60), New Size(b.w, b.h))
    End Sub

    ' Centre horizontally and vertically in the page; enlarge by a pixel; space the
    ' objects 5 pixels apart; bring to front / send to back change their order.
    <Test>
    Public Sub CentreEnlargeSpaceAndOrderTheSelection()
        Dim ab As String() = TwoPlacedObjects()
        Dim a As CLMObject = Obj(ab(0))
        Dim b As CLMObject = Obj(ab(1))
        Dim pw, ph As Integer
        K.GetWH(pw, ph)
        SelectObjects(ab(0))
        Click("ribSelectCenterHorz")
        Assert.AreEqual((pw - 100) \ 2, a.x)
        Click("ribSelectCenterVert")
        Assert.AreEqual((ph - 60) \ 2, a.y)
        SelectObjects(ab)
        Click("ribSelectEnlargeRight")
        Click("ribSelectEnlargeBottom")
        Assert.AreEqual(New Size(101, 61), New Size(a.w, a.h))
        Assert.AreEqual(New Size(51, 31), New Size(b.w, b.h))

        Click("ribSelectSpaceHorz")
        Assert.AreEqual(b.x + b.w + 5, a.x, "spacing")

        SelectObjects(ab(0))
        Click("ribSelectBringToFront")
        Assert.AreEqual(ab(0), ObjectNames(Doc).Last())
        Click("ribSelectSendToBack")
        Assert.AreEqual(ab(0), ObjectNames(Doc)(1))
    End Sub

#End Region

#Region "groups, panel, links, text"

    ' A new group (Add to group, Add to new group) takes the selected objects; Remove from group
    ' takes one out again.
    <Test>
    Public Sub ANewGroupTakesTheSelectionAndRemoveTakesOneOut()
        For Each button As String In {"ribSelectAddToGroup", "ribSelectAddToNewGroup"}
            Dim ab As String() = TwoPlacedObjects()
            Dim group As String = Added(Sub() Click(button)).Single()
            Assert.IsTrue(Obj(group).isGroup, button)
            Assert.AreEqual(group, Obj(ab(0)).groupName, button)
            Assert.AreEqual(group, Obj(ab(1)).groupName, button)
            SelectObjects(ab(1))
            Click("ribSelectRemoveFromGroup")
            Assert.AreEqual("", Obj(ab(1)).groupName)
            Assert.AreEqual(group, Obj(ab(0)).groupName)
        Next
    End Sub

    ' Put the selection into a new panel, from the ribbon: a panel is made and the selected
    ' objects become its children.
    <Test>
    Public Sub TheSelectionGoesIntoANewPanel()
        Dim ab As String() = TwoPlacedObjects()
        Dim panel As String = Added(Sub() Click("ribSelectAddToNewPanel")).Single()
        Assert.AreEqual("SYRENIX.DLL", Obj(panel).dllname)
        Assert.AreEqual(panel, Obj(ab(0)).GetParentObject().objectname)
        Assert.AreEqual(panel, Obj(ab(1)).GetParentObject().objectname)
    End Sub

    ' The link button opens the link dialog of the selected object; a web address entered there
    ' becomes the object's link.
    <Test>
    Public Sub TheLinkDialogGivesTheObjectItsLink()
        Dim name As String = AddFromRibbon("ribObjButton")
        WhenFormShown(Function(f) f.GetType().Name = "FormBranch",
                      Sub(f)
                          AnswerInputBox("http://example.org/page")
                          AllControls(f).OfType(Of Button)().First(Function(b) b.Name = "butURL").PerformClick()
                          f.DialogResult = DialogResult.OK
                      End Sub)
        Click("ribHomeLink")
        Dim branch As CLMBranch = Nothing
        Obj(name).GetBranch(0, branch)
        Assert.AreEqual("http://example.org/page", branch.LinkTo)
    End Sub

    ' The text toolbar formats the selected text object: bold, italic, size; the page's HTML
    ' shows it.
    <Test>
    Public Sub TheTextToolbarFormatsTheSelectedText()
        Dim name As String = AddFromRibbon("ribObjText")
        Click("ribTextBold")
        Click("ribTextItalic")
        Dim state As String = ""
        Obj(name).GetTextToolbarState(1, state)
        Assert.AreEqual("1", state, "bold")
        Obj(name).GetTextToolbarState(2, state)
        Assert.AreEqual("1", state, "italic")
        StringAssert.Contains("bold", PageHtml())
    End Sub

#End Region

#Region "mobile layout"

    ''' <summary>A panel holding two boxes (put into it by the ribbon), the boxes' names.</summary>
    Private Function PanelWithTwoBoxes(ByRef panel As String) As String()
        Dim a As String = AddFromRibbon("ribObjBox")
        Dim b As String = AddFromRibbon("ribObjBox")
        SelectObjects(a, b)
        panel = Added(Sub() Click("ribSelectAddToNewPanel")).Single()
        Return {a, b}
    End Function

    ''' <summary>Types a value into a numeric box of the ribbon, as the user does (its group shown and enabled by the idle update).</summary>
    Private Sub TypeValue(ByVal name As String, ByVal value As Integer)
        App.UpdateMenu()
        Dim box As Elegant.Ui.NumericUpDown = Ctl(Of Elegant.Ui.NumericUpDown)(name)
        Assert.IsTrue(box.Parent.Visible AndAlso box.Enabled AndAlso box.Parent.Enabled, name & " not offered")
        box.Value = value
        Application.DoEvents()
    End Sub

    ' Content alignment of a panel: its objects float to the chosen side.
    <Test>
    Public Sub ContentAlignmentFloatsThePanelsObjects()
        Dim panel As String = Nothing
        Dim ab As String() = PanelWithTwoBoxes(panel)
        SelectObjects(panel)
        Click("ribContentAlignmentRight")
        Assert.AreEqual(3, Obj(panel).IsChildsAlign)
        Assert.AreEqual({2, 2}, ab.Select(Function(n) Obj(n).floating).ToArray())
        Click("ribContentAlignmentLeft")
        Assert.AreEqual(1, Obj(panel).IsChildsAlign)
        Assert.AreEqual({1, 1}, ab.Select(Function(n) Obj(n).floating).ToArray())
    End Sub

    ' Relative alignment, line break and docking of an object in its panel.
    <Test>
    Public Sub RelativeAlignmentLineBreakAndDockingOfAnObject()
        Dim panel As String = Nothing
        Dim ab As String() = PanelWithTwoBoxes(panel)
        Dim a As CLMObject = Obj(ab(0))
        SelectObjects(ab(0))
        Click("ribRelativeAlignmentRight")
        Assert.AreEqual(2, a.floating, "right")
        Click("ribRelativeAlignmentLineBreak")
        Assert.AreNotEqual(0, a.clear, "line break")
        Click("ribRelativeAlignmentTop")
        Assert.AreEqual(1, a.DockInParent, "docked at the top")
        Assert.AreEqual(1, a.IsFullWidth)
        Click("ribRelativeAlignmentNone")
        Assert.AreEqual(0, a.DockInParent, "undocked")
    End Sub

    ' Parent alignment: none, left, centre, right set the content alignment of the
    ' selected object's parent; the relative Centre button centres it there too.
    <Test>
    Public Sub ParentAlignmentButtonsAlignTheParentsContent()
        Dim panel As String = Nothing
        Dim ab As String() = PanelWithTwoBoxes(panel)
        SelectObjects(ab(0))
        For Each kv In {New KeyValuePair(Of String, Integer)("ribParentAlignmentRight", 3), New KeyValuePair(Of String, Integer)("ribParentAlignmentLeft", 1),
                        New KeyValuePair(Of String, Integer)("ribParentAlignmentCenter", 2), New KeyValuePair(Of String, Integer)("ribParentAlignmentNone", 0)}
            Click(kv.Key)
            Assert.AreEqual(kv.Value, Obj(panel).IsChildsAlign, kv.Key)
        Next
        Assert.AreEqual({1, 1}, ab.Select(Function(n) Obj(n).floating).ToArray())
        Click("ribRelativeAlignmentCenter")
        Assert.AreEqual(2, Obj(panel).IsChildsAlign, "relative centre")
    End Sub

    ' Margins and padding typed on the ribbon reach the object and
    ' the page's CSS.
    <Test>
    Public Sub MarginAndPaddingTypedOnTheRibbonReachTheObjectAndItsCss()
        Dim panel As String = Nothing
        PanelWithTwoBoxes(panel)
        SelectObjects(panel)
        TypeValue("ribMarginTop", 4)
        TypeValue("ribMarginBottom", 7)
        TypeValue("ribPaddingLeft", 11)
        TypeValue("ribPaddingRight", 12)
        TypeValue("ribPaddingTop", 13)
        TypeValue("ribPaddingBottom", 14)
        Dim p As CLMObject = Obj(panel)
        Assert.AreEqual({4, 7}, {p.margin_top, p.margin_bottom})
        Assert.AreEqual({11, 12, 13, 14}, {p.padding_left, p.padding_right, p.padding_top, p.padding_bottom})
        Dim css As String = PageHtml().Replace(" ", "")
        StringAssert.Contains("margin-top:4px;margin-bottom:7px", css)
        StringAssert.Contains("padding-top:13px;padding-right:12px;padding-bottom:14px;padding-left:11px;", css)
    End Sub

    ' Dimensions: width and height typed on the ribbon and full width reach the object
    ' and the page's CSS; auto height (a panel's) turns off and on.
    <Test>
    Public Sub DimensionsSetOnTheRibbonReachTheObjectAndItsCss()
        Dim name As String = AddFromRibbon("ribObjBox")
        TypeValue("ribWidth", 250)
        TypeValue("ribHeight", 90)
        Assert.AreEqual(New Size(250, 90), New Size(Obj(name).w, Obj(name).h))
        StringAssert.Contains("#" & name & "{position:relative;width:250px;height:90px;", PageHtml())
        Click("ribDimensionsFullWidth")
        Assert.AreEqual(1, Obj(name).IsFullWidth)
        StringAssert.Contains("#" & name & "{position:relative;width:100%;", PageHtml())

        Dim panel As String = AddFromRibbon("ribObjPanel")
        Assert.IsTrue(Obj(panel).autoheight)
        Click("ribDimensionsAutoHeight")
        Assert.IsFalse(Obj(panel).autoheight, "auto height off")
        Click("ribDimensionsAutoHeight")
        Assert.IsTrue(Obj(panel).autoheight, "auto height on")
    End Sub

#End Region

#Region "helpers"
    ''' <summary>Right-clicks an object's row in the tree; the context menu it shows.</summary>
    Private Function TreeContextMenu(ByVal name As String) As ContextMenuStrip
        ClickTreeRow(name, MouseButtons.Right)
        Dim menu As ContextMenuStrip = CType(GetType(C1.Win.C1Command.C1ContextMenu).GetField("_shown", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(DocField("C1ContextMenuDoc")), ContextMenuStrip)
        Assert.IsTrue(menu.Visible, "context menu")
        Return menu
    End Function

    ''' <summary>The caption of the document context menu's entry for a command.</summary>
    Private Function MenuText(ByVal command As String) As String
        Return CType(DocField("C1ContextMenuDoc"), C1.Win.C1Command.C1ContextMenu).CommandLinks.First(Function(l) l.Command Is DocField(command)).Text
    End Function

    Private Function DocField(ByVal name As String) As Object
        Return GetType(DrareVex.FormDocument).GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(Doc)
    End Function

    Private Function Tree() As Control
        Return Find(Of Control)(App.m_FormBarListElements, "UcObjectTree1")
    End Function

    Private Function TreeField(ByVal name As String) As Object
        Return Tree().GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Tree())
    End Function

    ''' <summary>A mouse click on the object tree's row of an object (left of its expand sign).</summary>
    Private Sub ClickTreeRow(ByVal name As String, ByVal button As MouseButtons)
        Dim node As Object = CType(TreeField("m_nodeList"), ArrayList).Cast(Of Object)().First(Function(n) n.Text = name)
        Dim y As Integer = CType(Tree(), Object).GetNodeY(node) + 5
        Raise(Find(Of Control)(Tree(), "PictureBoxTree"), "OnMouseDown", New MouseEventArgs(button, 1, 5, y, 0))
    End Sub

    ''' <summary>Every entry of a property grid (Mono keeps the root entry in root_grid_item).</summary>
    Private Shared Function GridItems(ByVal grid As PropertyGrid) As IEnumerable(Of GridItem)
        Dim root As GridItem = CType(GetType(PropertyGrid).GetField("root_grid_item", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(grid), GridItem)
        Dim all As New List(Of GridItem)
        Dim walk As Action(Of GridItem) = Nothing
        walk = Sub(g)
                   all.Add(g)
                   For Each c As GridItem In g.GridItems
                       walk(c)
                   Next
               End Sub
        walk(root)
        Return all
    End Function


    ''' <summary>A control of the main window by its designer name (tabs the mobile edition removes included).</summary>
    Private Function Ctl(Of T)(ByVal name As String) As T
        Return m_app.Field(Of T)(name)
    End Function

    ''' <summary>Clicks a ribbon / navigation bar button as the user does (its state refreshed first, as the idle loop does).</summary>
    Private Sub Click(ByVal name As String)
        App.UpdateMenu()
        Dim b As Elegant.Ui.Button = Ctl(Of Elegant.Ui.Button)(name)
        Assert.IsTrue(b.Enabled, name & " is disabled")
        b.PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>The names of the objects the action adds.</summary>
    Private Function Added(ByVal action As Action) As String()
        Dim before As String() = ObjectNames(Doc)
        action()
        Return ObjectNames(Doc).Except(before).ToArray()
    End Function

    Private Function Obj(ByVal name As String) As CLMObject
        Dim o As CLMObject = Nothing
        K.GetObjectFromName(name, o)
        Return o
    End Function

    Private Function Selection() As String()
        Dim names As String() = Nothing
        K.GetListNameSelect(names)
        Return If(names, New String() {})
    End Function

    Private Sub SelectObjects(ByVal ParamArray names As String())
        K.SetListNameSelect(names)
        Application.DoEvents()
    End Sub

    ''' <summary>Adds an object as the navigation bar's button does; its name.</summary>
    Private Function AddFromRibbon(ByVal button As String) As String
        Return Added(Sub() Click(button)).Single()
    End Function

    ''' <summary>Answers the next Open file dialog with a file: its name typed in, then Open.</summary>
    Private Shared Sub AnswerOpenFile(ByVal file As String)
        WhenFormShown(Function(f) f.GetType().Name = "DialogForm",
                      Sub(f)
                          Dim combo As ComboBox = AllControls(f).OfType(Of ComboBox)().First(Function(c) c.Visible AndAlso c.DropDownStyle = ComboBoxStyle.DropDown)
                          combo.Text = file
                          AllControls(f).OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "Open").PerformClick()
                      End Sub)
    End Sub

    ''' <summary>Answers the next input box (a plain Form under Mono) with a text, then OK.</summary>
    Private Shared Sub AnswerInputBox(ByVal text As String)
        WhenFormShown(Function(f) f.GetType() Is GetType(Form) AndAlso AllControls(f).OfType(Of TextBox)().Any(),
                      Sub(f)
                          AllControls(f).OfType(Of TextBox)().First().Text = text
                          AllControls(f).OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "OK").PerformClick()
                      End Sub)
    End Sub

    Private Shared Function AllControls(ByVal parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

    ''' <summary>Raises a control's protected On... event method, as Windows Forms does for the user's input.</summary>
    Private Shared Sub Raise(ByVal target As Control, ByVal method As String, ByVal args As EventArgs)
        GetType(Control).GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, New Object() {args})
        Application.DoEvents()
    End Sub

    ''' <summary>A small file of the given kind for the media jobs (a real PNG for images).</summary>
    Private Function MediaFile(ByVal name As String) As String
        Dim dir As String = Path.Combine(m_app.Work, "media")
        Directory.CreateDirectory(dir)
        Dim file As String = Path.Combine(dir, name)
        If name.EndsWith(".png") Then
            Using bmp As New Bitmap(40, 30)
                Using g As Graphics = Graphics.FromImage(bmp)
                    g.Clear(Color.Red)
                End Using
                bmp.Save(file, Imaging.ImageFormat.Png)
            End Using
        Else
            IO.File.WriteAllBytes(file, New Byte() {0, 1, 2, 3})
        End If
        Return file
    End Function

    Private Function PageHtml() As String
        Click("ribFileSave2")
        Dim html As String = ""
        K.GetCurrentHTMLName(html)
        Return File.ReadAllText(html) & String.Concat(Directory.GetFiles(Path.GetDirectoryName(html), "*.css", SearchOption.AllDirectories).Select(Function(f) File.ReadAllText(f)))
    End Function

#End Region

    ' An image dropped on the page whose file is gone asks for it; when that question is
    ' cancelled, the drop leaves no image object behind.
    <Test>
    Public Sub ADroppedImageWhoseFileIsGoneAndNotPickedAddsNoObject()
        ' In a folder of its own: no other image there for the file dialog to make a thumbnail of.
        Dim png As String = Path.Combine(m_app.Work, "gone", "gone.png")
        Directory.CreateDirectory(Path.GetDirectoryName(png))
        WhenFormShown(Function(f) f.GetType().Name = "DialogForm",
                      Sub(f) AllControls(f).OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "Cancel").PerformClick())
        Dim at As Point = Find(Of Control)(Doc, "panelPlay").PointToScreen(New Point(300, 200))
        Dim data As New DataObject(DataFormats.FileDrop, New String() {png})
        Assert.IsEmpty(Added(Sub() Raise(Find(Of Control)(Doc, "panelPlay"), "OnDragDrop", New DragEventArgs(data, 0, at.X, at.Y, DragDropEffects.Copy, DragDropEffects.Copy))))
    End Sub

    ' Shift+click on a row of the object tree selects the rows from the first selected object to
    ' the clicked one; when that object sits in a collapsed branch, the branch opens first.
    <Test>
    Public Sub AShiftClickInTheTreeSelectsFromAnObjectInACollapsedBranch()
        Dim panel As String = AddFromRibbon("ribObjPanel")
        Dim child As String = AddFromRibbon("ribObjBox")
        Dim other As String = AddFromRibbon("ribObjIFrame")
        SelectObjects(child)
        App.AddSelectionToParent(Obj(panel))
        Dim node As Object = CType(TreeField("m_nodeList"), ArrayList).Cast(Of Object)().First(Function(n) n.Text = panel)
        Dim sign As Rectangle = node.GetExpandRect(False)
        Dim y As Integer = CType(Tree(), Object).GetNodeY(node) + node.GetHeight(False) - (sign.Y + 4)
        Raise(Find(Of Control)(Tree(), "PictureBoxTree"), "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, sign.X + 4, y, 0))
        Assert.IsFalse(CType(TreeField("m_nodeList"), ArrayList).Cast(Of Object)().Any(Function(n) n.Text = child), "collapsed")

        SelectObjects(child)
        Dim keys As Byte() = MonoKeyStates()
        keys(Windows.Forms.Keys.ShiftKey) = &H80
        Try
            ClickTreeRow(other, MouseButtons.Left)
        Finally
            keys(Windows.Forms.Keys.ShiftKey) = 0
        End Try
        CollectionAssert.AreEqual({child, other}, Selection())
    End Sub

    ''' <summary>Mono's table of pressed keys, which Control.ModifierKeys reads.</summary>
    Private Shared Function MonoKeyStates() As Byte()
        Dim keyboard As Object = GetType(Form).Assembly.GetType("System.Windows.Forms.XplatUIX11").GetField("Keyboard", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Return CType(keyboard.GetType().GetField("key_state_table", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(keyboard), Byte())
    End Function

    ' The element panel's Link tab shows a box's link editor, also after a group was shown on the
    ' property grid tab, which hides the editors.
    <Test>
    Public Sub TheLinkTabShowsItsEditorAfterAGroupWasShown()
        Dim box As String = TwoPlacedObjects()(0)
        Dim group As String = Added(Sub() Click("ribSelectAddToNewGroup")).Single()
        Dim tabs As TabControl = Find(Of TabControl)(App.m_UcElement, "TabControl1")
        SelectObjects(group)
        tabs.SelectedTab = tabs.TabPages("TabPropertyGrid")
        SelectObjects(box)
        tabs.SelectedTab = tabs.TabPages("TabLink")
        Dim editor As Control = tabs.SelectedTab.Controls.Cast(Of Control)().Single()
        Assert.IsTrue(editor.Visible)
    End Sub

End Class
