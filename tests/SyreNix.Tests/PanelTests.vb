''' <summary>
''' The panel (021, SYRENIX): added through the engine as the ribbon and 030's "selection into a
''' panel" do, set in its tab, drawn, saved and loaded back, and written into the page's CSS, HTML
''' and script.
''' </summary>
<TestFixture>
Public Class PanelTests
    Private m_dir As String

    <SetUp>
    Public Sub MakeFolder()
        m_dir = Path.Combine(Path.GetTempPath(), "syrenix" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(m_dir)
    End Sub

    <TearDown>
    Public Sub DropFolder()
        Directory.Delete(m_dir, True)
    End Sub

    ' A panel added to a page (mobile: jQuery Mobile) by the type name the program uses.
    Private Function AddPanel(ByRef k As CLMKernel, ByVal mobile As Boolean, ByVal typeName As String) As OBJPanel
        If k Is Nothing Then
            k = New CLMKernel()
            k.Initialise(Nothing, "SyreNixTests", "", "", "", "", "", "", "", 0, If(mobile, 1, 0))
            k.ScnPath = m_dir
        End If
        Return CType(New KernManage.CKernelManage().GetManageObjectFromName(k, k.AddObjectNoDlgDim0(typeName)), OBJPanel)
    End Function

    ' Runs use on a file writer/reader over m_dir\name (created when write is True); returns its lines.
    Private Function OnFile(ByVal name As String, ByVal write As Boolean, ByVal use As Action(Of KernFileIO.KernFileIO)) As String()
        Dim file As String = Path.Combine(m_dir, name)
        Using fs As New FileStream(file, If(write, FileMode.Create, FileMode.Open), FileAccess.ReadWrite)
            Dim fio As New KernFileIO.KernFileIO()
            fio.hfile = fs.SafeFileHandle.DangerousGetHandle().ToInt32()
            use(fio)
        End Using
        Return IO.File.ReadAllLines(file)
    End Function

    Private Function Pixel(ByVal panel As OBJPanel, ByVal x As Integer, ByVal y As Integer) As Color
        Using bmp As New Bitmap(100, 100), g As Graphics = Graphics.FromImage(bmp)
            panel.Draw(g, 0, 0, 100, 100)
            Return bmp.GetPixel(x, y)
        End Using
    End Function

    ' Ribbon (FormApp.21 ribObjPanel_Click): a 480 x 480 panel, drawn as a dashed outline while it
    ' has no colour; the tab's colour fills it, is saved and read back, and the export takes the
    ' padding off the size and puts the colour in the panel's rule.
    <Test>
    Public Sub PanelFromTheRibbonDrawsSavesLoadsAndExports()
        Dim k As CLMKernel = Nothing
        Dim panel As OBJPanel = AddPanel(k, False, "SYRENIX")
        Dim id As String = panel.ObjectName
        Assert.AreEqual({480, 480}, {panel.m_objectwrp.w, panel.m_objectwrp.h})
        Assert.AreEqual({Color.Black.ToArgb(), 0}, {Pixel(panel, 0, 0).ToArgb(), Pixel(panel, 50, 50).A})

        k.PushUndoModifyObject(panel.m_objectwrp, False)
        panel.m_BackgroundColor1 = "ARGB:80FF0000"
        Assert.AreEqual(Color.FromArgb(128, 255, 0, 0), Pixel(panel, 50, 50))

        Dim saved() As String = OnFile("page.txt", True, Sub(f) panel.Save(f))
        Assert.AreEqual({"ARGB:80FF0000"}, saved)
        Dim again As OBJPanel = AddPanel(k, False, "SYRENIX")
        OnFile("page.txt", False, Sub(f) Assert.IsTrue(again.Load(f)))
        Assert.AreEqual(panel.m_BackgroundColor1, again.m_BackgroundColor1)

        panel.m_objectwrp.padding = 10
        Dim css() As String = OnFile("page.css", True, Sub(f) panel.ExportCSSObject(f, "#" & id & "{left:0px;width:480px;height:480px;}", "", id, 1, True, 0, 0, 480, 480))
        Assert.AreEqual({"#" & id & "{left:0px;width:460px;height:460px;padding-top:10px;padding-right:10px;padding-bottom:10px;padding-left:10px;" &
                         "background-color: rgba(255, 0, 0, 0.502);  filter:progid:DXImageTransform.Microsoft.gradient(startColorstr=#80FF0000,endColorstr=#80FF0000, gradientType=1);}"}, css)
        Dim tabs As Integer
        Dim html() As String = OnFile("page.html", True, Sub(f)
                                                              panel.ExportHTMLLayoutObjectPre(f, "", "", "", id, tabs)
                                                              panel.ExportHTMLLayoutObjectNext(f, "", tabs)
                                                          End Sub)
        Assert.AreEqual({"<div class='object-is-container' id='" & id & "'>", "</div>"}, html)
        Assert.AreEqual({"LMObjects[objindex++] = LMDiv('" & id & "');"}, OnFile("page.js", True, Sub(f) panel.ExportToDHTML(f, id, "'" & id & "'")))
    End Sub

    ' jQuery Mobile: the tab's gradient list sets the style; both colours and the style are saved;
    ' the export writes the gradient, the full-width container rule, and the link around the panel.
    <Test>
    Public Sub MobilePanelGradientFromItsTabSavesAndExportsWithItsLink()
        Dim k As CLMKernel = Nothing
        Dim panel As OBJPanel = AddPanel(k, True, "SYRENIX")
        Dim id As String = panel.ObjectName
        Using page As New TabPage()
            panel.ShowTabElement(page)
            Dim combo As ComboBox = CType(page.Controls(0).Controls.Find("cbBodyGradientStyle", True)(0), ComboBox)
            Assert.AreEqual(5, combo.Items.Count)
            combo.SelectedIndex = 2
        End Using
        Assert.AreEqual(2, panel.m_GradientStyle)
        panel.m_BackgroundColor1 = "GlobalColor1"
        panel.m_BackgroundColor2 = "ARGB:FF0000FF"

        Dim saved() As String = OnFile("page.txt", True, Sub(f) panel.Save(f))
        Assert.AreEqual({"GlobalColor1", "ARGB:FF0000FF", "2"}, saved)
        Dim again As OBJPanel = AddPanel(k, True, "SYRENIX")
        OnFile("page.txt", False, Sub(f) Assert.IsTrue(again.Load(f)))
        Assert.AreEqual({"GlobalColor1", "ARGB:FF0000FF", "2"}, {again.m_BackgroundColor1, again.m_BackgroundColor2, CStr(again.m_GradientStyle)})

        Dim css() As String = OnFile("page.css", True, Sub(f) panel.ExportCSSObject(f, "#" & id & "{position:relative;float:left;width:320px;min-height:100px;margin-top:3px;margin-bottom:3px;}", "", id, 1, True, 0, 0, 320, 100))
        Assert.That(css(0), Does.StartWith("#" & id & "{position:relative;width:100%;min-height:100px;text-align:center;padding-top:0px;padding-right:0px;padding-bottom:0px;padding-left:0px; " &
                                           "background-image: -ms-linear-gradient(top, rgba(0, 0, 0, 1.000) 0%, rgba(0, 0, 255, 1.000) 100%);"))
        Assert.That(css(0), Does.EndWith("gradientType=0);}#" & id & "_container{display: inline-block; float: left; height: auto; width: 100%; min-height: 100px; margin-top: 3px; margin-bottom: 3px;overflow: hidden;}"))

        Dim branch As CLMBranch = Nothing
        panel.m_objectwrp.GetBranch(0, branch)
        branch.LinkTo = "http://example.org/"
        branch.jQEffect = "slide"
        Assert.AreEqual({"'" & id & "'", "$(""#" & id & """).wrap($('<a id=""" & id & "_container"" class=""element-container"" href=""http://example.org/"" data-transition=""slide""></a>'));"},
                        OnFile("page.js", True, Sub(f) panel.ExportToDHTML(f, id, "'" & id & "'")))
        Dim tabs As Integer
        Assert.AreEqual({"<div class='object-is-container action-on-element-container' id='" & id & "'>"},
                        OnFile("page.html", True, Sub(f) panel.ExportHTMLLayoutObjectPre(f, "", "", "", id, tabs)))
    End Sub

    ' 030's FormDocument.AddObjectsInNewPanel: a "SyreNix" panel at the selection takes the selected
    ' elements as children; its colour then goes to the Alpha layer behind them.
    <Test>
    Public Sub PanelWithChildrenPutsItsColourInTheAlphaLayer()
        Dim k As CLMKernel = Nothing
        Dim panel As OBJPanel = AddPanel(k, False, "SyreNix")
        Dim id As String = panel.ObjectName
        Dim child As String = k.AddObjectNoDlgDim0("LMTXT")
        panel.m_objectwrp.autoheight = True
        panel.m_objectwrp.AddChild(child)
        panel.m_BackgroundColor1 = "ARGB:FF00FF00"
        panel.m_objectwrp.padding = 5

        Dim tabs As Integer
        Assert.AreEqual({"<div class='object-is-container' id='" & id & "'>", "   <div id='" & id & "Alpha'></div>", "   <div id='" & id & "NoAlpha'></div>"},
                        OnFile("page.html", True, Sub(f) panel.ExportHTMLLayoutObjectPre(f, "", "", "", id, tabs)))
        Dim css() As String = OnFile("page.css", True, Sub(f) panel.ExportCSSObject(f, "#" & id & "{width:480px;height:480px;}", "", id, 1, True, 0, 0, 480, 480))
        Assert.AreEqual({"#" & id & "{width:470px;height:480px;padding-top:5px;padding-right:5px;padding-bottom:5px;padding-left:5px;}",
                         "#" & id & "Alpha {position:absolute;left:0px;top:0px;width:100%;height:100%;background-color: rgba(0, 255, 0, 1.000);  filter:progid:DXImageTransform.Microsoft.gradient(startColorstr=#FF00FF00,endColorstr=#FF00FF00, gradientType=1);}",
                         "#" & id & "NoAlpha {position:relative;}"}, css)
    End Sub

    ' A docked mobile panel of fixed height: its container takes the padding, the parent's width and
    ' the height; the full-width panel's own width and height lose the padding (10 of 320 is 3%).
    <Test>
    Public Sub DockedMobilePanelContainerTakesPaddingAndHeight()
        Dim k As CLMKernel = Nothing
        Dim panel As OBJPanel = AddPanel(k, True, "SYRENIX")
        Dim id As String = panel.ObjectName
        panel.m_objectwrp.DockInParent = 1
        panel.m_objectwrp.autoheight = False
        panel.m_objectwrp.IsChildsAlign = 0
        panel.m_objectwrp.h = 200
        panel.m_objectwrp.padding = 10
        Dim css() As String = OnFile("page.css", True, Sub(f) panel.ExportCSSObject(f, "#" & id & "{width:320px;height:200px;}", "", id, 1, True, 0, 0, 320, 200))
        Assert.That(css(0), Does.StartWith("#" & id & "{width:94%;height:180px;padding-top:10px;"))
        Assert.That(css(0), Does.EndWith("#" & id & "_container{display: inline-block; height: 180px; width: 100%;overflow: hidden;" &
                                         " padding-left: 10px; padding-right: 10px; padding-top: 10px; padding-bottom: 10px; position: static; width: 100%; height: 200px;}"))
        Assert.AreEqual({"'" & id & "'", "$(""#" & id & """).wrap($('<a id=""" & id & "_container"" class=""element-container""></a>'));"},
                        OnFile("page.js", True, Sub(f) panel.ExportToDHTML(f, id, "'" & id & "'")))
    End Sub

    ' A page saved in jQuery Mobile with no gradient style ("NULL") keeps the current style; a cut
    ' block does not load.
    <Test>
    Public Sub LoadKeepsTheStyleForNullAndFailsOnACutBlock()
        Dim k As CLMKernel = Nothing
        Dim panel As OBJPanel = AddPanel(k, True, "SYRENIX")
        panel.m_GradientStyle = 3
        IO.File.WriteAllLines(Path.Combine(m_dir, "null.txt"), {"ARGB:FF112233", "GlobalColor2", "NULL"})
        OnFile("null.txt", False, Sub(f) Assert.IsTrue(panel.Load(f)))
        Assert.AreEqual({"ARGB:FF112233", "GlobalColor2", "3"}, {panel.m_BackgroundColor1, panel.m_BackgroundColor2, CStr(panel.m_GradientStyle)})
        IO.File.WriteAllLines(Path.Combine(m_dir, "cut.txt"), {"ARGB:FF112233"})
        OnFile("cut.txt", False, Sub(f) Assert.IsFalse(panel.Load(f)))
    End Sub
End Class
