Imports LMHypKernelWrp9

''' <summary>
''' Sound object of the page (type "ZALTENO"): a clip played by one technology (Flash, Windows
''' Media Player, QuickTime or HTML5 audio). The technology object draws the player bar and writes
''' the player markup and script; this class keeps the settings, saves them in the page and hands
''' the export over to the technology.
''' </summary>
Public Class OBJSnd
    Inherits KernelManageObject.CLMManageObject

    Dim m_kernel As LMHypKernelWrp9.CLMKernel
    Public m_netcomclass As SoundPropertyClass
    Public m_filename As String = ""
    Public m_autostart As Boolean = True
    Public m_contextmenu As Boolean = True
    Public m_loop As Boolean = False
    Public m_controlbar As Boolean = True
    ''' <summary>Saved values of m_technologieflag (TabSound reads them: HTML5 audio is stored as 4).</summary>
    Public Const TechnoFlashVideo As Integer = 0
    Public Const TechoWindowsMediaPlayer As Integer = 1
    Public Const TechoQuicktime As Integer = 2
    Public Const TechoHTML5Audio As Integer = 4
    Public m_technologieflag As Integer = TechnoFlashVideo
    Public m_technologieObject As CTechnologie = Nothing
    Public m_lasttechnologieObject As CTechnologie = Nothing
    Public m_ResMan As System.Resources.ResourceManager = My.Resources.ResourceManager

    Public Overrides Sub Init(ByVal objet As Object)
        m_privateobjectwrp = objet
        m_objectwrp.GetKernel(m_kernel)
        m_netcomclass = New SoundPropertyClass(m_objectwrp, Me)
        SupportsApparition = True
        SupportsFrame = True

        ' Mobile pages only offer HTML5 audio (TabSound hides the other players), in the flow of the
        ' page, full width and not started by itself.
        If m_kernel.isjQueryMobileVersion() Then
            m_technologieflag = TechoHTML5Audio
            m_objectwrp.floating = 1
            m_objectwrp.margin_top = 3
            m_objectwrp.margin_bottom = 3
            m_objectwrp.IsFullWidth = True
            m_autostart = False
        End If
    End Sub

    Public ReadOnly Property m_objectwrp() As LMHypKernelWrp9.CLMObject
        Get
            Return CType(m_privateobjectwrp, LMHypKernelWrp9.CLMObject)
        End Get
    End Property

    ''' <summary>
    ''' The technology for a player index: 0 Flash, 1 Windows Media Player, 2 QuickTime, and HTML5
    ''' audio both for the tab's radio index 3 and for the saved flag 4.
    ''' </summary>
    Public Sub CreateTechnologieObject(ByVal techno As Integer)
        Select Case techno
            Case TechnoFlashVideo
                m_technologieObject = New CTechnologieVideoFlash(m_kernel, Me, m_ResMan)
            Case TechoWindowsMediaPlayer
                m_technologieObject = New CTechnologieWMP(m_kernel, Me, m_ResMan)
            Case TechoQuicktime
                m_technologieObject = New CTechnologieQT(m_kernel, Me, m_ResMan)
            Case 3, TechoHTML5Audio
                m_technologieObject = New CTechnologieHTML5Audio(m_kernel, Me, m_ResMan)
        End Select
    End Sub

#Region "Page file"
    Public Overrides Function SetPageMarkerTag() As String
        Return "SOUND {"
    End Function

    ''' <summary>
    ''' Three lines: the file (project-relative, "NULL" for none), "autostart controlbar contextmenu
    ''' loop" as 1/0, and the technology flag. Load reads them in the same order.
    ''' </summary>
    Public Overrides Function Save(ByVal fio As KernFileIO.KernFileIO) As Boolean
        Dim stfilename As String = m_filename
        If stfilename = "" Then
            stfilename = "NULL"
        Else
            stfilename = m_kernel.FileToRelatifPath(m_filename)
        End If
        fio.WriteString(stfilename)
        fio.WriteString(CStr(-CInt(m_autostart)) & " " & CStr(-CInt(m_controlbar)) & " " & CStr(-CInt(m_contextmenu)) & " " & CStr(-CInt(m_loop)))
        fio.WriteString(CStr(m_technologieflag))
        Return True
    End Function

    Public Overrides Function Load(ByVal fio As KernFileIO.KernFileIO) As Boolean
        Dim st As String = ""
        Dim sttab() As String
        Try
            fio.LoadStringW(m_filename)
            If m_filename = "NULL" Then
                m_filename = ""
            Else
                m_filename = m_kernel.FileToAbsolutePath(m_filename)
                m_kernel.CheckFile(m_filename, -1, 0, m_kernel.GetCurrentPageFilename, ObjectName, "Sound:Load - filename not found")
            End If

            fio.LoadStringW(st)
            sttab = st.Split(" "c)
            m_autostart = CBool(sttab(0))
            m_controlbar = CBool(sttab(1))
            m_contextmenu = CBool(sttab(2))
            m_loop = CBool(sttab(3))

            fio.LoadStringW(st)
            m_technologieflag = CInt(st)
            m_technologieObject = Nothing
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    ''' <summary>A local clip (not an address) is brought into the project's SOUNDS folder.</summary>
    Public Overrides Sub PreSave()
        If m_filename = "" Then Exit Sub
        If m_filename.IndexOf("/") > 0 Then Exit Sub
        m_kernel.ImportFileToProject(m_filename, "SOUNDS")
    End Sub
#End Region

#Region "Drawing and export"
    Public Overrides Sub Draw(ByVal graf As System.Drawing.Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer)
        If m_technologieObject Is Nothing Then CreateTechnologieObject(m_technologieflag)
        m_technologieObject.Draw(graf, xi, yi, wi, hi)
    End Sub

    ' With no clip nothing is written.
    Public Overrides Function ExportHTMLLayoutObjectPre(ByVal fio As KernFileIO.KernFileIO, ByVal strFrameStart As String, ByVal strFrameEnd As String, ByVal alt As String, ByVal userid As String, ByRef tab As Integer) As Boolean
        If m_filename = "" Then Return True
        If m_technologieObject Is Nothing Then CreateTechnologieObject(m_technologieflag)
        Return m_technologieObject.ExportHTMLLayoutObjectPre(fio, strFrameStart, strFrameEnd, alt, userid)
    End Function

    Public Overrides Function ExportToDHTML(ByVal fio As KernFileIO.KernFileIO, ByVal userid As String, ByVal strBaseParam As String) As Boolean
        If m_filename = "" Then Return True
        If m_technologieObject Is Nothing Then CreateTechnologieObject(m_technologieflag)
        m_technologieObject.ExportToDHTML(fio, userid, strBaseParam)
        Return True
    End Function
#End Region

#Region "Editor"
    Public Overrides Function GetPresetName() As String
        Return "Sound"
    End Function

    Public Overrides Function GetPropertyClass() As Object
        Return m_netcomclass
    End Function

    ''' <summary>The clip's file name, or "" for none, an address or a missing file.</summary>
    Public Overrides Function GetInfo() As String
        If m_filename = "" OrElse m_filename.ToUpper.StartsWith("HTTP") Then Return ""
        If Not System.IO.File.Exists(m_filename) Then Return ""
        Return New System.IO.FileInfo(m_filename).Name
    End Function

    Public Overrides Sub ShowTabElement(ByVal tab As System.Windows.Forms.TabPage)
        Dim taba As New TabSound(Me, m_objectwrp)
        taba.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        taba.ForeColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.WindowText)
        tab.Controls.Add(taba)
        taba.Init()
    End Sub

    Public Overrides Sub SetTabOptions(ByVal tab As Object)
        tab.Init(m_objectwrp, "Sound")
        tab.Visible = True
    End Sub

    Public Overrides Sub SetTabPosition(ByVal tab As Object)
        tab.InitTP(m_objectwrp, True, True, True, False, False, True, True, True, True)
        tab.Visible = True
    End Sub

    Public Overrides Sub SetTabActions(ByVal tab As Object)
        tab.Visible = False
    End Sub

    Public Overrides Sub CopyFrom(ByVal obj As KernelManageObject.CLMManageObject)
        Dim fa As OBJSnd = CType(obj, OBJSnd)
        m_filename = fa.m_filename
        m_loop = fa.m_loop
        m_autostart = fa.m_autostart
        m_contextmenu = fa.m_contextmenu
        m_controlbar = fa.m_controlbar
        m_technologieflag = fa.m_technologieflag
        m_technologieObject = Nothing
    End Sub

    ' A player bar.
    Public Overrides Sub GetDefaultWH(ByRef w As Integer, ByRef h As Integer)
        w = 300
        h = 32
    End Sub

    Public Overrides Function WantLink() As Integer
        Return LinkType.NoLink
    End Function

    Public Overrides Function WantDefaultMouseEvents() As Boolean
        Return False
    End Function

    ''' <summary>Sound files dropped on the page (030's file drop); .ogg is left to the video object.</summary>
    Public Overrides Function SupportFileDropped(ByVal filename As String) As Boolean
        Dim ext As String = New System.IO.FileInfo(filename).Extension.ToLower
        Return Array.IndexOf(".mp3,.wav,.wma,.mid,.midi,.m4a,.aif,.aiff".Split(","c), ext) >= 0
    End Function
#End Region
End Class
