''' <summary>
''' The line (008, LMLINE): added as 030's MenuItemAddLine does, set in its tab, drawn, saved with
''' the page and loaded back, and written into the page as a div whose background is the line drawn
''' to a PNG; then the branches of its drawing and export.
''' </summary>
<TestFixture>
Public Class LineTests
    Inherits PageEditorTest(Of OBJLine)

    Public Sub New()
        MyBase.New("LMLineTests", "lmline", False)
    End Sub

    Private Overloads Function Pixel(ByVal l As OBJLine, ByVal w As Integer, ByVal h As Integer, ByVal x As Integer, ByVal y As Integer) As Color
        Using bmp As New Bitmap(w, h), g As Graphics = Graphics.FromImage(bmp)
            l.Draw(g, 0, 0, w, h)
            Return bmp.GetPixel(x, y)
        End Using
    End Function

    ' MenuItemAddLine: a 300 x 20 line drawn across the middle; the tab's dash style list and
    ' shadow box set it; the page saves it and loads it back; the export puts the drawn line, shadow
    ' included, as the div's background.
    <Test>
    Public Sub LineFromTheMenuIsSetInItsTabSavedReloadedAndPublished()
        Dim k As CLMKernel = NewKernel(False)
        Dim l As OBJLine = Add(k, "LMLINE")
        Dim id As String = l.ObjectName
        Assert.AreEqual({300, 20}, {l.m_objectwrp.w, l.m_objectwrp.h})
        Assert.AreEqual({255, 0}, {Pixel(l, 300, 20, 150, 10).A, Pixel(l, 300, 20, 150, 13).A})

        Using page As New TabPage()
            l.ShowTabElement(page)
            CType(page.Controls(0).Controls.Find("cbDashStyle", True)(0), ComboBox).SelectedIndex = 1
            CType(page.Controls(0).Controls.Find("CheckBoxEnableShadow", True)(0), CheckBox).Checked = True
        End Using
        Assert.AreEqual({1, 135, 4, 3}, {l.m_DashStyle, l.m_LightAngle, l.m_Elevation, l.m_ShadowBlur})
        l.m_GradientColor2 = "ARGB:FFFF0000"
        k.SaveClick()

        Dim k2 As CLMKernel = Reload(False)
        Dim again As OBJLine = Named(k2, id)
        Assert.AreEqual({"1", "135", "4", "3", "GlobalColor1", "ARGB:FFFF0000"},
                        {CStr(again.m_DashStyle), CStr(again.m_LightAngle), CStr(again.m_Elevation), CStr(again.m_ShadowBlur), again.m_GradientColor1, again.m_GradientColor2})
        Assert.That(Web(".html"), Has.Member("<div id='" & id & "'></div>"))
        Assert.That(Web(".css"), Has.Member("#" & id & "{position:absolute;left:" & l.m_objectwrp.x & "px;top:" & l.m_objectwrp.y & "px;width:300px;height:20px;z-index:1;" &
                                            "background:url('./images/index_" & id & ".png');background-repeat:no-repeat;}"))
        Assert.That(Web(".js"), Has.Member("LMObjects[objindex++] = LMDiv(document, '" & id & "', " & l.m_objectwrp.x & ", " & l.m_objectwrp.y & ", 300, 20, 1, 0, 'top', 0, null, null, null);"))
        Using png As New Bitmap(Path.Combine(m_dir, "images", "index_" & id & ".png"))
            ' Shadow 2 px below the line (at y 9), fading out under it.
            Assert.AreEqual({300, 20}, {png.Width, png.Height})
            Assert.That(png.GetPixel(150, 12).A, [Is].InRange(1, 127))
        End Using
    End Sub

    ' A box taller than wide holds a vertical line; an arrow end keeps clear of the edge by twice the
    ' thickness.
    <Test>
    Public Sub TallLineIsDrawnTopToBottomWithRoomForItsArrow()
        Dim k As CLMKernel = NewKernel(False)
        Dim l As OBJLine = Add(k, "LMLINE")
        l.m_Thickness = 4
        Assert.AreEqual({255, 0, 0}, {Pixel(l, 20, 300, 10, 150).A, Pixel(l, 20, 300, 2, 150).A, Pixel(l, 20, 300, 10, 1).A})
        l.m_EndCap = 8
        Assert.AreEqual({255, 0}, {Pixel(l, 20, 300, 10, 290).A, Pixel(l, 20, 300, 10, 299).A})
    End Sub

    ' jQuery Mobile: the tab keeps both colours equal, and the line has no script of its own. Two
    ' lines drawn alike share one image.
    <Test>
    Public Sub MobileLinesKeepOneColourAndShareTheirImage()
        Dim k As CLMKernel = NewKernel(True)
        Dim l As OBJLine = Add(k, "LMLINE")
        Dim l2 As OBJLine = Add(k, "LMLINE")
        Using page As New TabPage()
            l.ShowTabElement(page)
            Dim combo As RalreRel.UCLibColorCombo = CType(page.Controls(0).Controls.Find("UcLibGradientColor1", True)(0), RalreRel.UCLibColorCombo)
            combo.Couleur = "GlobalColor2"
            ' As a colour picked in the combo: its SettingChanged event is raised.
            CType(GetType(RalreRel.UCLibColorCombo).GetField("SettingChangedEvent", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(combo), [Delegate]).DynamicInvoke()
        End Using
        Assert.AreEqual({"GlobalColor2", "GlobalColor2"}, {l.m_GradientColor1, l.m_GradientColor2})
        l2.m_GradientColor1 = "GlobalColor2"
        l2.m_GradientColor2 = "GlobalColor2"
        k.SaveClick()
        Dim css() As String = Web(".css")
        Dim url As String = "background:url('./images/index_" & l.ObjectName & ".png')"
        Assert.IsTrue(css.Any(Function(c) c.StartsWith("#" & l.ObjectName & "{") AndAlso c.Contains(url)))
        Assert.IsTrue(css.Any(Function(c) c.StartsWith("#" & l2.ObjectName & "{") AndAlso c.Contains(url)))
        Assert.IsFalse(Web(".js").Any(Function(j) j.Contains("LMDiv")))
    End Sub
End Class
