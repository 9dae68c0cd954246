Imports KernelManageObject
Imports System.Drawing.Drawing2D

''' <summary>
''' The line: a straight line across its box (left to right, or top to bottom when the box is
''' taller than wide), drawn with a pen of m_Thickness filled with a gradient from colour 1 to
''' colour 2, with the dash style and caps of TabLine, and an optional blurred shadow placed as
''' the box's (light angle, elevation, blur). The page shows it as a div whose background is the
''' same drawing saved to a PNG.
''' </summary>
Public Class OBJLine
    Inherits CLMManageObject
    Private m_kernel As LMHypKernelWrp9.CLMKernel
    Public m_vbh As New RalreRel.VBHelpers

    ''' <summary>Indexes of the tab's lists: dash style 0-4 (solid, dash, dot, dash-dot,
    ''' dash-dot-dot), dash cap 0-2, start and end caps 0-8 (see DashCaps and LineCaps).</summary>
    Public m_DashStyle As Integer = 0
    Public m_DashCap As Integer = 0
    Public m_StartCap As Integer = 0
    Public m_EndCap As Integer = 0
    Public m_Thickness As Integer = 2
    ''' <summary>Palette colour strings, resolved through the kernel each time the line is drawn.</summary>
    Public m_ShadowColor As String = "ARGB:80000000"
    Public m_GradientColor1 As String = "GlobalColor1"
    Public m_GradientColor2 As String = "GlobalColor1"
    ''' <summary>The shadow is off while all three are 0 (TabLine's rule).</summary>
    Public m_LightAngle As Integer = 0
    Public m_Elevation As Integer = 0
    Public m_ShadowBlur As Integer = 0
    ''' <summary>What the tab's shadow box sets when ticked.</summary>
    Public ReadOnly m_defaultLightAngle As Integer = 135
    Public ReadOnly m_defaultElevation As Integer = 4
    Public ReadOnly m_defaultShadowBlur As Integer = 3

    Private Shared ReadOnly DashCaps() As DashCap = {DashCap.Flat, DashCap.Round, DashCap.Triangle}
    Private Shared ReadOnly LineCaps() As LineCap = {LineCap.Flat, LineCap.Square, LineCap.Round, LineCap.Triangle, LineCap.NoAnchor,
                                                    LineCap.SquareAnchor, LineCap.RoundAnchor, LineCap.DiamondAnchor, LineCap.ArrowAnchor}

    Public Overrides Sub Init(ByVal objet As Object)
        m_privateobjectwrp = objet
        m_objectwrp.GetKernel(m_kernel)
        m_objectwrp.floating = 0
        m_objectwrp.display = 1
        m_objectwrp.autoheight = False
        SupportsApparition = True
    End Sub

    Public ReadOnly Property m_objectwrp() As LMHypKernelWrp9.CLMObject
        Get
            Return m_privateobjectwrp
        End Get
    End Property

    Public Overrides Function SetPageMarkerTag() As String
        Return "LINE {"
    End Function

    Public Overrides Function Save(ByVal fio As KernFileIO.KernFileIO) As Boolean
        ' The order of lines and fields here must match Load.
        fio.WriteString(m_DashStyle & " " & m_DashCap & " " & m_StartCap & " " & m_EndCap & " " & m_Thickness)
        fio.WriteString(m_GradientColor1)
        fio.WriteString(m_GradientColor2)
        fio.WriteString(m_ShadowColor)
        fio.WriteString(m_LightAngle & " " & m_Elevation & " " & m_ShadowBlur)
        Return True
    End Function

    Public Overrides Function Load(ByVal fio As KernFileIO.KernFileIO) As Boolean
        Try
            Dim s As String = Nothing
            fio.LoadStringW(s)
            Dim str() As String = s.Split(" "c)
            m_DashStyle = CInt(str(0))
            m_DashCap = CInt(str(1))
            m_StartCap = CInt(str(2))
            m_EndCap = CInt(str(3))
            m_Thickness = CInt(str(4))
            fio.LoadStringW(m_GradientColor1)
            fio.LoadStringW(m_GradientColor2)
            fio.LoadStringW(m_ShadowColor)
            fio.LoadStringW(s)
            str = s.Split(" "c)
            m_LightAngle = CInt(str(0))
            m_Elevation = CInt(str(1))
            m_ShadowBlur = CInt(str(2))
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    Private Function PaletteColor(ByVal col As String) As Color
        Dim alpha As Double
        Dim r, g, b, lum As Integer
        m_kernel.FindColorInPalette(col, alpha, r, g, b, lum, -1)
        Return Color.FromArgb(CInt(alpha * 255), r, g, b)
    End Function

    ' Room kept at an end of the line for its cap: anchors (index 4 and up) are about twice the
    ' pen's width, the other caps half of it.
    Private Function CapRoom(ByVal cap As Integer) As Integer
        If cap >= 4 Then Return m_Thickness * 2
        Return m_Thickness \ 2
    End Function

    ' A pen of the line's width, dash style and caps.
    Private Function LinePen(ByVal br As Brush, ByVal width As Single) As Pen
        Dim pen As New Pen(br, width)
        pen.DashStyle = CType(m_DashStyle, DashStyle)
        pen.DashCap = DashCaps(m_DashCap)
        pen.StartCap = LineCaps(m_StartCap)
        pen.EndCap = LineCaps(m_EndCap)
        Return pen
    End Function

    Public Overrides Sub Draw(ByVal graf As System.Drawing.Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer)
        ' Shadow offset as the box's: the default 135 degrees and elevation 4 put it 2 px right and
        ' 2 px down. The line keeps clear of the offset and of half the blur, so both fit the box.
        Dim leftshadow As Integer = Int(-m_Elevation * Math.Cos((m_LightAngle * 2 * Math.PI) / 360))
        Dim topshadow As Integer = Int(m_Elevation * Math.Sin((m_LightAngle * 2 * Math.PI) / 360))
        Dim blur As Integer = Int(m_ShadowBlur / 2 + 0.5)
        Dim lx As Integer = xi + Math.Max(0, -leftshadow) + blur
        Dim ly As Integer = yi + Math.Max(0, -topshadow) + blur
        Dim lw As Integer = wi - Math.Abs(leftshadow) - 2 * blur
        Dim lh As Integer = hi - Math.Abs(topshadow) - 2 * blur
        Dim p1, p2 As Point
        If wi >= hi Then
            p1 = New Point(lx + CapRoom(m_StartCap), ly + lh \ 2)
            p2 = New Point(lx + lw - CapRoom(m_EndCap), ly + lh \ 2)
        Else
            p1 = New Point(lx + lw \ 2, ly + CapRoom(m_StartCap))
            p2 = New Point(lx + lw \ 2, ly + lh - CapRoom(m_EndCap))
        End If
        graf.SmoothingMode = SmoothingMode.AntiAlias

        If m_LightAngle <> 0 Or m_Elevation <> 0 Or m_ShadowBlur <> 0 Then
            ' The blur is the shadow drawn from the widest pen to the line's own width, each pass
            ' with its share of the shadow's opacity, so it fades out at its edges.
            Dim shadow As Color = PaletteColor(m_ShadowColor)
            Dim part As Color = Color.FromArgb(CInt(shadow.A / (m_ShadowBlur + 1)), shadow)
            For i As Integer = m_ShadowBlur To 0 Step -1
                Using br As New SolidBrush(part), pen As Pen = LinePen(br, m_Thickness + i)
                    graf.DrawLine(pen, p1.X + leftshadow, p1.Y + topshadow, p2.X + leftshadow, p2.Y + topshadow)
                End Using
            Next
        End If

        Dim col1 As Color = PaletteColor(m_GradientColor1)
        Dim brline As Brush
        If p1 = p2 Then
            brline = New SolidBrush(col1)
        Else
            ' Flipped tiles keep colour 1 beyond the start and colour 2 beyond the end (the caps).
            Dim lg As New LinearGradientBrush(p1, p2, col1, PaletteColor(m_GradientColor2))
            lg.WrapMode = WrapMode.TileFlipXY
            brline = lg
        End If
        Using pen As Pen = LinePen(brline, m_Thickness)
            graf.DrawLine(pen, p1, p2)
        End Using
        brline.Dispose()
    End Sub

    ''' <summary>
    ''' The object's rule with, as background, the line drawn at the export size and saved as
    ''' images\&lt;page&gt;_&lt;name&gt;.png beside the page (an identical image already there is reused).
    ''' </summary>
    Public Overrides Function ExportCSSObject(ByVal fio As KernFileIO.KernFileIO, ByVal strCSSObj As String, ByVal strCSSFrame As String, ByVal userid As String, ByVal zindex As Integer, ByVal visible As Boolean, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer) As Boolean
        Dim strhtml As String = ""
        m_kernel.GetCurrentHTMLName(strhtml)
        Dim pageFile As New IO.FileInfo(strhtml)
        Dim images As String = IO.Path.Combine(pageFile.DirectoryName, "images")
        IO.Directory.CreateDirectory(images)
        Dim name As String = IO.Path.GetFileNameWithoutExtension(pageFile.Name) & "_" & m_objectwrp.objectname
        Dim png As String = IO.Path.Combine(images, name & ".png")
        Dim pngtmp As String = IO.Path.Combine(images, name & "tmp.png")
        Using bmp As New Bitmap(Math.Max(1, w), Math.Max(1, h), Imaging.PixelFormat.Format32bppArgb)
            Using g As Graphics = Graphics.FromImage(bmp)
                Draw(g, 0, 0, w, h)
            End Using
            bmp.Save(pngtmp, Imaging.ImageFormat.Png)
        End Using
        Dim url As String = m_vbh.OptimiseFileCompare(m_kernel, png, pngtmp)

        Dim d As New Dictionary(Of String, String)
        d.Add("background", "url('" & url & "')")
        d.Add("background-repeat", "no-repeat")
        Return MyBase.ExportCSSObject(fio, updateStrCSSObj(strCSSObj, d), strCSSFrame, userid, zindex, visible, x, y, w, h)
    End Function

    Public Overrides Function ExportToDHTML(ByVal fio As KernFileIO.KernFileIO, ByVal userid As String, ByVal strBaseParam As String) As Boolean
        If Not m_kernel.isjQueryMobileVersion() Then
            fio.WriteString("LMObjects[objindex++] = LMDiv(" & strBaseParam & ");")
        End If
        Return True
    End Function

    Public Overrides Function GetPresetName() As String
        Return "Line"
    End Function

    Public Overrides Sub GetDefaultWH(ByRef w As Integer, ByRef h As Integer)
        w = 300
        h = 20
    End Sub

    Public Overrides Sub CopyFrom(ByVal obj As CLMManageObject)
        Dim fromobj As OBJLine = CType(obj, OBJLine)
        m_DashStyle = fromobj.m_DashStyle
        m_DashCap = fromobj.m_DashCap
        m_StartCap = fromobj.m_StartCap
        m_EndCap = fromobj.m_EndCap
        m_Thickness = fromobj.m_Thickness
        m_ShadowColor = fromobj.m_ShadowColor
        m_GradientColor1 = fromobj.m_GradientColor1
        m_GradientColor2 = fromobj.m_GradientColor2
        m_LightAngle = fromobj.m_LightAngle
        m_Elevation = fromobj.m_Elevation
        m_ShadowBlur = fromobj.m_ShadowBlur
    End Sub

    Public Overrides Sub ShowTabElement(ByVal tab As System.Windows.Forms.TabPage)
        Dim line As New TabLine(Me, m_objectwrp)
        line.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        line.ForeColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.WindowText)
        tab.Controls.Add(line)
        line.Init()
    End Sub

    Public Overrides Sub SetTabOptions(ByVal tab As Object)
        tab.Init(m_objectwrp, "Line")
        tab.Visible = True
    End Sub

    Public Overrides Sub SetTabPosition(ByVal tab As Object)
        tab.InitTP(m_objectwrp, True, True, True, False, False, True)
        tab.Visible = True
    End Sub

    Public Overrides Sub SetTabActions(ByVal tab As Object)
        Dim eventNames() As String = Nothing
        Dim eventDescriptions() As String = Nothing
        m_objectwrp.GetEventsName(eventNames)
        m_objectwrp.GetEventsDescription(eventDescriptions)
        tab.Init(m_objectwrp, "", True, True, eventNames, eventDescriptions)
        tab.Visible = True
    End Sub
End Class
