''' <summary>
''' The panel (021, SYRENIX): added through the engine as the ribbon and 030's "selection into a
''' panel" do, set in its tab, drawn, saved and loaded back, and written into the page's CSS, HTML
''' and script.
''' </summary>
<TestFixture>
Public Class PanelTests
    Inherits PageEditorTest(Of OBJPanel)

    Public Sub New()
        MyBase.New("SyreNixTests", "syrenix", False)
    End Sub

    ' A panel added to the page by the type name the program uses.
    Private Function AddPanel(ByRef k As CLMKernel, ByVal mobile As Boolean, ByVal typeName As String) As OBJPanel
        If k Is Nothing Then k = NewKernel(mobile)
        Return Add(k, typeName)
    End Function

    ' The page saved (page file and web files), then loaded into a new kernel.
    Private Function SaveAndReload(ByVal k As CLMKernel, ByVal mobile As Boolean) As CLMKernel
        k.SaveClick()
        Return Reload(mobile)
    End Function

    ' Ribbon (FormApp.TextInsertHomeTabs ribObjPanel_Click): a 480 x 480 panel, drawn as a dashed outline while it
    ' has no colour; the tab's colour fills it; the page is saved and loaded back; the export takes
    ' the padding off the size and puts the colour in the panel's rule.
    <Test>
    Public Sub PanelFromTheRibbonDrawsSavesLoadsAndExports()
        Dim k As CLMKernel = Nothing
        Dim p As OBJPanel = AddPanel(k, False, "SYRENIX")
        Dim id As String = p.ObjectName
        Assert.AreEqual({480, 480}, {p.m_objectwrp.w, p.m_objectwrp.h})
        Assert.AreEqual({Color.Black.ToArgb(), 0}, {Pixel(p, 0, 0).ToArgb(), Pixel(p, 50, 50).A})

        k.PushUndoModifyObject(p.m_objectwrp, False)
        p.m_BackgroundColor1 = "ARGB:80FF0000"
        Assert.AreEqual(Color.FromArgb(128, 255, 0, 0), Pixel(p, 50, 50))
        p.m_objectwrp.padding = 10

        Dim again As OBJPanel = Named(SaveAndReload(k, False), id)
        Assert.AreEqual({"ARGB:80FF0000", "10"}, {again.m_BackgroundColor1, CStr(again.m_objectwrp.padding_left)})
        Assert.That(Web(".css"), Has.Member("#" & id & "{position:absolute;left:10px;top:10px;width:460px;height:460px;z-index:1;" &
                         "padding-top:10px;padding-right:10px;padding-bottom:10px;padding-left:10px;" &
                         "background-color: rgba(255, 0, 0, 0.502);  filter:progid:DXImageTransform.Microsoft.gradient(startColorstr=#80FF0000,endColorstr=#80FF0000, gradientType=1);}"))
        Dim html() As String = Web(".html")
        Dim i As Integer = Array.IndexOf(html, "<div class='object-is-container' id='" & id & "'>")
        Assert.AreEqual("</div>", html(i + 1))
        Assert.That(Web(".js"), Has.Member("LMObjects[objindex++] = LMDiv(document, '" & id & "', 10, 10, 480, 480, 1, 0, 'top', 0, null, null, null);"))
    End Sub

    ' jQuery Mobile: the tab's gradient list sets the style; both colours, the style and the link
    ' are saved and loaded back; the export writes the gradient, the full-width container rule, and
    ' the link around the panel.
    <Test>
    Public Sub MobilePanelGradientFromItsTabSavesAndExportsWithItsLink()
        Dim k As CLMKernel = Nothing
        Dim p As OBJPanel = AddPanel(k, True, "SYRENIX")
        Dim id As String = p.ObjectName
        Using page As New TabPage()
            p.ShowTabElement(page)
            Dim combo As ComboBox = CType(page.Controls(0).Controls.Find("cbBodyGradientStyle", True)(0), ComboBox)
            Assert.AreEqual(5, combo.Items.Count)
            combo.SelectedIndex = 2
        End Using
        Assert.AreEqual(2, p.m_GradientStyle)
        p.m_BackgroundColor1 = "GlobalColor1"
        p.m_BackgroundColor2 = "ARGB:FF0000FF"
        Dim branch As CLMBranch = Nothing
        p.m_objectwrp.GetBranch(0, branch)
        branch.LinkTo = "http://example.org/"
        branch.jQEffect = "slide"

        Dim again As OBJPanel = Named(SaveAndReload(k, True), id)
        Assert.AreEqual({"GlobalColor1", "ARGB:FF0000FF", "2"}, {again.m_BackgroundColor1, again.m_BackgroundColor2, CStr(again.m_GradientStyle)})
        Dim css As String = Web(".css").First(Function(l) l.StartsWith("#" & id & "{"))
        Assert.That(css, Does.StartWith("#" & id & "{position:relative;width:100%;min-height:100px;z-index:1;text-align:center;padding-top:0px;padding-right:0px;padding-bottom:0px;padding-left:0px; " &
                                        "background-image: -ms-linear-gradient(top, rgba(0, 0, 0, 1.000) 0%, rgba(0, 0, 255, 1.000) 100%);"))
        Assert.That(css, Does.EndWith("gradientType=0);}#" & id & "_container{display: inline-block; float: left; height: auto; width: 100%; min-height: 100px;" &
                                      " margin-left: 0px; margin-right: 0px; margin-top: 3px; margin-bottom: 3px;overflow: hidden;}"))
        Assert.That(Web(".html"), Has.Member("<div class='object-is-container action-on-element-container' id='" & id & "'>"))
        Assert.That(Web(".js"), Has.Member("$(""#" & id & """).wrap($('<a id=""" & id & "_container"" class=""element-container"" href=""http://example.org/"" data-transition=""slide""></a>'));"))
    End Sub

    ' 030's FormDocument.AddObjectsInNewPanel: a "SyreNix" panel at the selection takes the selected
    ' element as its child; its colour then goes to the Alpha layer behind the child.
    <Test>
    Public Sub SelectionPutIntoAPanelKeepsItsChildAndPaintsTheAlphaLayer()
        Dim k As CLMKernel = NewKernel(False)
        Dim text As String = k.AddObjectNoDlgDim0("LMTXT")
        Dim l, t, r, b As Integer
        k.GetExtentSelection(l, t, r, b)
        Dim p As OBJPanel = Add(k, "SyreNix")
        Dim id As String = p.ObjectName
        p.m_objectwrp.autoheight = True
        p.m_objectwrp.x = l
        p.m_objectwrp.y = t
        p.m_objectwrp.w = r - l + 20
        p.m_objectwrp.h = b - t
        p.m_objectwrp.AddChild(text)
        p.m_BackgroundColor1 = "ARGB:FF00FF00"

        Dim k2 As CLMKernel = SaveAndReload(k, False)
        Dim child As CLMObject = Nothing
        k2.GetObjectFromName(text, child)
        Assert.AreEqual(id, child.GetParentObject().objectname)
        Dim html() As String = Web(".html")
        Dim i As Integer = Array.IndexOf(html, "<div class='object-is-container' id='" & id & "'>")
        Assert.AreEqual({"   <div id='" & id & "Alpha'></div>", "   <div id='" & id & "NoAlpha'></div>", "<div id='" & text & "'>"}, html.Skip(i + 1).Take(3).ToArray())
        Dim css() As String = Web(".css")
        Assert.That(css, Has.Member("#" & id & "{position:absolute;left:" & l & "px;top:" & t & "px;width:" & (r - l + 20) & "px;height:" & (b - t) & "px;z-index:2;" &
                                    "padding-top:0px;padding-right:0px;padding-bottom:0px;padding-left:0px;}"))
        Assert.That(css, Has.Member("#" & id & "Alpha {position:absolute;left:0px;top:0px;width:100%;height:100%;background-color: rgba(0, 255, 0, 1.000);  " &
                                    "filter:progid:DXImageTransform.Microsoft.gradient(startColorstr=#FF00FF00,endColorstr=#FF00FF00, gradientType=1);}"))
    End Sub

    ' A docked mobile panel of fixed height: its container takes the padding, the parent's width and
    ' the height; the full-width panel's own width and height lose the padding (10 of 320 is 3%).
    <Test>
    Public Sub DockedMobilePanelContainerTakesPaddingAndHeight()
        Dim k As CLMKernel = Nothing
        Dim p As OBJPanel = AddPanel(k, True, "SYRENIX")
        Dim id As String = p.ObjectName
        p.m_objectwrp.DockInParent = 1
        p.m_objectwrp.autoheight = False
        p.m_objectwrp.IsChildsAlign = 0
        p.m_objectwrp.h = 200
        p.m_objectwrp.padding = 10
        Dim css() As String = OnFile("page.css", True, Sub(f) p.ExportCSSObject(f, "#" & id & "{width:320px;height:200px;}", "", id, 1, True, 0, 0, 320, 200))
        Assert.That(css(0), Does.StartWith("#" & id & "{width:94%;height:180px;padding-top:10px;"))
        Assert.That(css(0), Does.EndWith("#" & id & "_container{display: inline-block; height: 180px; width: 100%;overflow: hidden;" &
                                         " padding-left: 10px; padding-right: 10px; padding-top: 10px; padding-bottom: 10px; position: static; width: 100%; height: 200px;}"))
        Assert.AreEqual({"'" & id & "'", "$(""#" & id & """).wrap($('<a id=""" & id & "_container"" class=""element-container""></a>'));"},
                        OnFile("page.js", True, Sub(f) p.ExportToDHTML(f, id, "'" & id & "'")))
    End Sub

    ' A page saved in jQuery Mobile with no gradient style ("NULL") keeps the current style; a cut
    ' block does not load.
    <Test>
    Public Sub LoadKeepsTheStyleForNullAndFailsOnACutBlock()
        Dim k As CLMKernel = Nothing
        Dim p As OBJPanel = AddPanel(k, True, "SYRENIX")
        p.m_GradientStyle = 3
        IO.File.WriteAllLines(Path.Combine(m_dir, "null.txt"), {"ARGB:FF112233", "GlobalColor2", "NULL"})
        OnFile("null.txt", False, Sub(f) Assert.IsTrue(p.Load(f)))
        Assert.AreEqual({"ARGB:FF112233", "GlobalColor2", "3"}, {p.m_BackgroundColor1, p.m_BackgroundColor2, CStr(p.m_GradientStyle)})
        IO.File.WriteAllLines(Path.Combine(m_dir, "cut.txt"), {"ARGB:FF112233"})
        OnFile("cut.txt", False, Sub(f) Assert.IsFalse(p.Load(f)))
    End Sub
End Class
