Imports MivaVel.UCItemEditor

''' <summary>
''' The jQuery Mobile list view (004, MivaVel): added from the ribbon (FormApp ribObjListView) through
''' the engine, edited in its tab and item editor, saved with the page and loaded back, and written
''' into the page's HTML and CSS; then the branches of its export.
''' </summary>
<TestFixture>
Public Class ListviewTests
    Inherits PageEditorTest(Of OBJjQListview)

    Public Sub New()
        MyBase.New("MivaVelTests", "mivavel", True)
    End Sub

    Private Sub ClickRow(ByVal row As Integer)
        Raise(CType(MIstruct.root.children(row), MIstruct).m_panel, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 20, 10, 0))
    End Sub

    Private Function Captions(ByVal list As OBJjQListview) As String()
        Return Enumerable.Range(0, list.GetListItemCount()).Select(Function(i) list.GetListItem(i).m_caption).ToArray()
    End Function

    ' Ribbon (ribObjListView_Click): a category and two items; the tab's options (search filter and its
    ' placeholder, split buttons) and an item's link, bubble and icon are set; the page saves the list
    ' and loads it back, and its HTML and CSS hold the list as set.
    <Test>
    Public Sub ListFromTheRibbonIsSavedReloadedAndPublished()
        Dim k As CLMKernel = Open(True)
        Dim list As OBJjQListview = Add(k, "MivaVel", onPage:=True)
        Dim id As String = list.ObjectName
        Assert.AreEqual({"Category1", "Item1", "Item2"}, Captions(list))
        list.m_search = True
        list.m_searchQ = "Find a page"
        list.m_splitbutton = True
        Dim item As jQListItem = list.GetListItem(1)
        item.m_branchLeft.LinkTo = "http://example.org/"
        item.m_branchLeft.jQEffect = "slide"
        item.m_branchRight.LinkTo = "http://example.org/more"
        item.m_bubbleVisible = True
        item.m_bubbleCount = 7
        item.m_data_icon = "star"
        k.SaveClick()

        Dim again As OBJjQListview = Named(Open(True), id)
        Assert.AreEqual({"Category1", "Item1", "Item2"}, Captions(again))
        Assert.AreEqual({ITEM_TYPE.CATEGORY, ITEM_TYPE.ITEM}, {again.GetListItem(0).m_itemType, again.GetListItem(1).m_itemType})
        Assert.AreEqual({"True", "Find a page", "True", "http://example.org/more", "7", "star"},
                        {CStr(again.m_search), again.m_searchQ, CStr(again.m_splitbutton), again.GetListItem(1).m_branchRight.LinkTo,
                         CStr(again.GetListItem(1).m_bubbleCount), again.GetListItem(1).m_data_icon})
        Dim html As String = WebText(".html")
        StringAssert.Contains("<ul id=""" & id & """ data-role=""listview"" data-theme=""" & id & """ data-inset=""true"" data-filter=""true"" data-filter-placeholder = ""Find a page"">" & vbCrLf &
                              "<li data-theme=""" & id & """ data-role=""list-divider"" class = """">Category1</li>" & vbCrLf &
                              "<li data-icon=""star"" class = """"><a href=""http://example.org/"" data-transition=""slide"">Item1<span class=""ui-li-count"">7</span></a><a href=""http://example.org/more"" data-transition=""""></a></li>" & vbCrLf &
                              "<li data-icon=""false"" class = """"><a href=''>Item2</a></li>" & vbCrLf & "</ul>", html)
        ' Items on the palette's GlobalRollover in white, a gradient 10 points lighter to 10 darker;
        ' the height is left to the list.
        Dim css As String = WebText(".css")
        StringAssert.Contains("#" & id & " .ui-li, #" & id & " .ui-li .ui-btn-text a { color: rgb(255, 255, 255);", css)
        StringAssert.Contains("#" & id & " .ui-li{ background-image: none; filter:progid:DXImageTransform.Microsoft.gradient(startColorstr=#FF5C85D6,endColorstr=#FF2952A3, gradientType=0);", css)
        Assert.That(css, Does.Not.Contain("height:"))
    End Sub

    ' Counts on the categories (auto bubbles) count the items up to the next category; a numbered
    ' list is an <ol>, without rounded corners no data-inset; an item's image is copied for the web;
    ' automatic dividers drop the category counts; an empty list writes nothing and stays empty.
    <Test>
    Public Sub ExportCountsCategoriesNumbersImagesAndSkipsEmptyLists()
        Dim k As CLMKernel = Open(True)
        Dim list As OBJjQListview = Add(k, "MivaVel", onPage:=True)
        Dim id As String = list.ObjectName
        list.m_numberedItems = True
        list.m_roundedcorners = False
        list.m_auto_bubbles = True
        Dim item As jQListItem = Nothing
        list.AppendListItem(item)
        item.m_itemType = ITEM_TYPE.CATEGORY
        item.m_caption = "More"
        list.AppendListItem(item)
        item.m_caption = "Photo"
        item.m_imgVisible = True
        item.m_imgSrc = m_dir & "photo.png"
        Using bmp As New Bitmap(4, 4)
            bmp.Save(item.m_imgSrc, Imaging.ImageFormat.Png)
        End Using
        k.SaveClick()
        Dim html As String = WebText(".html")
        StringAssert.Contains("<ol id=""" & id & """ data-role=""listview"" data-theme=""" & id & """>", html)
        StringAssert.Contains(">Category1<span class=""ui-li-count"">2</span></li>", html)
        StringAssert.Contains(">More<span class=""ui-li-count"">1</span></li>", html)
        StringAssert.Contains("<a href=''>Photo<img src=""./images/index_photo.png"" class=""ui-li-icon""></a></li>" & vbCrLf & "</ol>", html)
        Assert.IsTrue(File.Exists(m_dir & "Web/images/index_photo.png"))

        list.m_auto_categorie = True
        k.SaveClick()
        html = WebText(".html")
        StringAssert.Contains(" data-autodividers=""true"">", html)
        Assert.That(html, Does.Not.Contain("ui-li-count"))

        For i As Integer = 1 To list.GetListItemCount()
            list.RemoveListItem(0)
        Next
        k.SaveClick()
        Assert.That(WebText(".html"), Does.Not.Contain("listview"))
        Assert.AreEqual(0, list.GetListItemCount())
    End Sub

    ' Two items with pictures in another format (a red and a blue .bmp): each is published as its
    ' own PNG, so each item shows its own picture.
    <Test>
    Public Sub TwoItemImagesInAnotherFormatKeepTheirOwnPictures()
        Dim k As CLMKernel = Open(True)
        Dim list As OBJjQListview = Add(k, "MivaVel", onPage:=True)
        For i As Integer = 1 To 2
            list.GetListItem(i).m_imgVisible = True
            list.GetListItem(i).m_imgSrc = m_dir & "photo" & i & ".bmp"
            Using bmp As New Bitmap(4, 4), g As Graphics = Graphics.FromImage(bmp)
                g.Clear(If(i = 1, Color.Red, Color.Blue))
                bmp.Save(list.GetListItem(i).m_imgSrc, Imaging.ImageFormat.Bmp)
            End Using
        Next
        k.SaveClick()
        Dim colours As New List(Of Integer)
        For Each part As String In WebText(".html").Split({"<img src=""."}, StringSplitOptions.None).Skip(1)
            Using png As New Bitmap(m_dir & "Web" & part.Substring(0, part.IndexOf("""")))
                colours.Add(png.GetPixel(0, 0).ToArgb())
            End Using
        Next
        Assert.AreEqual({Color.Red.ToArgb(), Color.Blue.ToArgb()}, colours.ToArray())
    End Sub

    ' The tab (030's element panel): the search box is ticked; in the item editor the add-item row
    ' adds "Item3", which is renamed and given a bubble, and the list is drawn again from its
    ' snapshot; undo takes the bubble back. The snapshot page needs the program's jquerymobile
    ' folder beside the running executable.
    <Test>
    Public Sub TabAndItemEditorEditTheListAndUndo()
        Assume.That(File.Exists(Path.Combine(Path.GetDirectoryName(Application.ExecutablePath), "jquerymobile", "include.txt")),
                    "jquerymobile\include.txt must be beside the executable")
        Dim k As CLMKernel = Open(True)
        Dim list As OBJjQListview = Add(k, "MivaVel", onPage:=True)
        Using page As New TabPage()
            list.ShowTabElement(page)
            Find(Of CheckBox)(page, "CheckSearch").Checked = True
            ClickRow(5)
            Find(Of TextBox)(page, "txtCaption").Text = "Contact"
            Raise(Find(Of TextBox)(page, "txtCaption"), "OnLostFocus", EventArgs.Empty)
            Find(Of CheckBox)(page, "CheckBubbleVisible").Checked = True
        End Using
        Assert.AreEqual({"Category1", "Item1", "Item2", "Contact"}, Captions(list))
        Assert.AreEqual({True, True}, {list.m_search, list.GetListItem(3).m_bubbleVisible})
        Using bmp As New Bitmap(400, 400), g As Graphics = Graphics.FromImage(bmp)
            list.Draw(g, 0, 0, 400, 400)
        End Using
        k.UndoClick()
        Dim o As OBJjQListview = Named(k, list.ObjectName)
        Assert.AreEqual({"Contact", "False"}, {o.GetListItem(3).m_caption, CStr(o.GetListItem(3).m_bubbleVisible)})
    End Sub

    ' An item's count bubble takes the item bubble theme, a category's the category bubble theme.
    <Test>
    Public Sub ItemBubblesTakeTheItemBubbleTheme()
        Dim list As OBJjQListview = Add(Open(True), "MivaVel", onPage:=True)
        list.m_themeBubbleCategorie = "a"
        list.m_themeBubbleItem = "b"
        list.m_auto_bubbles = True
        list.GetListItem(1).m_bubbleVisible = True
        list.GetListItem(1).m_bubbleCount = 7
        Dim html As String = list.BuildHTMLString("", False)
        StringAssert.Contains(">Category1<span class=""ui-li-count"" data-count-theme=""a"">2</span>", html)
        StringAssert.Contains(">Item1<span class=""ui-li-count"" data-count-theme=""b"">7</span>", html)
    End Sub

    ' Text that is not a number in the item's bubble count box is refused: the box shows the stored
    ' count again and the item keeps it.
    <Test>
    Public Sub BubbleCountThatIsNotANumberIsRefused()
        Dim list As OBJjQListview = Add(Open(True), "MivaVel", onPage:=True)
        Using page As New TabPage()
            list.ShowTabElement(page)
            ClickRow(1)
            Dim box As TextBox = Find(Of TextBox)(page, "txtBubbleCount")
            box.Text = "abc"
            Raise(box, "OnLostFocus", EventArgs.Empty)
            Assert.AreEqual({"0", "0"}, {box.Text, CStr(list.GetListItem(1).m_bubbleCount)})
        End Using
    End Sub

    ' Copy and paste twice (ribHomeCopy, ribHomePaste); bold chosen in the item font dialog of the
    ' second pasted list leaves the first one's item font as it was.
    <Test>
    Public Sub ItemFontChosenForAPastedListLeavesTheOtherCopy()
        Dim k As CLMKernel = Open(True)
        Dim list As OBJjQListview = Add(k, "MivaVel", onPage:=True)
        Dim pasted() As OBJjQListview = PastedTwice(k, list.ObjectName)
        Dim first As OBJjQListview = pasted(0), second As OBJjQListview = pasted(1)
        Using mainWindow As New Form(), page As New TabPage()
            mainWindow.Show()
            second.ShowTabElement(page)
            WhenShown(Of RalreRel.FormChooseFont)(Sub(f)
                                                      Find(Of CheckBox)(f, "chkBold").Checked = True
                                                      f.DialogResult = DialogResult.OK
                                                  End Sub)
            Raise(Find(Of Button)(page, "ButPrjH1"), "OnClick", EventArgs.Empty)
        End Using
        Assert.AreEqual({700, 400}, {second.m_textFontItem.lfWeight, first.m_textFontItem.lfWeight})
    End Sub
End Class
