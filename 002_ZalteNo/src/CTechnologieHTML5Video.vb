''' <summary>
''' HTML5 video technology, structured like the audio one. Its preview draws the base control bar
''' with a centred "preview unavailable" string. Export writes a div with id userid holding a video
''' element with id userid &amp; "Inner", sourced as video/mp4 through ExportFilename. ExportToDHTML
''' always registers the object through LMVideoSound, with no jQuery Mobile variant.
''' </summary>
Public Class CTechnologieHTML5Video
    Inherits CTechnologie

    Public Sub New(k As LMHypKernelWrp9.CLMKernel, v As OBJSnd, resman As Resources.ResourceManager)
        MyBase.New(k, v)

        m_bmpCB1 = resman.GetObject("HTML5VCB1")
        m_bmpCB2 = resman.GetObject("HTML5VCB2")
        m_bmpCB3 = resman.GetObject("HTML5VCB3")

    End Sub

    Public Overrides Sub DrawPreview(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim controlbar As Boolean = m_sound.m_controlbar
        m_sound.m_controlbar = True ' TOUJOURS CLASSIQUE POUR L'RPERCUTION
        Draw(e.Graphics, 0, 0, m_panPreview.Width - 4, m_panPreview.Height - 4)
        m_sound.m_controlbar = controlbar

        Dim w, h As Integer
        Dim wimg, himg As Integer
        Dim x, y As Integer
        Dim nb As Integer

        Dim strNoPrev As String

        strNoPrev = m_sound.m_ResMan.GetString("RES_PREVIEWUNAVAILABLE")

        ' Using disposes the font at End Using, even if measuring or drawing throws.
        Using fontArial As New Font("Arial", 12, FontStyle.Regular, GraphicsUnit.Pixel)

        w = m_panPreview.Width
        h = m_panPreview.Height
        Dim ssize As SizeF = e.Graphics.MeasureString(strNoPrev, fontArial)
        wimg = ssize.Width
        himg = ssize.Height
        ' For a 200x30 panel and 150x14 text, the result is x=25 and y=8-3=5.
        x = Int((w - wimg) / 2)
        y = Int((h - himg) / 2) - 3

        TextRenderer.DrawText(e.Graphics, strNoPrev, fontArial, New Point(x, y), Color.Silver)
        End Using

    End Sub

    Public Overrides Sub PlayerCreate(p As Panel)
        ' The panel takes the bar's height before the base hooks Paint; m_panPreview exists only
        ' after the base call.
        p.Height = m_bmpCB1.Height
        MyBase.PlayerCreate(p)
        m_panPreview.Show()
    End Sub

    Public Overrides Sub PlayerDestroy()
        MyBase.PlayerDestroy()
    End Sub

    Public Overrides Sub PlayerLoadFile(filename As String)

    End Sub


    ''' <summary>
    ''' An empty name returns empty. Names with "/" after the first character, or containing
    ''' WebPath, are kept; others get an export name from the kernel. Every non-empty result is made
    ''' web-relative.
    ''' </summary>
    Public Function ExportFilename(filename As String) As String
        Dim tmpfn As String

        tmpfn = ""
        If filename <> "" Then
            If (filename.IndexOf("/") > 0) Then
                tmpfn = filename
            ElseIf (filename.IndexOf(m_kernel.WebPath) >= 0) Then
                tmpfn = filename
            Else
                Dim ret As Integer
                ' GENERATE E.FILE, COPY E.FILE
                ret = m_kernel.GetExportName(filename, tmpfn)
                ' Only for return codes other than 0 and 1 is the folder created and the file
                ' copied.
                If Not (ret = 0) And Not (ret = 1) Then

                    Dim fi As New System.IO.FileInfo(tmpfn)
                    System.IO.Directory.CreateDirectory(fi.DirectoryName)
                    m_kernel.FCopyCheckDate(filename, tmpfn)

                End If
            End If
            tmpfn = m_kernel.FileToRelatifPathWeb(tmpfn)
        End If

        Return tmpfn

    End Function


    Public Overrides Function ExportHTMLLayoutObjectPre(fio As KernFileIO.KernFileIO, strFrameStart As String, strFrameEnd As String, alt As String, userid As String) As Boolean
        fio.WriteString("<div id='" & userid & "'>")

        If (strFrameStart.Count > 0) Then
            fio.WriteString(strFrameStart)
        End If
        Dim w, h As Integer
        ' When the bar is off, width and height are exported as 0.
        If m_sound.m_controlbar Then
            With m_sound.m_objectwrp
                w = .w
                h = .h
            End With
        Else
            w = 0
            h = 0
        End If

        Dim fn As String
        fn = m_sound.m_filename

        ' FILENAME
        If (m_sound.m_filename.IndexOf("/") > 0) Then
            'Rien
        Else
            fn = ExportFilename(fn)
        End If

        Dim extraparam As String
        ' Only true flags add loop, controls or autoplay. For example, userid "v1" at 320x240 with
        ' nothing set gives <video ID='v1Inner' width='320' height='240' >.
        extraparam = "  <video " & "ID='" & userid & "Inner' width='" & w & "' height='" & h & "' "

        If m_sound.m_loop Then
            extraparam = extraparam & "loop='true' "
        End If

        If m_sound.m_controlbar Then
            extraparam = extraparam & "controls='true' "
        End If

        If m_sound.m_autostart Then
            extraparam = extraparam & "autoplay='true' "
        End If

        extraparam = extraparam & ">"

        fio.WriteString(extraparam)

        fio.WriteString("    <source src='" & fn & "' type='video/mp4' />")
        fio.WriteString("  </video>")

        If (strFrameEnd.Count > 0) Then
            fio.WriteString(strFrameEnd)
        End If
        fio.WriteString("</div>")


        Return True
    End Function

    Public Overrides Function ExportToDHTML(fio As KernFileIO.KernFileIO, userid As String, strBaseParam As String) As Boolean
        Dim strJS As String

        ' With strBaseParam "a,b" and autostart on, this writes LMObjects[objindex++] =
        ' LMVideoSound(a,b,true,'HTML5Video');.
        strJS = "LMObjects[objindex++] = LMVideoSound(" & strBaseParam & ","
        If (m_sound.m_autostart) Then
            strJS = strJS & "true,"
        Else
            strJS = strJS & "false,"
        End If
        strJS = strJS & "'HTML5Video');"
        fio.WriteString(strJS)

        ' Looping is also enforced in script, by replaying the inner element on its 'ended' event.
        If (m_sound.m_loop) Then
            fio.WriteString("$(""#" & userid & "Inner"").bind('ended', function(){this.play();});")
        End If

        Return True
    End Function


End Class
