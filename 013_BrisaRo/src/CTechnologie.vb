''' <summary>
''' Provides the video-object technologies: a base class that paints an editor preview and writes
''' generic embed markup, and HTML5 and QuickTime subclasses that load their own control-bar bitmaps
''' and override the preview and export steps. Every instance shares its owning OBJFlv, whose
''' m_lasttechnologieObject slot holds the technology currently attached to a preview panel.
''' PlayerCreate destroys whatever sits in that slot before claiming the panel, and PlayerDestroy
''' clears it. Export runs in two calls: ExportHTMLLayoutObjectPre writes markup whose inner element
''' id is userid plus "Inner", and ExportToDHTML writes script that refers to those ids. Local
''' source files outside the web folder are copied into it and rewritten as relative web paths
''' before they are written.
''' </summary>
Public Class CTechnologie
    ''' <summary>
    ''' Owning video object; it supplies the playback flags, file name, size and resource strings
    ''' read throughout, and hosts the shared technology slot.
    ''' </summary>
    Public m_video As OBJFlv
    Public m_kernel As LMHypKernelWrp9.CLMKernel
    ''' <summary>
    ''' Panel currently showing the preview; PlayerCreate sets it and PlayerDestroy sets it to
    ''' Nothing, so it is Nothing while no player is attached.
    ''' </summary>
    Public WithEvents m_panPreview As Panel
    Public m_bmpCB1 As Bitmap ' Ctrl bar left margin
    Public m_bmpCB2 As Bitmap ' Ctrl bar fill
    Public m_bmpCB3 As Bitmap ' Ctrl bar right margin
    '-------------------------------------------------------------------------------
    '-------------------------------------------------------------------------------
    Sub New(ByVal k As LMHypKernelWrp9.CLMKernel, ByVal v As OBJFlv)
        m_kernel = k
        m_video = v
    End Sub
    '-------------------------------------------------------------------------------
    '-------------------------------------------------------------------------------
    'Player Create
    Public Overridable Sub PlayerCreate(ByVal p As Panel)
        ' Only one technology may own a preview at a time, so the previous one is torn down before
        ' this one hooks its paint handler and takes the shared slot.
        If Not (m_video.m_lasttechnologieObject Is Nothing) Then m_video.m_lasttechnologieObject.PlayerDestroy()
        m_video.m_lasttechnologieObject = Nothing
        'Create media
        m_panPreview = p
        Try : AddHandler m_panPreview.Paint, AddressOf DrawPreview : Catch ex As Exception : End Try
        ' Forces a repaint so DrawPreview runs right away through the newly added handler.
        m_panPreview.Invalidate()
        m_video.m_lasttechnologieObject = Me
    End Sub
    Public Overridable Sub PlayerDestroy()
        ' Unhooks the handler PlayerCreate added; without this the panel would keep calling
        ' DrawPreview on this object after release.
        Try : RemoveHandler m_panPreview.Paint, AddressOf DrawPreview : Catch ex As Exception : End Try
        m_panPreview = Nothing
        m_video.m_lasttechnologieObject = Nothing
    End Sub
    Public Overridable Sub PlayerLoadFile(ByVal filename As String)
    End Sub
    ''' <summary>
    ''' Paint handler: draws the black area and control bar, then centres the localised text over
    ''' the part above the bar. Example: a 320x240 panel with a 20-pixel bar gives h=220, and text
    ''' measuring 150x14 lands at (85, 103), because Int floors each half-difference.
    ''' </summary>
    Sub DrawPreview(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        Draw(e.Graphics, 0, 0, m_panPreview.Width - 4, m_panPreview.Height - 5)
        Dim strNoPrev As String
        Dim myFont As Font
        Dim h, hr, w, wr As Integer
        Dim sh, sw As Integer
        strNoPrev = m_video.m_ResMan.GetString("RES_PREVIEWUNAVAILABLE")
        myFont = New Font("Arial", 12, FontStyle.Regular, GraphicsUnit.Pixel)
        w = m_panPreview.Width
        h = m_panPreview.Height - m_bmpCB1.Height
        Dim siz As SizeF = e.Graphics.MeasureString(strNoPrev, myFont)
        sw = CInt(siz.Width)
        sh = CInt(siz.Height)
        wr = CInt(Int((w - sw) / 2))
        hr = CInt(Int((h - sh) / 2))
        TextRenderer.DrawText(e.Graphics, strNoPrev, myFont, New Point(wr, hr), Color.Silver)
        ' A new font is built on every paint, so it is released here each time to avoid piling up
        ' GDI handles.
        myFont.Dispose()
    End Sub
    ''' <summary>
    ''' Fills the given rectangle black and, when the control bar is on, draws it along the bottom
    ''' edge as a left cap, repeated fill tiles and a right cap.
    ''' </summary>
    Public Overridable Sub Draw(ByVal graf As Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer)
        graf.FillRectangle(Brushes.Black, xi, yi, wi, hi)
        If Not m_video.m_controlbar Then Exit Sub
        Dim h As Integer = m_bmpCB1.Height
        graf.DrawImage(m_bmpCB1, xi, yi + hi - h)
        Dim c As Integer
        Dim rightMargin As Integer = xi + m_bmpCB1.Width
        Dim rightBorder As Integer = xi + wi
        Dim e As Integer = m_bmpCB2.Width
        ' Tiles start right after the left cap and step by the fill width. Example: xi=0, wi=100,
        ' cap 10, fill 20 places tiles at 10, 30, 50, 70 and 90; the last one runs past the right
        ' edge.
        For c = rightMargin To rightBorder Step e
            graf.DrawImage(m_bmpCB2, c, yi + hi - h)
        Next
        ' The right cap is aligned to the right edge and drawn last, so it covers whatever part of
        ' the final tile overlaps it.
        graf.DrawImage(m_bmpCB3, xi + wi - m_bmpCB3.Width, yi + hi - h)
    End Sub
    '-------------------------------------------------------------------------------
    '-------------------------------------------------------------------------------
    ' HTML5 classique
    Public Overridable Function ExportHTMLLayoutObjectPre(ByVal fio As KernFileIO.KernFileIO, ByVal strFrameStart As String, ByVal strFrameEnd As String, ByVal alt As String, ByVal userid As String) As Boolean
        ' The base export writes nothing and reports success; subclasses replace it with their own
        ' markup.
        Return True
    End Function
    '-------------------------------------------------------------------------------
    ' DHTML
    Public Overridable Function ExportToDHTML(ByVal fio As KernFileIO.KernFileIO, ByVal userid As String, ByVal strBaseParam As String) As Boolean
        Return True
    End Function
    '-------------------------------------------------------------------------------
    '-------------------------------------------------------------------------------
    Public Overridable Sub WriteEmbed(ByVal fio As KernFileIO.KernFileIO, ByVal userid As String, ByVal src As String)
        Dim tagattributes As String = ""
        Dim w, h As Integer
        fio.WriteString("   <param name='scale' value='tofit'>")
        tagattributes = tagattributes + " scale='tofit'"
        If m_video.m_loop Then
            tagattributes = tagattributes + " loop='true'"
        End If
        If m_video.m_autostart Then
            tagattributes = tagattributes + " autoplay='true'"
        Else
            tagattributes = tagattributes + " autoplay='false'"
        End If
        If m_video.m_controlbar = True Then
            tagattributes = tagattributes + " controller='true'"
        Else
            tagattributes = tagattributes + " controller='false'"
        End If
        If m_video.m_contextmenu = True Then
            tagattributes = tagattributes + " EnableContextMenu='true'"
        Else
            tagattributes = tagattributes + " EnableContextMenu='false'"
        End If
        ' Export size comes from the object wrapper, not from the preview panel.
        With m_video.m_objectwrp
            w = .w : h = .h
        End With
        tagattributes = tagattributes + " width='" & w & "'"
        tagattributes = tagattributes + " height='" & h & "'"
        fio.WriteString("   <embed name='" + userid + "Inner' src='" + src + "'" + tagattributes + "></embed>")
    End Sub
    '-------------------------------------------------------------------------------
    '-------------------------------------------------------------------------------
End Class

'//////////////////////////////////////////////////////
'//////////////////////////////////////////////////////
Public Class CTechnologieHTML5Video
    Inherits CTechnologie
    ''' <summary>
    ''' Each subclass differs only in the resource keys of its three control-bar bitmaps, which Draw
    ''' and DrawPreview then use.
    ''' </summary>
    Public Sub New(ByVal k As LMHypKernelWrp9.CLMKernel, ByVal v As OBJFlv, ByVal resman As Resources.ResourceManager)
        MyBase.New(k, v)
        m_bmpCB1 = CType(resman.GetObject("HTML5VCB1"), Bitmap)
        m_bmpCB2 = CType(resman.GetObject("HTML5VCB2"), Bitmap)
        m_bmpCB3 = CType(resman.GetObject("HTML5VCB3"), Bitmap)
    End Sub
    Public Overrides Sub PlayerCreate(ByVal p As System.Windows.Forms.Panel)
        MyBase.PlayerCreate(p)
        ' HTML5 hosts no live control, so the shown panel displays only the painted preview.
        m_panPreview.Show()
    End Sub
    Public Overrides Sub PlayerDestroy()
        MyBase.PlayerDestroy()
    End Sub
    Public Overrides Sub PlayerLoadFile(ByVal filename As String)
    End Sub
    ''' <summary>
    ''' Returns the path a source file should have in exported HTML, copying local files into the
    ''' web folder first; an empty name gives an empty result.
    ''' </summary>
    Public Function ExportFilename(ByVal filename As String) As String
        ExportFilename = ""
        Dim exportName As String = ""
        If filename <> "" Then
            ' A slash after the first character marks a URL, which is kept as is, as is a path
            ' that already contains the web path.
            If filename.IndexOf("/") > 0 Then
                exportName = filename
            ElseIf filename.IndexOf(m_kernel.WebPath) >= 0 Then
                exportName = filename
            Else
                Dim tmprep As Integer = m_kernel.GetExportName(filename, exportName)
                ' Only codes other than 0 and 1 create the target directory and copy the file,
                ' with FCopyCheckDate comparing dates.
                If Not (tmprep = 0) And Not (tmprep = 1) Then
                    Dim fich As New IO.FileInfo(exportName)
                    IO.Directory.CreateDirectory(fich.DirectoryName)
                    m_kernel.FCopyCheckDate(filename, exportName)
                End If
            End If
            ' Every non-empty result, URL or local, is passed through the kernel's conversion to a
            ' web-relative path.
            exportName = m_kernel.FileToRelatifPathWeb(exportName)
        End If
        ExportFilename = exportName
    End Function
    ''' <summary>
    ''' Writes a div holding an HTML5 video element with three sources derived from the video file
    ''' name, wrapped in the optional frame strings.
    ''' </summary>
    Public Overrides Function ExportHTMLLayoutObjectPre(ByVal fio As KernFileIO.KernFileIO, ByVal strFrameStart As String, ByVal strFrameEnd As String, ByVal alt As String, ByVal userid As String) As Boolean
        fio.WriteString("<div id='" + userid + "'>")
        If strFrameStart.Count > 0 Then fio.WriteString(strFrameStart)
        Dim extraparam As String
        Dim w, h As Integer
        With m_video.m_objectwrp
            w = .w : h = .h
        End With
        Dim fileBase, fileogv, filemp4, filewebm As String
        fileBase = "" : fileogv = "" : filemp4 = "" : filewebm = ""
        ' An empty name leaves all sources empty, and a name without a dot is used whole. For example,
        ' "C:\v\clip.flv" gives "C:\v\clip", which is then paired with .ogg, .mp4 and .webm.
        If m_video.m_filename <> "" Then
            fileBase = m_video.m_filename
            If fileBase.LastIndexOf(".") >= 0 Then fileBase = fileBase.Substring(0, fileBase.LastIndexOf("."))
            fileogv = fileBase & ".ogg"
            filemp4 = fileBase & ".mp4"
            filewebm = fileBase & ".webm"
        End If
        ' For an online file the derived .ogg, .mp4 and .webm names are written as built, with no
        ' export copy.
        If m_video.m_filename.IndexOf("/") > 0 Then ' online
            ' fileogv et filemp4 ne sont pas en ligne
        Else
            fileogv = ExportFilename(fileogv)
            filemp4 = ExportFilename(filemp4)
            filewebm = ExportFilename(filewebm)
        End If
        ' Create movie
        extraparam = "  <video ID='" & userid & "Inner" & "' width='" & w & "' height='" & h & "' "
        If m_video.m_loop Then extraparam = extraparam + "loop='true' "
        If m_video.m_controlbar Then extraparam = extraparam + "controls='true' "
        If m_video.m_autostart Then extraparam = extraparam + "autoplay='true' "
        extraparam = extraparam + ">"
        fio.WriteString(extraparam)
        ' The mobile build writes only the mp4 source; other builds list ogg, mp4 and webm in that
        ' order, which is the order browsers try them.
        If m_kernel.isjQueryMobileVersion() = True Then
            fio.WriteString("    <source src='" & filemp4 & "' type='video/mp4' />")   ' Compatibility iOS
        Else
            fio.WriteString("    <source src='" & fileogv & "' type='video/ogg' />")
            fio.WriteString("    <source src='" & filemp4 & "' type='video/mp4' />")
            fio.WriteString("    <source src='" & filewebm & "' type='video/webm' />")
        End If
        fio.WriteString("  </video>")
        If strFrameEnd.Count > 0 Then fio.WriteString(strFrameEnd)
        fio.WriteString("</div>")
        Return True
    End Function
    ''' <summary>
    ''' Mobile builds attach Play, Pause, Stop and TogglePlayState methods to the outer div; other
    ''' builds register the object with the shared LMVideoSound runtime.
    ''' </summary>
    Public Overrides Function ExportToDHTML(ByVal fio As KernFileIO.KernFileIO, ByVal userid As String, ByVal strBaseParam As String) As Boolean
        If m_kernel.isjQueryMobileVersion() = True Then
            fio.WriteString(strBaseParam)
            fio.WriteString("document.getElementById('" & userid & "').Play = function(){this.children.item().play();};")
            fio.WriteString("document.getElementById('" & userid & "').Pause = function(){this.children.item().pause();};")
            ' Stop pauses first, then rewinds to time 0, so TogglePlayState on a playing video
            ' returns it to the start.
            fio.WriteString("document.getElementById('" & userid & "').Stop = function(){this.Pause(); this.children.item().currentTime=0};")
            fio.WriteString("document.getElementById('" & userid & "').TogglePlayState = function(){(this.children.item().paused)?this.Play():this.Stop();};")
            Return True
        Else
            ' Example: autostart on gives "LMObjects[objindex++] =
            ' LMVideoSound(<base>,true,'HTML5Video');", appending to the page's object list.
            Dim strJS As String = "LMObjects[objindex++] = LMVideoSound(" & strBaseParam & ","
            If m_video.m_autostart Then strJS = strJS & "true," Else strJS = strJS & "false,"
            strJS = strJS & "'HTML5Video');"
            fio.WriteString(strJS)
            If m_video.m_loop Then
                ' Looping is done by restarting the inner video on its ended event, found through
                ' the userid plus "Inner" id written by the layout export.
                fio.WriteString("$(""#" & userid & "Inner" & """).bind('ended', function(){this.play();});")
            End If
            Return True
        End If
    End Function
End Class
'//////////////////////////////////////////////////////
'//////////////////////////////////////////////////////

'//////////////////////////////////////////////////////
'//////////////////////////////////////////////////////
Public Class CTechnologieQT
    Inherits CTechnologie
    ''' <summary>
    ''' Live QuickTime control; it is non-Nothing only while a player is hosted in the panel, which
    ''' PlayerCreate and PlayerLoadFile both test.
    ''' </summary>
    Dim playerQT As AxQTOControlLib.AxQTControl
    Public Sub New(ByVal k As LMHypKernelWrp9.CLMKernel, ByVal v As OBJFlv, ByVal resman As Resources.ResourceManager)
        MyBase.New(k, v)
        m_bmpCB1 = CType(resman.GetObject("QTCB1"), Bitmap)
        m_bmpCB2 = CType(resman.GetObject("QTCB2"), Bitmap)
        m_bmpCB3 = CType(resman.GetObject("QTCB3"), Bitmap)
    End Sub
    Public Overrides Sub PlayerCreate(ByVal p As System.Windows.Forms.Panel)
        ' Repeated calls keep the existing control instead of stacking a second one in the panel.
        If Not playerQT Is Nothing Then Exit Sub
        MyBase.PlayerCreate(p)
        ' Without a file name no control is created, so PlayerLoadFile finds playerQT still
        ' Nothing and returns.
        If m_video.m_filename <> "" Then
            m_panPreview.Controls.Clear()
            Try
                playerQT = New AxQTOControlLib.AxQTControl
                m_panPreview.Controls.Add(playerQT)
                playerQT.Dock = DockStyle.Fill
                playerQT.Sizing = QTOControlLib.QTSizingModeEnum.qtMovieFitsControl
                playerQT.MovieControllerVisible = True
                ' The control starts with no movie; PlayerLoadFile sets the real URL.
                playerQT.URL = ""
            Catch ex As Exception
            End Try
            m_panPreview.Show()
        End If
    End Sub
    Public Overrides Sub PlayerDestroy()
        If Not playerQT Is Nothing Then
            Try
                playerQT.URL = ""
            Catch ex As Exception
            End Try
            ' The control is removed and disposed while m_panPreview is still set, because the
            ' base call below sets it to Nothing.
            m_panPreview.Controls.Remove(playerQT)
            playerQT.Dispose()
            playerQT = Nothing
        End If
        MyBase.PlayerDestroy()
    End Sub
    ''' <summary>
    ''' Creates the player on demand when a panel is known; if creation yields no control, the load
    ''' is skipped.
    ''' </summary>
    Public Overrides Sub PlayerLoadFile(ByVal filename As String)
        If playerQT Is Nothing Then
            If m_panPreview Is Nothing Then Exit Sub
            Me.PlayerCreate(m_panPreview)
        End If
        If playerQT Is Nothing Then Exit Sub
        Try
            playerQT.URL = filename
        Catch ex As Exception
        End Try
        ' Autoplay is set after the URL so the loaded movie starts playing in the preview.
        playerQT.AutoPlay = "True"
    End Sub
    '//////////////////////////////////////////////////////
    '//////////////////////////////////////////////////////
    Public Sub WriteParam(ByVal fio As KernFileIO.KernFileIO)
        fio.WriteString("   <param name='scale' value='tofit'>")
        If m_video.m_loop Then
            fio.WriteString("   <param name='Loop' value='true'>")
        End If
        If m_video.m_autostart Then
            fio.WriteString("   <param name='autoplay' value='true'>")
        Else
            fio.WriteString("   <param name='autoplay' value='false'>")
        End If
        If m_video.m_controlbar = True Then
            fio.WriteString("   <param name='controller' value='true'>")
        Else
            fio.WriteString("   <param name='controller' value='false'>")
        End If
        If m_video.m_contextmenu = True Then
            fio.WriteString("   <param name='EnableContextMenu' value='true'>")
        Else
            fio.WriteString("   <param name='EnableContextMenu' value='false'>")
        End If
    End Sub
    '//////////////////////////////////////////////////////
    '//////////////////////////////////////////////////////
    Public Overrides Function ExportHTMLLayoutObjectPre(ByVal fio As KernFileIO.KernFileIO, ByVal strFrameStart As String, ByVal strFrameEnd As String, ByVal alt As String, ByVal userid As String) As Boolean
        ' Writes the QuickTime object twice, inside conditional comments: Internet Explorer reads
        ' one block and other browsers read the other, and each ends with the same params and
        ' embed fallback.
        fio.WriteString("<div id='" + userid + "'>")
        If strFrameStart.Count > 0 Then fio.WriteString(strFrameStart)
        Dim urlMovie As String
        Dim w, h As Integer
        With m_video.m_objectwrp
            w = .w : h = .h
        End With
        ' copy/export vers dossier web
        urlMovie = ""
        If m_video.m_filename <> "" Then
            ' Same path rules as ExportFilename: URLs and paths inside the web folder are kept,
            ' other files are copied in, then all become web-relative.
            If m_video.m_filename.IndexOf("/") > 0 Then
                urlMovie = m_video.m_filename
            ElseIf m_video.m_filename.IndexOf(m_kernel.WebPath) >= 0 Then
                urlMovie = m_video.m_filename
            Else
                Dim tmprep As Integer = m_kernel.GetExportName(m_video.m_filename, urlMovie)
                If Not (tmprep = 0) And Not (tmprep = 1) Then
                    Dim fich As New IO.FileInfo(urlMovie)
                    IO.Directory.CreateDirectory(fich.DirectoryName)
                    m_kernel.FCopyCheckDate(m_video.m_filename, urlMovie)
                End If
            End If
            urlMovie = m_kernel.FileToRelatifPathWeb(urlMovie)
        End If
        ' This block is hidden from Internet Explorer and uses a typed object whose data attribute
        ' points at the movie.
        fio.WriteString("<!--[if !IE]> <-->")
        fio.WriteString("   <object ID='" + userid + "Inner' type='video/quicktime' data='" & urlMovie & "'")
        fio.WriteString("   pluginspage='http://www.apple.com/quicktime/download/'")
        fio.WriteString("   width='" & w & "'")
        fio.WriteString("   height='" & h & "'>")
        WriteParam(fio)
        WriteEmbed(fio, userid, urlMovie)
        fio.WriteString("   </object>")
        fio.WriteString("<!--> <![endif]-->")

        ' Only Internet Explorer reads this block; it loads the ActiveX control by class id and
        ' passes the movie through a src param.
        fio.WriteString("<!--[if IE]>")
        fio.WriteString("   <object ID='" + userid + "Inner' type='video/quicktime' classid='CLSID:02BF25D5-8C17-4B23-BC80-D3488ABDDC6B'")
        fio.WriteString("   codebase='http://www.apple.com/qtactivex/qtplugin.cab'")
        fio.WriteString("   width='" & w & "'")
        fio.WriteString("   height='" & h & "'>")
        fio.WriteString("   <param name='src' value='" & urlMovie & "'>")
        WriteParam(fio)
        WriteEmbed(fio, userid, urlMovie)
        fio.WriteString("   </object>")
        fio.WriteString("<![endif]-->")
        If strFrameEnd.Count > 0 Then fio.WriteString(strFrameEnd)
        fio.WriteString("</div>")
        Return True
    End Function
    '//////////////////////////////////////////////////////
    '//////////////////////////////////////////////////////
    Public Overrides Function ExportToDHTML(ByVal fio As KernFileIO.KernFileIO, ByVal userid As String, ByVal strBaseParam As String) As Boolean
        ' Example: autostart off gives "LMObjects[objindex++] = LMVideoSound(<base>,false,'QT');".
        Dim strJS As String = "LMObjects[objindex++] = LMVideoSound(" & strBaseParam & ","
        If m_video.m_autostart Then strJS = strJS & "true," Else strJS = strJS & "false,"
        strJS = strJS & "'QT');"
        fio.WriteString(strJS)
        Return True
    End Function
    '//////////////////////////////////////////////////////
    '//////////////////////////////////////////////////////

End Class
