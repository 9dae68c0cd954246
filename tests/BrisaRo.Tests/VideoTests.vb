''' <summary>
''' The video (013, BrisaRo): dropped on the page as 030's FormDocument does (type "BRISARO", then its
''' file), set in its tab, drawn, saved with the page and loaded back, and written into the page's
''' HTML and script; then the branches of its export: the Flash and Windows Media Player markup of the
''' sound object's players (002) with the video's box and settings, mobile HTML5, no file.
''' </summary>
<TestFixture>
Public Class VideoTests
    Inherits PageEditorTest(Of OBJFlv)

    Public Sub New()
        MyBase.New("BrisaRoTests", "brisaro", True)
    End Sub

    ' As the file drop: the video added by type name, then given the file.
    Private Function AddVideo(ByVal k As CLMKernel, ByVal file As String) As OBJFlv
        Dim video As OBJFlv = Add(k, "BRISARO")
        video.m_filename = file
        Return video
    End Function

    ' Dropped clip: its tab picks Windows Media Player (the preview then holds that player alone, in
    ' the preview's box), loop on, no autostart; the page draws it, saves it, loads it back and
    ' publishes it with the player's markup and script.
    <Test>
    Public Sub DroppedVideoIsSetInItsTabSavedReloadedAndPublished()
        Dim k As CLMKernel = Open()
        Dim clip As String = m_dir & "clip.avi"
        File.WriteAllText(clip, "x")
        Dim video As OBJFlv = AddVideo(k, clip)
        Dim id As String = video.ObjectName
        Using page As New TabPage()
            video.ShowTabElement(page)
            Dim tab As TabVideo = CType(page.Controls(0), TabVideo)
            Dim preview As Control = tab.Controls.Find("panPreview", True)(0)
            Dim h As Integer = preview.Height
            Check(tab, "RadioWMP", True)
            Check(tab, "chkLoop", True)
            Check(tab, "chkAutoStart", False)
            Assert.AreEqual({"AxWindowsMediaPlayer", h}, {preview.Controls.Cast(Of Control).Single().GetType().Name, preview.Height})
            tab.Finish()
        End Using
        Assert.AreEqual({OBJFlv.TechoWindowsMediaPlayer, 1, 0}, {video.m_technologieflag, -CInt(video.m_loop), -CInt(video.m_autostart)})
        Using bmp As New Bitmap(300, 250), g As Graphics = Graphics.FromImage(bmp)
            video.Draw(g, 0, 0, 300, 250)
            Assert.AreEqual(Color.Black.ToArgb(), bmp.GetPixel(150, 100).ToArgb())
        End Using
        k.SaveClick()

        Dim again As OBJFlv = Named(Open(), id)
        Assert.AreEqual({clip, "1", "True", "False", "True"}, {again.m_filename, CStr(again.m_technologieflag), CStr(again.m_loop), CStr(again.m_autostart), CStr(again.m_controlbar)})
        Dim html As String() = File.ReadAllLines(m_dir & "Web/index.html")
        Assert.That(html, Has.Member("   <object ID='" & id & "Inner' type='application/x-ms-wmp'"))
        Assert.That(html, Has.Some.Match("^   <param name='src' value='[^']*clip.avi'>$"))
        Assert.That(html, Has.Member("   <param name='PlayCount' value='9999'>"))
        Assert.That(html, Has.Member("   <param name='AutoStart' value='false'>"))
        Assert.That(html, Has.Member("   width='300'"))
        Assert.That(File.ReadAllLines(m_dir & "Web/index.js"), Has.Some.Match("^LMObjects\[objindex\+\+\] = LMVideoSound\(document, '" & id & "', .*,false,'WMP'\);$"))
    End Sub

    ' Flash (the default) is the sound object's player: the video's own box and settings reach its
    ' markup, the options riding in the player's address.
    <Test>
    Public Sub FlashVideoIsWrittenWithTheVideosBoxAndSettings()
        Dim video As OBJFlv = AddVideo(NewKernel(False), "http://example.org/v.flv")
        video.m_loop = True
        video.m_contextmenu = False
        Dim tabs As Integer
        Dim html As String() = Written("page.html", Sub(f) video.ExportHTMLLayoutObjectPre(f, "", "", "", "v", tabs))
        Assert.That(html, Has.Member("   <object ID='vInner' type='application/x-shockwave-flash' data='./lmplayer.swf?file=http://example.org/v.flv&autostart=true&repeat=always'"))
        Assert.That(html, Has.Member("   <param name=""menu"" value=""false"">"))
        Assert.That(html, Has.Some.StartsWith("   <embed name='vInner' src='http://example.org/v.flv' scale='tofit' loop='true' autoplay='true' controller='true' EnableContextMenu='false' width='300' height='250'>"))
        Assert.AreEqual({"LMObjects[objindex++] = LMVideoSound(p,true,'VideoFlash');"}, Written("page.js", Sub(f) video.ExportToDHTML(f, "v", "p")))
    End Sub

    ' QuickTime: its embed tags are closed by </embed>.
    <Test>
    Public Sub QuickTimeVideoClosesItsEmbedTags()
        Dim video As OBJFlv = AddVideo(NewKernel(False), "http://example.org/v.mov")
        video.CreateTechnologieObject(OBJFlv.TechoQuicktime)
        Dim tabs As Integer
        Dim html As String() = Written("page.html", Sub(f) video.ExportHTMLLayoutObjectPre(f, "", "", "", "v", tabs))
        Assert.That(html, Has.Member("   <embed name='vInner' src='http://example.org/v.mov' scale='tofit' autoplay='true' controller='true' EnableContextMenu='true' width='300' height='250'></embed>"))
    End Sub

    ' Mobile pages: HTML5 video only, not started by itself, mp4 source alone, inner margins zeroed,
    ' and the page's script drives it.
    <Test>
    Public Sub MobileVideoIsHtml5WithItsMp4Only()
        Dim video As OBJFlv = AddVideo(NewKernel(True), "http://example.org/v.mp4")
        Assert.AreEqual({OBJFlv.TechoHTML5Video, 0}, {video.m_technologieflag, -CInt(video.m_autostart)})
        Dim tabs As Integer
        Assert.AreEqual({"<div id='v'>", "  <video ID='vInner' width='" & video.m_objectwrp.w & "' height='" & video.m_objectwrp.h & "' controls='true' >",
                         "    <source src='http://example.org/v.mp4' type='video/mp4' />", "  </video>", "</div>"},
                        Written("page.html", Sub(f) video.ExportHTMLLayoutObjectPre(f, "", "", "", "v", tabs)))
        Assert.AreEqual({"#vInner,#v{width:100%;}#vInner{margin: 0px 0px !important;}"},
                        Written("page.css", Sub(f) video.ExportCSSObject(f, "#v{width:100%;}", "", "v", 1, True, 0, 0, 320, 250)))
        Dim js As String() = Written("page.js", Sub(f) video.ExportToDHTML(f, "v", "base"))
        Assert.AreEqual({"base", "document.getElementById('v').Play = function(){this.children.item().play();};"}, js.Take(2).ToArray())
    End Sub

    ' Mobile video at an address without an extension: the address is the base of its source.
    <Test>
    Public Sub MobileVideoAddressWithoutExtensionIsWritten()
        Dim video As OBJFlv = AddVideo(NewKernel(True), "http://localhost/clip")
        Dim tabs As Integer
        Assert.AreEqual({"<div id='v'>", "  <video ID='vInner' width='" & video.m_objectwrp.w & "' height='" & video.m_objectwrp.h & "' controls='true' >",
                         "    <source src='http://localhost/clip.mp4' type='video/mp4' />", "  </video>", "</div>"},
                        Written("page.html", Sub(f) video.ExportHTMLLayoutObjectPre(f, "", "", "", "v", tabs)))
    End Sub

    ' No file: nothing on the page. The file drop asks a new, not initialised video which files it takes.
    <Test>
    Public Sub NoFileWritesNothingAndTheDropTakesVideoFilesOnly()
        Dim video As OBJFlv = AddVideo(NewKernel(False), "")
        Dim tabs As Integer
        Assert.IsEmpty(Written("page.html", Sub(f) video.ExportHTMLLayoutObjectPre(f, "", "", "", "v", tabs)))
        Assert.IsEmpty(Written("page.js", Sub(f) video.ExportToDHTML(f, "v", "p")))
        Assert.AreEqual({True, True, False, False}, {New OBJFlv().SupportFileDropped("C:\v\a.FLV"), New OBJFlv().SupportFileDropped("b.webm"),
                                                     New OBJFlv().SupportFileDropped("c.mp3"), New OBJFlv().SupportFileDropped("README")})
    End Sub
End Class
