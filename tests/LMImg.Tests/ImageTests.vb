Imports System.Drawing.Imaging
Imports LMHypKernelWrp9
Imports LMImg

''' <summary>
''' The image element (026): added through the engine as the ribbon and a file drop do, given a
''' file as TabImage does, saved and loaded back, and written into the page's HTML, CSS and script.
''' </summary>
<TestFixture>
Public Class ImageTests
    Private m_dir As String

    <SetUp>
    Public Sub MakeFolder()
        m_dir = Path.Combine(Path.GetTempPath(), "lmimg" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Path.Combine(m_dir, "site"))
    End Sub

    <TearDown>
    Public Sub DropFolder()
        Directory.Delete(m_dir, True)
    End Sub

    Private Function Picture(ByVal name As String, ByVal w As Integer, ByVal h As Integer) As String
        Dim f As String = Path.Combine(m_dir, name)
        Using bmp As New Bitmap(w, h), g As Graphics = Graphics.FromImage(bmp)
            g.Clear(Color.Red)
            bmp.Save(f, ImageFormat.Png)
        End Using
        Return f
    End Function

    ' A kernel of a project in m_dir/site (mobile 1: jQuery Mobile) and an image added to its page.
    Private Function AddImage(ByVal mobile As Integer, ByRef kernel As CLMKernel) As OBJImg
        kernel = New CLMKernel()
        kernel.Initialise(Nothing, "LMImgTests", "", "", "", "", "", "", "", 0, mobile)
        kernel.ScnPath = Path.Combine(m_dir, "site")
        kernel.SetCurrentPageFilename(Path.Combine(kernel.ScnPath, "index.pag"))
        Dim name As String = kernel.AddObjectNoDlgDim0("LMIMG")
        Return CType(New KernManage.CKernelManage().GetManageObjectFromName(kernel, name), OBJImg)
    End Function

    ' What a Save or an export writes, line by line.
    Private Function Lines(ByVal write As Action(Of KernFileIO.KernFileIO)) As String()
        Dim f As String = Path.Combine(m_dir, "out.txt")
        Using fs As New FileStream(f, FileMode.Create, FileAccess.ReadWrite)
            Dim fio As New KernFileIO.KernFileIO()
            fio.hfile = fs.SafeFileHandle.DangerousGetHandle().ToInt32()
            write(fio)
        End Using
        Return File.ReadAllLines(f)
    End Function

    ' Ribbon: a new image; TabImage.butFNSelUp_Click: its file, the element fitted to the picture;
    ' the border and shadow controls; then the page is drawn, saved, loaded back and published.
    <Test>
    Public Sub ImageWithFileBorderAndShadowDrawsSavesLoadsAndExports()
        Dim kernel As CLMKernel = Nothing
        Dim img As OBJImg = AddImage(0, kernel)
        ' The default size of a new image (the engine asks it of an element with no size yet).
        Assert.AreEqual({240, 180}, {img.m_objectwrp.w, img.m_objectwrp.h})

        kernel.PushUndoModifyObject(img.m_objectwrp, False)
        img.Filename = Picture("pic.png", 400, 200)
        Dim r As Rectangle
        img.GetBmpBestFitRect(img.m_objectwrp.w, img.m_objectwrp.h, r)
        img.m_objectwrp.w = r.Width
        img.m_objectwrp.h = r.Height
        Assert.AreEqual({240, 120, 400, 200}, {img.m_objectwrp.w, img.m_objectwrp.h, img.m_PopupW, img.m_PopupH})
        img.m_border_style = 1
        img.m_border_thickness = 2
        img.m_shadow_check = True
        img.m_shadowcolor = Color.FromArgb(128, 200, 100, 50)
        Using canvas As New Bitmap(240, 120), g As Graphics = Graphics.FromImage(canvas)
            img.Draw(g, 0, 0, 240, 120)
            Assert.AreEqual({Color.Red.ToArgb(), Color.Black.ToArgb()}, {canvas.GetPixel(100, 50).ToArgb(), canvas.GetPixel(0, 50).ToArgb()})
        End Using

        kernel.SaveClick()
        Dim loaded As New CLMKernel()
        loaded.Initialise(Nothing, "LMImgTests", "", "", "", "", "", "", "", 0, 0)
        loaded.LoadFile(kernel.GetCurrentPageFilename())
        Dim copy As OBJImg = CType(New KernManage.CKernelManage().GetManageObjectFromName(loaded, "Img1"), OBJImg)
        Assert.AreEqual({img.Filename, "1 2 True"}, {copy.Filename, copy.m_border_style & " " & copy.m_border_thickness & " " & copy.m_shadow_check})
        Assert.AreEqual({img.m_shadowcolor, Color.FromArgb(240, 120, 0)}, {copy.m_shadowcolor, Color.FromArgb(copy.m_objectwrp.w, copy.m_objectwrp.h, 0)})

        Dim site As String = Path.Combine(m_dir, "site")
        Dim shadow As String = "box-shadow:10px 10px 5px rgba(200,100,50,0.5);"
        Dim css() As String = File.ReadAllLines(Path.Combine(site, "index.css"))
        Assert.That(css, Has.Some.EndsWith("min-width:240px;}"))
        Assert.That(css, Has.Member("#Img1Inner {position: absolute;width:226px;height:106px;border: 2px solid rgba(0,0,0,1.0);" &
                                    shadow & "-webkit-" & shadow & "-moz-" & shadow & "}"))
        Dim html() As String = File.ReadAllLines(Path.Combine(site, "index.html"))
        Dim copied As String = ""
        kernel.GetExportName(img.Filename, copied)
        Assert.That(html, Has.Member("   <img id='Img1Inner' src='" & kernel.FileToRelatifPathWeb(copied) & "' alt="""" />"))
        Assert.IsTrue(File.Exists(copied))
    End Sub

    ' An image without a file is published as a PNG of the element; when that PNG cannot be written
    ' (a folder holds its name), nothing is referenced and the border, rounded corners and shadow
    ' stay set on the image.
    <Test>
    Public Sub FailedRenderKeepsBorderCornersAndShadow()
        Dim kernel As CLMKernel = Nothing
        Dim img As OBJImg = AddImage(0, kernel)
        img.m_border_style = 1
        img.m_border_radius_check = True
        img.m_shadow_check = True
        Directory.CreateDirectory(Path.Combine(m_dir, "site", "images", "index_Img1tmp.png"))
        Assert.AreEqual("", img.GetImageFilenameForHTML())
        Assert.AreEqual({1, True, True}, {img.m_border_style, img.m_border_radius_check, img.m_shadow_check})
    End Sub

    ' A picture in another format (a .bmp) is published as a PNG of the element, which the page
    ' refers to.
    <Test>
    Public Sub BmpPictureIsPublishedAsAPng()
        Dim kernel As CLMKernel = Nothing
        Dim img As OBJImg = AddImage(0, kernel)
        img.Filename = Path.Combine(m_dir, "pic.bmp")
        Using bmp As New Bitmap(10, 10)
            bmp.Save(img.Filename, ImageFormat.Bmp)
        End Using
        kernel.SaveClick()
        Dim html() As String = File.ReadAllLines(Path.Combine(m_dir, "site", "index.html"))
        Assert.That(html, Has.Member("   <img id='Img1Inner' src='./images/index_Img1.png' alt="""" />"))
        Assert.IsTrue(File.Exists(Path.Combine(m_dir, "site", "images", "index_Img1.png")))
    End Sub

    ' jQuery Mobile save of a JPEG over the medium output size: the published copy is shrunk and
    ' stays a JPEG under its .jpg name.
    <Test>
    Public Sub LargeJpegIsShrunkForMobileAndStaysAJpeg()
        Dim kernel As CLMKernel = Nothing
        Dim img As OBJImg = AddImage(1, kernel)
        img.Filename = Path.Combine(m_dir, "big.jpg")
        Using bmp As New Bitmap(1600, 1200)
            bmp.Save(img.Filename, ImageFormat.Jpeg)
        End Using
        kernel.SaveClick()
        Dim copied As String = ""
        kernel.GetExportName(img.Filename, copied)
        Using published As New Bitmap(copied)
            Assert.AreEqual({819, ImageFormat.Jpeg.Guid}, {published.Width, published.RawFormat.Guid})
        End Using
    End Sub

    ' FormDocument's file drop: a fresh OBJImg says which files it takes, then the image added by
    ' the engine gets the file and the picture's own size.
    <Test>
    Public Sub DroppedPictureBecomesAnImageOfItsSize()
        Assert.IsFalse(New OBJImg().SupportFileDropped(Path.Combine(m_dir, "notes.txt")))
        Assert.IsFalse(New OBJImg().SupportFileDropped(Path.Combine(m_dir, "README")))
        Dim file As String = Picture("drop.PNG", 320, 200)
        Assert.IsTrue(New OBJImg().SupportFileDropped(file))

        Dim kernel As CLMKernel = Nothing
        Dim img As OBJImg = AddImage(0, kernel)
        img.Filename = file
        Assert.IsTrue(img.m_bmp.Active)
        Assert.AreEqual({320, 200}, {img.m_bmp.Width, img.m_bmp.Height})
        Assert.IsInstanceOf(Of RalreRel.ClassBasePropertiesObject)(img.GetPropertyClass())
    End Sub

    ' jQuery Mobile best fit: an 800x600 picture in a 400x400 element is 400x300, 50 pixels down,
    ' in the editor and in the exported CSS.
    <Test>
    Public Sub BestFitKeepsThePictureInsideTheElement()
        Dim kernel As CLMKernel = Nothing
        Dim img As OBJImg = AddImage(1, kernel)
        img.Filename = Picture("wide.png", 800, 600)
        Assert.AreEqual(OBJImg.IMAGE_SIZING.MAXWIDTH, img.m_imageSizing)
        img.m_imageSizing = OBJImg.IMAGE_SIZING.BESTFIT
        img.m_objectwrp.w = 400
        img.m_objectwrp.h = 400
        Dim x, y, w, h As Integer
        img.GetBestFitRectMobile(800, 600, 400, 400, x, y, w, h)
        Assert.AreEqual({0, 50, 400, 300}, {x, y, w, h})

        Dim css() As String = Lines(Sub(f) img.ExportCSSObject(f, "#Img1{width:400px;}", "", "Img1", 1, True, 0, 0, 400, 400))
        Assert.That(css(1), Does.StartWith("#Img1Inner {margin:0 auto;display:block;width:400px;height:300px;position: absolute;top:50px;left:0px;border:0px;"))
    End Sub

    ' TabImage.chkExpandOnClick: the OnClick action, the popup markup, its CSS with the popup size
    ' (a picture over 1000 pixels is fitted into 800x800) and the PopUp function; off removes the action.
    <Test>
    Public Sub EnlargeOnClickAddsThePopup()
        Dim kernel As CLMKernel = Nothing
        Dim img As OBJImg = AddImage(0, kernel)
        img.Filename = Picture("big.png", 1600, 1200)
        Assert.AreEqual({800, 600}, {img.m_PopupW, img.m_PopupH})
        img.m_expandonclick = True
        img.ExpandPopupSyncroJavscript()
        Lines(Sub(f) img.Save(f))
        Dim parser As New LMScriptParserPrj9.CLMScriptParser9()
        Dim actions() As String = Nothing
        parser.GetEventActionInFunction(kernel.LMScript, "Img1_OnClick", actions)
        Assert.AreEqual({"Img1.PopUp();"}, actions)

        Dim tabs As Integer = 0
        Dim html() As String = Lines(Sub(f) img.ExportHTMLLayoutObjectPre(f, "", "", "", "Img1", tabs))
        Dim copied As String = ""
        kernel.GetExportName(img.Filename, copied)
        Assert.AreEqual({"<div id='Img1PopUp'>", "  <img id='Img1PopUpInner' src='" & kernel.FileToRelatifPathWeb(copied) & "' alt='' />", "</div>"}, html.Take(3).ToArray())
        Dim css() As String = Lines(Sub(f) img.ExportCSSObject(f, "#Img1{}", "", "Img1", 1, True, 0, 0, 240, 180))
        Assert.AreEqual("#Img1PopUp {display:none;overflow:hidden;z-index:999}", css(0))
        Assert.That(css(1), Does.StartWith("#Img1PopUpInner {position: absolute;width:800px;height:600px;"))
        Assert.AreEqual({"LMObjects[objindex++] = LMImage('Img1');", "if(is.ns) Img1=FindTagFromId('Img1');",
                         "Img1.PopUp=new Function(""LMImageOpenPopUp('Img1',800,600);"");"},
                        Lines(Sub(f) img.ExportToDHTML(f, "Img1", "'Img1'")))

        img.m_expandonclick = False
        img.ExpandPopupSyncroJavscript()
        parser.GetEventActionInFunction(kernel.LMScript, "Img1_OnClick", actions)
        Assert.IsEmpty(actions)
    End Sub

    ' UCElement shows the Element tab: TabImage holds the image's file and border style, and its
    ' "enlarge on click" box can be ticked (the popup size box it enables must not hold it).
    <Test>
    Public Sub ElementTabShowsTheImageSettings()
        Dim kernel As CLMKernel = Nothing
        Dim img As OBJImg = AddImage(0, kernel)
        img.Filename = Picture("tab.png", 100, 50)
        img.m_border_style = 3
        Using page As New System.Windows.Forms.TabPage()
            img.ShowTabElement(page)
            Dim tab As TabImage = CType(page.Controls(0), TabImage)
            Assert.AreEqual(img.Filename, tab.Controls.Find("txtFilename", True)(0).Text)
            Assert.AreEqual(3, CType(tab.Controls.Find("ComboBorderLineStyle", True)(0), System.Windows.Forms.ComboBox).SelectedIndex)
            Dim expand As System.Windows.Forms.CheckBox = CType(tab.Controls.Find("chkExpandOnClick", True)(0), System.Windows.Forms.CheckBox)
            Assert.IsTrue(expand.Enabled)
            expand.Checked = True
            Assert.IsTrue(img.m_expandonclick)
        End Using
    End Sub
End Class
