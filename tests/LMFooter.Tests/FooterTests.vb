''' <summary>
''' The footer (001, LMFooter): added from the ribbon (FormApp ribObjFooter) through the engine, set
''' in its tab, drawn, saved with the page and loaded back, and written into the page's HTML, CSS and
''' script pinned at the bottom; then the branches of its own CSS (children, mobile, frame style).
''' </summary>
<TestFixture>
Public Class FooterTests
    Inherits PageEditorTest(Of OBJFooter)

    Public Sub New()
        MyBase.New("LMFooterTests", "lmfooter", True)
    End Sub

    ' Ribbon (FormApp ribObjFooter_Click): the kernel counts one footer (so a second is refused), no
    ' header; drawn in its colour; the tab's gradient list and overlap box set it; the page saves it
    ' under "Footer {" and loads it back; the export pins it at the bottom (no top) with the gradient.
    <Test>
    Public Sub FooterFromTheRibbonIsSetInItsTabSavedReloadedAndPublished()
        Dim k As CLMKernel = Open()
        Dim footer As OBJFooter = Add(k, "LMFooter", onPage:=True)
        Dim id As String = footer.ObjectName
        Dim nbh, nbf As Integer
        k.GetHeaderFooterCount(nbh, nbf)
        Assert.AreEqual({0, 1, 1000, 100}, {nbh, nbf, footer.m_objectwrp.w, footer.m_objectwrp.h})
        Using bmp As New Bitmap(100, 100), g As Graphics = Graphics.FromImage(bmp)
            footer.Draw(g, 0, 0, 100, 100)
            Assert.AreEqual(191, bmp.GetPixel(50, 50).A)
        End Using

        Using page As New TabPage()
            footer.ShowTabElement(page)
            CType(page.Controls(0).Controls.Find("cbBodyGradientStyle", True)(0), ComboBox).SelectedIndex = 1
            CType(page.Controls(0).Controls.Find("chkOverlap", True)(0), CheckBox).Checked = True
        End Using
        k.SaveClick()
        StringAssert.Contains("Footer {", File.ReadAllText(m_dir & "index.pag"))

        Dim again As OBJFooter = Named(Open(), id)
        Assert.AreEqual({"GlobalColor2:BF", "GlobalColor1:BF", "1", "True", "2"}, {again.m_BackgroundColor1, again.m_BackgroundColor2, CStr(again.m_GradientStyle), CStr(again.m_Overlap), CStr(again.m_objectwrp.HeaderFooter)})
        StringAssert.Contains("<div class='object-is-container element-container' id='" & id & "_Container'>" & vbCrLf & "<div id='" & id & "' class='action-on-element-container'>" & vbCrLf & "</div>" & vbCrLf & "</div>",
                              File.ReadAllText(m_dir & "Web/index.html"))
        Dim css As String = File.ReadAllText(m_dir & "Web/index.css")
        StringAssert.Contains("linear-gradient(to right, rgba(255, 255, 255, 0.749) 0%, rgba(0, 0, 0, 0.749) 100%)", css)
        StringAssert.Contains("position:fixed;left:0;width:100%;height:100px;z-index:1;bottom:0;padding: 0px 0% 0px 0%;}#" & id & "_Container{z-index:1;width: 100%;}", css)
        StringAssert.Contains("LMObjects[objindex++] = LMDiv(document, '" & id & "', ", File.ReadAllText(m_dir & "Web/index.js"))
    End Sub

    ' jQuery Mobile, a footer holding an element: children centred, auto height on the container, the
    ' colour on the Alpha layer behind the children; with a frame style nothing is written.
    <Test>
    Public Sub MobileFooterWithChildrenCentresThemOverItsColourLayer()
        Dim k As CLMKernel = NewKernel(True)
        Dim footer As OBJFooter = Add(k, "LMFooter", onPage:=True)
        Dim id As String = footer.ObjectName
        footer.m_objectwrp.AddChild(k.AddObjectNoDlgDim0("LMTXT"))
        footer.m_BackgroundColor1 = "ARGB:FF336699"
        Assert.AreEqual({"#" & id & "{text-align: center;position:fixed;float:left;width:100%;min-height:44px;z-index:1;height:auto;;bottom:0;left:0;padding: 0px 0% 0px 0%;}" &
                         "#" & id & "_Container{float:left;z-index:1;height:auto;;width: 100%;}",
                         "#" & id & "Alpha {position:absolute;left:0px;top:0px;width:100%;height:100%;background-color: rgba(51, 102, 153, 1.000);  filter:progid:DXImageTransform.Microsoft.gradient(startColorstr=#FF336699,endColorstr=#FF336699, gradientType=1);}",
                         "#" & id & "NoAlpha {position:relative;}"},
                        Written("page.css", Sub(f) footer.ExportCSSObject(f, "#" & id & "{position:relative;float:left;top:380px;width:320px;min-height:44px;z-index:1;}", "", id, 1, True, 0, 380, 320, 100)))
        Assert.AreEqual(New String() {}, Written("frame.css", Sub(f) footer.ExportCSSObject(f, "#" & id & "{width:320px;}", "border:1px;", id, 1, True, 0, 0, 320, 100)))
    End Sub
End Class
