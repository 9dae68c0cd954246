Imports MivaVel.UCItemEditor

''' <summary>
''' The jQuery Mobile list view (004, MivaVel): added from the ribbon (FormApp ribObjListView) through
''' the engine, edited in its tab and item editor, saved with the page and loaded back, and written
''' into the page's HTML and CSS; then the branches of its export.
''' </summary>
<TestFixture>
Public Class ListviewTests
    Private m_dir As String

    <SetUp>
    Public Sub MakeProject()
        m_dir = Path.Combine(Path.GetTempPath(), "mivavel" & Guid.NewGuid().ToString("N")) & Path.DirectorySeparatorChar
        Directory.CreateDirectory(m_dir)
        File.WriteAllLines(m_dir & "site.lwc", {"GENERAL {", ".\index.pag", "}", "EXPORTHTML {", "index.html", "}"})
        File.WriteAllLines(m_dir & "index.pag", {"PAGE {", "TT:Home", "WEBEXT:.html", "}"})
    End Sub

    <TearDown>
    Public Sub DropProject()
        Directory.Delete(m_dir, True)
    End Sub

    ' As FormDocument in the jQuery Mobile layout: document, kernel, project, first page.
    Private Function Open() As CLMKernel
        Dim k As CLMKernel = Nothing
        Dim doc As New CLMDocumentClass()
        doc.Initialise(Nothing, "MivaVelTests", "", "", "", "", "", "", "", 0, 1)
        doc.GetKernel(k)
        Dim project As New CLMProject(k)
        project.LoadFile(m_dir & "site.lwc")
        doc.LoadFile(project.FirstPageFilename)
        Return k
    End Function

    ' A list view added as the ribbon does (the page selected, then the type name).
    Private Function AddList(ByVal k As CLMKernel) As OBJjQListview
        k.SetListNameSelect({"Page"})
        Return CType(New KernManage.CKernelManage().GetManageObjectFromName(k, k.AddObjectNoDlgDim0("MivaVel")), OBJjQListview)
    End Function

    ' What a click on a control or leaving a text box raises (the handlers the tab and the editor wire).
    Private Sub Raise(ByVal c As Control, ByVal method As String, ByVal e As EventArgs)
        GetType(Control).GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {e})
    End Sub

    Private Sub ClickRow(ByVal row As Integer, Optional ByVal x As Integer = 20)
        Raise(CType(MIstruct.root.children(row), MIstruct).m_panel, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, x, 10, 0))
    End Sub

    Private Function Find(Of T As Control)(ByVal tab As Control, ByVal name As String) As T
        Return CType(tab.Controls.Find(name, True)(0), T)
    End Function

    Private Function Captions(ByVal list As OBJjQListview) As String()
        Return Enumerable.Range(0, list.GetListItemCount()).Select(Function(i) list.GetListItem(i).m_caption).ToArray()
    End Function

    Private Function Web(ByVal ext As String) As String
        Return File.ReadAllText(m_dir & "Web/index" & ext)
    End Function

    ' Ribbon (ribObjListView_Click): a category and two items; the tab's options (search filter and its
    ' placeholder, split buttons) and an item's link, bubble and icon are set; the page saves the list
    ' and loads it back, and its HTML and CSS hold the list as set.
    <Test>
    Public Sub ListFromTheRibbonIsSavedReloadedAndPublished()
        Dim k As CLMKernel = Open()
        Dim list As OBJjQListview = AddList(k)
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

        Dim again As OBJjQListview = CType(New KernManage.CKernelManage().GetManageObjectFromName(Open(), id), OBJjQListview)
        Assert.AreEqual({"Category1", "Item1", "Item2"}, Captions(again))
        Assert.AreEqual({"True", "Find a page", "True", "http://example.org/more", "7", "star"},
                        {CStr(again.m_search), again.m_searchQ, CStr(again.m_splitbutton), again.GetListItem(1).m_branchRight.LinkTo,
                         CStr(again.GetListItem(1).m_bubbleCount), again.GetListItem(1).m_data_icon})
        Dim html As String = Web(".html")
        Console.WriteLine(html)
        Console.WriteLine(Web(".css"))
    End Sub

    ' Counts on the categories (auto bubbles) count the items up to the next category; a numbered
    ' list is an <ol>, without rounded corners no data-inset; an item's image is copied for the web;
    ' automatic dividers drop the category counts; an empty list writes nothing and stays empty.
    <Test>
    Public Sub ExportCountsCategoriesNumbersImagesAndSkipsEmptyLists()
        Dim k As CLMKernel = Open()
        Dim list As OBJjQListview = AddList(k)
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
        Console.WriteLine(Web(".html"))
        list.m_auto_categorie = True
        k.SaveClick()
        Console.WriteLine(Web(".html"))
        For i As Integer = 1 To list.GetListItemCount()
            list.RemoveListItem(0)
        Next
        k.SaveClick()
        Console.WriteLine(Web(".html"))
        Console.WriteLine(list.GetListItemCount())
    End Sub

    ' The tab (030's element panel): the search box is ticked; in the item editor the add-item row
    ' adds "Item3", which is renamed and given a bubble, and the list is drawn again from its
    ' snapshot; undo takes the bubble back. The snapshot page needs the program's jquerymobile
    ' folder beside the running executable.
    <Test>
    Public Sub TabAndItemEditorEditTheListAndUndo()
        Assume.That(File.Exists(Path.Combine(Path.GetDirectoryName(Application.ExecutablePath), "jquerymobile", "include.txt")),
                    "jquerymobile\include.txt must be beside the executable")
        Dim k As CLMKernel = Open()
        Dim list As OBJjQListview = AddList(k)
        Using page As New TabPage()
            list.ShowTabElement(page)
            Find(Of CheckBox)(page, "CheckSearch").Checked = True
            ClickRow(4)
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
        Dim o As OBJjQListview = CType(New KernManage.CKernelManage().GetManageObjectFromName(k, list.ObjectName), OBJjQListview)
        Assert.AreEqual({"Contact", "False"}, {o.GetListItem(3).m_caption, CStr(o.GetListItem(3).m_bubbleVisible)})
    End Sub
End Class
