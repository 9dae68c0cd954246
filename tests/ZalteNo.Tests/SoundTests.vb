''' <summary>The sound object (ZALTENO): added by the engine, set in its tab, saved, drawn and exported.</summary>
<TestFixture>
Public Class SoundTests
    Inherits PageEditorTest(Of OBJSnd)

    Public Sub New()
        MyBase.New("ZalteNoTests", "zalteno", False)
    End Sub

    ' A sound added to the page as the ribbon's Sound button and 030's file drop do.
    Private Function AddSound(ByRef k As CLMKernel, Optional ByVal mobile As Boolean = False) As OBJSnd
        If k Is Nothing Then k = NewKernel(mobile)
        Return Add(k, "ZALTENO")
    End Function

    ' A clip set to HTML5 audio, loop on, no autostart in its tab: drawn, the page saved and loaded
    ' back into a new kernel, and the page's HTML and script hold the audio player with those settings.
    <Test>
    Public Sub SoundSetInItsTabIsSavedReloadedDrawnAndExported()
        Dim k As CLMKernel = Nothing
        Dim snd As OBJSnd = AddSound(k)
        Dim id As String = snd.ObjectName
        Dim clip As String = Path.Combine(m_dir, "clip.mp3")
        IO.File.WriteAllText(clip, "x")
        snd.m_filename = clip
        Using page As New TabPage()
            snd.ShowTabElement(page)
            Dim tab As Control = page.Controls(0)
            Check(tab, "RadioHTML5Video", True)
            Check(tab, "chkLoop", True)
            Check(tab, "chkAutoStart", False)
        End Using
        Assert.AreEqual(OBJSnd.TechoHTML5Audio, snd.m_technologieflag)
        Using bmp As New Bitmap(300, 32), g As Graphics = Graphics.FromImage(bmp)
            snd.Draw(g, 0, 0, 300, 32)
            Assert.AreEqual(255, bmp.GetPixel(150, 16).A)
        End Using
        k.SaveClick()

        Dim k2 As CLMKernel = Reload(False)
        Dim again As OBJSnd = Named(k2, id)
        Assert.AreEqual(clip, again.m_filename)
        Assert.AreEqual({True, False, True, True}, {again.m_loop, again.m_autostart, again.m_controlbar, again.m_contextmenu})
        Assert.AreEqual(OBJSnd.TechoHTML5Audio, again.m_technologieflag)

        Dim html As String() = IO.File.ReadAllLines(Path.Combine(m_dir, "index.html"))
        Dim i As Integer = Array.IndexOf(html, "<div id='" & id & "'>")
        Assert.AreEqual({"  <audio ID='" & id & "Inner' width='300' height='32' loop='true' controls='true' >",
                         "    <source src='./clip.mp3' type='audio/mpeg' />", "  </audio>", "</div>"}, html.Skip(i + 1).Take(4).ToArray())
        Dim js As String() = IO.File.ReadAllLines(Path.Combine(m_dir, "index.js"))
        Assert.That(js, Has.Some.Match("^LMObjects\[objindex\+\+\] = LMVideoSound\(document, '" & id & "', .*,false,'HTML5Video'\);$"))
        Assert.That(js, Has.Member("$(""#" & id & "Inner"").bind('ended', function(){this.play();});"))
    End Sub

    ' Flash player (the default): without a control bar it is written 0 x 0, its options ride in
    ' the player's address; an address as clip is written as it is.
    <Test>
    Public Sub FlashPlayerWithoutBarTakesItsOptionsInTheAddress()
        Dim k As CLMKernel = Nothing
        Dim snd As OBJSnd = AddSound(k)
        snd.m_filename = "http://example.org/a.mp3"
        snd.m_controlbar = False
        snd.m_loop = True
        Dim tabi As Integer
        Dim html As String() = OnFile("page.html", True, Sub(f) snd.ExportHTMLLayoutObjectPre(f, "", "", "", "s", tabi))
        Assert.That(html, Has.Member("   <object ID='sInner' type='application/x-shockwave-flash' data='./lmplayer.swf?file=http://example.org/a.mp3&autostart=true&controlbar=false&repeat=always'"))
        Assert.That(html, Has.Member("   width='0'"))
        Assert.That(html, Has.Some.StartsWith("   <embed name='sInner' src='http://example.org/a.mp3' scale='tofit' loop='true' autoplay='true' controller='false' EnableContextMenu='true' width='300' height='32'>"))
        Dim js As String() = OnFile("page.js", True, Sub(f) snd.ExportToDHTML(f, "s", "p"))
        Assert.AreEqual({"LMObjects[objindex++] = LMVideoSound(p,true,'VideoFlash');"}, js)
    End Sub

    ' QuickTime player: its embed tags are closed by </embed>.
    <Test>
    Public Sub QuickTimePlayerClosesItsEmbedTags()
        Dim k As CLMKernel = Nothing
        Dim snd As OBJSnd = AddSound(k)
        snd.m_filename = "http://example.org/a.mp3"
        snd.CreateTechnologieObject(OBJSnd.TechoQuicktime)
        Dim tabi As Integer
        Dim html As String() = OnFile("page.html", True, Sub(f) snd.ExportHTMLLayoutObjectPre(f, "", "", "", "s", tabi))
        Assert.That(html, Has.Member("   <embed name='sInner' src='http://example.org/a.mp3' scale='tofit' autoplay='true' controller='true' EnableContextMenu='true' width='300' height='32'></embed>"))
    End Sub

    ' Flash preview of a clip whose folder holds a lmplayer.swf of its own (an exported site's): the
    ' copy beside the clip fails, and closing the preview leaves that file.
    <Test>
    Public Sub FlashPreviewLeavesTheClipFoldersOwnPlayer()
        Dim k As CLMKernel = Nothing
        Dim snd As OBJSnd = AddSound(k)
        Dim clip As String = Path.Combine(m_dir, "a.mp3")
        Dim own As String = Path.Combine(m_dir, "lmplayer.swf")
        IO.File.WriteAllText(clip, "x")
        IO.File.WriteAllText(own, "site's")
        snd.CreateTechnologieObject(OBJSnd.TechnoFlashVideo)
        Using p As New Panel()
            snd.m_technologieObject.PlayerCreate(p)
            snd.m_technologieObject.PlayerLoadFile(clip)
            snd.m_technologieObject.PlayerDestroy()
        End Using
        Assert.AreEqual("site's", IO.File.ReadAllText(own))
    End Sub

    ' Mobile pages: HTML5 audio only, not started by itself, and the page's script drives it.
    <Test>
    Public Sub MobileSoundIsHtml5AudioDrivenByThePage()
        Dim k As CLMKernel = Nothing
        Dim snd As OBJSnd = AddSound(k, True)
        Assert.AreEqual(OBJSnd.TechoHTML5Audio, snd.m_technologieflag)
        Assert.IsFalse(snd.m_autostart)
        snd.m_filename = "http://example.org/a.mp3"
        Dim js As String() = OnFile("page.js", True, Sub(f) snd.ExportToDHTML(f, "s", "base"))
        Assert.AreEqual("base", js(0))
        Assert.AreEqual("document.getElementById('s').TogglePlayState = function(){(this.children.item().paused)?this.Play():this.Stop();};", js(4))
    End Sub

    ' No clip: nothing on the page; a cut block does not load.
    <Test>
    Public Sub NoClipWritesNothingAndACutBlockDoesNotLoad()
        Dim k As CLMKernel = Nothing
        Dim snd As OBJSnd = AddSound(k)
        Dim tabi As Integer
        Assert.IsEmpty(OnFile("page.html", True, Sub(f) snd.ExportHTMLLayoutObjectPre(f, "", "", "", "s", tabi)))
        Assert.IsEmpty(OnFile("page.js", True, Sub(f) snd.ExportToDHTML(f, "s", "p")))
        IO.File.WriteAllLines(Path.Combine(m_dir, "cut.txt"), {"NULL", "1 1"})
        OnFile("cut.txt", False, Sub(f) Assert.IsFalse(snd.Load(f)))
    End Sub

    ' 030's file drop asks a new, not initialised sound which files it takes; .ogg goes to the video.
    <Test>
    Public Sub FileDropTakesSoundFilesOnly()
        Dim snd As New OBJSnd()
        Assert.IsTrue(snd.SupportFileDropped("C:\music\a.MP3"))
        Assert.IsTrue(snd.SupportFileDropped("b.wav"))
        Assert.IsFalse(snd.SupportFileDropped("c.ogg"))
        Assert.IsFalse(snd.SupportFileDropped("d.txt"))
    End Sub
End Class
