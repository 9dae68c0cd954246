''' <summary>
''' The inline frame (019, LMIFRAME): added through the engine as the ribbon does, set in its tab,
''' drawn, saved with the page and loaded back, and written into the page as an &lt;iframe&gt; with
''' its source, scrolling and background; then the branches of its export and load.
''' </summary>
<TestFixture>
Public Class IFrameTests
    Inherits PageEditorTest(Of OBJIFrame)

    Public Sub New()
        MyBase.New("LMIFrameTests", "lmiframe", False)
    End Sub

    ' Ribbon (FormApp.TextInsertHomeTabs ribObjIFrame_Click): a 400 x 300 frame drawn as a grey placeholder; the
    ' tab's scrolling list, page and colour set it; the page saves it and loads it back (the tab
    ' shows it again); the export points the iframe at the other page's web file.
    <Test>
    Public Sub FrameFromTheRibbonIsSetInItsTabSavedReloadedAndPublished()
        Dim k As CLMKernel = NewKernel(False)
        Dim f As OBJIFrame = Add(k, "LMIFRAME")
        Dim id As String = f.ObjectName
        Assert.AreEqual({400, 300, 70}, {f.m_objectwrp.w, f.m_objectwrp.h, CInt(Pixel(f, 50, 50).A)})
        Using tab As New TabPage()
            f.ShowTabElement(tab)
            CType(tab.Controls(0).Controls.Find("ComboSrolling", True)(0), ComboBox).SelectedIndex = 1
        End Using
        ' As the tab's page chooser and colour combo write them.
        Dim page As String = Path.Combine(m_dir, "Other page.pag")
        k.PushUndoModifyObject(f.m_objectwrp, False)
        f.m_src = page
        f.m_backgroundColor = "ARGB:80FF0000"
        Assert.AreEqual(Color.FromArgb(128, 255, 0, 0), Pixel(f, 50, 50))
        k.SaveClick()

        Dim k2 As CLMKernel = Reload(False)
        Dim again As OBJIFrame = Named(k2, id)
        Assert.AreEqual({page, "ARGB:80FF0000", "no"}, {again.m_src, again.m_backgroundColor, again.m_scrolling})
        Using tab As New TabPage()
            again.ShowTabElement(tab)
            Assert.AreEqual({"1", page}, {CStr(CType(tab.Controls(0).Controls.Find("ComboSrolling", True)(0), ComboBox).SelectedIndex),
                                          tab.Controls(0).Controls.Find("txtSrc", True)(0).Text})
        End Using
        Assert.That(Web(".html"), Has.Member("   <iframe id='" & id & "Inner' name='" & id & "Inner' src='./Other_page.html' scrolling='no' frameborder='0'></iframe>"))
        Assert.That(Web(".css"), Has.Member("#" & id & "Inner {width:100%;height:100%;border:0px;background-color: rgba(255, 0, 0, 0.502);}"))
        Assert.That(Web(".js"), Has.Member("LMObjects[objindex++] = LMDiv(document, '" & id & "', 10, 10, 400, 300, 1, 0, 'top', 0, null, null, null);"))
    End Sub

    ' jQuery Mobile: a full-width block of 250 x 200 with no script of its own; an address goes out
    ' as typed (apostrophes as %27), the alternate text as the frame's title.
    <Test>
    Public Sub MobileFrameOfAnAddressIsAFullWidthBlockTitledByItsAlternateText()
        Dim k As CLMKernel = NewKernel(True)
        Dim f As OBJIFrame = Add(k, "LMIFRAME")
        Dim id As String = f.ObjectName
        Assert.AreEqual({250, 200, 1, 1}, {f.m_objectwrp.w, f.m_objectwrp.h, f.m_objectwrp.floating, f.m_objectwrp.IsFullWidth})
        f.m_src = "http://example.org/it's"
        f.m_objectwrp.TextToolTip = "News & more"
        k.SaveClick()
        Assert.That(Web(".html"), Has.Member("   <iframe id='" & id & "Inner' name='" & id & "Inner' src='http://example.org/it%27s' scrolling='auto' frameborder='0' title='News &amp; more'></iframe>"))
        Assert.IsFalse(Web(".js").Any(Function(j) j.Contains("LMDiv")))
    End Sub

    ' With a border frame the iframe sits inside the frame's markup and takes the object's size.
    <Test>
    Public Sub BorderFrameWrapsTheIFrameWhichTakesTheObjectSize()
        Dim k As CLMKernel = NewKernel(False)
        Dim f As OBJIFrame = Add(k, "LMIFRAME")
        Dim css() As String = OnFile("f.css", True, Sub(fio) f.ExportCSSObject(fio, "#F{width:400px;}", "#FFrame{}", "F", 1, True, 0, 0, 400, 300))
        Assert.AreEqual({"#F{width:400px;}", "#FFrame{}", "#FInner {width:400px;height:300px;border:0px;background-color: rgba(255, 255, 255, 0.000);}"}, css)
        Dim html() As String = OnFile("f.html", True, Sub(fio) f.ExportHTMLLayoutObjectPre(fio, "<div class='frame'>", "</div>", "", "F", 0))
        Assert.AreEqual({"<div id='F'>", "<div class='frame'>", "   <iframe id='FInner' name='FInner' src='' scrolling='auto' frameborder='0'></iframe>", "</div>", "</div>"}, html)
    End Sub

    ' A saved empty source ("NULL") loads as empty; a cut block does not load.
    <Test>
    Public Sub LoadTakesNullAsNoSourceAndFailsOnACutBlock()
        Dim k As CLMKernel = NewKernel(False)
        Dim f As OBJIFrame = Add(k, "LMIFRAME")
        f.m_src = "http://example.org/"
        IO.File.WriteAllLines(Path.Combine(m_dir, "null.txt"), {"NULL", "GlobalColor2", "yes"})
        OnFile("null.txt", False, Sub(fio) Assert.IsTrue(f.Load(fio)))
        Assert.AreEqual({"", "GlobalColor2", "yes"}, {f.m_src, f.m_backgroundColor, f.m_scrolling})
        IO.File.WriteAllLines(Path.Combine(m_dir, "cut.txt"), {"NULL", "GlobalColor2"})
        OnFile("cut.txt", False, Sub(fio) Assert.IsFalse(f.Load(fio)))
    End Sub
End Class
