' Represents a video element on a page in an editor kernel, keeping the media file name and
' playback options. Drawing and HTML/DHTML export are handed to a CTechnologie subclass chosen by
' m_technologieflag. Init must run first, because it stores the kernel object wrapper that
' m_objectwrp casts and that every other member relies on. The technology object is created on the
' first Draw or export call, or straight away in CopyFrom. PreSave imports the media into the
' project before Save writes the path relative to it, and Load reads back the same four text lines
' that Save writes.
Imports LMHypKernelWrp9
Imports System.Windows.Forms
Imports System.Drawing

Public Class OBJFlv
    Inherits KernelManageObject.CLMManageObject

    ''' <summary>
    ''' Filled in Init through the object wrapper; every path conversion, file check and import goes
    ''' through it.
    ''' </summary>
    Dim m_kernel As LMHypKernelWrp9.CLMKernel
    Public m_netcomclass As VideoPropertyClass
    Public m_filename As String = ""
    Public m_autostart As Boolean = True
    Public m_contextmenu As Boolean = True
    Public m_quality As Integer = 2
    Public m_overwritebggcolor As Boolean = False
    Public m_bgcolor As System.Drawing.Color = Drawing.Color.Black
    Public m_loop As Boolean = False
    Public m_controlbar As Boolean = True
    ''' <summary>
    ''' These values are written to the file by Save, read back by Load, and mapped to a technology
    ''' class in CreateTechnologieObject; only 0 to 3 produce an object.
    ''' </summary>
    Public Const TechnoFlashVideo As Integer = 0
    Public Const TechoWindowsMediaPlayer As Integer = 1
    Public Const TechoQuicktime As Integer = 2
    Public Const TechoHTML5Video As Integer = 3
    Public m_technologieflag As Integer = TechnoFlashVideo
    Public m_technologieObject As CTechnologie = Nothing
    Public m_lasttechnologieObject As CTechnologie = Nothing
    Public m_bmpThumbnail As Bitmap
    ''' <summary>
    ''' Supplies the thumbnail bitmap and is passed to each technology object it creates.
    ''' </summary>
    Public m_ResMan As System.Resources.ResourceManager = New System.Resources.ResourceManager("BrisaRo.strings", Me.GetType().Assembly)


    Public Overloads Overrides Sub Init(ByVal objet As Object)
        ' Must be stored before anything else, since m_objectwrp reads this field.
        m_privateobjectwrp = objet
        m_objectwrp.GetKernel(m_kernel)
        m_netcomclass = New VideoPropertyClass(m_objectwrp, Me)
        m_bmpThumbnail = CType(m_ResMan.GetObject("ImageThumbnail"), Bitmap)
        ' Magenta pixels in the resource image become transparent when the thumbnail is drawn.
        m_bmpThumbnail.MakeTransparent(Color.Magenta)

        SupportsApparition = True
        SupportsFrame = True

        ' In the jQuery Mobile variant, new videos use HTML5 video, take the full width with 3 px
        ' vertical margins, and do not autostart.
        If m_kernel.isjQueryMobileVersion() Then
            m_technologieflag = TechoHTML5Video
            m_objectwrp.floating = 1
            m_objectwrp.margin_top = 3
            m_objectwrp.margin_bottom = 3
            m_objectwrp.margin_left = 0
            m_objectwrp.margin_right = 0
            m_objectwrp.IsFullWidth = True
            m_autostart = False
        End If


    End Sub

    Public Overrides ReadOnly Property ObjectName() As String
        Get
            If m_objectwrp Is Nothing Then
                Return ""
            Else
                Return m_objectwrp.objectname
            End If
        End Get
    End Property

    Public ReadOnly Property m_objectwrp() As LMHypKernelWrp9.CLMObject
        Get
            Return CType(m_privateobjectwrp, LMHypKernelWrp9.CLMObject)
        End Get
    End Property

    ''' <summary>
    ''' Text form is "R,G,B" with alpha forced to 255, e.g. "255,128,0" gives opaque orange; fewer
    ''' than three parts or non-numeric parts throw.
    ''' </summary>
    Public Property BgColorStr() As String
        Set(ByVal Value As String)
            Dim sttab() As String
            sttab = Split(Value, ",")
            m_bgcolor = System.Drawing.Color.FromArgb(255, CInt(sttab(0)), CInt(sttab(1)), CInt(sttab(2)))

        End Set

        Get
            Return m_bgcolor.R & "," & m_bgcolor.G & "," & m_bgcolor.B
        End Get
    End Property


    ''' <summary>
    ''' Reads four strings in the order Save writes them; any parse failure returns False, leaving
    ''' the fields read so far already changed.
    ''' </summary>
    Public Overloads Overrides Function Load(ByVal fio As KernFileIO.KernFileIO) As Boolean
        Dim stdumpfilename As String
        Dim sttab() As String

        Try
            fio.LoadStringW(m_filename)

            ' "NULL" is the marker Save writes for an empty file name.
            If m_filename = "NULL" Then
                m_filename = ""
            Else
                m_filename = m_kernel.FileToAbsolutePath(m_filename)
                m_kernel.CheckFile(m_filename, -1, 0, m_kernel.GetCurrentPageFilename, ObjectName, "Video:Load - filename not found")
            End If

            fio.LoadStringW(stdumpfilename)
            sttab = stdumpfilename.Split(" "c)

            ' Flags are stored as "1"/"0", and CBool turns any nonzero number into True.
            m_autostart = CBool(sttab(0))
            m_controlbar = CBool(sttab(1))
            m_contextmenu = CBool(sttab(2))
            m_quality = CInt(sttab(3))
            m_contextmenu = True

            fio.LoadStringW(stdumpfilename)
            sttab = stdumpfilename.Split(" "c)
            m_technologieflag = CInt(sttab(0))
            m_loop = CBool(sttab(1))
            ' A fourth field on this line is written by Save as padding and is not read.
            m_overwritebggcolor = CBool(sttab(2))

            fio.LoadStringW(stdumpfilename)
            sttab = stdumpfilename.Split(" "c)
            ' Alpha is not stored, so the colour is always loaded opaque.
            m_bgcolor = System.Drawing.Color.FromArgb(255, CInt(sttab(0)), CInt(sttab(1)), CInt(sttab(2)))

        Catch ex As Exception
            Return False
        End Try


        Return True
    End Function

    Public Overrides Function SetPageMarkerTag() As String
        Return "VIDEO {"
    End Function

    Public Overloads Overrides Function Save(ByVal fio As KernFileIO.KernFileIO) As Boolean
        Dim stfilename As String

        stfilename = m_filename
        ' The path is saved relative to the project so that it can be made absolute again in Load.
        If stfilename = "" Then
            stfilename = "NULL"
        Else
            stfilename = m_kernel.FileToRelatifPath(m_filename)
        End If
        fio.WriteString(stfilename)
        ' Negating CInt(True), which is -1, yields 1, e.g. autostart on, control bar on, context
        ' menu off, quality 2 gives "1 1 0 2".
        fio.WriteString(CStr(-CInt(m_autostart)) & " " & CStr(-CInt(m_controlbar)) & " " & CStr(-CInt(m_contextmenu)) & " " & CStr(m_quality))
        fio.WriteString(CStr(m_technologieflag) & " " & CStr(-CInt(m_loop)) & " " & CStr(-CInt(m_overwritebggcolor)) & " 0")
        fio.WriteString(CStr(m_bgcolor.R) & " " & CStr(m_bgcolor.G) & " " & CStr(m_bgcolor.B) & " 0")

        Save = True
    End Function


    ''' <summary>
    ''' Copies the referenced media into the project's VIDEOS folder before saving; an empty name or
    ''' an address leaves nothing to import.
    ''' </summary>
    Public Overrides Sub PreSave()
        Dim stfilename As String
        Dim newfoldername As String

        If m_filename = "" Then
            Exit Sub
        End If

        ' An address (a "/" after the first character) is not imported into the project.
        If m_filename.IndexOf("/") > 0 Then
            Exit Sub
        End If

        Dim finfo As System.IO.FileInfo
        finfo = New System.IO.FileInfo(m_filename)

        ' For web formats, the files sharing the base name in all three extensions are imported
        ' too, e.g. C:\m\clip.mp4 also imports C:\m\clip.ogg, clip.mp4 and clip.webm.
        If finfo.Extension.ToUpper = ".OGG" Or finfo.Extension.ToUpper = ".MP4" Or finfo.Extension.ToUpper = ".WEBM" Then

            stfilename = m_filename
            m_kernel.ImportFileToProject(m_filename, "VIDEOS")
            newfoldername = stfilename.Substring(0, stfilename.LastIndexOf("."))
            m_kernel.ImportFileToProject(newfoldername & ".ogg", "VIDEOS")
            m_kernel.ImportFileToProject(newfoldername & ".mp4", "VIDEOS")
            m_kernel.ImportFileToProject(newfoldername & ".webm", "VIDEOS")
        Else
            m_kernel.ImportFileToProject(m_filename, "VIDEOS")
        End If
    End Sub

    ''' <summary>
    ''' The technology object is built on first use, so m_technologieflag must hold 0 to 3 by then.
    ''' </summary>
    Public Overrides Sub Draw(ByVal graf As System.Drawing.Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer)

        If m_technologieObject Is Nothing Then
            CreateTechnologieObject(m_technologieflag)
        End If

        m_technologieObject.Draw(graf, xi, yi, wi, hi)

    End Sub

    Public Overrides Sub DrawThumbnail(ByVal graf As System.Drawing.Graphics, ByVal wi As Integer, ByVal hi As Integer)
        graf.DrawImage(m_bmpThumbnail, 0, 0, wi, hi)
    End Sub

    Public Overrides Function ExportHTMLLayoutObjectPre(ByVal fio As KernFileIO.KernFileIO, ByVal strFrameStart As String, ByVal strFrameEnd As String, ByVal alt As String, ByVal userid As String, ByRef tab As Integer) As Boolean


        If m_technologieObject Is Nothing Then
            CreateTechnologieObject(m_technologieflag)
        End If

        ' Without a file, the export writes nothing and still reports success.
        If m_filename = "" Then
            Return True
        Else
            Return m_technologieObject.ExportHTMLLayoutObjectPre(fio, strFrameStart, strFrameEnd, alt, userid)
        End If

    End Function

    Public Overrides Function ExportCSSObject(ByVal fio As KernFileIO.KernFileIO, ByVal strCSSObj As String, ByVal strCSSFrame As String, ByVal userid As String, ByVal zindex As Integer, ByVal visible As Boolean, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer) As Boolean


        ' Puts "#<userid>Inner," in front of the object selector and appends a rule clearing its
        ' margins, e.g. userid "v1" gives "#v1Inner,<selector>#v1Inner{margin: 0px 0px
        ' !important;}".
        If m_kernel.isjQueryMobileVersion() Then
            strCSSObj = "#" & userid & "Inner," & strCSSObj
            strCSSObj = strCSSObj & "#" & userid & "Inner{margin: 0px 0px !important;}"

        End If

        MyBase.ExportCSSObject(fio, strCSSObj, strCSSFrame, userid, zindex, visible, x, y, w, h)

        Return Nothing

    End Function


    Public Overrides Function ExportToDHTML(ByVal fio As KernFileIO.KernFileIO, ByVal userid As String, ByVal strBaseParam As String) As Boolean

        If m_technologieObject Is Nothing Then
            CreateTechnologieObject(m_technologieflag)
        End If
        If m_filename = "" Then
            Return True
        Else
            Return m_technologieObject.ExportToDHTML(fio, userid, strBaseParam)
        End If

    End Function

    Public Overrides Function GetPresetName() As String
        Return "Video"
    End Function

    Public Overrides Function GetPropertyClass() As Object
        Return m_netcomclass
    End Function
    ''' <summary>
    ''' Gives a display name only for an existing local file; empty names, names starting with
    ''' "http" in any case, and missing files give "".
    ''' </summary>
    Public Overrides Function GetInfo() As String
        Dim finfo As System.IO.FileInfo

        If m_filename = "" Then Return ""
        If m_filename.ToUpper.StartsWith("HTTP") Then Return ""
        If System.IO.File.Exists(m_filename) = False Then Return ""

        Try
            finfo = New System.IO.FileInfo(m_filename)

            Return finfo.Name
        Catch ex As Exception
            Return m_kernel.FileToRelatifPath(m_filename)
        End Try


    End Function

    ''' <summary>
    ''' Builds the video tab on the given page and calls its Init only after it has been added to
    ''' the page's controls.
    ''' </summary>
    Public Overrides Sub ShowTabElement(ByVal tab As System.Windows.Forms.TabPage)

        Dim taba As TabVideo
        taba = New TabVideo(Me, m_objectwrp)
        taba.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        taba.ForeColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.WindowText)

        tab.Controls.Add(taba)
        taba.Init()

    End Sub

    ''' <summary>
    ''' The tab is late-bound, so Init and Visible are resolved at run time on whatever object is
    ''' passed.
    ''' </summary>
    Public Overrides Sub SetTabOptions(ByVal tab As Object)
        tab.Init(m_objectwrp, "Video")
        tab.Visible = True
    End Sub

    ''' <summary>
    ''' The source must be an OBJFlv, otherwise CType throws; the technology object is rebuilt from
    ''' the copied flag rather than shared with the source.
    ''' </summary>
    Public Overloads Overrides Sub CopyFrom(ByVal obj As KernelManageObject.CLMManageObject)

        Dim fa As OBJFlv

        fa = CType(obj, OBJFlv)
        m_filename = fa.m_filename
        m_loop = fa.m_loop
        m_autostart = fa.m_autostart
        m_contextmenu = fa.m_contextmenu
        m_quality = fa.m_quality
        m_overwritebggcolor = fa.m_overwritebggcolor
        m_bgcolor = fa.m_bgcolor
        m_controlbar = fa.m_controlbar
        
        m_technologieflag = fa.m_technologieflag
        m_technologieObject = Nothing
        CreateTechnologieObject(m_technologieflag)

    End Sub

    ''' <summary>
    ''' Each technology receives the kernel, this object and the resource manager; an unknown value
    ''' leaves m_technologieObject as it was.
    ''' </summary>
    Public Sub CreateTechnologieObject(ByVal techno As Integer)

        Select Case techno
            Case TechnoFlashVideo
                m_technologieObject = New CTechnologieVideoFlash(m_kernel, Me, m_ResMan)
            Case TechoWindowsMediaPlayer
                m_technologieObject = New CTechnologieWMP(m_kernel, Me, m_ResMan)
            Case TechoQuicktime
                m_technologieObject = New CTechnologieQT(m_kernel, Me, m_ResMan)
            Case TechoHTML5Video
                m_technologieObject = New CTechnologieHTML5Video(m_kernel, Me, m_ResMan)

        End Select

    End Sub

    ''' <summary>
    ''' New video elements default to 300 by 250.
    ''' </summary>
    Public Overrides Sub GetDefaultWH(ByRef w As Integer, ByRef h As Integer)
        w = 300
        h = 250

    End Sub

    Public Overrides Function WantLink() As Integer
        ' 0 - no link, 1 - define link - 2 - property

        WantLink = LinkType.NoLink
    End Function

    Public Overrides Function WantDefaultMouseEvents() As Boolean

        WantDefaultMouseEvents = False
    End Function
    Public Overrides Function WantDefaultControlBarActions() As Boolean
        WantDefaultControlBarActions = True

    End Function

    ''' <summary>
    ''' Converts a media file to FLV using FlashVideoCreator.exe from the application folder, after
    ''' a notice dialog that the user can suppress or cancel.
    ''' </summary>
    Public Sub ConvertToVideoFlash(ByVal filename As String)
        If filename = "" Then Exit Sub

        Dim dyk As FormDYKMustConvert

        dyk = New FormDYKMustConvert(m_kernel)

        If Not dyk.DontShow Then
            If dyk.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
        End If


        Dim finfo As System.IO.FileInfo
        Dim infoapp As System.IO.FileInfo
        Dim st As String
        Dim fileout As String
        finfo = New System.IO.FileInfo(filename)
        ' e.g. C:\m\clip.avi becomes ScnPath & "Videos\clip.flv"; the folder is created if it is
        ' missing.
        fileout = m_kernel.ScnPath & "Videos\" & Mid(finfo.Name, 1, finfo.Name.Length - finfo.Extension.Length) & ".flv"
        System.IO.Directory.CreateDirectory(m_kernel.ScnPath + "Videos\")

        infoapp = New System.IO.FileInfo(Application.ExecutablePath)
        st = infoapp.DirectoryName & "\FlashVideoCreator.exe"

        Dim p As Process
        p = Nothing
        If IO.File.Exists(st) Then
            p = Process.Start(st, Chr(34) & filename & Chr(34) & " " & Chr(34) & fileout & Chr(34))
            ' Polls every 100 ms and pumps window messages, so the editor keeps redrawing until
            ' the converter exits.
            While p.HasExited = False
                Application.DoEvents()
                p.WaitForExit(100)
            End While
        End If

        ' m_filename changes only if the output file exists, which includes a file already left
        ' there by an earlier conversion.
        If IO.File.Exists(fileout) Then
            m_filename = fileout
        End If
    End Sub

    Public Overrides Sub SetTabPosition(ByVal tab As Object)
        tab.InitTP(m_objectwrp, True, True, True, False, False, True, True, True, True)
        tab.Visible = True

    End Sub

    ''' <summary>
    ''' Matches the lower-cased extension, including its dot, against the list, so "clip.MP4" is
    ''' accepted and a name with no extension is not.
    ''' </summary>
    Public Overrides Function SupportFileDropped(ByVal filename As String) As Boolean
        Dim finfo As System.IO.FileInfo
        Dim ext As String
        Dim stlist As String
        Dim stab() As String
        Dim ext2 As String

        finfo = New System.IO.FileInfo(filename)
        ext = finfo.Extension.ToLower
        stlist = ".flv,.mpg,.mpeg,.mp4,.mov,.qt,.avi,.ogg,.mp4,.webm"

        stab = stlist.Split(","c)
        For Each ext2 In stab
            If ext2 = ext Then Return True
        Next

        Return False

    End Function

    Public Overrides Sub SetTabActions(ByVal tab As Object)
        ' The actions tab is hidden for video elements.
        tab.Visible = False
    End Sub


End Class
