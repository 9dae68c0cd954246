' Implements a page-editor object that shows a jQuery Mobile style button. Its settings live in a
' CjQueryDrawParameter plus a separate disabled flag. Save and Load persist them through
' KernFileIO, and BuildHTMLString turns them into one anchor tag that both the live preview and
' the HTML export use. OnActivated creates a WebKitBrowser once, and ReLoadInBrowser wraps the
' markup in the page top and bottom from CManagejQuery, writes it to a temp file and navigates
' there. The browser's page-height event then resizes the object and asks the kernel to re-place
' floating boxes, which is why Init must run first: it sets the wrapper, kernel, property class
' and bitmaps everything else reads.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Text
Imports System.Windows.Forms
Imports RalreRel
Imports LMHypKernelWrp9
Imports KernFileIO
Imports KernelManageObject
Imports System.Resources
Imports System.Diagnostics.FileVersionInfo
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Reflection
Imports WebKit

Public Class OBJjQButton
    Inherits CLMManageObject

    ''' <summary>
    ''' Kernel taken from the wrapped object in Init; it supplies the temp directory, the current
    ''' page name, size reflection and the default width.
    ''' </summary>
    Dim m_kernel As CLMKernel

    Public m_netcomclass As jQButtonPropertyClass

    ''' <summary>
    ''' Button settings that Save, Load, CopyFrom and BuildHTMLString all read or write; the field
    ''' order in Save and Load must stay identical.
    ''' </summary>
    Public m_jQueryDrawParameter As New CjQueryDrawParameter

    Public m_CManagejQuery As CManagejQuery

    ''' <summary>
    ''' Kept outside the draw parameters but saved, loaded and copied with them; when True the
    ''' anchor gets an empty disabled attribute.
    ''' </summary>
    Public m_disabled As Boolean = False
    Public m_bmpDraw As Bitmap
    Public m_bmpThumbnail As Bitmap
    Public m_Icon As Bitmap

    ''' <summary>
    ''' Created lazily in OnActivated and not recreated afterwards, so the null check there acts as
    ''' a once-only guard.
    ''' </summary>
    Dim m_webView As WebKitBrowser = Nothing

    Dim m_ResMan As ResourceManager = New ResourceManager("LMjQButton.strings", Me.GetType.Assembly)

    Overrides Sub Init(ByVal objet As Object)

        ' Must come first, because m_objectwrp casts this field, so GetKernel and the property
        ' class below depend on it.
        m_privateobjectwrp = objet

        'On calcule notre kernel
        m_objectwrp.GetKernel(m_kernel)

        m_netcomclass = New jQButtonPropertyClass(m_objectwrp, Me)

        m_CManagejQuery = New CManagejQuery(m_kernel)

        m_bmpDraw = m_ResMan.GetObject("ImageDraw")
        m_bmpThumbnail = m_ResMan.GetObject("ImageThumbnail")

        ' Magenta pixels of the thumbnail become transparent, so DrawThumbnail paints them as
        ' background.
        m_bmpThumbnail.MakeTransparent(Color.Magenta)

        SupportsApparition = True
        SupportsFrame = True

        m_objectwrp.IsCanBeParent = False

        m_objectwrp.floating = 1

    End Sub

    ''' <summary>
    ''' Receives the rendered page height and adds one pixel, e.g. 44 becomes 45, then applies it to
    ''' the object and the browser before the kernel reflects the size and re-places floating boxes;
    ''' the kernel calls come last so they see the new h.
    ''' </summary>
    Private Sub OnPageHeightChanged(ByVal height As Integer)

        m_objectwrp.h = height + 1

        m_webView.m_Height = height + 1
        m_webView.WebKitBrowser_Resize()
        m_kernel.ReflectSizeChange(ObjectName)
        m_kernel.PlaceFloatingBoxs()


    End Sub

    ''' <summary>
    ''' Only detaches the height handler so later height events no longer reach this object; the
    ''' browser field is left as it is.
    ''' </summary>
    Overrides Sub Destroy()
        If Not m_webView Is Nothing Then
            RemoveHandler m_webView.OnPageHeightChanged, AddressOf OnPageHeightChanged
        End If

    End Sub


    ''' <summary>
    ''' Returns an empty string before Init has set a wrapper, in which case BuildHTMLString would
    ''' emit id=''.
    ''' </summary>
    Overrides ReadOnly Property ObjectName() As String
        Get

            If m_objectwrp Is Nothing Then
                Return ""
            Else
                Return m_objectwrp.objectname
            End If
        End Get
    End Property

    ReadOnly Property m_objectwrp() As CLMObject
        Get
            Return CType(m_privateobjectwrp, CLMObject)
        End Get
    End Property

    Overrides Sub OnActivated()

        If m_webView Is Nothing Then

            ' Sized from the object's current width and height and hosted in the object's window
            ' handle.
            m_webView = New WebKitBrowser(Me.m_objectwrp.w, Me.m_objectwrp.h, Me.m_objectwrp.hwnd, True)

            AddHandler m_webView.OnPageHeightChanged, AddressOf OnPageHeightChanged
            ' The handler is attached before the first navigation so the height of the first
            ' rendered page is caught.
            ReLoadInBrowser()

        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the preview from the current settings; m_webView must already exist, as OnActivated
    ''' ensures before calling it.
    ''' </summary>
    Sub ReLoadInBrowser()

        Dim pageFile As FileInfo

        Dim sFileTemp As String
        Dim strHTML As String

        Dim basedir As String = m_kernel.SetupjQTempDir()

        Dim sHTMLName As String = ""

        m_kernel.GetCurrentHTMLName(sHTMLName)

        pageFile = New FileInfo(sHTMLName)

        ' Name is the page file without extension plus the object name, e.g. page index.html and
        ' object Button1 give basedir & "index_Button1_draw.html", so each button on each page
        ' gets its own file; basedir is concatenated directly and so has to end with a separator.
        sFileTemp = basedir & pageFile.Name.Substring(0, pageFile.Name.Length - pageFile.Extension.Length) & "_" & m_objectwrp.objectname & "_draw.html"

        strHTML = m_CManagejQuery.BuildTopHTMLPageString() + Me.BuildHTMLString() + m_CManagejQuery.BuildBottomHTMLPageString()

        System.IO.File.WriteAllText(sFileTemp, strHTML)

        m_webView.Navigate("file:///" & sFileTemp.Replace("\", "/"))

    End Sub
    ''' <summary>
    ''' Attributes are emitted only when a setting departs from the omitted case, so a plain button
    ''' with no theme or icon yields just id, data-role, style and any link.
    ''' </summary>
    Function BuildHTMLString() As String

        Dim jQButtonElement As String

        jQButtonElement = "id='" & ObjectName & "' "

        jQButtonElement += "data-role=""button"" "

        ' "None" marks no theme; any other string is written as given.
        If Not m_jQueryDrawParameter.m_data_theme = "None" Then
            jQButtonElement += "data-theme=""" & m_jQueryDrawParameter.m_data_theme & """ "
        End If

        ' Icon position and icon shadow only matter with an icon, so both are skipped when the
        ' icon is "None".
        If Not m_jQueryDrawParameter.m_data_icon = "None" Then
            jQButtonElement += "data-icon=""" & m_jQueryDrawParameter.m_data_icon & """ "

            jQButtonElement += "data-iconpos=""" & m_jQueryDrawParameter.m_data_iconpos & """ "

            ' Only the False case is written; shadow and rounded corners below follow the same
            ' pattern, leaving True to the framework's own default.
            If Not m_jQueryDrawParameter.m_data_iconshadow Then
                jQButtonElement += "data-iconshadow=""false"" "
            End If
        End If


        If m_jQueryDrawParameter.m_data_inline Then
            jQButtonElement += "data-inline=""true"" "
        End If
        If m_jQueryDrawParameter.m_data_mini Then
            jQButtonElement += "data-mini=""true"" "
        End If
        If Not m_jQueryDrawParameter.m_data_shadow Then
            jQButtonElement += "data-shadow=""false"" "
        End If
        If Not m_jQueryDrawParameter.m_data_roundedcorners Then
            jQButtonElement += "data-corners=""false"" "
        End If

        If m_disabled = True Then
            jQButtonElement += "disabled="""" "
        End If


        jQButtonElement += " style='margin-top:5px;margin-left:5px;margin-right:5px;margin-bottom:5px' "

        Dim br As CLMBranch = Nothing
        ' Branch 0 is the single link declared by WantLink; when it points somewhere, the anchor
        ' gets the href and the branch's transition effect.
        m_objectwrp.GetBranch(0, br)

        If br.IsBranchingSomewhere Then
            Dim Link As String = br.GetLinkToForjQuery
            jQButtonElement += "href=""" & Link & """ data-transition=""" & br.jQEffect & """ "
        End If

        ' E.g. label OK, object Button1 and theme b give <a id='Button1' data-role="button"
        ' data-theme="b"  style='...' >OK</a>.
        Return "   <a " + jQButtonElement + ">" + m_jQueryDrawParameter.m_label + "</a>"


    End Function

    ''' <summary>
    ''' Reads in the order Save writes: label, theme, icon, icon position, then one space-separated
    ''' flag string.
    ''' </summary>
    Overrides Function Load(ByVal fio As KernFileIO.KernFileIO) As Boolean


        Dim flags As String = ""

        fio.LoadStringW(m_jQueryDrawParameter.m_label)
        ' "NULL" is what Save writes for a missing or empty label, so it maps back to an empty
        ' string.
        If m_jQueryDrawParameter.m_label = "NULL" Then m_jQueryDrawParameter.m_label = ""


        fio.LoadStringW(m_jQueryDrawParameter.m_data_theme)
        fio.LoadStringW(m_jQueryDrawParameter.m_data_icon)
        fio.LoadStringW(m_jQueryDrawParameter.m_data_iconpos)

        fio.LoadStringW(flags)
        ' Tokens are 0 or 1 and convert implicitly to Boolean, e.g. "1 0 1 1 1 0 " gives inline
        ' True, mini False, icon shadow, shadow and corners True, disabled False; the trailing
        ' space adds a seventh empty token that is not read.
        Dim strboolean = flags.Split(" ")
        m_jQueryDrawParameter.m_data_inline = strboolean(0)
        m_jQueryDrawParameter.m_data_mini = strboolean(1)
        m_jQueryDrawParameter.m_data_iconshadow = strboolean(2)
        m_jQueryDrawParameter.m_data_shadow = strboolean(3)
        m_jQueryDrawParameter.m_data_roundedcorners = strboolean(4)
        m_disabled = strboolean(5)

        Load = True

    End Function

    Overrides Function SetPageMarkerTag() As String

        Return "jQButton {"

    End Function

    ''' <summary>
    ''' Writes the format Load reads, so a new field needs the same change in both at the same
    ''' position.
    ''' </summary>
    Overrides Function Save(ByVal fio As KernFileIO.KernFileIO) As Boolean


        ' Nothing and empty both become "NULL", so Load restores either as an empty string.
        If m_jQueryDrawParameter.m_label Is Nothing Then
            fio.WriteString("NULL")
        Else
            If m_jQueryDrawParameter.m_label = "" Then
                fio.WriteString("NULL")
            Else
                fio.WriteString(m_jQueryDrawParameter.m_label)
            End If
        End If


        fio.WriteString(m_jQueryDrawParameter.m_data_theme)
        fio.WriteString(m_jQueryDrawParameter.m_data_icon)
        fio.WriteString(m_jQueryDrawParameter.m_data_iconpos)
        ' CInt(True) is -1 in Visual Basic, so negating gives 1 for True and 0 for False; e.g.
        ' inline and shadow on, the rest off, writes "1 0 0 1 0 0 ".
        fio.WriteString(-CInt(m_jQueryDrawParameter.m_data_inline) & " " & -CInt(m_jQueryDrawParameter.m_data_mini) & " " & -CInt(m_jQueryDrawParameter.m_data_iconshadow) & " " & -CInt(m_jQueryDrawParameter.m_data_shadow) & " " & -CInt(m_jQueryDrawParameter.m_data_roundedcorners) & " " & -CInt(m_disabled) & " ")

        Save = True

    End Function

    ''' <summary>
    ''' Nothing is painted here; the on-screen view comes from the WebKitBrowser preview.
    ''' </summary>
    Overrides Sub Draw(ByVal graf As Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer)

    End Sub

    Overrides Sub DrawThumbnail(ByVal graf As Graphics, ByVal wi As Integer, ByVal hi As Integer)

        graf.DrawImage(m_bmpThumbnail, 0, 0, wi, hi)

    End Sub

    Overrides Function ExportCSSObject(ByVal fio As KernFileIO.KernFileIO, ByVal strCSSObj As String, ByVal strCSSFrame As String, ByVal userid As String, ByVal zindex As Integer, ByVal visible As Boolean, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer) As Boolean
    End Function

    ''' <summary>
    ''' Reuses the preview markup without the page top and bottom, so the exported button matches
    ''' the preview.
    ''' </summary>
    Overrides Function ExportHTMLLayoutObjectPre(ByVal fio As KernFileIO.KernFileIO, ByVal strFrameStart As String, ByVal strFrameEnd As String, ByVal alt As String, ByVal userid As String, ByRef tab As Integer) As Boolean

        fio.WriteString(BuildHTMLString())

        ExportHTMLLayoutObjectPre = True

    End Function

    ''' <summary>
    ''' Passes the base parameters through unchanged.
    ''' </summary>
    Overrides Function ExportToDHTML(ByVal fio As KernFileIO.KernFileIO, ByVal userid As String, ByVal strBaseParam As String) As Boolean
        fio.WriteString(strBaseParam)
        ExportToDHTML = True
    End Function

    Overrides Function GetPresetName() As String
        GetPresetName = m_ResMan.GetString("RES_ABRVNAME")
    End Function

    Overrides Function GetPropertyClass() As Object

        Return m_netcomclass

    End Function

    ''' <summary>
    ''' Allows moving but anchors to no edge and forces no proportional scaling.
    ''' </summary>
    Overrides Sub GetAnchorFlags(ByRef bMove As Boolean, ByRef bForceProportional As Boolean, ByRef bLeft As Boolean, ByRef bTop As Boolean, ByRef bRight As Boolean, ByRef bBottom As Boolean)
        bMove = True
        bForceProportional = False
        bLeft = False
        bTop = False
        bRight = False
        bBottom = False
    End Sub

    Overrides Sub ShowTabElement(ByVal tab As TabPage)
        Dim tabEl As New TabjQButton(Me, m_objectwrp)
        tabEl.BackColor = Color.FromKnownColor(KnownColor.Control)
        tabEl.ForeColor = Color.FromKnownColor(KnownColor.WindowText)
        tab.Controls.Add(tabEl)
        ' Init runs only after the tab element has been added to the page's controls.
        tabEl.Init()
    End Sub

    Overrides Sub SetTabOptions(ByVal tab As Object)
        ' tab is late-bound, so which Init is called is resolved at run time.
        tab.Init(m_objectwrp, m_ResMan.GetString("RES_ABRVNAME"))
        tab.Visible = True
    End Sub

    Overrides Sub SetTabActions(ByVal tab As Object)

        Dim strActions(), strToolTip() As String
        ' On recupere juste les actions.
        m_objectwrp.GetEventsName(strActions)
        m_objectwrp.GetEventsDescription(strToolTip)
        tab.Init(m_objectwrp, "", True, True, strActions, strToolTip)
        tab.Visible = True

    End Sub

    Overrides Sub CopyFrom(ByVal obj As CLMManageObject)

        ' CType throws if obj is not an OBJjQButton; every setting Save persists is copied,
        ' including m_disabled.
        Dim obj2 As OBJjQButton = CType(obj, OBJjQButton)
        m_jQueryDrawParameter.m_label = obj2.m_jQueryDrawParameter.m_label
        m_jQueryDrawParameter.m_data_theme = obj2.m_jQueryDrawParameter.m_data_theme
        m_jQueryDrawParameter.m_data_icon = obj2.m_jQueryDrawParameter.m_data_icon
        m_jQueryDrawParameter.m_data_iconpos = obj2.m_jQueryDrawParameter.m_data_iconpos
        m_jQueryDrawParameter.m_data_inline = obj2.m_jQueryDrawParameter.m_data_inline
        m_jQueryDrawParameter.m_data_mini = obj2.m_jQueryDrawParameter.m_data_mini
        m_jQueryDrawParameter.m_data_iconshadow = obj2.m_jQueryDrawParameter.m_data_iconshadow
        m_jQueryDrawParameter.m_data_shadow = obj2.m_jQueryDrawParameter.m_data_shadow
        m_jQueryDrawParameter.m_data_roundedcorners = obj2.m_jQueryDrawParameter.m_data_roundedcorners

        m_disabled = obj2.m_disabled

    End Sub

    Overrides Sub GetDefaultWH(ByRef w As Integer, ByRef h As Integer)

        Dim wk As Integer
        Dim hk As Integer
        h = m_objectwrp.h
        ' Height falls back to 100 only when both the incoming w and the current height are 0;
        ' width always takes the kernel's width, e.g. a kernel 320 wide with w and h at 0 gives
        ' 320 x 100.
        If w = 0 And h = 0 Then

            h = 100 * 1

        End If
        m_kernel.GetWH(wk, hk)
        w = wk
    End Sub

    Overrides Function WantLink() As Integer
        ' One link, matching branch 0 read in BuildHTMLString.
        WantLink = LinkType.OneLink
    End Function

    Overrides Function WantDefaultMouseEvents() As Boolean
        WantDefaultMouseEvents = True

    End Function
    Overrides Function WantDefaultVisualActions() As Boolean
        WantDefaultVisualActions = True
    End Function
    Overrides Function WantDefaultControlBarActions() As Boolean
        WantDefaultControlBarActions = False
    End Function

    Overrides Function GetTabLink(ByVal tab As Object) As Object
        GetTabLink = tab
    End Function

    Overrides Sub SetTabPosition(ByVal tab As Object)
        tab.InitTP(m_objectwrp, False, False, True, False, False, False, False, False, False)
        tab.Visible = True
    End Sub


End Class
