''' <summary>
''' The header (006, LMHeader): added from the ribbon (FormApp ribObjHeader) through the engine, set
''' in its tab, drawn, saved with the page and loaded back, and written into the page's HTML, CSS and
''' script; then the branches of its export (mobile link and container height, children, padding).
''' </summary>
<TestFixture>
Public Class HeaderTests
    Inherits PageEditorTest(Of OBJHeader)

    Public Sub New()
        MyBase.New("LMHeaderTests", "lmheader", True)
    End Sub

    ' Ribbon (FormApp ribObjHeader_Click): one header across the page, 100 high, drawn in its
    ' colour; the tab's gradient list and overlap box set it; the page saves it and loads it back; the
    ' export pins it at the top with the gradient, and in overlap mode its container keeps no height.
    <Test>
    Public Sub HeaderFromTheRibbonIsSetInItsTabSavedReloadedAndPublished()
        Dim k As CLMKernel = Open()
        Dim header As OBJHeader = Add(k, "LMHeader", onPage:=True)
        Dim id As String = header.ObjectName
        Dim nbh, nbf As Integer
        k.GetHeaderFooterCount(nbh, nbf)
        Assert.AreEqual({1, 0, 1000, 100}, {nbh, nbf, header.m_objectwrp.w, header.m_objectwrp.h})
        Assert.AreEqual(191, Pixel(header, 50, 50).A)

        Using page As New TabPage()
            header.ShowTabElement(page)
            CType(page.Controls(0).Controls.Find("cbBodyGradientStyle", True)(0), ComboBox).SelectedIndex = 2
            CType(page.Controls(0).Controls.Find("chkOverlap", True)(0), CheckBox).Checked = True
        End Using
        Assert.AreEqual({2, True}, {header.m_GradientStyle, header.m_Overlap})
        k.SaveClick()

        Dim again As OBJHeader = Named(Open(), id)
        Assert.AreEqual({"GlobalColor2:BF", "GlobalColor1:BF", "2", "True"}, {again.m_BackgroundColor1, again.m_BackgroundColor2, CStr(again.m_GradientStyle), CStr(again.m_Overlap)})
        StringAssert.Contains("<div class='object-is-container element-container' id='" & id & "_Container'>" & vbCrLf & "<div id='" & id & "' class='action-on-element-container'>" & vbCrLf & "</div>" & vbCrLf & "</div>",
                              File.ReadAllText(m_dir & "Web/index.html"))
        Dim css As String = File.ReadAllText(m_dir & "Web/index.css")
        StringAssert.Contains("linear-gradient(to bottom, rgba(255, 255, 255, 0.749) 0%, rgba(0, 0, 0, 0.749) 100%)", css)
        StringAssert.Contains("position:fixed;left:0;top:0;width:100%;height:100px;z-index:1;padding: 0px 0% 0px 0%;}#" & id & "_Container{z-index:1;width: 100%;}", css)
        StringAssert.Contains("LMObjects[objindex++] = LMDiv(document, '" & id & "', ", File.ReadAllText(m_dir & "Web/index.js"))
    End Sub

    ' jQuery Mobile (FormDocument with the mobile layout): the header's link wraps it, its container
    ' takes the header's height on load and on resize, and its children are centred (IsChildsAlign 2).
    <Test>
    Public Sub MobileHeaderWrapsItsLinkAndSizesItsContainer()
        Dim k As CLMKernel = NewKernel(True)
        Dim header As OBJHeader = Add(k, "LMHeader", onPage:=True)
        Dim id As String = header.ObjectName
        header.m_BackgroundColor1 = "ARGB:FF336699"
        Dim branch As CLMBranch = Nothing
        header.m_objectwrp.GetBranch(0, branch)
        branch.LinkTo = "http://example.org/"
        branch.jQEffect = "slide"
        Assert.AreEqual({"'" & id & "'", "$(""#" & id & """).wrap($('<a href=""http://example.org/"" data-transition=""slide""></a>'));",
                         "$(""#" & id & "_Container"").height($(""#" & id & """).outerHeight());$(""#" & id & """).resize(function(){$(""#" & id & "_Container"").height($(""#" & id & """).outerHeight());});"},
                        Written("page.js", Sub(f) header.ExportToDHTML(f, id, "'" & id & "'")))
        Assert.AreEqual({"#" & id & "{background-color: rgba(51, 102, 153, 1.000);  filter:progid:DXImageTransform.Microsoft.gradient(startColorstr=#FF336699,endColorstr=#FF336699, gradientType=1);;" &
                         "text-align: center;position:fixed;float:left;width:100%;min-height:44px;z-index:1;height:auto;;top:0;left:0;padding: 0px 0% 0px 0%;}" &
                         "#" & id & "_Container{float:left;z-index:1;height:auto;;width: 100%;}"},
                        Written("page.css", Sub(f) header.ExportCSSObject(f, "#" & id & "{position:relative;float:left;width:320px;min-height:44px;z-index:1;}", "", id, 1, True, 0, 0, 320, 100)))
    End Sub

    ' A header holding elements: its colour goes to the Alpha layer behind them; side padding becomes a
    ' percentage of the width (20 of 400 is 5%) taken off the width, and a fixed height loses the
    ' vertical padding. With a frame style nothing is written.
    <Test>
    Public Sub HeaderWithChildrenPutsItsColourBehindThemAndPaddingInPercent()
        Dim k As CLMKernel = NewKernel(False)
        Dim header As OBJHeader = Add(k, "LMHeader", onPage:=True)
        Dim id As String = header.ObjectName
        header.m_objectwrp.AddChild(k.AddObjectNoDlgDim0("LMTXT"))
        header.m_objectwrp.w = 400
        header.m_objectwrp.autoheight = False
        header.m_objectwrp.padding = 20
        header.m_objectwrp.padding_top = 10
        Dim tabs As Integer
        Assert.AreEqual({"<div class='object-is-container element-container' id='" & id & "_Container'>", "<div id='" & id & "' class='action-on-element-container'>",
                         "   <div id='" & id & "Alpha'></div>", "   <div id='" & id & "NoAlpha'></div>"},
                        Written("page.html", Sub(f) header.ExportHTMLLayoutObjectPre(f, "", "", "", id, tabs)))
        Assert.AreEqual({"#" & id & "{position:fixed;left:0;top:0;width:90%;height:70px;z-index:1;padding: 10px 5% 20px 5%;}#" & id & "_Container{z-index:1;width: 100%;}",
                         "#" & id & "Alpha {position:absolute;left:0px;top:0px;width:100%;height:100%;background-color: rgba(255, 255, 255, 0.749);  filter:progid:DXImageTransform.Microsoft.gradient(startColorstr=#BFFFFFFF,endColorstr=#BFFFFFFF, gradientType=1);}",
                         "#" & id & "NoAlpha {position:relative;}"},
                        Written("page.css", Sub(f) header.ExportCSSObject(f, "#" & id & "{position:absolute;left:0px;top:0px;width:400px;height:100px;z-index:1;}", "", id, 1, True, 0, 0, 400, 100)))
        Assert.AreEqual(New String() {}, Written("frame.css", Sub(f) header.ExportCSSObject(f, "#" & id & "{width:400px;}", "border:1px;", id, 1, True, 0, 0, 400, 100)))
    End Sub

    ' jQuery Mobile, auto height with padding top and bottom: the page published twice (a preview,
    ' then the site) keeps the header's minimum height of 44 in the header and in the CSS.
    <Test>
    Public Sub PublishingTwiceKeepsTheMinimumHeight()
        Dim k As CLMKernel = Open(True)
        Dim header As OBJHeader = Add(k, "LMHeader", onPage:=True)
        header.m_objectwrp.padding_top = 10
        header.m_objectwrp.padding_bottom = 10
        k.SaveClick()
        k.SaveClick()
        Assert.AreEqual(44, header.m_objectwrp.min_height)
        StringAssert.Contains("min-height:44px;", WebText(".css"))
    End Sub

    ' The central gradient (style 5), drawn from the middle out in the editor, is a radial gradient
    ' in the published CSS.
    <Test>
    Public Sub CentralGradientIsPublishedAsARadialGradient()
        Dim header As OBJHeader = Add(NewKernel(False), "LMHeader", onPage:=True)
        header.m_GradientStyle = 5
        StringAssert.Contains("background-image: radial-gradient(circle farthest-corner at center, rgba(255, 255, 255, 0.749) 0%, rgba(0, 0, 0, 0.749) 100%);", header.GetBackgroundColor())
    End Sub

    ' The property grid (030 FormDocument: the element's property class, Init with the kernel and the
    ' grid): turning auto height off is one undo step, and undo gives it back.
    <Test>
    Public Sub AutoHeightFromThePropertyGridIsUndone()
        Dim k As CLMKernel = NewKernel(False)
        Dim header As OBJHeader = Add(k, "LMHeader", onPage:=True)
        Dim grid As HeaderPropertyClass = CType(header.GetPropertyClass(), HeaderPropertyClass)
        grid.Init(k, New PropertyGrid())
        grid.AutoHeight = False
        Assert.IsFalse(header.m_objectwrp.autoheight)
        k.UndoClick()
        Dim o As CLMObject = Nothing
        k.GetObjectFromName(header.ObjectName, o)
        Assert.IsTrue(o.autoheight)
    End Sub
End Class
