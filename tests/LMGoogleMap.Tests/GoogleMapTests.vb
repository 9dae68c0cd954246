Imports System.Threading

''' <summary>
''' The map (015, LMGOOGLEMAP): added from the ribbon through the engine, filled by its tab, saved
''' with the page and loaded back, and written into the page's HTML and script; then the branches of
''' its export (one Maps script per page, framed map, mobile page with its directions link). The page
''' refers to the maps web service by URL only; no test calls it.
''' </summary>
<TestFixture>
Public Class GoogleMapTests
    Inherits PageEditorTest(Of OBJGoogleMap)

    Public Sub New()
        MyBase.New("LMGoogleMapTests", "lmgooglemap", True)
    End Sub

    ' The element panel (UCElement) showing the map's tab, in an English-speaking culture.
    Private Function ShowTab(ByVal map As OBJGoogleMap, ByVal page As TabPage) As Control
        Dim culture As Globalization.CultureInfo = Thread.CurrentThread.CurrentCulture
        Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
        Try
            map.ShowTabElement(page)
        Finally
            Thread.CurrentThread.CurrentCulture = culture
        End Try
        Return page.Controls(0)
    End Function

    ' Ribbon: a 486 x 396 map drawn as a grey placeholder; its tab puts the default place in it; the
    ' property grid shows its size but no link; the page saves it and loads it back; the export loads
    ' the Maps script, holds the map's div and starts the map on the marker with its zoom.
    <Test>
    Public Sub MapFromTheRibbonIsFilledByItsTabSavedReloadedAndPublished()
        Dim k As CLMKernel = Open()
        Dim map As OBJGoogleMap = Add(k, "LMGOOGLEMAP")
        Dim id As String = map.ObjectName
        Assert.AreEqual({486, 396}, {map.m_objectwrp.w, map.m_objectwrp.h})
        Using bmp As New Bitmap(100, 100), g As Graphics = Graphics.FromImage(bmp)
            map.Draw(g, 0, 0, 100, 100)
            Assert.AreEqual({Color.Black.ToArgb(), 70}, {bmp.GetPixel(0, 0).ToArgb(), CInt(bmp.GetPixel(50, 50).A)})
        End Using

        Using page As New TabPage()
            Assert.AreEqual("Washington", ShowTab(map, page).Controls.Find("TextBoxAddress", True)(0).Text)
        End Using
        Dim grid As RalreRel.ClassBasePropertiesObject = CType(map.GetPropertyClass(), GoogleMapPropertyClass)
        grid.Init(k, New PropertyGrid())
        Dim shown As ComponentModel.PropertyDescriptorCollection = ComponentModel.TypeDescriptor.GetProperties(grid, {ComponentModel.BrowsableAttribute.Yes})
        Assert.AreEqual({True, False}, {shown.Find("Width", False) IsNot Nothing, shown.Find("Link", False) IsNot Nothing})
        k.SaveClick()

        Dim again As OBJGoogleMap = Named(Open(), id)
        Assert.AreEqual({"Washington", "38.8903694152832,-77.0319595336914", "38.8903694152832,-77.0319595336914", "9", "False"},
                        {again.m_strAddress, again.m_strMarkerLatLng, again.m_strCenterLatLng, again.m_strZoom, CStr(again.m_directions)})
        Dim html() As String = File.ReadAllLines(m_dir & "Web/index.html")
        Assert.That(html, Has.Member("<script type='text/javascript' src='http://maps.google.com/maps/api/js?sensor=false'></script>"))
        Assert.AreEqual("</div>", html(Array.IndexOf(html, "<div id='" & id & "'>") + 1))
        Dim js As String = File.ReadAllText(m_dir & "Web/index.js")
        StringAssert.Contains("LMObjects[objindex++] = LMGoogleMap(document, '" & id & "', ", js)
        StringAssert.Contains("InitGoogleMap('" & id & "',38.8903694152832,-77.0319595336914,38.8903694152832,-77.0319595336914,9,'Washington');", js)
        StringAssert.DoesNotContain("daddr", js)
    End Sub

    ' A map whose address was never looked up (no tab shown, nothing stored) is published with an
    ' InitGoogleMap call that stays valid script: null for its positions and zoom.
    <Test>
    Public Sub MapNeverLookedUpIsPublishedWithAValidCall()
        Dim k As CLMKernel = Open()
        Dim id As String = Add(k, "LMGOOGLEMAP").ObjectName
        k.SaveClick()
        StringAssert.Contains("InitGoogleMap('" & id & "',null,null,null,null,null,'');", File.ReadAllText(m_dir & "Web/index.js"))
    End Sub

    ' jQuery Mobile: the map spans the page and shows the directions link, whose label follows the
    ' page's language; the address is escaped for the link (%27) and for the script (\'); the
    ' setting is saved and loaded back, and the tab's box turns the link off.
    <Test>
    Public Sub MobileMapWritesItsDirectionsLinkInThePageLanguage()
        Dim k As CLMKernel = NewKernel(True)
        k.SetCurrentPageFilename(m_dir & "index.pag")
        Dim map As OBJGoogleMap = Add(k, "LMGOOGLEMAP")
        Dim id As String = map.ObjectName
        Assert.AreEqual({True, True}, {map.m_directions, map.m_objectwrp.IsFullWidth <> 0})
        map.m_strAddress = "Rue de l'Eglise 5"
        map.m_strMarkerLatLng = "48.85,2.35"
        map.m_strCenterLatLng = "48.8,2.3"
        map.m_strZoom = "15"
        Dim pg As CLMObject = Nothing
        k.GetObjectFromName(k.GetPageObjectName(), pg)
        CType(pg, CLMPage).WebResLang = "fr"
        Assert.AreEqual({"", "InitGoogleMap('" & id & "',48.8,2.3,48.85,2.35,15,'Rue de l\'Eglise 5');",
                         "setTimeout(function(){$(""#" & id & """).append('<a href=\'http://maps.google.com/?hl=en&daddr=Rue+de+l%27Eglise+5\' target=\'_blank\' style=\'position: absolute; top: 6px; left: 40px; font-size: 10px; text-decoration: none; color: #3a84df\'><img src=\'./jqueryMobile/images/gmap_directions_icon.png\'><br/>Itinéraire</a>');}, 1000);"},
                        Written("map.js", Sub(f) map.ExportToDHTML(f, id, "")).Take(3).ToArray())

        k.SaveClick()
        Dim k2 As CLMKernel = Reload(True)
        Dim again As OBJGoogleMap = Named(k2, id)
        Assert.AreEqual({"Rue de l'Eglise 5", "True"}, {again.m_strAddress, CStr(again.m_directions)})
        Using page As New TabPage()
            Dim box As CheckBox = CType(ShowTab(again, page).Controls.Find("directionsCheckbox", True)(0), CheckBox)
            Assert.IsTrue(box.Checked)
            box.Checked = False
        End Using
        Assert.IsFalse(again.m_directions)
        StringAssert.DoesNotContain("setTimeout", String.Join("", Written("map2.js", Sub(f) again.ExportToDHTML(f, id, ""))))
    End Sub

    ' Two maps on a page: the Maps script is written once in each export; a map with nothing set is
    ' saved as NULL values and loads back empty; in a frame the map goes into an inner div of the
    ' map's own size.
    <Test>
    Public Sub MapsScriptOncePerExportEmptyValuesAndFrame()
        Dim k As CLMKernel = Open()
        Dim map As OBJGoogleMap = Add(k, "LMGOOGLEMAP")
        Dim id2 As String = Add(k, "LMGOOGLEMAP").ObjectName
        Dim script As String = "<script type='text/javascript' src='http://maps.google.com/maps/api/js?sensor=false'></script>"
        For i As Integer = 1 To 2
            k.SaveClick()
            Assert.AreEqual(1, File.ReadAllLines(m_dir & "Web/index.html").Count(Function(l) l = script))
        Next
        Dim again As OBJGoogleMap = Named(Open(), id2)
        Assert.AreEqual({"", "", "", ""}, {again.m_strAddress, again.m_strMarkerLatLng, again.m_strCenterLatLng, again.m_strZoom})

        Dim id As String = map.ObjectName
        Dim tabs As Integer
        Assert.AreEqual({"<div id='" & id & "'>", "    <div class='frame'>", "    <div id='" & id & "Inner'></div>", "  </div>", "</div>"},
                        Written("frame.html", Sub(f) map.ExportHTMLLayoutObjectPre(f, "<div class='frame'>", "</div>", "", id, tabs)))
        Assert.AreEqual({"#" & id & "{width:506px;}", "border:10px;", "#" & id & "Inner {width:486px;height:396px;}"},
                        Written("frame.css", Sub(f) map.ExportCSSObject(f, "#" & id & "{width:506px;}", "border:10px;", id, 1, True, 0, 0, 486, 396)))
    End Sub
End Class
