Imports LMHypKernelWrp9
Imports KernelManageObject

''' <summary>
''' Inline frame: a box of the page showing another page of the site or a web address (m_src), on
''' a background colour of the palette, with scroll bars always, never or when needed
''' (m_scrolling "yes", "no", "auto"). Links target it by the window name &lt;object name&gt;Inner.
''' </summary>
Public Class OBJIFrame
    Inherits CLMManageObject
    Dim m_kernel As CLMKernel
    Public m_netcomclass As RalreRel.ClassBasePropertiesObject
    Public m_src As String = ""
    Public m_backgroundColor As String = "ARGB:00FFFFFF"
    Public m_scrolling As String = "auto"

    Public Overrides Sub Init(ByVal objet As Object)
        m_privateobjectwrp = objet
        m_objectwrp.GetKernel(m_kernel)
        m_netcomclass = New RalreRel.ClassBasePropertiesObject()
        m_netcomclass.SetObjectBase(m_objectwrp)
        Me.SupportsApparition = True
        ' The frame shows its own document, so it holds no other element.
        m_objectwrp.IsCanBeParent = False

        ' In the mobile layout the frame is a full-width block with 3-pixel vertical margins.
        If m_kernel.isjQueryMobileVersion Then
            m_objectwrp.floating = LMFLOAT_TYPE.LMFLOAT_BLOCK
            m_objectwrp.margin_top = 3 : m_objectwrp.margin_bottom = 3
            m_objectwrp.margin_left = 0 : m_objectwrp.margin_right = 0
            m_objectwrp.IsFullWidth = TRUE_
        End If
    End Sub

    Public Overrides ReadOnly Property ObjectName() As String
        Get
            If m_objectwrp Is Nothing Then Return ""
            Return m_objectwrp.objectname
        End Get
    End Property

    Public ReadOnly Property m_objectwrp() As CLMObject
        Get
            Return DirectCast(m_privateobjectwrp, CLMObject)
        End Get
    End Property

    Public Overrides Function SetPageMarkerTag() As String
        Return "IFrame {"
    End Function

    ''' <summary>
    ''' Three lines: the source ("NULL" when empty; a page of the project relative to it), the
    ''' background colour and the scrolling.
    ''' </summary>
    Public Overrides Function Save(ByVal fio As KernFileIO.KernFileIO) As Boolean
        fio.WriteString(If(m_src = "", "NULL", m_kernel.FileToRelatifPath(m_src)))
        fio.WriteString(m_backgroundColor)
        fio.WriteString(m_scrolling)
        Return True
    End Function

    Public Overrides Function Load(ByVal fio As KernFileIO.KernFileIO) As Boolean
        Try
            fio.LoadStringW(m_src)
            m_src = If(m_src = "NULL", "", m_kernel.FileToAbsolutePath(m_src))
            fio.LoadStringW(m_backgroundColor)
            fio.LoadStringW(m_scrolling)
        Catch
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' The background colour (a translucent grey while it is transparent, as the web object's
    ''' placeholder) with an outline, and the source written in the top-left corner: a page by its
    ''' file name, an address as typed.
    ''' </summary>
    Public Overrides Sub Draw(ByVal graf As Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer)
        Dim prcent As Double, r, g, b, light As Integer
        m_kernel.FindColorInPalette(m_backgroundColor, prcent, r, g, b, light, True)
        Dim alpha As Integer = prcent * &HFF
        Using brush As New SolidBrush(If(alpha = 0, Color.FromArgb(70, 0, 0, 0), Color.FromArgb(alpha, r, g, b)))
            graf.FillRectangle(brush, xi, yi, wi, hi)
        End Using
        graf.DrawRectangle(Pens.Black, xi, yi, wi - 1, hi - 1)
        If m_src <> "" Then
            Dim text As String = If(IsPage(), IO.Path.GetFileName(m_src), m_src)
            graf.DrawString(text, SystemFonts.DefaultFont, Brushes.Black, New RectangleF(xi + 4, yi + 4, wi - 8, hi - 8))
        End If
    End Sub

    Private Function IsPage() As Boolean
        Return m_src.EndsWith(".pag", StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' The source as the exported page refers to it. A page of the site becomes its web file as
    ''' the program maps it (FormPages2): the path under the project folder placed under the web
    ''' folder, made fit for FTP, with the page's web extension; an address is written as typed.
    ''' </summary>
    Public Function GetSrcForHTML() As String
        If Not IsPage() Then Return m_src
        Dim lmutil As New LMUtilCOM9.CLMUtilClass
        Dim web As String = lmutil.FileToRelatifPath(m_kernel.ScnPath, m_src)
        web = lmutil.FileToAbsolutePath(m_kernel.WebPath, web)
        web = lmutil.ValidateNameForFTP(m_kernel.WebPath, web)
        web = web.Substring(0, web.Length - 4) & m_kernel.GetWebExtensionFromPageFile(m_src)
        Return m_kernel.FileToRelatifPathWeb(web)
    End Function

    ''' <summary>
    ''' The object's rule, then the frame element's: it fills the object (with a border frame it
    ''' takes the object's size, as the map's inner box), has no border of its own and takes the
    ''' background colour.
    ''' </summary>
    Public Overrides Function ExportCSSObject(ByVal fio As KernFileIO.KernFileIO, ByVal strCSSObj As String, ByVal strCSSFrame As String, ByVal userid As String, ByVal zindex As Integer, ByVal visible As Boolean, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer) As Boolean
        Dim prcent As Double, r, g, b, light As Integer
        MyBase.ExportCSSObject(fio, strCSSObj, strCSSFrame, userid, zindex, visible, x, y, w, h)
        m_kernel.FindColorInPalette(m_backgroundColor, prcent, r, g, b, light, True)
        Dim size As String = If(strCSSFrame.Count > 0, "width:" & w & "px;height:" & h & "px;", "width:100%;height:100%;")
        fio.WriteString("#" & userid & "Inner {" & size & "border:0px;background-color: rgba(" & r & ", " & g & ", " & b & ", " &
                        prcent.ToString("N3", System.Globalization.CultureInfo.InvariantCulture) & ");}")
        Return True
    End Function

    ''' <summary>
    ''' The object's div holding the &lt;iframe&gt;, named for the links that open in it, with the
    ''' source (apostrophes as %27), the scrolling and the alternate text as its title; the frame
    ''' strings go around it when non-empty.
    ''' </summary>
    Public Overrides Function ExportHTMLLayoutObjectPre(ByVal fio As KernFileIO.KernFileIO, ByVal strFrameStart As String, ByVal strFrameEnd As String, ByVal alt As String, ByVal userid As String, ByRef tab As Integer) As Boolean
        Dim title As String = If(alt = "", "", " title='" & Net.WebUtility.HtmlEncode(alt) & "'")
        fio.WriteString("<div id='" & userid & "'>")
        If strFrameStart.Count > 0 Then fio.WriteString(strFrameStart)
        fio.WriteString("   <iframe id='" & userid & "Inner' name='" & userid & "Inner' src='" & GetSrcForHTML().Replace("'", "%27") &
                        "' scrolling='" & m_scrolling & "' frameborder='0'" & title & "></iframe>")
        If strFrameEnd.Count > 0 Then fio.WriteString(strFrameEnd)
        fio.WriteString("</div>")
        Return True
    End Function

    Public Overrides Function ExportToDHTML(ByVal fio As KernFileIO.KernFileIO, ByVal userid As String, ByVal strBaseParam As String) As Boolean
        If m_kernel.isjQueryMobileVersion Then
            fio.WriteString(strBaseParam)
        Else
            fio.WriteString("LMObjects[objindex++] = LMDiv(" & strBaseParam & ");")
        End If
        Return True
    End Function

    Public Overrides Function GetPresetName() As String
        Return "IFrame"
    End Function

    Public Overrides Function GetPropertyClass() As Object
        Return m_netcomclass
    End Function

    Public Overrides Sub ShowTabElement(ByVal tab As System.Windows.Forms.TabPage)
        Dim newone As New TabIFrame(Me, m_objectwrp)
        newone.BackColor = Color.FromKnownColor(KnownColor.Control)
        newone.ForeColor = Color.FromKnownColor(KnownColor.WindowText)
        tab.Controls.Add(newone)
        newone.Init()
    End Sub

    Public Overrides Sub SetTabOptions(ByVal tab As Object)
        tab.Init(m_objectwrp, GetPresetName())
        tab.Visible = True
    End Sub

    Public Overrides Sub SetTabPosition(ByVal tab As Object)
        tab.InitTP(m_objectwrp, True, True, True, False, False, True, True, True, True)
        tab.Visible = True
    End Sub

    Public Overrides Sub CopyFrom(ByVal obj As CLMManageObject)
        Dim frame As OBJIFrame = obj
        m_src = frame.m_src
        m_backgroundColor = frame.m_backgroundColor
        m_scrolling = frame.m_scrolling
    End Sub

    ''' <summary>Default size: 400x300, or 250x200 in the mobile layout.</summary>
    Public Overrides Sub GetDefaultWH(ByRef w As Integer, ByRef h As Integer)
        If Not m_kernel.isjQueryMobileVersion Then
            w = 400 : h = 300
        Else
            w = 250 : h = 200
        End If
    End Sub

    ' The frame's document takes the mouse, so the object has no mouse events or control bar.
    Public Overrides Function WantDefaultMouseEvents() As Boolean
        Return False
    End Function
    Public Overrides Function WantDefaultControlBarActions() As Boolean
        Return False
    End Function
End Class
