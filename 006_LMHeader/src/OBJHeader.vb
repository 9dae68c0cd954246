' Implements a full-width header object that is pinned to the top of an exported page and has a
' solid or two-colour gradient background. Its settings (two palette colour references, a gradient
' style from 0 to 5 and an overlap flag) are written by Save and read back by Load in a fixed
' order. Draw paints them with a brush from GetBrush, and GetBackgroundColor turns them into CSS.
' Export happens in stages: ExportCSSObject writes the element rule and a companion "_Container"
' rule, ExportHTMLLayoutObjectPre and ExportHTMLLayoutObjectNext open and close the matching
' nested divs, and ExportToDHTML emits the script for the element. Init must run first, because
' every other member reads the kernel and object wrapper that it stores.
Imports System.Runtime.InteropServices
Imports LMHypKernelWrp9
Imports KernFileIO
Imports KernelManageObject
Imports System.Drawing
Imports System.Drawing.Text
Imports System.Drawing.Drawing2D
Imports System.Globalization

Public Class OBJHeader
    Inherits CLMManageObject
    ''' <summary>
    ''' Kernel obtained from the object wrapper in Init. Drawing, palette lookup, version checks and
    ''' the jQuery Mobile checks all go through it.
    ''' </summary>
    Private m_kernel As LMHypKernelWrp9.CLMKernel

    Public m_netcomclass As HeaderPropertyClass

    ''' <summary>
    ''' Palette colour references for the gradient's start and end colours. FindColorInPalette
    ''' resolves each one into channel values plus an opacity ratio. Style 0 uses only the first
    ''' colour.
    ''' </summary>
    Public m_BackgroundColor1 As String = "GlobalColor2:BF"
    Public m_BackgroundColor2 As String = "GlobalColor1:BF"
    ''' <summary>
    ''' Gradient style: 0 is uniform, 1 is horizontal, 2 is vertical, 3 and 4 are the two diagonals,
    ''' and 5 is radial. GetBrush and GetBackgroundColor both branch on these same values.
    ''' </summary>
    Public m_GradientStyle As Integer = 0
    ''' <summary>
    ''' When True, the exported element gets no height in its CSS, and its container is neither
    ''' given a height nor resized by script, so the header's height is not reserved in the page
    ''' flow.
    ''' </summary>
    Public m_Overlap As Boolean = False
    Dim m_ResMan As Resources.ResourceManager = New Resources.ResourceManager("LMHeader.strings", Me.GetType.Assembly)

    Public Overrides Sub Init(ByVal objet As Object)
        ' The wrapper must be stored before the next line, because the m_objectwrp property only
        ' returns this stored value.
        m_privateobjectwrp = objet
        m_objectwrp.GetKernel(m_kernel)

        m_netcomclass = New HeaderPropertyClass(m_objectwrp, Me)

        m_objectwrp.display = 1
        m_objectwrp.floating = 1

        m_objectwrp.autoheight = True
        ' The object auto-sizes its height, but never below 44.
        m_objectwrp.min_height = 44
        m_objectwrp.IsFullWidth = 1
        m_objectwrp.IsCanBeParent = True
        m_objectwrp.IsChildsAlign = 2
        m_objectwrp.HeaderFooter = 1
        SupportsApparition = True

        ' In the jQuery Mobile variant, the toolbar and auto-height capability flags are
        ' overridden with the values below.
        If (m_kernel.isjQueryMobileVersion) Then
            m_objectwrp.NeedContentAlignmentToolbar = -1
            m_objectwrp.NeedPaddingToolbar = -1
            m_objectwrp.NeedRelativeAlignmentToolbar = 0
            m_objectwrp.NeedMarginToolbar = 0
            m_objectwrp.HasAutoHeight = -1
            m_objectwrp.HasFullWidth = 0
        End If
    End Sub
    Public Overrides ReadOnly Property ObjectName() As String
        Get
            Dim res As String

            ' Returns an empty name instead of failing when Init has not yet attached a wrapper.
            If (m_objectwrp Is Nothing) Then
                res = ""
            Else
                res = m_objectwrp.objectname
            End If
            Return res
        End Get
    End Property
    Public ReadOnly Property m_objectwrp() As LMHypKernelWrp9.CLMObject
        Get
            ' In VB, assigning to the property's own name inside its getter sets the return value,
            ' so this just returns the stored wrapper.
            m_objectwrp = m_privateobjectwrp
        End Get
    End Property
    Public Overrides Sub OnActivated()


    End Sub

    ''' <summary>
    ''' Reads fields in exactly the order Save writes them. Any exception, including a failed CInt
    ''' or CBool conversion, makes the method return False instead of propagating.
    ''' </summary>
    Public Overrides Function Load(ByVal fio As KernFileIO.KernFileIO) As Boolean
        Try

            Dim s As String = Nothing

            fio.LoadStringW(m_BackgroundColor1)
            fio.LoadStringW(m_BackgroundColor2)
            fio.LoadStringW(s)
            ' The gradient style is stored as text and converted back to an integer here.
            m_GradientStyle = CInt(s)

            ' Pages saved at or above this version also contain the overlap flag. Older pages lack
            ' it, so the flag defaults to False and nothing more is read.
            If m_kernel.GetCurPageVersion() >= m_kernel.VersionStringToDouble("9.0.0.23") Then
                fio.LoadStringW(s)
                ' Save writes the flag as "1" or "0", and CBool on a numeric string gives True for
                ' "1" and False for "0".
                m_Overlap = CBool(s)
            Else
                m_Overlap = CBool(0)
            End If


            Return True
        Catch
            Return False
        End Try

    End Function
    ''' <summary>
    ''' This function allow to set the pagemarker tag of the object
    ''' </summary>
    Public Overrides Function SetPageMarkerTag() As String
        Return "Header {"
    End Function
    ''' <summary>
    ''' Writes the two colour references, the style and the overlap flag. This order is the contract
    ''' that Load depends on.
    ''' </summary>
    Public Overrides Function Save(ByVal fio As KernFileIO.KernFileIO) As Boolean

        fio.WriteString(m_BackgroundColor1)
        fio.WriteString(m_BackgroundColor2)
        fio.WriteString(CStr(m_GradientStyle))
        ' CInt(True) is -1 in VB, so negating it stores True as "1" and False as "0".
        fio.WriteString(CStr(-CInt(m_Overlap)))

        Return True
    End Function

    ''' <summary>
    ''' Paints the header into the given rectangle. If the background would be fully transparent, it
    ''' draws a visible dashed outline instead of the fill.
    ''' </summary>
    Public Overrides Sub Draw(ByVal graf As System.Drawing.Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer)
        Dim fr, fg, fb, fa As Integer
        Dim tr, tg, tb, ta As Integer
        Dim ratio As Double
        Dim ColorFrom, ColorTo As Color
        Dim R1, R2 As Integer
        Dim GradBrush As Brush
        m_kernel.FindColorInPalette(m_BackgroundColor1, ratio, fb, fg, fr, R1, -1)
        ' The palette ratio is an opacity from 0 to 1 that is scaled to an alpha byte. For
        ' example, 0.5 * 255 = 127.5, which CInt rounds to 128.
        fa = CInt(ratio * 255)
        ColorFrom = Color.FromArgb(fa, fb, fg, fr)
        m_kernel.FindColorInPalette(m_BackgroundColor2, ratio, tb, tg, tr, R2, -1)
        ta = CInt(ratio * 255)
        ColorTo = Color.FromArgb(ta, tb, tg, tr)
        ' Nothing would be visible when a uniform fill has zero start alpha, or when a gradient
        ' has zero alpha at both ends. Only then is the outline drawn.
        If (((m_GradientStyle = 0) And (fa = 0)) Or _
           ((m_GradientStyle <> 0) And (fa = 0) And (ta = 0))) Then
            Dim doutpen As New Pen(System.Drawing.Color.Black, 1)

            doutpen.DashStyle = Drawing.Drawing2D.DashStyle.Dash

            ' Four nested 1-pixel dashed rectangles, two black then two white, are each inset by
            ' one more pixel. Width and height are reduced by 1, 3, 5 and 7 because DrawRectangle
            ' covers width+1 pixels. For example, with wi=200 the outer rectangle spans x to
            ' x+199.
            graf.DrawRectangle(doutpen, xi, yi, wi - 1, hi - 1)
            doutpen.Dispose()

            doutpen = New Pen(System.Drawing.Color.Black, 1)

            doutpen.DashStyle = Drawing.Drawing2D.DashStyle.Dash

            graf.DrawRectangle(doutpen, xi + 1, yi + 1, wi - 3, hi - 3)
            doutpen.Dispose()


            doutpen = New Pen(System.Drawing.Color.White, 1)

            doutpen.DashStyle = Drawing.Drawing2D.DashStyle.Dash

            graf.DrawRectangle(doutpen, xi + 2, yi + 2, wi - 5, hi - 5)
            doutpen.Dispose()

            doutpen = New Pen(System.Drawing.Color.White, 1)

            doutpen.DashStyle = Drawing.Drawing2D.DashStyle.Dash

            graf.DrawRectangle(doutpen, xi + 3, yi + 3, wi - 7, hi - 7)
            doutpen.Dispose()
        Else
            ' The brush and fill area are one pixel larger on each axis, so the fill reaches the
            ' right and bottom edges. The brush is disposed right after use.
            GradBrush = GetBrush(m_GradientStyle, ColorFrom, ColorTo, xi, yi, wi + 1, hi + 1)
            graf.FillRectangle(GradBrush, xi, yi, wi + 1, hi + 1)
            GradBrush.Dispose()
        End If

    End Sub
    Public Overrides Sub DrawThumbnail(ByVal graf As System.Drawing.Graphics, ByVal wi As Integer, ByVal hi As Integer)
        ' The thumbnail reuses the normal painting, anchored at the origin.
        Draw(graf, 0, 0, wi, hi)
    End Sub
    ''' <summary>
    ''' Builds the CSS background declarations for the current style. It includes vendor-prefixed
    ''' gradients and a legacy filter that takes #AARRGGBB colours.
    ''' </summary>
    Public Function GetBackgroundColor() As String

        Dim fr, fg, fb As Integer
        Dim tr, tg, tb As Integer
        Dim Ratio1, Ratio2 As Double
        Dim ColorFrom, ColorTo As Color
        Dim R1, R2 As Integer

        m_kernel.FindColorInPalette(m_BackgroundColor1, Ratio1, fr, fg, fb, R1, -1)
        m_kernel.FindColorInPalette(m_BackgroundColor2, Ratio2, tr, tg, tb, R2, -1)

        ' Opacity is printed with three decimals in invariant culture, so the decimal separator is
        ' always a dot. For example, a ratio of 0.5 with colour 255,0,0 becomes "rgba(255, 0, 0,
        ' 0.500)".
        Dim tmpFrom As String = "rgba(" + CStr(fr) + ", " + CStr(fg) + ", " + CStr(fb) + ", " + Ratio1.ToString("N3", CultureInfo.InvariantCulture) + ")"
        Dim tmpTo As String = "rgba(" + CStr(tr) + ", " + CStr(tg) + ", " + CStr(tb) + ", " + Ratio2.ToString("N3", CultureInfo.InvariantCulture) + ")"

        ColorFrom = Color.FromArgb(Convert.ToInt32(Ratio1 * 255), fr, fg, fb)
        ColorTo = Color.FromArgb(Convert.ToInt32(Ratio2 * 255), tr, tg, tb)

        ' Hex form for the filter, with alpha first. A ratio of 1 with pure red gives "#FFFF0000".
        Dim param1 As String = String.Format("#{0:X2}{1:X2}{2:X2}{3:X2}", ColorFrom.A, ColorFrom.R, ColorFrom.G, ColorFrom.B)
        Dim param2 As String = String.Format("#{0:X2}{1:X2}{2:X2}{3:X2}", ColorTo.A, ColorTo.R, ColorTo.G, ColorTo.B)
        Dim opt As Integer = 1
        Dim gradcss As String = ""
        Select Case (m_GradientStyle)
            ' With a uniform fill, both filter colours are set to the start colour, so the filter
            ' also paints a single colour.
            Case 0
                gradcss = ""
                tmpTo = tmpFrom
                param2 = param1

            Case 1
                gradcss = "background-image: -ms-linear-gradient(left, " + tmpFrom + " 0%, " + tmpTo + " 100%);background-image: -moz-linear-gradient(left, " + tmpFrom + " 0%, " + tmpTo + " 100%);background-image: -o-linear-gradient(left, " + tmpFrom + " 0%, " + tmpTo + " 100%);background-image: -webkit-gradient(linear, left top, right top, color-stop(0, " + tmpFrom + "), color-stop(1, " + tmpTo + "));background-image: -webkit-linear-gradient(left, " + tmpFrom + " 0%, " + tmpTo + " 100%);background-image: linear-gradient(to right, " + tmpFrom + " 0%, " + tmpTo + " 100%);"

            Case 2
                ' The filter's gradientType is 0 only for the vertical style. Every other style
                ' keeps 1.
                opt = 0
                gradcss = "background-image: -ms-linear-gradient(top, " + tmpFrom + " 0%, " + tmpTo + " 100%);background-image: -moz-linear-gradient(top, " + tmpFrom + " 0%, " + tmpTo + " 100%);background-image: -o-linear-gradient(top, " + tmpFrom + " 0%, " + tmpTo + " 100%);background-image: -webkit-gradient(linear, left top, left bottom, color-stop(0, " + tmpFrom + "), color-stop(1, " + tmpTo + "));background-image: -webkit-linear-gradient(top, " + tmpFrom + " 0%, " + tmpTo + " 100%);background-image: linear-gradient(to bottom, " + tmpFrom + " 0%, " + tmpTo + " 100%);"


            Case 3
                gradcss = "background-image: -ms-linear-gradient(top left, " + tmpFrom + " 0%, " + tmpTo + " 100%);background-image: -moz-linear-gradient(top left, " + tmpFrom + " 0%, " + tmpTo + " 100%);background-image: -o-linear-gradient(top left, " + tmpFrom + " 0%, " + tmpTo + " 100%);background-image: -webkit-gradient(linear, left top, right bottom, color-stop(0, " + tmpFrom + "), color-stop(1, " + tmpTo + "));background-image: -webkit-linear-gradient(top left, " + tmpFrom + " 0%, " + tmpTo + " 100%);background-image: linear-gradient(to bottom right, " + tmpFrom + " 0%, " + tmpTo + " 100%);"
            Case 4
                gradcss = "background-image: -ms-linear-gradient(bottom left, " + tmpFrom + " 0%, " + tmpTo + " 100%);background-image: -moz-linear-gradient(bottom left, " + tmpFrom + " 0%, " + tmpTo + " 100%);background-image: -o-linear-gradient(bottom left, " + tmpFrom + " 0%, " + tmpTo + " 100%);background-image: -webkit-gradient(linear, left bottom, right top, color-stop(0, " + tmpFrom + "), color-stop(1, " + tmpTo + "));background-image: -webkit-linear-gradient(bottom left, " + tmpFrom + " 0%, " + tmpTo + " 100%);background-image: linear-gradient(to top right, " + tmpFrom + " 0%, " + tmpTo + " 100%);"
            Case 5
                gradcss = "background-image: -ms-radial-gradient(center, circle farthest-corner, " + tmpFrom + " 0%, " + tmpTo + " 100%);background-image: -moz-radial-gradient(center, circle farthest-corner, " + tmpFrom + " 0%, " + tmpTo + " 100%);background-image: -o-radial-gradient(center, circle farthest-corner, " + tmpFrom + " 0%, " + tmpTo + " 100%);background-image: -webkit-radial-gradient(center, circle farthest-corner, " + tmpFrom + " 0%, " + tmpTo + " 100%);background-image: radial-gradient(circle farthest-corner at center, " + tmpFrom + " 0%, " + tmpTo + " 100%);"


        End Select

        ' The filter is always appended. For a style outside 0 to 5, the output is only this
        ' filter, using both colours and gradientType 1.
        gradcss += "filter:progid:DXImageTransform.Microsoft.gradient(startColorstr=" + param1 + ",endColorstr=" + param2 + ", gradientType=" + CStr(opt) + ");"

        Dim soliduniformette As String = ""
        ' A plain background-color is emitted only for the uniform style. Gradient styles rely on
        ' the background-image declarations instead.
        If m_GradientStyle = 0 Then
            soliduniformette = "background-color: " + tmpFrom + "; "
        End If
        Return soliduniformette + " " + gradcss
    End Function
    ''' <summary>
    ''' Produces the padding shorthand, the width and the height for the exported element. It fills
    ''' the three ByRef strings and also returns the padding string.
    ''' </summary>
    Public Function GetPaddingCSSString(ByRef strPaddingCSS As String, ByRef strWidthCSS As String, ByRef strHeightCSS As String) As String

        Dim w As Integer = m_objectwrp.w
        Dim h As Integer = m_objectwrp.h

        Dim PaddingLeft As Integer = 0
        Dim PaddingRight As Integer = 0

        Dim Left As Integer = 0
        Dim Top As Integer = 0
        Dim Bottom As Integer = 0
        Dim Right As Integer = 0

        ' GetPadding fills its four outputs in the argument order Left, Top, Bottom, Right. The
        ' code below uses them by these local names.
        Me.GetPadding(Left, Top, Bottom, Right)

        ' Horizontal padding is converted to a percentage of the object width. For example, 20 on
        ' a width of 400 gives 5. The width must be nonzero, because dividing by zero yields an
        ' infinite or NaN value that Convert.ToInt32 rejects.
        PaddingLeft = Convert.ToInt32(Left * 100 / w)
        PaddingRight = Convert.ToInt32(Bottom * 100 / w)

        ' In the shorthand's top, right, bottom, left order, the vertical entries are in pixels
        ' and the horizontal entries are in percent.
        strPaddingCSS = "padding: " + CStr(Top) + "px " + CStr(PaddingRight) + "% " + CStr(Right) + "px " + CStr(PaddingLeft) + "%;"

        ' The width is whatever percentage the two horizontal paddings leave. For example, 5% and
        ' 5% leave "90%".
        strWidthCSS = CStr(100 - (PaddingLeft + PaddingRight)) + "%"

        If (m_objectwrp.autoheight = True) Then
            strHeightCSS = "auto;"
        Else
            ' With a fixed height, the two pixel paddings are subtracted from the object height.
            strHeightCSS = CStr(h - (Top + Right)) + "px"
        End If

        Return (strPaddingCSS)
    End Function

    ''' <summary>
    ''' Rewrites the base CSS rule for "#userid". Fixed-position overrides are merged in, and some
    ''' declarations are copied into a second "#userid_Container" rule. Output is written only when
    ''' strCSSFrame is empty.
    ''' </summary>
    Public Overrides Function ExportCSSObject(ByVal fio As KernFileIO.KernFileIO, ByVal strCSSObj As String, ByVal strCSSFrame As String, ByVal userid As String, ByVal zindex As Integer, ByVal visible As Boolean, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer) As Boolean
        Dim openBrace As Integer
        Dim i As Integer
        Dim lst() As String
        Dim currentTag As String

        Dim w2 As Integer = m_objectwrp.w
        Dim h2 As Integer = m_objectwrp.h

        Dim strpadding As String = ""
        Dim strw As String = ""
        Dim strh As String = ""

        GetPaddingCSSString(strpadding, strw, strh)

        'Do not remove empty element
        Dim CSSObjParams As New Dictionary(Of String, String)
        ' These values replace any same-named declarations in the incoming rule. Any that are not
        ' found there are appended after the loop.
        CSSObjParams.Add("position", "fixed")
        CSSObjParams.Add("width", strw)
        If m_Overlap = False Then
            CSSObjParams.Add("height", strh)
        End If
        CSSObjParams.Add("top", "0")
        CSSObjParams.Add("left", "0")



        ' Only the text between the first "{" and the first "}" is kept. The rule is then split
        ' into "tag:value" pieces.
        openBrace = strCSSObj.IndexOf("{")

        i = strCSSObj.IndexOf("}")

        strCSSObj = strCSSObj.Substring(openBrace + 1, i - openBrace - 1)


        lst = strCSSObj.Split(New Char() {";"c})
        Dim containerClass = "#" + userid + "_Container{"
        ' Only these declarations are also copied into the container rule. The match is on the
        ' exact tag text, so a tag with surrounding spaces is not copied or overridden.
        Dim containerClassAllowedTag As New List(Of String)(New String() {"z-index", "display", "float"})

        Dim r() As String
        Dim tag As String
        Dim value As String
        Dim cssObjParamsContainsKey As Boolean
        ' The container takes the height only for an auto-height header that does not overlap.
        If Me.m_Overlap = False Then
            If m_objectwrp.autoheight = True Then
                containerClassAllowedTag.Add("height")
            End If
        End If
        strCSSObj = "#" + userid + "{"
        ' The loop stops one piece early because the text after the final ";" is empty. For
        ' example, "z-index:3;width:50px;" splits into three pieces, and only the first two are
        ' processed.
        For i = 0 To lst.Length - 2
            currentTag = lst(i)
            r = currentTag.Split(New Char() {":"c})
            tag = r(0)
            value = r(1)

            If containerClassAllowedTag.Contains(tag) = True Then
                containerClass += tag + ":" + value + ";"
            End If

            cssObjParamsContainsKey = CSSObjParams.ContainsKey(tag)
            If cssObjParamsContainsKey = True Then
                value = CSSObjParams(tag)
                ' Each key is removed once it is used, so the loop after this one appends only the
                ' overrides that had no match.
                CSSObjParams.Remove(tag)
            End If
            strCSSObj = strCSSObj + tag + ":" + value + ";"

        Next


        'Do not remove empty element
        For Each param In CSSObjParams
            strCSSObj = strCSSObj + param.Key + ":" + param.Value + ";"
            If containerClassAllowedTag.Contains(param.Key) = True Then
                containerClass = containerClass + param.Key + ":" + param.Value + ";"
            End If

        Next

        ' The padding shorthand closes the element rule. The container rule then follows it,
        ' always at 100% width.
        strCSSObj = strCSSObj + strpadding + "}"

        containerClass += "width: 100%;}"
        strCSSObj += containerClass

        Dim strBackgroundColor As String = GetBackgroundColor()

        If (m_kernel.isjQueryMobileVersion() And m_objectwrp.IsChildsAlign = 2) Then
            ' The text-align is inserted just after "#userid{". The "#userid_Container{" selector
            ' does not contain that text, so the container rule is left unchanged.
            strCSSObj = strCSSObj.Replace("#" + userid + "{", ("#" + userid + "{" + "text-align: center;"))
        End If


        ' On a string, Count is the character count, so this branch runs only when no frame CSS
        ' was passed.
        If (strCSSFrame.Count <= 0) Then
            ' With no children, the background goes directly into the element rule.
            If (m_objectwrp.ChildCount = 0) Then
                strCSSObj = strCSSObj.Replace("#" + userid + "{", ("#" + userid + "{" + strBackgroundColor + ";"))
                MyBase.ExportCSSObject(fio, strCSSObj, strCSSFrame, userid, zindex, visible, x, y, w, h)
            Else
                MyBase.ExportCSSObject(fio, strCSSObj, strCSSFrame, userid, zindex, visible, x, y, w, h)
                ' With children, the background moves to a separate "Alpha" layer that is
                ' absolutely positioned over the whole header. This layer and the relative
                ' "NoAlpha" rule style the two divs that ExportHTMLLayoutObjectPre writes for
                ' headers with children.
                fio.WriteString("#" + userid + "Alpha {position:absolute;left:0px;top:0px;width:100%;height:100%;" + strBackgroundColor + "}")
                fio.WriteString("#" + userid + "NoAlpha {position:relative;}")
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' This function is not call for a simple object, but can
    ''' be call by child class to use this function, they just need to call
    ''' MyBase.ExportToHTMLPre
    ''' </summary>
    Public Overrides Function ExportHTMLLayoutObjectPre(ByVal fio As KernFileIO.KernFileIO, ByVal strFrameStart As String, ByVal strFrameEnd As String, ByVal alt As String, ByVal userid As String, ByRef tab As Integer) As Boolean
        ' Opens the container div and the element div. ExportHTMLLayoutObjectNext must close both.
        ' Their ids match the selectors produced by ExportCSSObject.
        fio.WriteString("<div class='object-is-container element-container' id='" + userid + "_Container" + "'>")
        fio.WriteString("<div id='" + userid + "'" + " class='action-on-element-container'>")

        ' The Alpha and NoAlpha divs are written only when the header has children, which mirrors
        ' the condition in ExportCSSObject.
        If (m_objectwrp.ChildCount <> 0) Then
            fio.WriteString("   <div id='" + userid + "Alpha'></div>")

            fio.WriteString("   <div id='" + userid + "NoAlpha'></div>")
        End If

        Return (True)
    End Function
    Public Overrides Function ExportHTMLLayoutObjectNext(ByVal fio As KernFileIO.KernFileIO, ByVal strFrameEnd As String, ByRef tab As Integer) As Boolean
        fio.WriteString("</div>")
        fio.WriteString("</div>")
        Return (True)
    End Function
    ''' <summary>
    ''' In the jQuery Mobile variant, emits script that wraps the element in an anchor and keeps the
    ''' container height in sync. Otherwise it registers the element through LMDiv.
    ''' </summary>
    Public Overrides Function ExportToDHTML(ByVal fio As KernFileIO.KernFileIO, ByVal userid As String, ByVal strBaseParam As String) As Boolean
        Dim strPreWrapElementOpen As String = ""
        Dim strPreWrapElementClose As String = ""

        If (m_kernel.isjQueryMobileVersion()) Then
            strPreWrapElementClose = "</a>"
            Dim BranchToPage As LMHypKernelWrp9.CLMBranch = Nothing
            ' The anchor's target comes from branch 0. If the branch points somewhere, the anchor
            ' gets its jQuery link and transition. Otherwise it is a bare "<a>".
            m_objectwrp.GetBranch(0, BranchToPage)

            If (BranchToPage.IsBranchingSomewhere()) Then
                Dim PageName As String = BranchToPage.GetLinkToForjQuery

                strPreWrapElementOpen = "<a href=""" + PageName + """ data-transition=""" + BranchToPage.jQEffect + """>"
            Else
                strPreWrapElementOpen = "<a>"
            End If
        End If

        Dim strWrapElement As String = ""

        ' This produces a jQuery wrap call such as $("#id").wrap($('<a href="page">' + '</a>')).
        ' The href is double-quoted so that it can sit inside the single-quoted script string.
        strWrapElement = "$(""#" + userid + """).wrap($('" + strPreWrapElementOpen + strPreWrapElementClose + "'));"

        Dim strSetSizeOfContainer As String = ""

        ' The container is set to the element's outer height once, and again on every resize. This
        ' reserves room in the flow for the fixed-position header.
        strSetSizeOfContainer = "$(""#" + userid + "_Container" + """).height($(""#" + userid + """).outerHeight());" + _
                                    "$(""#" + userid + """).resize(function(){" + _
                                        "$(""#" + userid + "_Container" + """).height($(""#" + userid + """).outerHeight());" + _
                                    "});"

        If (m_kernel.isjQueryMobileVersion()) Then
            fio.WriteString(strBaseParam)
            fio.WriteString(strWrapElement)
            ' An overlapping header skips the height sync, matching the height that
            ' ExportCSSObject leaves out.
            If m_Overlap = False Then
                fio.WriteString(strSetSizeOfContainer)
            End If

        Else
            ' Outside jQuery Mobile, the element is appended to the LMObjects array with the base
            ' parameters.
            fio.WriteString("LMObjects[objindex++] = LMDiv(" + strBaseParam + ");")
        End If


        Return (True)
    End Function

    Public Overrides Function GetPresetName() As String
        Return ("Header")
    End Function

    Public Overrides Function GetPropertyClass() As Object
        Return m_netcomclass
    End Function

    ''' <summary>
    ''' Copies the four persisted settings. CType throws if obj is not an OBJHeader.
    ''' </summary>
    Public Overrides Sub CopyFrom(ByVal obj As CLMManageObject)
        Dim o2 As OBJHeader = CType(obj, OBJHeader)
        m_BackgroundColor1 = o2.m_BackgroundColor1
        m_BackgroundColor2 = o2.m_BackgroundColor2
        m_GradientStyle = o2.m_GradientStyle
        m_Overlap = o2.m_Overlap
    End Sub

    ''' <summary>
    ''' The default height is 100. The width is the first value from the kernel's GetWH, and the
    ''' second value is discarded.
    ''' </summary>
    Public Overrides Sub GetDefaultWH(ByRef w As Integer, ByRef h As Integer)

        h = 100

        Dim nb As Integer

        m_kernel.GetWH(w, nb)

    End Sub
    Public Overrides Sub ShowTabElement(ByVal tab As TabPage)
        ' The header's own settings tab is added to the tab page before its Init is called.
        Dim t As New TabHeader(Me, m_objectwrp)

        t.BackColor = Color.FromKnownColor(KnownColor.Control)
        t.ForeColor = Color.FromKnownColor(KnownColor.WindowText)
        tab.Controls.Add(t)
        t.Init()
    End Sub
    ''' <summary>
    ''' The tab parameters here and below are typed Object, so calls such as Init and InitTP are
    ''' resolved late, at run time. This requires Option Strict Off.
    ''' </summary>
    Public Overrides Sub SetTabOptions(ByVal tab As Object)
        tab.Init(m_objectwrp, ("Header"))
        tab.Visible = True

    End Sub
    Public Overrides Sub SetTabActions(ByVal tab As Object)
        Dim EventsDesc() As String
        Dim EventsName() As String


        ' Event names and descriptions come from the wrapper as two parallel arrays that are
        ' passed together to the actions tab.
        m_objectwrp.GetEventsName(EventsName)
        m_objectwrp.GetEventsDescription(EventsDesc)

        tab.Init(m_objectwrp, "", True, True, EventsName, EventsDesc)

        tab.Visible = True

    End Sub
    Public Overrides Sub SetTabRollOver(ByVal tab As Object)

        tab.Init(m_objectwrp, ("")) ' no link so string empty.
        tab.Visible = True

    End Sub
    Public Overrides Function GetTabLink(ByVal tab As Object) As Object
        Return tab
    End Function
    Public Overrides Sub SetTabPosition(ByVal tab As Object)
        tab.InitTP(m_objectwrp, True, True, True, True, True, True, True, True, True)
        tab.Visible = True
    End Sub

#Region "Draw des Natifs"
    ''' <summary>
    ''' Returns a brush for the gradient style over the given rectangle. It returns Nothing for a
    ''' style outside 0 to 5. The caller owns the brush and must dispose it.
    ''' </summary>
    Private Function GetBrush(ByVal GradientStyle As Integer, ByVal col1 As Color, ByVal col2 As Color, ByVal frx As Integer, ByVal fry As Integer, ByVal frw As Integer, ByVal frh As Integer) As Brush
        Dim GradBrush As Brush = Nothing
        Dim TwoSource As LinearGradientBrush
        Dim PathBrush As PathGradientBrush
        Dim WhichPath As GraphicsPath
        Select Case GradientStyle
            Case 0 'uniforme
                GradBrush = New SolidBrush(col1)
            Case 1
                ' The linear styles differ only in their endpoints. Style 1 runs left to right,
                ' style 2 top to bottom, style 3 top-left to bottom-right, and style 4 bottom-left
                ' to top-right. All of them use gamma correction.
                TwoSource = New LinearGradientBrush(New Point(frx, fry), New Point(frx + frw, fry), col1, col2)
                TwoSource.GammaCorrection = True
                GradBrush = TwoSource
            Case 2
                TwoSource = New LinearGradientBrush(New Point(frx, fry), New Point(frx, fry + frh), col1, col2)
                TwoSource.GammaCorrection = True
                GradBrush = TwoSource
            Case 3
                TwoSource = New LinearGradientBrush(New Point(frx, fry), New Point(frx + frw, fry + frh), col1, col2)
                TwoSource.GammaCorrection = True
                GradBrush = TwoSource
            Case 4
                TwoSource = New LinearGradientBrush(New Point(frx, fry + frh), New Point(frx + frw, fry), col1, col2)
                TwoSource.GammaCorrection = True
                GradBrush = TwoSource
            Case 5 'central
                WhichPath = New GraphicsPath
                Dim r1 As Double
                Dim RCenter As PointF
                ' r1 is half the rectangle's diagonal, so a circle of this radius centred on the
                ' rectangle covers all four corners. For example, for 200x100, r1 = sqrt(10000 +
                ' 2500) ≈ 111.8.
                r1 = Math.Sqrt(frw * frw / 4 + frh * frh / 4)

                ' The circle's bounding square starts at the rectangle's top-left corner. Its
                ' gradient centre is placed at that square's centre.
                WhichPath.AddEllipse(New Rectangle(frx, fry, Int(2 * r1), Int(2 * r1)))
                PathBrush = New PathGradientBrush(WhichPath)
                PathBrush.CenterColor = col1
                PathBrush.SurroundColors = New Color() {col2}
                RCenter = PathBrush.CenterPoint
                RCenter.X = frx + r1
                RCenter.Y = fry + r1
                PathBrush.CenterPoint = RCenter
                ' The translation moves the circle's centre onto the rectangle's centre, because
                ' frx + r1 + (frw/2 - r1) = frx + frw/2. Int rounds down, so for 200x100 the shift
                ' is (-12, -62).
                RCenter.X = Int(frw / 2 - r1)
                RCenter.Y = Int(frh / 2 - r1)
                PathBrush.TranslateTransform(RCenter.X, RCenter.Y)
                GradBrush = PathBrush
        End Select
        Return GradBrush
    End Function

#End Region
End Class
