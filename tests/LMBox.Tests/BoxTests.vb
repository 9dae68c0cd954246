''' <summary>
''' The box (025, LMBOX): added as 030's FormDocument does, set in its tab, drawn, saved with the
''' page and loaded back, and written into the page as a div whose background is the box drawn to a
''' PNG; then the branches of its export (children, auto height, frame, padding) and of its Load.
''' </summary>
<TestFixture>
Public Class BoxTests
    Inherits PageEditorTest(Of OBJBox)

    Public Sub New()
        MyBase.New("LMBoxTests", "lmbox", False)
    End Sub

    Private Shadows Function Pixel(ByVal b As OBJBox, ByVal x As Integer, ByVal y As Integer) As Color
        Using bmp As New Bitmap(b.m_objectwrp.w, b.m_objectwrp.h), g As Graphics = Graphics.FromImage(bmp)
            b.Draw(g, 0, 0, bmp.Width, bmp.Height)
            Return bmp.GetPixel(x, y)
        End Using
    End Function

    ' A 20 x 20 picture of one colour, saved as m_dir\name.
    Private Function Picture(ByVal name As String, ByVal c As Color) As String
        Dim file As String = Path.Combine(m_dir, name)
        Using bmp As New Bitmap(20, 20), g As Graphics = Graphics.FromImage(bmp)
            g.Clear(c)
            bmp.Save(file, Imaging.ImageFormat.Png)
        End Using
        Return file
    End Function

    ' Ribbon (FormDocument MenuItemAddBox_Click): a 300 x 250 box, black with its shadow 9 px down
    ' and right; the tab's shape list and header box make it a circle with a header band; a
    ' background image whose name holds a space; the page saves it and loads it back; the export
    ' puts the drawn box as the div's background.
    <Test>
    Public Sub BoxFromTheRibbonIsSetInItsTabSavedReloadedAndPublished()
        Dim k As CLMKernel = NewKernel()
        Dim b As OBJBox = Add(k, "LMBOX")
        Dim id As String = b.ObjectName
        Assert.AreEqual({300, 250}, {b.m_objectwrp.w, b.m_objectwrp.h})
        Assert.AreEqual({Color.Black.ToArgb(), 128, 0}, {Pixel(b, 100, 100).ToArgb(), Pixel(b, 294, 244).A, Pixel(b, 299, 249).A})

        b.m_BodyBGFilename = Picture("blue sky.png", Color.Blue)
        Using page As New TabPage()
            b.ShowTabElement(page)
            CType(page.Controls(0).Controls.Find("cbShape", True)(0), ComboBox).SelectedIndex = BoxShape.BoxShapeCircle
            CType(page.Controls(0).Controls.Find("chbHeader", True)(0), CheckBox).Checked = True
        End Using
        ' A 238 px circle: the header band (the second colour, white) on top, the image below it.
        Assert.AreEqual({Color.White.ToArgb(), Color.Blue.ToArgb(), 0}, {Pixel(b, 119, 8).ToArgb(), Pixel(b, 119, 119).ToArgb(), Pixel(b, 5, 5).A})
        k.SaveClick()

        Dim k2 As CLMKernel = Reload()
        Dim again As OBJBox = Named(k2, id)
        Assert.AreEqual({"3", "True", Path.Combine(m_dir, "blue sky.png")}, {CStr(again.m_Shape), CStr(again.m_Header), again.m_BodyBGFilename})
        Assert.That(Web(".html"), Has.Member("<div id='" & id & "'></div>"))
        Assert.That(Web(".css"), Has.Member("#" & id & "{position:absolute;left:10px;top:10px;width:300px;height:250px;z-index:1;" &
                                            "padding-top:0px;padding-right:0px;padding-bottom:0px;padding-left:0px;" &
                                            "background:url('./images/index_" & id & ".png');background-repeat:no-repeat;}"))
        Assert.That(Web(".js"), Has.Member("LMObjects[objindex++] = LMDiv(document, '" & id & "', 10, 10, 300, 250, 1, 0, 'top', 0, null, null, null);"))
        Using png As New Bitmap(Path.Combine(m_dir, "images", "index_" & id & ".png"))
            Assert.AreEqual({300, 250, Color.White.ToArgb(), Color.Blue.ToArgb()}, {png.Width, png.Height, png.GetPixel(119, 8).ToArgb(), png.GetPixel(119, 119).ToArgb()})
        End Using
    End Sub

    ' With the light from the lower right the shadow is up and left and the box moves 10 px right
    ' and down: its stretched picture (red left half, blue right half) moves with it, unwrapped.
    <Test>
    Public Sub PictureMovesWithTheBoxWhenTheShadowIsUpLeft()
        Dim b As OBJBox = Add(NewKernel(), "LMBOX")
        b.m_BodyBGFilename = Path.Combine(m_dir, "halves.png")
        Using bmp As New Bitmap(20, 20), g As Graphics = Graphics.FromImage(bmp)
            g.Clear(Color.Blue)
            g.FillRectangle(Brushes.Red, 0, 0, 10, 20)
            bmp.Save(b.m_BodyBGFilename, Imaging.ImageFormat.Png)
        End Using
        b.m_LightAngle = 315
        b.ReGenerate()
        Assert.AreEqual({Color.Red.ToArgb(), Color.Blue.ToArgb()}, {Pixel(b, 145, 120).ToArgb(), Pixel(b, 285, 120).ToArgb()})
    End Sub

    ' A square box of auto height holding an element is written as Top, Middle (the children) and
    ' Bottom divs, with no rule of its own; a circle holding it is one div around it.
    <Test>
    Public Sub AutoHeightBoxWithChildrenIsWrittenTopMiddleBottom()
        Dim k As CLMKernel = NewKernel()
        Dim b As OBJBox = Add(k, "LMBOX")
        Dim id As String = b.ObjectName
        Dim text As String = k.AddObjectNoDlgDim0("LMTXT")
        b.m_objectwrp.AddChild(text)
        b.m_objectwrp.autoheight = True
        k.SaveClick()
        Dim html() As String = Web(".html")
        Dim i As Integer = Array.IndexOf(html, "<div id='" & id & "'>")
        Assert.AreEqual({"   <div id='" & id & "Top'></div>", "   <div id='" & id & "Middle'>", "<div id='" & text & "'>"}, html.Skip(i + 1).Take(3).ToArray())
        Dim j As Integer = Array.IndexOf(html, "   </div>", i)
        Assert.AreEqual({"   <div id='" & id & "Bottom'></div>", "</div>"}, html.Skip(j + 1).Take(2).ToArray())
        Assert.IsFalse(Web(".css").Any(Function(c) c.StartsWith("#" & id & "{")))

        b.m_Shape = BoxShape.BoxShapeCircle
        Dim tabs As Integer
        Assert.AreEqual({"<div id='" & id & "'>", "</div>"},
                        Written("page.html", Sub(f)
                                                 b.ExportHTMLLayoutObjectPre(f, "", "", "", id, tabs)
                                                 b.ExportHTMLLayoutObjectNext(f, "", tabs)
                                             End Sub))
    End Sub

    ' The property grid (030 FormListElements: the element's property class, Init with the kernel
    ' and the grid) sets the padding, one undo step; the export takes it off the box's size, and in
    ' a frame the inner Childs div takes the padding and the box's picture.
    <Test>
    Public Sub PaddingFromThePropertyGridShrinksTheBoxAndGoesInsideItsFrame()
        Dim k As CLMKernel = NewKernel()
        Dim b As OBJBox = Add(k, "LMBOX")
        Dim id As String = b.ObjectName
        b.m_objectwrp.AddChild(k.AddObjectNoDlgDim0("LMTXT"))
        Dim grid As BoxPropertyClass = CType(b.GetPropertyClass(), BoxPropertyClass)
        grid.Init(k, New PropertyGrid())
        grid.Padding = 10
        Assert.AreEqual(10, b.m_objectwrp.padding_left)
        Dim pad As String = "padding-top:10px;padding-right:10px;padding-bottom:10px;padding-left:10px;"
        Dim url As String = "background:url('./images/index_" & id & ".png');background-repeat:no-repeat;}"
        Assert.AreEqual({"#" & id & "{width:280px;height:230px;" & pad & url},
                        Written("page.css", Sub(f) b.ExportCSSObject(f, "#" & id & "{width:300px;height:250px;}", "", id, 1, True, 0, 0, 300, 250)))
        Assert.AreEqual({"#" & id & "{width:280px;height:230px;}", "border:1px;", "#" & id & "Childs {" & pad & "width:280px;height:230px;" & url},
                        Written("frame.css", Sub(f) b.ExportCSSObject(f, "#" & id & "{width:300px;height:250px;}", "border:1px;", id, 1, True, 0, 0, 300, 250)))
        Dim tabs As Integer
        Assert.AreEqual({"<div id='" & id & "'>", "   <span>", "    <div id='" & id & "Childs'>", "      </div>", "   </span>", "</div>"},
                        Written("frame.html", Sub(f)
                                                  b.ExportHTMLLayoutObjectPre(f, "<span>", "</span>", "", id, tabs)
                                                  b.ExportHTMLLayoutObjectNext(f, "</span>", tabs)
                                              End Sub))
        k.UndoClick()
        Dim o As CLMObject = Nothing
        k.GetObjectFromName(id, o)
        Assert.AreEqual(0, o.padding_left)
    End Sub
End Class
