''' <summary>
''' The web object (022, ObvoTra): added through the engine as 030's FormDocument.
''' MenuItemAddWebObject_Click does, its code typed in its tab, drawn, saved with the page and loaded
''' back, and written verbatim into the page's HTML with its script object; then the rules of its
''' load, its undo and its export.
''' </summary>
<TestFixture>
Public Class ObjWebTests
    Inherits PageEditorTest(Of OBJOWeb)

    Public Sub New()
        MyBase.New("ObvoTraTests", "obvotra", False)
    End Sub

    ' Types code into the tab's code box and leaves it, as the user does.
    Private Sub TypeCode(ByVal page As TabPage, ByVal code As String)
        Dim box As TextBox = CType(page.Controls.Find("TextCode", True)(0), TextBox)
        box.Text = code
        Raise(box, "OnLostFocus", EventArgs.Empty)
    End Sub

    ' Runs use on a file reader/writer over m_dir\name holding lines; returns the file's lines after.
    Private Overloads Function OnFile(ByVal lines() As String, ByVal use As Action(Of KernFileIO.KernFileIO)) As String()
        Dim file As String = Path.Combine(m_dir, "part.txt")
        IO.File.WriteAllLines(file, lines)
        Using fs As New FileStream(file, FileMode.Open, FileAccess.ReadWrite)
            Dim fio As New KernFileIO.KernFileIO()
            fio.hfile = fs.SafeFileHandle.DangerousGetHandle().ToInt32()
            If lines.Length = 0 Then fs.SetLength(0)
            use(fio)
        End Using
        Return IO.File.ReadAllLines(file)
    End Function

    ' Ribbon (FormApp.TextInsertHomeTabs ribObjWeb_Click -> FormDocument.MenuItemAddWebObject_Click): a 250 x 125
    ' translucent placeholder with a black outline; code typed in the tab is saved with the page and
    ' loaded back line for line; the export puts it verbatim in its div and starts an LMObjWeb.
    <Test>
    Public Sub WebObjectFromTheRibbonTakesItsCodeSavesLoadsAndExports()
        Dim k As CLMKernel = NewKernel(False)
        Dim web As OBJOWeb = Add(k, "ObvoTra")
        Dim id As String = web.ObjectName
        Dim o As CLMObject = web.m_objectwrp
        Assert.AreEqual({250, 125}, {o.w, o.h})
        Using bmp As New Bitmap(250, 125), g As Graphics = Graphics.FromImage(bmp)
            web.Draw(g, 0, 0, 250, 125)
            Assert.AreEqual({Color.Black.ToArgb(), 70}, {bmp.GetPixel(0, 0).ToArgb(), bmp.GetPixel(20, 20).A})
        End Using
        Using page As New TabPage()
            web.ShowTabElement(page)
            Assert.IsFalse(page.Controls.Find("PanelName", True)(0).Visible)
            TypeCode(page, "<p>Hello</p>" & vbCrLf & "<b>world</b>")
        End Using

        k.SaveClick()
        Dim k2 As CLMKernel = Reload(False)
        Assert.AreEqual("<p>Hello</p>" & vbCrLf & "<b>world</b>", Named(k2, id).m_code)
        Dim html() As String = Me.Web(".html")
        Dim i As Integer = Array.IndexOf(html, "<div id='" & id & "'>")
        Assert.AreEqual({"<p>Hello</p>", "<b>world</b>", "</div>"}, html.Skip(i + 1).Take(3).ToArray())
        Assert.That(Me.Web(".js"), Has.Member("LMObjects[objindex++] = LMObjWeb(document, '" & id & "', " & o.x & ", " & o.y & ", 250, 125, 1, 0, 'top', 0, null, null, null);"))
        Assert.That(Me.Web(".css"), Has.Some.StartsWith("#" & id & "{"))
    End Sub

    ' jQuery Mobile: a full-width block 100 high with 3-pixel margins that holds no children; its tab
    ' shows the name panel; the script gets no LMObjWeb.
    <Test>
    Public Sub MobileWebObjectIsAFullWidthBlockWithoutScriptObject()
        Dim k As CLMKernel = NewKernel(True)
        Dim web As OBJOWeb = Add(k, "ObvoTra")
        Dim o As CLMObject = web.m_objectwrp
        Assert.AreEqual({250, 100, 3, 3, 1}, {o.w, o.h, o.margin_top, o.margin_bottom, o.IsFullWidth})
        Assert.AreEqual({CInt(LMFLOAT_TYPE.LMFLOAT_BLOCK), False}, {CInt(o.floating), o.IsCanBeParent})
        Using page As New TabPage()
            web.ShowTabElement(page)
            Assert.IsTrue(page.Controls.Find("PanelName", True)(0).Visible)
            TypeCode(page, "<span>m</span>")
        End Using
        k.SaveClick()
        Assert.That(Me.Web(".html"), Has.Member("<span>m</span>"))
        Assert.That(Me.Web(".js"), Has.None.Contains("LMObjWeb"))
    End Sub

    ' The tab's commits are undo steps: undoing a second edit gives the first code back (not both),
    ' and Clear is undone the same way.
    <Test>
    Public Sub TabEditsAndClearAreUndone()
        Dim k As CLMKernel = NewKernel(False)
        Dim web As OBJOWeb = Add(k, "ObvoTra")
        Using page As New TabPage()
            web.ShowTabElement(page)
            TypeCode(page, "<i>first</i>")
            TypeCode(page, "<i>second</i>")
            k.UndoClick()
            Assert.AreEqual("<i>first</i>", Named(k, web.ObjectName).m_code)
            Raise(page.Controls.Find("ButClear", True)(0), "OnClick", EventArgs.Empty)
            Assert.AreEqual("", web.m_code)
            k.UndoClick()
            Assert.AreEqual("<i>first</i>", web.m_code)
        End Using
    End Sub

    ' Load keeps inner blank lines, drops trailing ones, and refuses a block without the code header;
    ' the export puts the frame's start and end around the code only when they are given.
    <Test>
    Public Sub LoadTrimsTheEndAndExportWrapsTheFrame()
        Dim k As CLMKernel = NewKernel(False)
        Dim web As OBJOWeb = Add(k, "ObvoTra")
        Dim ok As Boolean
        OnFile({"[HTMLCODE]", "<i>a</i>", "", "<i>b</i>", "", "", "[/HTMLCODE]"}, Sub(f) ok = web.Load(f))
        Assert.AreEqual({"True", "<i>a</i>" & vbCrLf & vbCrLf & "<i>b</i>"}, {CStr(ok), web.m_code})
        Dim other As OBJOWeb = Add(k, "ObvoTra")
        OnFile({"[CODE]", "<i>a</i>", "[/HTMLCODE]"}, Sub(f) ok = other.Load(f))
        Assert.AreEqual({"False", ""}, {CStr(ok), other.m_code})

        Dim tab As Integer
        Assert.AreEqual({"<div id='W'>", "<p class='f'>", "<i>a</i>", "", "<i>b</i>", "</p>", "</div>"},
                        OnFile({}, Sub(f) web.ExportHTMLLayoutObjectPre(f, "<p class='f'>", "</p>", "", "W", tab)))
        Assert.AreEqual({"<div id='W'>", "<i>a</i>", "", "<i>b</i>", "</div>"},
                        OnFile({}, Sub(f) web.ExportHTMLLayoutObjectPre(f, "", "", "", "W", tab)))
    End Sub
End Class
