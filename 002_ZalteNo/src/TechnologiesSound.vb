' Three CTechnologie subclasses handle QuickTime, Flash video and Windows Media Player. Each one
' hosts an ActiveX player in the base class's preview panel for in-editor playback, and each
' writes HTML object markup plus one DHTML script statement when the page is exported. For
' preview, PlayerLoadFile creates the player when none exists, and PlayerDestroy tears it down
' before handing over to the base class. For export, ExportHTMLLayoutObjectPre resolves the clip
' to a page-relative URL, copying local files into the export tree, and then writes two
' conditional-comment branches, one for non-IE browsers and one for IE. Both branches call
' WriteParam and WriteEmbed. All three classes read the same shared state: m_sound, m_kernel,
' m_panPreview and the m_bmpCB bitmaps.
Imports AxShockwaveFlashObjects
Imports AxWMPLib
Imports QTOControlLib
Imports LMHypKernelWrp9
Imports KernFileIO
Imports System.IO
Imports System.Windows.Forms


''' <summary>
''' QuickTime variant: previews through the QuickTime ActiveX control and exports an object element
''' with the QuickTime MIME type.
''' </summary>
Public Class CTechnologieQT
    Inherits CTechnologie
#Region "Variables Membres"
    'Quicktime
    Private playerQT As AxQTOControlLib.AxQTControl
#End Region
#Region "Constructeur"
    ''' <summary>
    ''' The three control-bar bitmaps come from QT-prefixed resource keys. PlayerCreate reads
    ''' m_bmpCB1.Height, so a missing resource leaves it Nothing and makes that call throw.
    ''' </summary>
    Public Sub New(ByVal k As LMHypKernelWrp9.CLMKernel, ByVal v As OBJSnd, ByVal resman As System.Resources.ResourceManager)
        MyBase.New(k, v)
        m_bmpCB1 = resman.GetObject("QTCB1")
        m_bmpCB2 = resman.GetObject("QTCB2")
        m_bmpCB3 = resman.GetObject("QTCB3")
    End Sub
#End Region
#Region "Player"
    ''' <summary>
    ''' The panel is resized before the early exit, so an existing player still gets its panel
    ''' height adjusted. The base call comes before any use of m_panPreview, which the rest of the
    ''' method depends on.
    ''' </summary>
    Public Overrides Sub PlayerCreate(ByVal p As Panel)
        p.Height = m_bmpCB1.Height + 4
        If playerQT IsNot Nothing Then Exit Sub
        p.Height = m_bmpCB1.Height + 5
        MyBase.PlayerCreate(p)

        ' The player is created only when the sound has a file name; otherwise the method returns
        ' before the panel is shown.
        If Me.m_sound.m_filename = "" Then Exit Sub
        ' Clearing the panel leaves the QuickTime control as its only child, so Dock Fill gives it
        ' the whole area.
        m_panPreview.Controls.Clear()

        Try
            ' Any failure while building or configuring the control is swallowed. playerQT may
            ' then be Nothing, and PlayerLoadFile checks for that.
            playerQT = New AxQTOControlLib.AxQTControl()
            m_panPreview.Controls.Add(playerQT)
            playerQT.Dock = DockStyle.Fill

            ' The movie is scaled to the control's size, and the controller bar stays visible for
            ' in-editor playback.
            playerQT.Sizing = QTOControlLib.QTSizingModeEnum.qtMovieFitsControl
            playerQT.MovieControllerVisible = True

            playerQT.URL() = ""
        Catch ex As Exception
        End Try


        m_panPreview.Show()
    End Sub

    ''' <summary>
    ''' The URL is cleared first, ignoring errors. The control is then removed from the panel and
    ''' disposed, and the field is reset to Nothing so the next PlayerCreate builds a fresh one.
    ''' Base cleanup runs last.
    ''' </summary>
    Public Overrides Sub PlayerDestroy()
        If playerQT IsNot Nothing Then
            Try
                playerQT.URL() = ""
            Catch ex As Exception
            End Try
            m_panPreview.Controls.Remove(playerQT)
            playerQT.Dispose()
            playerQT = Nothing
        End If
        MyBase.PlayerDestroy()
    End Sub

    ''' <summary>
    ''' Creates the player on demand when a panel exists. The second Nothing check covers
    ''' PlayerCreate returning without a control, for example when m_sound.m_filename is empty even
    ''' though filename is not.
    ''' </summary>
    Public Overrides Sub PlayerLoadFile(ByVal filename As String)
        If playerQT Is Nothing Then
            If m_panPreview Is Nothing Then Exit Sub
            PlayerCreate(Me.m_panPreview)
        End If
        If playerQT Is Nothing Then Exit Sub
        Try
            playerQT.URL() = filename
        Catch ex As Exception
        End Try
        ' AutoPlay is set even when the URL assignment above threw.
        playerQT.AutoPlay() = True
    End Sub
#End Region
#Region "Export WEB"
    ''' <summary>
    ''' Writes the param children for both object branches. scale is fixed at tofit, and Loop is
    ''' written only when looping. autoplay, controller and EnableContextMenu are written every
    ''' time, set to true or false from the sound's flags.
    ''' </summary>
    Public Sub WriteParam(ByVal fio As KernFileIO.KernFileIO)
        fio.WriteString("   <param name='scale' value='tofit'>")
        If m_sound.m_loop Then fio.WriteString("   <param name='Loop' value='true'>")
        If m_sound.m_autostart Then
            fio.WriteString("   <param name='autoplay' value='true'>")
        Else
            fio.WriteString("   <param name='autoplay' value='false'>")
        End If
        If m_sound.m_controlbar Then
            fio.WriteString("   <param name='controller' value='true'>")
        Else
            fio.WriteString("   <param name='controller' value='false'>")
        End If
        If m_sound.m_contextmenu Then
            fio.WriteString("   <param name='EnableContextMenu' value='true'>")
        Else
            fio.WriteString("   <param name='EnableContextMenu' value='false'>")
        End If
    End Sub
    ''' <summary>
    ''' Writes the div, the optional frame markup, two alternative object elements and the closing
    ''' markup, then returns True.
    ''' </summary>
    Public Overrides Function ExportHTMLLayoutObjectPre(ByVal fio As KernFileIO.KernFileIO, ByVal strFrameStart As String, ByVal strFrameEnd As String, ByVal alt As String, ByVal userid As String) As Boolean
        fio.WriteString("<div id='" & userid & "'>")
        If strFrameStart.Count > 0 Then
            fio.WriteString(strFrameStart)
        End If


        Dim w As Integer = 0
        Dim h As Integer = 0
        ' Size comes from the object wrapper only when the control bar is on. With m_controlbar
        ' False the object is written as width='0' height='0'.
        If m_sound.m_controlbar Then
            Dim o As LMHypKernelWrp9.CLMObject = m_sound.m_objectwrp
            w = o.w
            h = o.h
        End If

        Dim urlMovie As String = ""
        ' A "/" at index 1 or later marks the name as a URL, which is used unchanged; a leading
        ' "/" at index 0 does not count. A name containing the kernel's WebPath is also used as
        ' is. Anything else, such as C:\clips\a.mov, goes through GetExportName, and a copy runs
        ' for every result except 0 and 1. All three cases then become page-relative.
        If Me.m_sound.m_filename <> "" Then
            If m_sound.m_filename.IndexOf("/") > 0 Then
                urlMovie = m_sound.m_filename
            ElseIf m_sound.m_filename.IndexOf(m_kernel.WebPath) >= 0 Then
                urlMovie = m_sound.m_filename
            Else
                'copy file
                Dim ires As Integer = Me.m_kernel.GetExportName(m_sound.m_filename, urlMovie)
                If (ires <> 0) And (ires <> 1) Then
                    'recopy videos
                    Dim fi = New FileInfo(urlMovie)
                    ' The target folder is created before copying, so the copy has a directory to
                    ' write into.
                    Directory.CreateDirectory(fi.DirectoryName)
                    m_kernel.FCopyCheckDate(m_sound.m_filename, urlMovie)
                End If
            End If
            'change path
            urlMovie = m_kernel.FileToRelatifPathWeb(urlMovie)
        End If

        ' IE does not parse this branch, while other browsers read the markup between the comment
        ' tricks. Because of that, only one of the two objects sharing the id userid & "Inner"
        ' reaches the page.
        fio.WriteString("<!--[if !IE]> <-->")
        fio.WriteString("   <object ID='" & userid & "Inner' " & "type='video/quicktime' data='" & urlMovie & "'")
        fio.WriteString("   pluginspage='http://www.apple.com/quicktime/download/'")
        fio.WriteString("   width='" & w & "'")
        fio.WriteString("   height='" & h & "'>")
        WriteParam(fio)
        WriteEmbed(fio, userid, urlMovie)
        fio.WriteString("   </object>")
        fio.WriteString("<!--> <![endif]-->")

        ' Only IE reads this branch. It identifies the ActiveX control by class id and passes the
        ' movie through a src param, because this object has no data attribute.
        fio.WriteString("<!--[if IE]>")
        fio.WriteString("   <object ID='" & userid & "Inner' type='video/quicktime' classid='CLSID:02BF25D5-8C17-4B23-BC80-D3488ABDDC6B'")
        fio.WriteString("   codebase='http://www.apple.com/qtactivex/qtplugin.cab'")
        fio.WriteString("   width='" & w & "'")
        fio.WriteString("   height='" & h & "'>")
        fio.WriteString("   <param name='src' value='" & urlMovie & "'>")
        WriteParam(fio)
        WriteEmbed(fio, userid, urlMovie)
        fio.WriteString("   </object>")
        fio.WriteString("<![endif]-->")

        If strFrameEnd.Count > 0 Then
            fio.WriteString(strFrameEnd)
        End If

        fio.WriteString("</div>")

        Return True
    End Function
    ''' <summary>
    ''' Emits one script statement that appends to LMObjects. For example, strBaseParam "a,b" with
    ''' autostart on gives LMObjects[objindex++] = LMVideoSound(a,b,true,'QT');
    ''' </summary>
    Public Overrides Function ExportToDHTML(ByVal fio As KernFileIO.KernFileIO, ByVal userid As String, ByVal strBaseParam As String) As Boolean
        Dim s As String = "LMObjects[objindex++] = LMVideoSound(" + strBaseParam + ","
        If m_sound.m_autostart Then
            s += "true,"
        Else
            s += "false,"
        End If
        s += "'QT');"
        fio.WriteString(s)
        Return True
    End Function
#End Region
End Class

''' <summary>
''' Flash variant: plays clips through the lmplayer.swf player movie and hands the clip to it
''' through a file query parameter.
''' </summary>
Public Class CTechnologieVideoFlash
    Inherits CTechnologie
#Region "Variables Membres"
    ''' <summary>
    ''' Holds the copy of lmplayer.swf that PlayerLoadFile placed beside the previewed clip.
    ''' PlayerDestroy deletes it through RemoveFile.
    ''' </summary>
    Dim fi_ToRemove As FileInfo = Nothing
    'Flash
    Private playerFlashVideo As AxShockwaveFlashObjects.AxShockwaveFlash
#End Region
#Region "Constructeur"
    Public Sub New(ByVal k As LMHypKernelWrp9.CLMKernel, ByVal v As OBJSnd, ByVal resman As System.Resources.ResourceManager)
        MyBase.New(k, v)
        m_bmpCB1 = resman.GetObject("FVCB1")
        m_bmpCB2 = resman.GetObject("FVCB2")
        m_bmpCB3 = resman.GetObject("FVCB3")
    End Sub
#End Region
    ''' <summary>
    ''' Deletion errors are ignored, but the field is cleared either way, so a failed delete is not
    ''' retried.
    ''' </summary>
    Private Sub RemoveFile()
        If fi_ToRemove Is Nothing Then Exit Sub
        Try
            fi_ToRemove.Delete()
        Catch
        End Try
        fi_ToRemove = Nothing
    End Sub
    'Flash
    Public Overrides Sub PlayerCreate(ByVal p As Panel)
        ' Unlike the QT and WMP variants, this method rebuilds the control on every call: any
        ' existing player is disposed and replaced.
        p.Height = m_bmpCB1.Height + 4
        MyBase.PlayerCreate(p)
        If playerFlashVideo IsNot Nothing Then
            playerFlashVideo.Dispose()
            playerFlashVideo = Nothing
        End If
        m_panPreview.Controls.Clear()

        Try
            playerFlashVideo = New AxShockwaveFlashObjects.AxShockwaveFlash()
            playerFlashVideo.Dock = System.Windows.Forms.DockStyle.Fill
            m_panPreview.Controls.Add(playerFlashVideo)
        Catch ex As Exception
        End Try


        m_panPreview.Show()
        ' Loads the bare player from the executable's folder with no clip argument. Errors are
        ' ignored, including those from a control that failed to construct.
        Try
            Dim fileinfo = New FileInfo(Application.ExecutablePath)
            playerFlashVideo.LoadMovie(0, fileinfo.Directory.FullName + "\lmplayer.swf")
        Catch ex As Exception
        End Try
    End Sub

    Public Overrides Sub PlayerDestroy()
        If playerFlashVideo IsNot Nothing Then
            playerFlashVideo.Dispose()
        End If
        RemoveFile()
        MyBase.PlayerDestroy()
    End Sub

    ''' <summary>
    ''' Returns after recreating the player when the name is empty or the file is missing. Otherwise
    ''' it copies lmplayer.swf into the clip's folder so the player can address the clip by its bare
    ''' name. For example, D:\v\clip.flv leads to loading
    ''' D:\v\lmplayer.swf?file=clip.flv&amp;autostart=true.
    ''' </summary>
    Public Overrides Sub PlayerLoadFile(ByVal filename As String)
        PlayerCreate(Me.m_panPreview)
        Try
            If filename = "" Then Exit Sub
            If Not File.Exists(filename) Then Exit Sub
        Catch
        End Try
        Dim fileinfoexe = New FileInfo(Application.ExecutablePath)
        Dim fileinfosource = New FileInfo(filename)
        Dim fn As String = fileinfoexe.Directory.FullName + "\lmplayer.swf"
        Dim fndest As String = fileinfosource.Directory.FullName + "\lmplayer.swf"
        Try
            ' File.Copy does not overwrite, so it throws when lmplayer.swf already exists in that
            ' folder. In that case fi_ToRemove stays unset, and the existing file is used without
            ' later being deleted.
            File.Copy(fn, fndest)
            fi_ToRemove = New FileInfo(fndest)
        Catch
        End Try
        Try
            playerFlashVideo.LoadMovie(0, fndest & "?file=" + fileinfosource.Name & "&autostart=true")
        Catch ex As Exception
        End Try
    End Sub

#Region "Export WEB"
    ''' <summary>
    ''' The menu param follows the context-menu flag, while fullscreen and script access are written
    ''' with fixed values. Chr(34) produces double-quoted attribute values.
    ''' </summary>
    Public Sub WriteParam(ByVal fio As KernFileIO.KernFileIO)
        If m_sound.m_contextmenu Then
            fio.WriteString("   <param name=" + Chr(34) + "menu" + Chr(34) + " value=" + Chr(34) + "true" + Chr(34) + ">")
        Else
            fio.WriteString("   <param name=" + Chr(34) + "menu" + Chr(34) + " value=" + Chr(34) + "false" + Chr(34) + ">")
        End If
        fio.WriteString("   <param name=" + Chr(34) + "allowfullscreen" + Chr(34) + " value=" + Chr(34) + "True" + Chr(34) + ">")
        fio.WriteString("   <param name=" + Chr(34) + "allowscriptaccess" + Chr(34) + " value=" + Chr(34) + "always" + Chr(34) + ">")
    End Sub
    'Flash
    Public Overrides Function ExportHTMLLayoutObjectPre(ByVal fio As KernFileIO.KernFileIO, ByVal strFrameStart As String, ByVal strFrameEnd As String, ByVal alt As String, ByVal userid As String) As Boolean
        ' The object's data URL points at lmplayer.swf, not at the clip. The clip and the playback
        ' options are passed to the player as a query string on that URL.
        fio.WriteString("<div id='" & userid & "'>")
        If strFrameStart.Count > 0 Then
            fio.WriteString(strFrameStart)
        End If


        Dim w As Integer = 0
        Dim h As Integer = 0
        If m_sound.m_controlbar Then
            Dim o As LMHypKernelWrp9.CLMObject = m_sound.m_objectwrp
            w = o.w
            h = o.h
        End If

        ' The player movie is expected at the root of the kernel's WebPath and is converted to a
        ' page-relative path like the clip.
        Dim urlFlash As String = m_kernel.WebPath & "lmplayer.swf"
        urlFlash = m_kernel.FileToRelatifPathWeb(urlFlash)
        'copy file
        Dim urlMovie As String = ""
        If Me.m_sound.m_filename <> "" Then
            If m_sound.m_filename.IndexOf("/") > 0 Then
                urlMovie = m_sound.m_filename
            ElseIf m_sound.m_filename.IndexOf(m_kernel.WebPath) >= 0 Then
                urlMovie = m_sound.m_filename
            Else
                Dim ires As Integer = Me.m_kernel.GetExportName(m_sound.m_filename, urlMovie)
                If (ires <> 0) And (ires <> 1) Then
                    'recopy videos
                    Dim fi = New FileInfo(urlMovie)
                    Directory.CreateDirectory(fi.DirectoryName)
                    m_kernel.FCopyCheckDate(m_sound.m_filename, urlMovie)
                End If
            End If
            'change path
            urlMovie = m_kernel.FileToRelatifPathWeb(urlMovie)
            ' The clip resolves the same way as in the QuickTime export, but here it is attached
            ' to the player URL as the file argument.
            urlFlash += "?file=" + urlMovie
        Else
            ' With no clip the file argument is the literal two quotes, written as character
            ' references so that they sit safely inside the quoted attributes.
            urlFlash += "?file=&#39;&#39;"
        End If
        ' Options are appended after file. For example, autostart on, control bar off and loop on
        ' give ?file=videos/a.flv&autostart=true&controlbar=false&repeat=always.
        If m_sound.m_autostart Then
            urlFlash += "&autostart=true"
        End If
        ' controlbar appears in the query only when false, so the player's own default applies
        ' when the control bar is on.
        If m_sound.m_controlbar = False Then
            urlFlash += "&controlbar=false"
        End If
        If m_sound.m_loop Then
            urlFlash += "&repeat=always"
        End If

        fio.WriteString("<!--[if !IE]> <-->")
        fio.WriteString("   <object ID='" & userid & "Inner' " & "type='application/x-shockwave-flash' data='" & urlFlash & "'")
        fio.WriteString("   pluginspage='http://www.macromedia.com/go/getflashplayer'")
        fio.WriteString("   width='" & w & "'")
        fio.WriteString("   height='" & h & "'>")
        WriteParam(fio)
        ' WriteEmbed receives the clip URL, not the player URL built above.
        WriteEmbed(fio, userid, urlMovie)
        fio.WriteString("   </object>")
        fio.WriteString("<!--> <![endif]-->")

        fio.WriteString("<!--[if IE]>")
        fio.WriteString("   <object ID='" & userid & "Inner' " & "type='application/x-shockwave-flash' classid='clsid:d27cdb6e-ae6d-11cf-96b8-444553540000'")
        fio.WriteString("   codebase='http://fpdownload.macromedia.com/pub/shockwave/cabs/flash/swflash.cab'")
        fio.WriteString("   width='" & w & "'")
        fio.WriteString("   height='" & h & "'>")
        ' The IE branch has no data attribute, so the full player URL with its query goes in the
        ' movie param.
        fio.WriteString("   <param name=" + Chr(34) + "movie" + Chr(34) + " value=" + Chr(34) + urlFlash + Chr(34) + ">")
        WriteParam(fio)
        WriteEmbed(fio, userid, urlMovie)
        fio.WriteString("   </object>")
        fio.WriteString("<![endif]-->")

        If strFrameEnd.Count > 0 Then
            fio.WriteString(strFrameEnd)
        End If

        fio.WriteString("</div>")

        Return True
    End Function
    ''' <summary>
    ''' Same statement format as the QuickTime export, tagged 'VideoFlash'.
    ''' </summary>
    Public Overrides Function ExportToDHTML(ByVal fio As KernFileIO.KernFileIO, ByVal userid As String, ByVal strBaseParam As String) As Boolean
        Dim s As String = "LMObjects[objindex++] = LMVideoSound(" + strBaseParam + ","
        If m_sound.m_autostart Then
            s += "true,"
        Else
            s += "false,"
        End If
        s += "'VideoFlash');"
        fio.WriteString(s)
        Return True
    End Function
#End Region
End Class
#Region "Classe CTechnologieWMP"
''' <summary>
''' Classe représentant la technologie Windows Media Player pour les vidéos
''' </summary>
''' <remarks></remarks>
Public Class CTechnologieWMP
    Inherits CTechnologie
#Region "Variables Membres"
    'Windows Media Player
    Private playerWMP As AxWMPLib.AxWindowsMediaPlayer
#End Region
#Region "Constructeur"
    ''' <summary>
    ''' Loads the WMP-prefixed control-bar bitmaps. The first one sets the preview panel's height in
    ''' PlayerCreate.
    ''' </summary>
    Public Sub New(ByVal k As LMHypKernelWrp9.CLMKernel, ByVal v As OBJSnd, ByVal resman As System.Resources.ResourceManager)
        MyBase.New(k, v)
        m_bmpCB1 = resman.GetObject("WMPCB1")
        m_bmpCB2 = resman.GetObject("WMPCB2")
        m_bmpCB3 = resman.GetObject("WMPCB3")
    End Sub
#End Region
#Region "Player"
    ''' <summary>
    ''' The panel height is adjusted before the early exit. Unlike the QuickTime variant, the
    ''' control is created whether or not the sound has a file name.
    ''' </summary>
    Public Overrides Sub PlayerCreate(ByVal p As Panel)
        p.Height = m_bmpCB1.Height + 2
        If playerWMP IsNot Nothing Then Exit Sub
        MyBase.PlayerCreate(p)
        m_panPreview.Controls.Clear()

        ' A construction failure is swallowed, leaving playerWMP Nothing for PlayerLoadFile to
        ' detect.
        Try
            playerWMP = New AxWMPLib.AxWindowsMediaPlayer()
            playerWMP.Dock = System.Windows.Forms.DockStyle.Fill
            m_panPreview.Controls.Add(playerWMP)
        Catch ex As Exception
        End Try


        m_panPreview.Show()
    End Sub

    ''' <summary>
    ''' Clears the URL, removes and disposes the control, and resets the field so that a later
    ''' PlayerCreate builds a new one. Base cleanup follows.
    ''' </summary>
    Public Overrides Sub PlayerDestroy()
        If playerWMP IsNot Nothing Then
            Try
                playerWMP.URL = ""
            Catch ex As Exception
            End Try
            m_panPreview.Controls.Remove(playerWMP)
            playerWMP.Dispose()
            playerWMP = Nothing
        End If
        MyBase.PlayerDestroy()
    End Sub

    ''' <summary>
    ''' Ensures a player exists by creating one when a preview panel is available, and returns when
    ''' creation did not produce a control.
    ''' </summary>
    Public Overrides Sub PlayerLoadFile(ByVal filename As String)
        If playerWMP Is Nothing Then
            If m_panPreview Is Nothing Then Exit Sub
            PlayerCreate(Me.m_panPreview)
        End If
        If playerWMP Is Nothing Then Exit Sub
        Try
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub
#End Region
#Region "Export WEB"
    ''' <summary>
    ''' Looping is expressed as a PlayCount of 9999. The control-bar flag drives both ShowControls
    ''' and uiMode, full or none. The first four params are written with fixed values.
    ''' </summary>
    Public Sub WriteParam(ByVal fio As KernFileIO.KernFileIO)
        fio.WriteString("   <param name='TransparentAtStart' value='false'>")
        fio.WriteString("   <param name='AnimationatStart' value='false'>")
        fio.WriteString("   <param name='ClickToPlay' value='true'>")
        fio.WriteString("   <param name='AutoSize' value='false'>")
        If m_sound.m_loop Then fio.WriteString("   <param name='PlayCount' value='9999'>")
        If m_sound.m_autostart Then
            fio.WriteString("   <param name='AutoStart' value='true'>")
        Else
            fio.WriteString("   <param name='AutoStart' value='false'>")
        End If
        If m_sound.m_controlbar Then
            fio.WriteString("   <param name='ShowControls' value='true'>")
            fio.WriteString("   <param name='uiMode' value='full'>")
        Else
            fio.WriteString("   <param name='ShowControls' value='false'>")
            fio.WriteString("   <param name='uiMode' value='none'>")
        End If
        If m_sound.m_contextmenu Then
            fio.WriteString("   <param name='EnableContextMenu' value='true'>")
        Else
            fio.WriteString("   <param name='EnableContextMenu' value='false'>")
        End If
    End Sub
    ''' <summary>
    ''' Resolves the clip path exactly as the QuickTime export does. The non-IE object takes the
    ''' clip through a src param with the application/x-ms-wmp type, and the IE object takes it
    ''' through a url param and a class id.
    ''' </summary>
    Public Overrides Function ExportHTMLLayoutObjectPre(ByVal fio As KernFileIO.KernFileIO, ByVal strFrameStart As String, ByVal strFrameEnd As String, ByVal alt As String, ByVal userid As String) As Boolean
        fio.WriteString("<div id='" & userid & "'>")
        If strFrameStart.Count > 0 Then
            fio.WriteString(strFrameStart)
        End If

        ' Width and height stay 0 unless the control bar is shown, the same as in the other two
        ' exports.
        Dim w As Integer = 0
        Dim h As Integer = 0
        If m_sound.m_controlbar Then
            Dim o As LMHypKernelWrp9.CLMObject = m_sound.m_objectwrp
            w = o.w
            h = o.h
        End If

        Dim urlMovie As String = ""
        If Me.m_sound.m_filename <> "" Then
            If m_sound.m_filename.IndexOf("/") > 0 Then
                urlMovie = m_sound.m_filename
            ElseIf m_sound.m_filename.IndexOf(m_kernel.WebPath) >= 0 Then
                urlMovie = m_sound.m_filename
            Else
                'copy file
                Dim ires As Integer = Me.m_kernel.GetExportName(m_sound.m_filename, urlMovie)
                If (ires <> 0) And (ires <> 1) Then
                    'recopy videos
                    Dim fi = New FileInfo(urlMovie)
                    Directory.CreateDirectory(fi.DirectoryName)
                    m_kernel.FCopyCheckDate(m_sound.m_filename, urlMovie)
                End If
            End If
            'change path
            urlMovie = m_kernel.FileToRelatifPathWeb(urlMovie)
        End If

        fio.WriteString("<!--[if !IE]> <-->")
        fio.WriteString("   <object ID='" & userid & "Inner' " & "type='application/x-ms-wmp'")
        fio.WriteString("   width='" & w & "'")
        fio.WriteString("   height='" & h & "'>")
        fio.WriteString("   <param name='src' value='" & urlMovie & "'>")
        WriteParam(fio)
        WriteEmbed(fio, userid, urlMovie)
        fio.WriteString("   </object>")
        fio.WriteString("<!--> <![endif]-->")

        fio.WriteString("<!--[if IE]>")
        fio.WriteString("   <object ID='" & userid & "Inner' " & "type='video/x-ms-wmv' classid='CLSID:6BF52A52-394A-11D3-B153-00C04F79FAA6'")
        fio.WriteString("   width='" & w & "'")
        fio.WriteString("   height='" & h & "'>")
        fio.WriteString("   <param name='url' value='" & urlMovie & "'>")
        WriteParam(fio)
        WriteEmbed(fio, userid, urlMovie)
        fio.WriteString("   </object>")
        fio.WriteString("<![endif]-->")

        If strFrameEnd.Count > 0 Then
            fio.WriteString(strFrameEnd)
        End If

        fio.WriteString("</div>")
        Return True
    End Function
    ''' <summary>
    ''' Same statement format as the other exports, tagged 'WMP'.
    ''' </summary>
    Public Overrides Function ExportToDHTML(ByVal fio As KernFileIO.KernFileIO, ByVal userid As String, ByVal strBaseParam As String) As Boolean
        Dim s As String = "LMObjects[objindex++] = LMVideoSound(" + strBaseParam + ","
        If m_sound.m_autostart Then
            s += "true,"
        Else
            s += "false,"
        End If
        s += "'WMP');"
        fio.WriteString(s)
        Return True
    End Function
#End Region
End Class
#End Region
