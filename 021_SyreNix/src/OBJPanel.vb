' Implements a container panel for the page editor. It stores one or two palette colours and a
' gradient style, saves and loads them through KernFileIO, paints them on the design surface and
' exports them as HTML, CSS and script. Init must run first, because it binds the kernel object
' wrapper and the kernel that every later method reads. The kernel's isjQueryMobileVersion flag
' changes behaviour throughout: only in that mode are the second colour and the style saved, and
' only then does CSS export build a "<userid>_container" rule for the anchor that ExportToDHTML
' wraps around the panel. Draw with GetBrush and GetBackgroundColor read the same colour and style
' fields, one for the editor and one for the browser.
Imports KernelManageObject
Imports KernFileIO

Public Class OBJPanel
    Inherits CLMManageObject

    ''' <summary>
    ''' Kernel handle taken from the wrapped object in Init; every mode check and palette lookup
    ''' goes through it, so it is not set before Init runs.
    ''' </summary>
    Private m_kernel As LMHypKernelWrp9.CLMKernel
    Public m_netcomclass As PanelPropertyClass
    ''' <summary>
    ''' Palette colour specifications that the kernel's FindColorInPalette resolves into opacity and
    ''' RGB; the first is the solid colour or the gradient start, the second is the gradient end.
    ''' </summary>
    Public m_BackgroundColor1 As String = "ARGB:00FFFFFF"
    Public m_BackgroundColor2 As String = "ARGB:00FFFFFF"
    ''' <summary>
    ''' Gradient style as GetBrush and GetBackgroundColor both decode it: 0 solid, 1 left to right,
    ''' 2 top to bottom, 3 top-left to bottom-right, 4 bottom-left to top-right, 5 radial from the
    ''' centre.
    ''' </summary>
    Public m_GradientStyle As Integer = 0

    Dim m_ResMan As Resources.ResourceManager


    Sub New()
        m_ResMan = New Resources.ResourceManager("SyreNix.strings", Me.GetType().Assembly)
    End Sub

    Public Overloads Overrides Sub Init(ByVal objet As Object)

        ' Stores the wrapper in the base class field that the m_objectwrp property reads, so this
        ' must come before GetKernel and before the property class, which both go through
        ' m_objectwrp.
        m_privateobjectwrp = objet

        m_objectwrp.GetKernel(m_kernel)

        m_netcomclass = New PanelPropertyClass(m_objectwrp, Me)
        m_objectwrp.floating = 0          'je definis mon floating a 0 comme cela tout le monde est au courant
        m_objectwrp.display = 1           'parfois il peut etre utilie que certains objets ne soient pas affichage en jeu, et leur mise a 0 par les acteurs le rende invisible, s'ils peuvent le rendre visibles apres, c'est que l'objet peut etre rendu insivible par les internautes, sinon par defaut il est visible
        ' Desktop defaults: a fixed-height panel of at least 480 that accepts children and can
        ' dock in its parent.
        m_objectwrp.autoheight = False
        m_objectwrp.min_height = 480
        m_objectwrp.IsCanBeParent = True

        m_objectwrp.IsDockInParentAllowed = True

        m_objectwrp.HasAutoHeight = True        'Propriety asked for the autoheight property of panel
        SupportsApparition = True

        ' Mobile mode replaces the desktop defaults set above: the panel floats, grows with its
        ' content from a minimum of 100, centres its children, spans its parent's width and gets
        ' margins of 3 above and below.
        If m_kernel.isjQueryMobileVersion Then
            m_objectwrp.floating = 1 'True
            m_objectwrp.min_height = 100 'Auto height empty control
            m_objectwrp.autoheight = True 'Auto height by default
            m_objectwrp.IsChildsAlign = 2 'Center align by default
            m_objectwrp.margin_top = 3 'margin for jquery mobile
            m_objectwrp.margin_bottom = 3 'margin for jquery mobile
            m_objectwrp.margin_left = 0 'margin left for jquery mobile
            m_objectwrp.margin_right = 0
            m_objectwrp.IsFullWidth = True 'Is possible to full width a panel inside a parent
            If m_kernel.isjQueryMobileVersion Then
                m_objectwrp.NeedContentAlignmentToolbar = True  'On veut avoir la toolbar content alignment
                m_objectwrp.NeedPaddingToolbar = True           'En plus on veut avoir la toolbar padding
            End If
        End If

    End Sub


    Public Overrides ReadOnly Property ObjectName() As String
        Get
            ' Before Init there is no wrapper, so an empty name is returned rather than reading
            ' through Nothing.
            If m_objectwrp Is Nothing Then Return ""
            Return m_objectwrp.objectname
        End Get
    End Property

    ''' <summary>
    ''' Typed view of the base field set in Init; it returns Nothing until Init has run.
    ''' </summary>
    ReadOnly Property m_objectwrp() As LMHypKernelWrp9.CLMObject
        Get
            Return m_privateobjectwrp
        End Get
    End Property

    Public Overrides Sub OnActivated()

    End Sub

    ''' <summary>
    ''' Reads fields in the order Save writes them: the first colour always, then in mobile mode the
    ''' second colour and the style as text, so both must run with the kernel in the same mode. A
    ''' stored "NULL" style leaves m_GradientStyle as it is; any failed read makes the load return
    ''' False.
    ''' </summary>
    Public Overloads Overrides Function Load(ByVal fio As KernFileIO.KernFileIO) As Boolean
        Try
            Dim gradientStyleText As String
            fio.LoadStringW(m_BackgroundColor1)
            If m_kernel.isjQueryMobileVersion() Then
                fio.LoadStringW(m_BackgroundColor2)
                fio.LoadStringW(gradientStyleText)
                If gradientStyleText <> "NULL" Then
                    Try
                        ' Text such as "3" becomes 3; a conversion failure is swallowed, so a bad
                        ' style keeps its current value and does not fail the whole load.
                        m_GradientStyle = CType(gradientStyleText, Integer)
                    Catch ex As Exception
                    End Try
                End If
            End If
        Catch
            Return False
        End Try
        Return True
    End Function
    Public Overrides Function SetPageMarkerTag() As String
        Return "Panel {"
    End Function

    ''' <summary>
    ''' Writes the stream that Load reads back: the first colour, then, only in mobile mode, the
    ''' second colour and the style number converted to text.
    ''' </summary>
    Public Overloads Overrides Function Save(ByVal fio As KernFileIO.KernFileIO) As Boolean
        fio.WriteString(m_BackgroundColor1)
        If m_kernel.isjQueryMobileVersion() Then
            fio.WriteString(m_BackgroundColor2)
            fio.WriteString(m_GradientStyle)
        End If

        Return True
    End Function

    ''' <summary>
    ''' Paints the panel in the editor at the given bounds, using the same colour and style fields
    ''' that GetBackgroundColor exports.
    ''' </summary>
    Public Overrides Sub Draw(ByVal graf As System.Drawing.Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer)
        Dim alpha As Integer
        Dim alpha2 As Integer
        Dim R1, G1, B1, luminosity1 As Integer
        Dim luminosity2, R2, G2, B2 As Integer
        Dim col1 As Color
        Dim col2 As Color

        Dim prcent1 As Double
        Dim prcent2 As Double

        m_kernel.FindColorInPalette(m_BackgroundColor1, prcent1, R1, G1, B1, luminosity1, True)
        ' prcent1 is the opacity as a fraction, and scaling it by 255 gives the byte alpha; e.g.
        ' 0.5 gives 127.5, which conversion to Integer rounds to the even value 128.
        alpha = prcent1 * &HFF

        col1 = Color.FromArgb(alpha, R1, G1, B1)

        m_kernel.FindColorInPalette(m_BackgroundColor2, prcent2, R2, G2, B2, luminosity2, True)
        alpha2 = prcent2 * &HFF

        'luminosity2 Don't use
        col2 = Color.FromArgb(alpha2, R2, G2, B2)

        ' Nothing would be visible when the panel is solid with a zero alpha, or a gradient with
        ' both ends at zero alpha. In that case four dashed outlines, two black then two white,
        ' each one pixel further in, mark the panel's bounds.
        If (m_GradientStyle = 0 And alpha = 0) Or (m_GradientStyle <> 0 And alpha = 0 And alpha2 = 0) Then
            Dim crayon As Pen

            crayon = New Pen(Color.Black, 1)
            crayon.DashStyle = Drawing2D.DashStyle.Dash
            ' DrawRectangle covers width plus one pixels, so wi - 1 spans exactly wi pixels; each
            ' inner ring shrinks by 2 to stay inset on both sides, e.g. wi 100 gives widths 99,
            ' 97, 95 and 93 at offsets 0 to 3.
            graf.DrawRectangle(crayon, xi, yi, wi - 1, hi - 1)
            crayon.Dispose()

            crayon = New Pen(Color.Black, 1)
            crayon.DashStyle = Drawing2D.DashStyle.Dash
            graf.DrawRectangle(crayon, xi + 1, yi + 1, wi - 3, hi - 3)
            crayon.Dispose()

            crayon = New Pen(Color.White, 1)
            crayon.DashStyle = Drawing2D.DashStyle.Dash
            graf.DrawRectangle(crayon, xi + 2, yi + 2, wi - 5, hi - 5)
            crayon.Dispose()

            crayon = New Pen(Color.White, 1)
            crayon.DashStyle = Drawing2D.DashStyle.Dash
            graf.DrawRectangle(crayon, xi + 3, yi + 3, wi - 7, hi - 7)
            crayon.Dispose()
        Else
            Dim brus As Brush
            ' The brush geometry and the filled area use the same bounds, enlarged by one pixel,
            ' so the gradient ends at the edge of the fill.
            brus = GetBrush(m_GradientStyle, col1, col2, xi, yi, wi + 1, hi + 1)

            graf.FillRectangle(brus, xi, yi, wi + 1, hi + 1)
            brus.Dispose()
        End If

    End Sub

    Public Overrides Sub DrawThumbnail(ByVal graf As System.Drawing.Graphics, ByVal wi As Integer, ByVal hi As Integer)
        ' Thumbnails reuse Draw with the origin at 0,0 and the thumbnail size as the bounds.
        Me.Draw(graf, 0, 0, wi, hi)
    End Sub

    ''' <summary>
    ''' Builds the CSS background text for export. It produces rgba() values for the standard and
    ''' vendor-prefixed gradients, plus a #AARRGGBB pair for the Microsoft gradient filter, from the
    ''' same palette colours that Draw uses.
    ''' </summary>
    Public Function GetBackgroundColor() As String
        Dim B2, G2, R2 As Integer
        Dim str As String
        Dim t_col1 As Color
        Dim str1 As String
        Dim t_col2 As Color
        Dim str2 As String
        Dim tp1 As String
        Dim tp2 As String
        Dim gradientType As Integer
        Dim strD As String
        Dim prcent1, prcent2 As Double
        Dim luminosity1, luminosity2 As Integer
        Dim backgroundColor As String
        Dim R1, G1, B1 As Integer

        m_kernel.FindColorInPalette(m_BackgroundColor1, prcent1, R1, G1, B1, luminosity1, True)
        m_kernel.FindColorInPalette(m_BackgroundColor2, prcent2, R2, G2, B2, luminosity2, True)

        ' tp2 holds the first colour and tp1 the second, so every gradient below starts at tp2 and
        ' ends at tp1. Opacity is written with three decimals in invariant culture, e.g. 0.5
        ' becomes "0.500" whatever the machine's locale.
        tp2 = "rgba(" & R1 & ", " & G1 & ", " & B1 & ", " & prcent1.ToString("N3", System.Globalization.CultureInfo.InvariantCulture) & ")"
        tp1 = "rgba(" & R2 & ", " & G2 & ", " & B2 & ", " & prcent2.ToString("N3", System.Globalization.CultureInfo.InvariantCulture) & ")"

        ' The filter takes alpha first, so the colours are rebuilt with a byte alpha and formatted
        ' as #AARRGGBB; e.g. opacity 0.5 with red 255, green 0, blue 0 gives #80FF0000.
        t_col1 = Color.FromArgb(Convert.ToInt32(prcent1 * &HFF), R1, G1, B1)
        t_col2 = Color.FromArgb(Convert.ToInt32(prcent2 * &HFF), R2, G2, B2)

        str1 = String.Format("#{0:X2}{1:X2}{2:X2}{3:X2}", t_col1.A, t_col1.R, t_col1.G, t_col1.B)
        str2 = String.Format("#{0:X2}{1:X2}{2:X2}{3:X2}", t_col2.A, t_col2.R, t_col2.G, t_col2.B)

        gradientType = 1
        strD = ""

        ' Style 0 makes both colours equal, so the filter draws a flat colour. Style 2 is the only
        ' vertical one, so it sets gradientType to 0. Styles 3 and 4 keep 1. Style 5 is radial, the
        ' first colour in the centre, as Draw paints it.
        Select Case m_GradientStyle
            Case 0
                strD = ""
                tp1 = tp2
                str2 = str1
            Case 1
                strD = "background-image: -ms-linear-gradient(left, " + tp2 + " 0%, " + tp1 + " 100%);background-image: -moz-linear-gradient(left, " + tp2 + " 0%, " + tp1 + " 100%);background-image: -o-linear-gradient(left, " + tp2 + " 0%, " + tp1 + " 100%);background-image: -webkit-gradient(linear, left top, right top, color-stop(0, " + tp2 + "), color-stop(1, " + tp1 + "));background-image: -webkit-linear-gradient(left, " + tp2 + " 0%, " + tp1 + " 100%);background-image: linear-gradient(to right, " + tp2 + " 0%, " + tp1 + " 100%);"
            Case 2
                gradientType = 0
                strD = "background-image: -ms-linear-gradient(top, " + tp2 + " 0%, " + tp1 + " 100%);background-image: -moz-linear-gradient(top, " + tp2 + " 0%, " + tp1 + " 100%);background-image: -o-linear-gradient(top, " + tp2 + " 0%, " + tp1 + " 100%);background-image: -webkit-gradient(linear, left top, left bottom, color-stop(0, " + tp2 + "), color-stop(1, " + tp1 + "));background-image: -webkit-linear-gradient(top, " + tp2 + " 0%, " + tp1 + " 100%);background-image: linear-gradient(to bottom, " + tp2 + " 0%, " + tp1 + " 100%);"
            Case 3
                strD = "background-image: -ms-linear-gradient(top left, " + tp2 + " 0%, " + tp1 + " 100%);background-image: -moz-linear-gradient(top left, " + tp2 + " 0%, " + tp1 + " 100%);background-image: -o-linear-gradient(top left, " + tp2 + " 0%, " + tp1 + " 100%);background-image: -webkit-gradient(linear, left top, right bottom, color-stop(0, " + tp2 + "), color-stop(1, " + tp1 + "));background-image: -webkit-linear-gradient(top left, " + tp2 + " 0%, " + tp1 + " 100%);background-image: linear-gradient(to bottom right, " + tp2 + " 0%, " + tp1 + " 100%);"
            Case 4
                strD = "background-image: -ms-linear-gradient(bottom left, " + tp2 + " 0%, " + tp1 + " 100%);background-image: -moz-linear-gradient(bottom left, " + tp2 + " 0%, " + tp1 + " 100%);background-image: -o-linear-gradient(bottom left, " + tp2 + " 0%, " + tp1 + " 100%);background-image: -webkit-gradient(linear, left bottom, right top, color-stop(0, " + tp2 + "), color-stop(1, " + tp1 + "));background-image: -webkit-linear-gradient(bottom left, " + tp2 + " 0%, " + tp1 + " 100%);background-image: linear-gradient(to top right, " + tp2 + " 0%, " + tp1 + " 100%);"
            Case 5
                strD = "background-image: -ms-radial-gradient(center, circle farthest-corner, " + tp2 + " 0%, " + tp1 + " 100%);background-image: -moz-radial-gradient(center, circle farthest-corner, " + tp2 + " 0%, " + tp1 + " 100%);background-image: -o-radial-gradient(center, circle farthest-corner, " + tp2 + " 0%, " + tp1 + " 100%);background-image: -webkit-radial-gradient(center, circle farthest-corner, " + tp2 + " 0%, " + tp1 + " 100%);background-image: radial-gradient(circle farthest-corner at center, " + tp2 + " 0%, " + tp1 + " 100%);"
        End Select
        ' The filter declaration is added for every style. A style above 5 matches no case, so it
        ' gets only the filter, with type 1 and the two distinct colours.
        strD = strD + "filter:progid:DXImageTransform.Microsoft.gradient(startColorstr=" + str1 + ",endColorstr=" + str2 + ", gradientType=" & gradientType & ");"
        str = ""
        ' Only the solid style gets a background-color. The gradient styles return text that
        ' begins with a space followed by the gradient declarations.
        If m_GradientStyle = 0 Then str = "background-color: " + tp2 + "; "
        backgroundColor = str + " " + strD
        Return backgroundColor
    End Function

    ''' <summary>
    ''' Adds padding, alignment, mobile container and background rules to the panel's CSS text
    ''' before handing it to the base export. Sizes are adjusted by editing the rule text, and
    ''' nothing is written unless strCSSFrame is empty.
    ''' </summary>
    Public Overrides Function ExportCSSObject(ByVal fio As KernFileIO.KernFileIO, ByVal strCSSObj As String, ByVal strCSSFrame As String, ByVal userid As String, ByVal zindex As Integer, ByVal visible As Boolean, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer) As Boolean

        Dim w_tow As Integer
        Dim h_tow As Integer

        Dim bckgrndColor As String
        Dim wToRemove As Integer
        Dim hToRemove As Integer
        Dim wPadding_left As Integer
        Dim wPadding_right As Integer
        Dim hPadding_top As Integer
        Dim hPadding_bottom As Integer

        w_tow = m_objectwrp.w
        h_tow = m_objectwrp.h

        wPadding_left = 0
        hPadding_top = 0
        wPadding_right = 0
        hPadding_bottom = 0

        GetPadding(wPadding_left, hPadding_top, wPadding_right, hPadding_bottom)

        wToRemove = wPadding_left + wPadding_right
        hToRemove = hPadding_top + hPadding_bottom

        ' Padding is taken off the declared size by replacing the exact "width:<w>" text; e.g.
        ' width 300 with 10 of padding on each side turns "width:300" into "width:280".
        If wToRemove > 0 Then
            strCSSObj = strCSSObj.Replace("width:" & w_tow, "width:" & (w_tow - wToRemove))
        End If

        ' Height is reduced only for fixed-height panels; an auto-height panel keeps its declared
        ' height text.
        If hToRemove > 0 And Not m_objectwrp.autoheight Then
            strCSSObj = strCSSObj.Replace("height:" & h_tow, "height:" & (h_tow - hToRemove))
        End If

        bckgrndColor = GetBackgroundColor()

        If m_kernel.isjQueryMobileVersion() And m_objectwrp.IsChildsAlign = 2 Then
            ' Replace acts on every closing brace in strCSSObj, so centring is added to each rule
            ' it holds.
            strCSSObj = strCSSObj.Replace("}", "text-align: center;" + "}")
        End If

        '// cette propriété est appelé uniquement, si la frame n'est pas visible
        If strCSSFrame.Count <= 0 Then
            ' The padding declarations go into the panel rule just before its closing brace.
            strCSSObj = strCSSObj.Replace("}", GetPaddingCSSString() + "}")

            Dim panelHeightCSS_d As Double  'Panel height
            Dim panelMinHeightCSS_d As Double  'Panel height
            Dim str_CSSContainer As String
            str_CSSContainer = ""

            ' In mobile mode a second rule is built for the "#<userid>_container" wrapper. It
            ' takes over the panel's float and margins and receives the height, width and
            ' min-height, and the panel rule is rewritten to match.
            If m_kernel.isjQueryMobileVersion Then

                '/******************************************************************************************************
                '** Panel formats
                '/******************************************************************************************************

                Dim panelHeight_LMM As String
                Dim panelWidth_LMM As String
                Dim CSSValue_CSSfloat As String
                Dim CSSproperty_dic As Dictionary(Of String, String)
                Dim CSSValue_dic As Dictionary(Of String, String)
                Dim CSSValue_margin_bottom As String
                Dim CSSValue_margin_left As String
                Dim CSSValue_margin_right As String
                Dim CSSValue_margin_top As String
                Dim CSSValue_margin As String
                Dim panelMinHeight_LMM As String
                Dim CSSValue_min_width As String

                CSSValue_CSSfloat = getCSSValFromStrCSSObj(strCSSObj, "float")

                panelMinHeight_LMM = getCSSValFromStrCSSObj(strCSSObj, "min-height")
                CSSValue_min_width = getCSSValFromStrCSSObj(strCSSObj, "min-width")
                panelHeight_LMM = h_tow.ToString + "px"
                panelWidth_LMM = w_tow.ToString + "px"

                Dim panelWidthCSS As String
                panelWidthCSS = getCSSValFromStrCSSObj(strCSSObj, "width")

                Dim CSSValue_padding_bottom As String
                Dim CSSValue_padding_left As String
                Dim CSSValue_padding_right As String
                Dim CSSValue_padding_top As String
                Dim CSSValue_padding As String

                If m_objectwrp.IsFullWidth <> 0 Then
                    Dim PMarg_b As Integer
                    Dim PMarg_l As Integer
                    Dim PMarg_l_p As Integer
                    Dim PMarg_r As Integer
                    Dim PMarg_r_p As Integer
                    Dim PMarg_t As Integer
                    Dim prctParentWidth_d As Integer
                    Dim pPadd_l_p As Integer
                    Dim pPadd_r_p As Integer
                    Dim panelWidth As Integer

                    PMarg_l = 0
                    PMarg_t = 0
                    PMarg_r = 0
                    PMarg_b = 0
                    GetMargin(PMarg_l, PMarg_t, PMarg_r, PMarg_b)

                    ' Margins and paddings become whole percentages of the parent width, taken as
                    ' the panel width plus its side margins. E.g. width 300 with margins of 10
                    ' gives 320; 10 of 320 is 3.125, stored as 3, so the container gets 94%.
                    ' Paddings of 16 give 5% each, so the panel gets 90%.
                    prctParentWidth_d = w_tow + PMarg_l + PMarg_r

                    PMarg_l_p = (PMarg_l * 100) / prctParentWidth_d
                    PMarg_r_p = (PMarg_r * 100) / prctParentWidth_d

                    pPadd_l_p = (wPadding_left * 100) / prctParentWidth_d
                    pPadd_r_p = (wPadding_right * 100) / prctParentWidth_d

                    panelWidth = (100 - PMarg_l_p - PMarg_r_p)

                    panelWidth_LMM = panelWidth.ToString + "%"
                    panelWidthCSS = (100 - pPadd_l_p - pPadd_r_p).ToString + "%"
                End If

                CSSValue_margin = getCSSValFromStrCSSObj(strCSSObj, "margin")
                CSSValue_margin_left = getCSSValFromStrCSSObj(strCSSObj, "margin-left")
                CSSValue_margin_right = getCSSValFromStrCSSObj(strCSSObj, "margin-right")
                CSSValue_margin_top = getCSSValFromStrCSSObj(strCSSObj, "margin-top")
                CSSValue_margin_bottom = getCSSValFromStrCSSObj(strCSSObj, "margin-bottom")

                CSSValue_padding = getCSSValFromStrCSSObj(strCSSObj, "padding")
                CSSValue_padding_left = getCSSValFromStrCSSObj(strCSSObj, "padding-left")
                CSSValue_padding_right = getCSSValFromStrCSSObj(strCSSObj, "padding-right")
                CSSValue_padding_top = getCSSValFromStrCSSObj(strCSSObj, "padding-top")
                CSSValue_padding_bottom = getCSSValFromStrCSSObj(strCSSObj, "padding-bottom")

                str_CSSContainer = "#" + userid + "_container{" + "display: inline-block;"
                If CSSValue_CSSfloat <> Nothing Then
                    str_CSSContainer = str_CSSContainer + " float: " + CSSValue_CSSfloat + ";"
                End If

                ' Auto height leaves sizing to the content. Otherwise the container height is the
                ' object height minus the panel's top and bottom padding, clamped at 0; e.g. 400
                ' with 20px paddings gives 360px.
                If m_objectwrp.autoheight Then
                    str_CSSContainer = str_CSSContainer + " height: auto;"
                Else
                    panelHeightCSS_d = Double.Parse(panelHeight_LMM.Replace("px", "")) - Double.Parse(CSSValue_padding_top.Replace("px", "")) - Double.Parse(CSSValue_padding_bottom.Replace("px", ""))

                    If panelHeightCSS_d < 0 Then panelHeightCSS_d = 0
                    If panelHeight_LMM <> Nothing Then
                        str_CSSContainer = str_CSSContainer + " height: " + panelHeightCSS_d.ToString + "px;"
                    End If
                End If
                If panelWidth_LMM <> Nothing Then
                    str_CSSContainer = str_CSSContainer + " width: " + panelWidth_LMM + ";"
                End If

                ' min-height goes through the same subtraction and clamp. The panel's own
                ' min-height is then rewritten to the reduced value, or to 0px when it had none.
                If panelMinHeight_LMM <> Nothing Then
                    panelMinHeightCSS_d = Double.Parse(panelMinHeight_LMM.Replace("px", "")) - Double.Parse(CSSValue_padding_top.Replace("px", "")) - Double.Parse(CSSValue_padding_bottom.Replace("px", ""))
                Else
                    panelMinHeightCSS_d = 0
                End If

                If panelMinHeightCSS_d < 0 Then panelMinHeightCSS_d = 0
                If panelMinHeight_LMM <> Nothing Then
                    str_CSSContainer = str_CSSContainer + " min-height: " + panelMinHeightCSS_d.ToString + "px;"
                End If
                CSSValue_dic = New Dictionary(Of String, String)
                CSSValue_dic.Add("min-height", panelMinHeightCSS_d.ToString + "px")
                strCSSObj = updateStrCSSObj(strCSSObj, CSSValue_dic)

                If CSSValue_min_width <> Nothing Then
                    str_CSSContainer = str_CSSContainer + " min-width: " + CSSValue_min_width + ";"
                End If
                If CSSValue_margin <> Nothing Then
                    str_CSSContainer = str_CSSContainer + " margin: " + CSSValue_margin + ";"
                End If
                If CSSValue_margin_left <> Nothing Then
                    str_CSSContainer = str_CSSContainer + " margin-left: " + CSSValue_margin_left + ";"
                End If
                If CSSValue_margin_right <> Nothing Then
                    str_CSSContainer = str_CSSContainer + " margin-right: " + CSSValue_margin_right + ";"
                End If
                If CSSValue_margin_top <> Nothing Then
                    str_CSSContainer = str_CSSContainer + " margin-top: " + CSSValue_margin_top + ";"
                End If
                If CSSValue_margin_bottom <> Nothing Then
                    str_CSSContainer = str_CSSContainer + " margin-bottom: " + CSSValue_margin_bottom + ";"
                End If
                str_CSSContainer = str_CSSContainer + "overflow: hidden;" 'Nouveau 29 avril
                ' Entries set to Nothing are the properties handed over to the container rule;
                ' width is replaced with the value computed above, which is a percentage for
                ' full-width panels.
                CSSproperty_dic = New Dictionary(Of String, String)
                CSSproperty_dic.Add("float", Nothing)
                CSSproperty_dic.Add("margin", Nothing)
                CSSproperty_dic.Add("margin-left", Nothing)
                CSSproperty_dic.Add("margin-right", Nothing)
                CSSproperty_dic.Add("margin-top", Nothing)
                CSSproperty_dic.Add("margin-bottom", Nothing)
                If panelWidthCSS <> Nothing Then
                    CSSproperty_dic.Add("width", panelWidthCSS)
                End If
                strCSSObj = updateStrCSSObj(strCSSObj, CSSproperty_dic)

                ' The container of a docked panel also takes the paddings, stays in normal flow at
                ' full width and, unless the panel is auto-height, gets the object height without
                ' subtracting padding.
                If m_objectwrp.DockInParent <> 0 Then
                    If CSSValue_padding <> Nothing Then
                        str_CSSContainer = str_CSSContainer + " padding: " + CSSValue_padding + ";"
                    End If

                    If CSSValue_padding_left <> Nothing Then
                        str_CSSContainer = str_CSSContainer + " padding-left: " + CSSValue_padding_left + ";"
                    End If

                    If CSSValue_padding_right <> Nothing Then
                        str_CSSContainer = str_CSSContainer + " padding-right: " + CSSValue_padding_right + ";"
                    End If

                    If CSSValue_padding_top <> Nothing Then
                        str_CSSContainer = str_CSSContainer + " padding-top: " + CSSValue_padding_top + ";"
                    End If

                    If CSSValue_padding_bottom <> Nothing Then
                        str_CSSContainer = str_CSSContainer + " padding-bottom: " + CSSValue_padding_bottom + ";"
                    End If
                    str_CSSContainer = str_CSSContainer + " position: static; width: 100%;"
                    If Not m_objectwrp.autoheight Then
                        str_CSSContainer = str_CSSContainer + " height: " & h_tow & "px;"
                    End If
                End If
                str_CSSContainer = str_CSSContainer + "}"
            End If

            ' A panel without children carries its background in its own rule. With children, the
            ' background moves to an "Alpha" layer placed absolutely over the whole panel, and
            ' "NoAlpha" is positioned relatively; these match the divs that
            ' ExportHTMLLayoutObjectPre writes under the same child-count test.
            If m_objectwrp.ChildCount() = 0 Then
                strCSSObj = strCSSObj.Replace("}", bckgrndColor + "}")
                strCSSObj = strCSSObj + str_CSSContainer

                MyBase.ExportCSSObject(fio, strCSSObj, strCSSFrame, userid, zindex, visible, x, y, w, h)
            Else
                strCSSObj = strCSSObj + str_CSSContainer

                MyBase.ExportCSSObject(fio, strCSSObj, strCSSFrame, userid, zindex, visible, x, y, w, h)
                fio.WriteString("#" + userid + "Alpha {position:absolute;left:0px;top:0px;width:100%;height:100%;" + bckgrndColor + "}")
                fio.WriteString("#" + userid + "NoAlpha {position:relative;}")

            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Opens the panel's div, which ExportHTMLLayoutObjectNext closes, so markup written between
    ''' the two calls ends up inside it; the action container class is added only in mobile mode.
    ''' </summary>
    Public Overrides Function ExportHTMLLayoutObjectPre(ByVal fio As KernFileIO.KernFileIO, ByVal strFrameStart As String, ByVal strFrameEnd As String, ByVal alt As String, ByVal userid As String, ByRef tab As Integer) As Boolean
        Dim classtypestring As String = "object-is-container"

        If m_kernel.isjQueryMobileVersion Then
            classtypestring = classtypestring + " action-on-element-container"
        End If
        fio.WriteString("<div class='" + classtypestring + "' id='" + userid + "'>")

        '// renvois comme quoi on a un enfant dans la frame
        If m_objectwrp.ChildCount <> 0 Then
            ' Empty divs that receive the background layer and content layer rules written by
            ' ExportCSSObject.
            fio.WriteString("   <div id='" + userid + "Alpha'></div>")
            fio.WriteString("   <div id='" + userid + "NoAlpha'></div>")
        End If
        Return True
    End Function

    Public Overrides Function ExportHTMLLayoutObjectNext(ByVal fio As KernFileIO.KernFileIO, ByVal strFrameEnd As String, ByRef tab As Integer) As Boolean
        If m_kernel.isjQueryMobileVersion Then
        End If

        fio.WriteString("</div>")
        Return True
    End Function

    ''' <summary>
    ''' In mobile mode, writes the base parameters and then a script that wraps the panel element in
    ''' an anchor with id "&lt;userid&gt;_container", the element that the container CSS rule
    ''' targets. Outside mobile mode it writes only an LMDiv registration, and the wrap script is
    ''' never written.
    ''' </summary>
    Public Overrides Function ExportToDHTML(ByVal fio As KernFileIO.KernFileIO, ByVal userid As String, ByVal strBaseParam As String) As Boolean
        '/*////////////////////////////////////////////////////////////////////////////////////////////////
        '// strBaseParam : parameter of the hype object
        '// userid : as the user's name
        '// fio :name of the default file
        '////////////////////////////////////////////////////////////////////////////////////////////////*/
        Dim strInstr As String
        Dim jQ As String
        Dim link_jQ_str As String
        Dim branch As LMHypKernelWrp9.CLMBranch

        '/******************************************************************************************************
        '** Panel Branchable container
        '/******************************************************************************************************
        jQ = ""
        If m_kernel.isjQueryMobileVersion Then
            jQ = jQ & "<a id=""" + userid + "_container"" class=""element-container"""

            branch = Nothing
            ' Branch 0 supplies the link: the anchor gets an href and a data-transition effect
            ' only when that branch points somewhere.
            m_objectwrp.GetBranch(0, branch)
            If branch.IsBranchingSomewhere Then
                link_jQ_str = branch.GetLinkToForjQuery
                jQ = jQ & " href=""" + link_jQ_str + """ data-transition=""" + branch.jQEffect + """"
            End If
            jQ = jQ & "></a>"
        End If

        strInstr = ""

        strInstr = strInstr + "$(""#" & userid & """).wrap($('" & jQ & "'));"

        ' For a docked auto-height panel, the script sets the container's height at page run time
        ' to the panel's measured height.
        If m_objectwrp.DockInParent <> 0 Then
            If m_objectwrp.autoheight Then
                strInstr = strInstr + " $(""#" + userid + "_container"").height($(""#" + userid + """).height());"
            End If
        End If

        If m_kernel.isjQueryMobileVersion() Then
            fio.WriteString(strBaseParam)
            fio.WriteString(strInstr)
        Else
            fio.WriteString("LMObjects[objindex++] = LMDiv(" & strBaseParam & ");")
        End If

        Return True
    End Function

    Public Overrides Function GetPresetName() As String
        Return "Panel"
    End Function

    ''' <summary>
    ''' Returns the property object created in Init; it is Nothing before Init.
    ''' </summary>
    Public Overrides Function GetPropertyClass() As Object
        Return m_netcomclass
    End Function

    ''' <summary>
    ''' Copies only the colours and the gradient style. The conversion fails if obj is not an
    ''' OBJPanel, and this object keeps the wrapper, kernel and property class bound by its own
    ''' Init.
    ''' </summary>
    Public Overrides Sub CopyFrom(ByVal obj As KernelManageObject.CLMManageObject)
        Dim origin As OBJPanel

        origin = obj
        m_BackgroundColor1 = origin.m_BackgroundColor1
        m_BackgroundColor2 = origin.m_BackgroundColor2
        m_GradientStyle = origin.m_GradientStyle
    End Sub

    ''' <summary>
    ''' Default size of a new panel: 480 square on desktop, 320 by 100 in mobile mode, which matches
    ''' the mobile minimum height of 100 set in Init.
    ''' </summary>
    Public Overrides Sub GetDefaultWH(ByRef w As Integer, ByRef h As Integer)
        If Not m_kernel.isjQueryMobileVersion Then
            w = 480
            h = 480
        Else
            w = 320
            h = 100
        End If
    End Sub

    Public Overrides Sub ShowTabElement(ByVal tab As System.Windows.Forms.TabPage)
        Dim panelTab As TabPanel
        ' The settings page gets system control colours and is added to the tab before its Init
        ' runs.
        panelTab = New TabPanel(Me, m_objectwrp)
        panelTab.BackColor = Color.FromKnownColor(KnownColor.Control)
        panelTab.ForeColor = Color.FromKnownColor(KnownColor.WindowText)
        tab.Controls.Add(panelTab)
        panelTab.Init()
    End Sub

    Public Overrides Sub SetTabOptions(ByVal tab As Object)
        ' tab is late bound, so Init and Visible are resolved at run time on whatever object the
        ' caller passes.
        tab.Init(m_objectwrp, "Panel")
        tab.Visible = True
    End Sub

    Public Overrides Sub SetTabActions(ByVal tab As Object)
        Dim lst_actions_name() As String = Nothing
        Dim lst_actions_desc() As String = Nothing

        ' The object's event names and descriptions are fetched as two arrays and handed to the
        ' actions tab together.
        m_objectwrp.GetEventsName(lst_actions_name)
        m_objectwrp.GetEventsDescription(lst_actions_desc)

        tab.Init(m_objectwrp, "", True, True, lst_actions_name, lst_actions_desc)

        tab.Visible = True
    End Sub

    Public Overrides Sub SetTabRollOver(ByVal tab As Object)
        tab.Init(m_objectwrp, "")
        tab.Visible = True
    End Sub

    Public Overrides Function GetTabLink(ByVal tab As Object) As Object
        Return tab
    End Function

    Public Overrides Sub SetTabPosition(ByVal tab As Object)
        tab.InitTP(m_objectwrp, True, True, True, True, True, True, True, True, True)
        tab.Visible = True
    End Sub


    ''' <summary>
    ''' Maps a gradient style to a GDI+ brush over the given rectangle, with col1 at the start and
    ''' col2 at the end. The linear styles run left to right, top to bottom, top-left to
    ''' bottom-right and bottom-left to top-right; any value outside 0 to 5 returns Nothing.
    ''' </summary>
    Private Function GetBrush(ByVal GradientStyle As Integer, ByVal col1 As Color, ByVal col2 As Color, ByVal frx As Integer, ByVal fry As Integer, ByVal frw As Integer, ByVal frh As Integer) As Brush
        Dim brush As Brush = Nothing

        Select Case GradientStyle
            Case 0  'solid
                brush = New SolidBrush(col1)
            Case 1  'Lin gradient
                Dim lgbrush As Drawing2D.LinearGradientBrush
                lgbrush = New System.Drawing.Drawing2D.LinearGradientBrush(New Point(frx, fry), New Point(frx + frw, fry), col1, col2)
                ' Gamma correction gives a more even blend between the two colours.
                lgbrush.GammaCorrection = True
                brush = lgbrush
            Case 2  'Lin gradient
                Dim lgbrush As Drawing2D.LinearGradientBrush
                lgbrush = New System.Drawing.Drawing2D.LinearGradientBrush(New Point(frx, fry), New Point(frx, fry + frh), col1, col2)
                lgbrush.GammaCorrection = True
                brush = lgbrush
            Case 3  'Lin gradient
                Dim lgbrush As Drawing2D.LinearGradientBrush
                lgbrush = New System.Drawing.Drawing2D.LinearGradientBrush(New Point(frx, fry), New Point(frx + frw, fry + frh), col1, col2)
                lgbrush.GammaCorrection = True
                brush = lgbrush
            Case 4  'Lin gradient
                Dim lgbrush As Drawing2D.LinearGradientBrush
                lgbrush = New System.Drawing.Drawing2D.LinearGradientBrush(New Point(frx, fry + frh), New Point(frx + frw, fry), col1, col2)
                lgbrush.GammaCorrection = True
                brush = lgbrush
            Case 5
                Dim pgbrush As Drawing2D.PathGradientBrush
                Dim path As System.Drawing.Drawing2D.GraphicsPath

                path = New System.Drawing.Drawing2D.GraphicsPath()

                Dim path_d As Double
                Dim centpt As PointF

                ' path_d is half the diagonal, so a circle of that radius around the rectangle's
                ' centre reaches all four corners. E.g. 300 by 400 gives 250: a 500 by 500 circle
                ' from frx,fry, centred at frx+250, fry+250, then translated by -100, -50 so its
                ' centre lands at frx+150, fry+200.
                path_d = Math.Sqrt(frw * frw / 4 + frh * frh / 4)

                path.AddEllipse(New Rectangle(frx, fry, CInt(Int(2 * path_d)), CInt(Int(2 * path_d))))
                pgbrush = New System.Drawing.Drawing2D.PathGradientBrush(path)
                path.Dispose()
                pgbrush.CenterColor = col1
                pgbrush.SurroundColors = New Color() {col2}

                centpt = pgbrush.CenterPoint

                ' The centre colour is placed at the circle's own centre, path_d right of and
                ' below its top-left corner.
                centpt.X = frx + path_d
                centpt.Y = fry + path_d

                pgbrush.CenterPoint = centpt
                ' Shift that moves the circle's centre onto the rectangle's centre: half the size
                ' minus the radius, truncated by Int.
                centpt.X = Int((frw / 2) - path_d)
                centpt.Y = Int((frh / 2) - path_d)

                pgbrush.TranslateTransform(centpt.X, centpt.Y)

                brush = pgbrush
        End Select

        Return brush
    End Function


End Class
