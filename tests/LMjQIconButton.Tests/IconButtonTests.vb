''' <summary>
''' The jQuery Mobile icon button (027, "LMjQIconButton"): added through the engine by its type name,
''' set in its tab, drawn from its captured preview, saved with the page and loaded back, and written
''' into the page's HTML and CSS; then the branches of its export.
''' </summary>
<TestFixture>
Public Class IconButtonTests
    Inherits PageEditorTest(Of OBJjQIconButton)

    Public Sub New()
        MyBase.New("LMjQIconButtonTests", "iconbutton", False)
    End Sub

    ' Runs use on a file writer over m_dir\name; returns the text written.
    Private Shadows Function Written(ByVal name As String, ByVal use As Action(Of KernFileIO.KernFileIO)) As String
        OnFile(name, True, use)
        Return File.ReadAllText(Path.Combine(m_dir, name))
    End Function

    ' Added by type name (86 x 86, the normal size); the tab's lists set the big size (which takes
    ' the big icon), the home icon and the text above the button; its label and link are set. It is
    ' drawn, saved, loaded back equal, and published with those settings.
    <Test>
    Public Sub IconButtonIsSetInItsTabSavedReloadedAndPublished()
        Assume.That(File.Exists(Path.Combine(Path.GetDirectoryName(Application.ExecutablePath), "jquerymobile", "include.txt")),
                    "jquerymobile\include.txt must be beside the executable")
        Dim k As CLMKernel = NewKernel(True)
        Dim b As OBJjQIconButton = Add(k, "LMjQIconButton")
        Dim id As String = b.ObjectName
        Assert.AreEqual({86, 86}, {b.m_objectwrp.w, b.m_objectwrp.h})

        Using page As New TabPage()
            b.ShowTabElement(page)
            Dim tab As Control = page.Controls(0)
            CType(tab.Controls.Find("ButtonSizeSelection", True)(0), ComboBox).SelectedIndex = 4
            Dim icons As ComboBox = CType(tab.Controls.Find("IconSelectionComboBox", True)(0), ComboBox)
            icons.SelectedItem = icons.Items.Cast(Of IconSelection).First(Function(i) i.Name = "fa-home")
            CType(tab.Controls.Find("IconPositionSelection", True)(0), ComboBox).SelectedIndex = 4
        End Using
        Assert.AreEqual({"140", "140", "4", "fa-home", "OUTSIDE_TOP"},
                        {CStr(b.m_objectwrp.w), CStr(b.m_objectwrp.h), CStr(b.m_iconSize), b.m_iconClassName, b.m_textPos.ToString()})
        k.PushUndoModifyObject(b.m_objectwrp, False)
        b.m_jQueryDrawParameter.m_label = "Go home"
        Dim branch As CLMBranch = Nothing
        b.m_objectwrp.GetBranch(0, branch)
        branch.LinkTo = "http://example.org/"
        branch.jQEffect = "slide"
        Using bmp As New Bitmap(200, 200), g As Graphics = Graphics.FromImage(bmp)
            b.Draw(g, 0, 0, 200, 200)
        End Using
        k.SaveClick()

        Dim k2 As CLMKernel = Reload(True)
        Dim again As OBJjQIconButton = Named(k2, id)
        Assert.AreEqual({"Go home", "fa-home", "OUTSIDE_TOP", "ICON", "4", "5"},
                        {again.m_jQueryDrawParameter.m_label, again.m_iconClassName, again.m_textPos.ToString(), again.m_iconType.ToString(),
                         CStr(again.m_iconSize), CStr(again.m_buttonSize)})

        Dim html As String = WebText(".html")
        StringAssert.Contains("<span id='" & id & "_Container' class=' element-container ui-btn-corner-all'> <span id='" & id & "_Container_table'>" &
                              "<div class='ui-btn-text icon-button-text'>Go home</div>" &
                              "<a id='" & id & "' class='action-on-element-container' data-role=""button"" data-theme=""" & id & """ ", html)
        StringAssert.Contains(" href=""http://example.org/"" data-transition=""slide"" ", html)
        StringAssert.Contains("><div><i class='fa fa-home fa-4x'></i></div></a></span></span>", html)
        StringAssert.Contains("#" & id & "{width: 100% !important; height: 140px;}", WebText(".css"))
    End Sub
    ' A disabled button keeps no link; text outside below the anchor; an image icon without a file
    ' leaves an empty box; no label gives the empty placeholder; a background wraps it in a "_pan"
    ' div (the editor preview only).
    <Test>
    Public Sub HtmlRulesOfLinkTextAndIcon()
        Dim k As CLMKernel = NewKernel(True)
        Dim b As OBJjQIconButton = Add(k, "LMjQIconButton")
        Dim id As String = b.ObjectName
        Dim branch As CLMBranch = Nothing
        b.m_objectwrp.GetBranch(0, branch)
        branch.LinkTo = "http://example.org/"
        b.m_disabled = True
        b.m_jQueryDrawParameter.m_label = "Go"
        b.m_textPos = OBJjQIconButton.TextPosition.OUTSIDE_BOTTOM
        b.m_iconType = OBJjQIconButton.IconType.IMAGE
        Dim html As String = b.BuildHTMLString("", True)
        Assert.That(html, Does.Not.Contain("href"))
        StringAssert.Contains("data-disabled=""true"" class = """"><div></div></a><div class='ui-btn-text icon-button-text'>Go</div></span></span>", html)

        b.m_disabled = False
        b.m_jQueryDrawParameter.m_label = ""
        b.m_textPos = OBJjQIconButton.TextPosition.INSIDE_BOTTOM
        b.m_iconType = OBJjQIconButton.IconType.NONE
        html = b.BuildHTMLString("background-color: rgb(255,0,0);", False)
        StringAssert.StartsWith("<div id='" & id & "_pan' style='overflow: hidden; background-color: rgb(255,0,0);'><span id='" & id & "_Container'", html)
        StringAssert.EndsWith("link-enabled ""><div></div><div class='empty-div'></div></a></span></span></div>", html)
    End Sub

    ' An image icon in another format (a .bmp) is published as a PNG in the page's images folder,
    ' and the page refers to that file.
    <Test>
    Public Sub BmpIconImageIsPublishedAsAPng()
        Assume.That(File.Exists(Path.Combine(Path.GetDirectoryName(Application.ExecutablePath), "jquerymobile", "include.txt")),
                    "jquerymobile\include.txt must be beside the executable")
        Dim k As CLMKernel = NewKernel(True)
        Dim b As OBJjQIconButton = Add(k, "LMjQIconButton")
        b.m_iconType = OBJjQIconButton.IconType.IMAGE
        b.m_iconImgSrc = Path.Combine(m_dir, "icon.bmp")
        Using bmp As New Bitmap(4, 4)
            bmp.Save(b.m_iconImgSrc, Imaging.ImageFormat.Bmp)
        End Using
        k.SaveClick()
        StringAssert.Contains("src='./images/index_" & b.ObjectName & ".png'", WebText(".html"))
        Using png As Image = Image.FromFile(Path.Combine(m_dir, "images", "index_" & b.ObjectName & ".png"))
            Assert.AreEqual({4, 4}, {png.Width, png.Height})
        End Using
    End Sub

    ' CSS: the frame rule moves to the container without its size; a preset size gives the table
    ' height and the container the object's width; the pressed state takes the rollover colour as
    ' its own declaration; an automatic size gets inner padding and no table layout, full width the
    ' frame's width.
    <Test>
    Public Sub CssRulesOfSizeAndColours()
        Dim k As CLMKernel = NewKernel(True)
        Dim b As OBJjQIconButton = Add(k, "LMjQIconButton")
        Dim id As String = b.ObjectName
        Dim frame As String = "#" & id & "{position:relative;width:86px;height:86px;}"
        Dim css As String = Written("a.css", Sub(f) b.ExportCSSObject(f, frame, "", id, 1, True, 0, 0, 86, 86))
        StringAssert.StartsWith("#" & id & "_Container{position:relative;}", css)
        StringAssert.Contains("#" & id & "{width: 100% !important; height: 86px;}", css)
        StringAssert.Contains("#" & id & "_Container{table-layout: fixed; width:86px; }", css)
        Dim a, r, g, bl, l As Integer
        k.FindColorInPalette("GlobalRollover", a, r, g, bl, l, -1)
        StringAssert.Contains(".ui-btn-down-" & id & "{background-color: rgba(" & r & ", " & g & ", " & bl & ", ", css)
        Assert.That(css, Does.Match("\.ui-btn-down-" & id & "\{background-color: rgba\([^)]*\); background-image: -ms-linear-gradient"))

        b.setButtonSize(OBJjQIconButton.ButtonSize.AUTO)
        b.m_objectwrp.IsFullWidth = True
        css = Written("b.css", Sub(f) b.ExportCSSObject(f, "#" & id & "{position:relative;width:320px;}", "", id, 1, True, 0, 0, 320, 40))
        StringAssert.Contains("#" & id & " .ui-btn-inner{padding: 10px; }", css)
        StringAssert.Contains("#" & id & "_Container {width: 320px;}", css)
        Assert.That(css, Does.Not.Contain("table-layout"))
    End Sub

    ' The property grid (030 FormListElements: the element's property class, Init with the kernel
    ' and the grid): a preset size sets the object's size and the matching icon size in one undo
    ' step; setting a width (margins included) turns the size to custom, which alone can be resized
    ' by hand.
    <Test>
    Public Sub ButtonSizeFromThePropertyGrid()
        Dim k As CLMKernel = NewKernel(True)
        Dim b As OBJjQIconButton = Add(k, "LMjQIconButton")
        Dim grid As jQIconButtonPropertyClass = CType(b.GetPropertyClass(), jQIconButtonPropertyClass)
        grid.Init(k, New PropertyGrid())
        grid.ButtonSize = "Very small"
        Assert.AreEqual({44, 44, 1}, {b.m_objectwrp.w, b.m_objectwrp.h, b.m_iconSize})
        k.UndoClick()
        Dim again As OBJjQIconButton = Named(k, b.ObjectName)
        Assert.AreEqual({86, 3}, {again.m_objectwrp.w, again.m_iconSize})

        grid = CType(again.GetPropertyClass(), jQIconButtonPropertyClass)
        grid.Init(k, New PropertyGrid())
        grid.Width = "120"
        Assert.AreEqual({"Custom", "100"}, {grid.ButtonSize, CStr(again.m_objectwrp.w)})
        Dim move, prop, left, top, right, bottom As Boolean
        again.GetAnchorFlags(move, prop, left, top, right, bottom)
        Assert.IsTrue(right And bottom)
    End Sub

    ' Copy and paste twice; bold chosen in the font dialog of the second pasted button leaves the
    ' first one's font as it was.
    <Test>
    Public Sub FontChosenForAPastedButtonLeavesTheOtherCopy()
        Dim k As CLMKernel = NewKernel(True)
        Dim b As OBJjQIconButton = Add(k, "LMjQIconButton")
        Dim pasted() As OBJjQIconButton = PastedTwice(k, b.ObjectName)
        Dim first As OBJjQIconButton = pasted(0), second As OBJjQIconButton = pasted(1)
        Using mainWindow As New Form(), page As New TabPage()
            mainWindow.Show()
            second.ShowTabElement(page)
            WhenShown(Of RalreRel.FormChooseFont)(Sub(f)
                                                      Find(Of CheckBox)(f, "chkBold").Checked = True
                                                      f.DialogResult = DialogResult.OK
                                                  End Sub)
            Raise(Find(Of Button)(page, "ButPrjH1"), "OnClick", EventArgs.Empty)
        End Using
        Assert.AreEqual({700, 400}, {second.m_textFont.lfWeight, first.m_textFont.lfWeight})
    End Sub
End Class
