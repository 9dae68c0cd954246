''' <summary>
''' HTML5 audio technology. Its preview shows the base control bar with a centred "preview
''' unavailable" string, and export writes a div holding an audio element plus script that drives
''' it. ExportHTMLLayoutObjectPre names the div userid and the audio element userid &amp; "Inner".
''' ExportToDHTML's script reaches the element through those ids, so both calls need the same
''' userid. The media file is routed through ExportFilename, which may copy it into the export tree.
''' </summary>
Public Class CTechnologieHTML5Audio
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

        ' The text comes from m_sound.m_ResMan, not from the resource manager given to the
        ' constructor.
        strNoPrev = m_sound.m_ResMan.GetString("RES_PREVIEWUNAVAILABLE")

        Dim fontArial As New Font("Arial", 12, FontStyle.Regular, GraphicsUnit.Pixel)

        w = m_panPreview.Width
        h = m_panPreview.Height
        Dim ssize As SizeF = e.Graphics.MeasureString(strNoPrev, fontArial)
        wimg = ssize.Width
        himg = ssize.Height
        ' The text is centred in the full panel and then raised 3 pixels. For example, a 200x30
        ' panel and 150x14 text give x=25 and y=8-3=5.
        x = Int((w - wimg) / 2)
        y = Int((h - himg) / 2) - 3

        TextRenderer.DrawText(e.Graphics, strNoPrev, fontArial, New Point(x, y), Color.Silver)
        fontArial.Dispose()

    End Sub

    Public Overrides Sub PlayerCreate(p As Panel)
        ' The panel is sized to exactly one bar height before the base hooks it. Show must follow
        ' the base call, because the base assigns m_panPreview.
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
    ''' An empty name returns empty without touching the kernel. A name with "/" after its first
    ''' character, or one already containing WebPath, is kept as is; a leading "/" at index 0 does
    ''' not count. Any other name gets an export name from GetExportName. Every non-empty result
    ''' passes through FileToRelatifPathWeb.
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
                ' For return codes other than 0 and 1, the target folder is created (a no-op if it
                ' already exists) and the file is copied to tmpfn.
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
        ' When the control bar is off, width and height are written as 0.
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
        ' For userid "snd1", size 200x30, with loop and controls on, this yields <audio
        ' ID='snd1Inner' width='200' height='30' loop='true' controls='true' >. False flags write
        ' nothing.
        extraparam = "  <audio " & "ID='" & userid & "Inner' width='" & w & "' height='" & h & "' "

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

        fio.WriteString("    <source src='" & fn & "' type='audio/mpeg' />")
        fio.WriteString("  </audio>")

        If (strFrameEnd.Count > 0) Then
            fio.WriteString(strFrameEnd)
        End If
        fio.WriteString("</div>")


        Return True
    End Function

    Public Overrides Function ExportToDHTML(fio As KernFileIO.KernFileIO, userid As String, strBaseParam As String) As Boolean
        ' Under jQuery Mobile, the base parameters are written as is, and Play, Pause, Stop and
        ' TogglePlayState are attached to the outer div. Each acts on the div's first child
        ' element. Stop pauses and rewinds to 0; TogglePlayState plays when paused and stops
        ' otherwise.
        If m_kernel.isjQueryMobileVersion() Then

            fio.WriteString(strBaseParam)
            fio.WriteString("document.getElementById('" & userid & "').Play = function(){this.children.item().play();};")
            fio.WriteString("document.getElementById('" & userid & "').Pause = function(){this.children.item().pause();};")
            fio.WriteString("document.getElementById('" & userid & "').Stop = function(){this.Pause(); this.children.item().currentTime=0};")
            fio.WriteString("document.getElementById('" & userid & "').TogglePlayState = function(){(this.children.item().paused)?this.Play():this.Stop();};")
            Return True

        Else
            Dim strJS As String
            ' Otherwise, strBaseParam "a,b" with autostart off gives LMObjects[objindex++] =
            ' LMVideoSound(a,b,false,'HTML5Video');. When looping is on, 'ended' on the inner
            ' element is also bound to replay it.
            strJS = "LMObjects[objindex++] = LMVideoSound(" & strBaseParam & ","
            If (m_sound.m_autostart) Then
                strJS = strJS & "true,"
            Else
                strJS = strJS & "false,"
            End If
            strJS = strJS & "'HTML5Video');"
            fio.WriteString(strJS)

            If (m_sound.m_loop) Then
                fio.WriteString("$(""#" & userid & "Inner"").bind('ended', function(){this.play();});")
            End If

            Return True
        End If
    End Function


End Class
