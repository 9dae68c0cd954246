' Reads jQuery Mobile theme CSS from the kernel's application data and uses it for two jobs:
' painting GDI+ previews of buttons and list headers, and writing the HTML page head and tail that
' wrap generated content. The constructor loads the CSS once into m_ccstring, and GetSwatchs and
' GetjQueryInfoCSS only scan that string. Draw is the painting entry point. It may first call
' BuildShadow, which outlines the shape with AddRoundRect and spreads a halo with Blur, and then
' calls Draw2 for the body, icon and label. BuildTopHTMLPageString and BuildBottomHTMLPageString
' form a pair: the first leaves the body and two div elements open, and the second closes them.
Imports LMHypKernelWrp9

Public Class CManagejQuery
#Region "Type"
    ''' <summary>
    ''' Holds one swatch choice. text is what a list shows, through ToString, and value is what the
    ''' code passes on, for example text "C" with value "c".
    ''' </summary>
    Public Class cItem
        Public text As String
        Public value As String

        Public Overrides Function ToString() As String
            Return text
        End Function

        Public Sub New(ByVal t As String, ByVal v As String)
            text = t
            value = v
        End Sub
    End Class
#End Region
#Region "variable"
    ''' <summary>
    ''' Full CSS text read from the kernel under "CSS_Swatchs". It is empty when the kernel returns
    ''' Nothing, and then every lookup below falls back to defaults.
    ''' </summary>
    Dim m_ccstring As String = ""
    Dim m_blnInitDone As Boolean = False
    Dim m_kernel As CLMKernel
    ''' <summary>
    ''' Resource set that Draw2 searches for icon bitmaps named "Icon_" followed by the icon name.
    ''' </summary>
    Dim m_ResMan As New System.Resources.ResourceManager("RalreRel.strings", Me.GetType().Assembly)
#End Region
#Region "jQuery management"
    Public Sub New(ByVal kernel As CLMKernel)
        Dim l_c As String
        Dim l_Kernel As ILMKernel
        l_Kernel = kernel
        ' l_c is filled through the ILMKernel interface. A missing entry comes back as Nothing and
        ' is turned into an empty string, so later IndexOf calls never see a null string.
        l_Kernel.GetApplicationData("CSS_Swatchs", l_c)
        If l_c Is Nothing Then l_c = ""
        m_ccstring = l_c

        m_kernel = kernel
        m_blnInitDone = True
    End Sub
    ''' <summary>
    ''' Always starts the list with a "None" entry. If the CSS was never loaded, that entry is all
    ''' it returns.
    ''' </summary>
    Function GetSwatchs() As Collection
        Dim itemlst As New Collection
        itemlst.Add(New cItem("None", "None"))
        If m_blnInitDone = False Then
            Return itemlst
        End If

        Dim pattern As String
        Dim b As Integer = 0
        ' Runs b from 0 through 26 and adds one item for each ".ui-btn-up-<letter>" substring
        ' found anywhere in the CSS. For example, finding ".ui-btn-up-c" adds text "C" with value
        ' "c".
        Do
            pattern = ".ui-btn-up-" & Chr(Asc("a") + b)
            If m_ccstring.IndexOf(pattern) >= 0 Then
                itemlst.Add(New cItem(Chr(Asc("A") + b), Chr(Asc("a") + b)))
            End If
            b = b + 1
        Loop Until b > 26

        Return itemlst
    End Function
    ''' <summary>
    ''' Returns the position of the first character that is not a hex digit, or the whole length if
    ''' every character is a hex digit. For example, "fff;ba" gives 3 and "2f3e46" gives 6.
    ''' </summary>
    Public Function CountColorChar(ByVal strcolor As String) As Integer
        Dim i As Integer = 0
        Dim j As Integer
        For j = i To strcolor.Length - 1
            Select Case CStr(strcolor(j))
                Case "0" To "9", "a" To "f", "A" To "F"
                Case Else
                    Return j
            End Select
        Next
        Return strcolor.Length
    End Function
    ''' <summary>
    ''' Uses CountColorChar to measure the leading hex run. Three digits are shorthand and each one
    ''' is doubled: "f0a" gives 255, 0, 170. Six digits are read in pairs: "2f3e46" gives 47, 62,
    ''' 70. Any other run length leaves R, G and B at the values set on entry.
    ''' </summary>
    Sub GetColor(ByVal strcolor As String, ByRef R As Integer, ByRef G As Integer, ByRef B As Integer)
        R = G = B = 0
        Try
            Dim l As Integer = CountColorChar(strcolor)
            If l = 3 Then
                Dim s As String = strcolor.Substring(0, 1)
                R = Convert.ToInt32(s & s, 16)
                s = strcolor.Substring(1, 1)
                G = Convert.ToInt32(s & s, 16)
                s = strcolor.Substring(2, 1)
                B = Convert.ToInt32(s & s, 16)
            ElseIf l = 6 Then
                R = Convert.ToInt32(strcolor.Substring(0, 2), 16)
                G = Convert.ToInt32(strcolor.Substring(2, 2), 16)
                B = Convert.ToInt32(strcolor.Substring(4, 2), 16)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Fills the ByRef outputs with a theme's text, shadow, gradient and border colours. Defaults
    ''' are set first, and each property found in the CSS rule then overwrites its own output.
    ''' bgcolor has no default and is changed only when a "background:#" value is found.
    ''' </summary>
    Sub GetjQueryInfoCSS(ByVal themevalue As String, ByVal group As String, ByRef textcolor As Color, ByRef textshadowX As Integer, ByRef textshadowY As Integer, ByRef textshadowBlur As Integer, ByRef textshadowColor As Color, ByRef bgcolor As Color, ByRef bgcol1 As Color, ByRef bgcol2 As Color, ByRef colborder As Color)
        If m_blnInitDone = False Then themevalue = "None"
        Dim r As Integer, g As Integer, b As Integer
        Try
            textcolor = System.Drawing.Color.FromArgb(255, 47, 62, 70)
            textshadowX = 0
            textshadowY = 1
            textshadowBlur = 0
            textshadowColor = System.Drawing.Color.FromArgb(255, 255, 255, 255)
            bgcol1 = System.Drawing.Color.FromArgb(255, 255, 255, 255)
            bgcol2 = System.Drawing.Color.FromArgb(255, 241, 241, 241)
            colborder = System.Drawing.Color.FromArgb(255, 204, 204, 204)

            ' group plus theme, for example ".ui-btn-up" and "c" give ".ui-btn-up-c". Only the
            ' first occurrence in the CSS is used. The block runs from that point to the next "}".
            Dim pattern As String = group & "-" & themevalue
            Dim pos As Integer
            pos = m_ccstring.IndexOf(pattern)
            If pos >= 0 Then
                Dim pos2 As Integer
                pos2 = m_ccstring.IndexOf("}", pos)
                Dim sscss As String = m_ccstring.Substring(pos, pos2 - pos)

                'Color String
                Dim p As Integer
                ' Takes the first "color:#" anywhere in the block. It always copies six characters
                ' after the hash, so a shorthand such as "#fff;ba" is passed on, and GetColor
                ' reads only the first three hex digits.
                p = sscss.IndexOf("color:#")
                Dim colortext As String
                If p >= 0 Then
                    colortext = sscss.Substring(p + "color:#".Length, 6)
                    GetColor(colortext, r, g, b)
                    textcolor = System.Drawing.Color.FromArgb(255, r, g, b)

                End If

                p = sscss.IndexOf("background:#")
                If p >= 0 Then
                    colortext = sscss.Substring(p + "background:#".Length, 6)
                    GetColor(colortext, r, g, b)
                    bgcolor = System.Drawing.Color.FromArgb(255, r, g, b)
                End If

                ' Needs the exact text "linear-gradient( #", including the space. The second
                ' colour is the next ",#" found after the first colour.
                p = sscss.IndexOf("linear-gradient( #")
                If p >= 0 Then
                    colortext = sscss.Substring(p + "linear-gradient( #".Length, 6)
                    GetColor(colortext, r, g, b)
                    bgcol1 = System.Drawing.Color.FromArgb(255, r, g, b)
                    p = sscss.IndexOf(",#", p)
                    colortext = sscss.Substring(p + ",#".Length, 6)
                    GetColor(colortext, r, g, b)
                    bgcol2 = System.Drawing.Color.FromArgb(255, r, g, b)
                End If

                ' Splits the border declaration on single spaces and takes the third token as the
                ' colour. With "border:1px solid #044062" the tokens are "border:1px", "solid" and
                ' "#044062", which gives 044062.
                p = sscss.IndexOf("border:")
                If p >= 0 Then
                    pos2 = sscss.IndexOf(";", p)
                    colortext = sscss.Substring(p, pos2 - p)
                    Dim rs() As String = colortext.Split(" ")
                    GetColor(rs(2).Substring(1, 6), r, g, b)
                    colborder = System.Drawing.Color.FromArgb(255, r, g, b)
                End If

                ' Reads tokens 0, 2, 4 and 6 of a split on single spaces, so it expects values
                ' separated by two spaces. For example, "0  1px  0  #ffffff" gives X 0, Y 1, blur
                ' 0 and colour ffffff. Any other layout raises an error, which is caught below and
                ' shown, and the outputs keep whatever was already set.
                p = sscss.IndexOf("text-shadow:")
                If p >= 0 Then
                    pos2 = sscss.IndexOf(";", p)
                    Dim st As Integer = "text-shadow:".Length
                    colortext = sscss.Substring(p + st, pos2 - p - st)
                    Dim rs() As String = colortext.Split(" ")
                    rs(0) = rs(0).Replace("px", "")
                    rs(2) = rs(2).Replace("px", "")
                    rs(4) = rs(4).Replace("px", "")
                    textshadowX = CInt(rs(0))
                    textshadowY = CInt(rs(2))
                    textshadowBlur = CInt(rs(4))
                    GetColor(rs(6).Substring(1, 6), r, g, b)
                    textshadowColor = System.Drawing.Color.FromArgb(255, r, g, b)

                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

#End Region
#Region "Drawing"
    ''' <summary>
    ''' Spreads a soft halo around the shadow. Every shadow pixel whose alpha equals Ashadow acts as
    ''' a seed. Each nearby pixel that lies outside the shape and outside the solid shadow has its
    ''' alpha raised to a kernel weight that falls off with distance. Both bitmaps are locked with
    ''' the shadow bitmap's rectangle and Stride, so the shape bitmap must have the same width and
    ''' at least the same height.
    ''' </summary>
    Public Sub Blur(ByVal bitmapShape As Bitmap, ByVal bitmapShadow As Bitmap, ByVal valblur As Integer, ByVal Ashadow As Byte, ByVal Rshadow As Byte, ByVal Gshadow As Byte, ByVal Bshadow As Byte)
        Dim shadowData As System.Drawing.Imaging.BitmapData
        Dim shapeData As System.Drawing.Imaging.BitmapData
        Dim iptShadow As IntPtr
        Dim iptShape As IntPtr
        Dim pixelOffsetY As Integer
        Dim pixelOffsetX As Integer
        Dim i As Integer
        Dim j As Integer
        Dim distance As Double
        Dim R As Integer
        Dim I2 As IntPtr
        Dim A As Integer
        Dim A2 As Integer
        Dim ptrTemp As IntPtr
        Dim iOffsetK As Integer
        Dim jOffsetK As Integer
        Dim iK As Integer
        Dim jK As Integer
        Dim ptrShadowRow As IntPtr
        Dim I3 As IntPtr
        Dim Amask As Byte
        Dim Max_valblur As Integer = 21
        Dim matrix(Max_valblur, Max_valblur) As Byte
        Dim wi As Integer = bitmapShadow.Width
        Dim hi As Integer = bitmapShadow.Height

        Dim rect As New Rectangle(0, 0, wi, hi)
        shadowData = bitmapShadow.LockBits(rect, Imaging.ImageLockMode.WriteOnly, Imaging.PixelFormat.Format32bppArgb)
        iptShadow = shadowData.Scan0
        Dim Stride As Integer = shadowData.Stride
        shapeData = bitmapShape.LockBits(rect, Imaging.ImageLockMode.ReadOnly, Imaging.PixelFormat.Format32bppArgb)
        iptShape = shapeData.Scan0
        ' Forces an odd kernel size from 2 up to Max_valblur (21). For example, 4 becomes 5 with a
        ' half-width of 2, and 0 or 1 become 2 with a half-width of 0, which gives no spread.
        If valblur Mod 2 = 0 Then valblur = valblur + 1
        If valblur < 2 Then valblur = 2
        If valblur > Max_valblur Then valblur = Max_valblur
        pixelOffsetX = Int((valblur - 1) / 2)
        ' The falloff radius is the half-width plus one, so even the corner cells of the window
        ' keep a small weight.
        Dim raySquare As Double = (pixelOffsetX + 1)
        For i = 0 To valblur - 1
            For j = 0 To valblur - 1
                ' The weight is Ashadow times (1 - distance/radius), rounded. With valblur 5 and
                ' Ashadow 255, the radius is 3: a cell at distance 1 gets 170, and a corner at
                ' distance √8 gets 15.
                distance = Math.Sqrt((i - pixelOffsetX) * (i - pixelOffsetX) + (j - pixelOffsetX) * (j - pixelOffsetX))
                If distance > raySquare Then
                    R = 0
                Else
                    R = Int(Ashadow * (1 - distance / raySquare) + 0.5)
                End If
                If R > 255 Then R = 255
                matrix(i, j) = R
            Next
        Next
        matrix(pixelOffsetX, pixelOffsetX) = Ashadow
        ' Used as the byte size of one Format32bppArgb pixel when stepping along a row.
        pixelOffsetY = 4
        For i = 0 To hi - 1
            I2 = New IntPtr(iptShadow.ToInt64 + i * Stride)
            For j = 0 To wi - 1
                ptrTemp = New IntPtr(I2.ToInt64 + j * pixelOffsetY)
                A = System.Runtime.InteropServices.Marshal.ReadByte(ptrTemp, 3)
                If A = Ashadow Then 'pixel translucent
                    For iOffsetK = -pixelOffsetX To pixelOffsetX
                        iK = i + iOffsetK
                        If iK >= 0 AndAlso iK < hi Then
                            ptrShadowRow = New IntPtr(iptShadow.ToInt64 + iK * Stride)
                            I3 = New IntPtr(iptShape.ToInt64 + iK * Stride)
                            For jOffsetK = -pixelOffsetX To pixelOffsetX
                                ' Skips the centre so that a seed pixel never rewrites itself.
                                If iOffsetK = 0 And jOffsetK = 0 Then Continue For
                                jK = j + jOffsetK
                                If jK >= 0 AndAlso jK < wi Then
                                    Try
                                        ptrTemp = New IntPtr(I3.ToInt64 + jK * pixelOffsetY)
                                        A2 = System.Runtime.InteropServices.Marshal.ReadByte(ptrTemp, 3)
                                        ' Neighbours covered by the shape are skipped. BuildShadow
                                        ' has already cleared them in the shadow bitmap, and they
                                        ' must stay transparent.
                                        If A2 = Ashadow Then Continue For
                                        ptrTemp = New IntPtr(ptrShadowRow.ToInt64 + jK * pixelOffsetY)
                                        A2 = System.Runtime.InteropServices.Marshal.ReadByte(ptrTemp, 3)
                                        If A2 = Ashadow Then Continue For
                                        Amask = matrix(iOffsetK + pixelOffsetX, jOffsetK + pixelOffsetX)
                                        ' Keeps the strongest alpha, so overlapping halos from
                                        ' several seeds never lower a pixel's alpha that was
                                        ' already set.
                                        If A2 >= Amask Then Continue For
                                        ' In memory a Format32bppArgb pixel is stored in the byte
                                        ' order blue, green, red, alpha.
                                        System.Runtime.InteropServices.Marshal.WriteByte(ptrTemp, 0, Bshadow)
                                        System.Runtime.InteropServices.Marshal.WriteByte(ptrTemp, 1, Gshadow)
                                        System.Runtime.InteropServices.Marshal.WriteByte(ptrTemp, 2, Rshadow)
                                        System.Runtime.InteropServices.Marshal.WriteByte(ptrTemp, 3, Amask)

                                    Catch ex As Exception
                                    End Try
                                End If
                            Next
                        End If
                    Next
                End If
            Next
        Next
        bitmapShape.UnlockBits(shapeData)
        bitmapShadow.UnlockBits(shadowData)
    End Sub
    ''' <summary>
    ''' Returns a new wi×hi bitmap in which the offset shape is drawn in the shadow colour. The area
    ''' under the unshifted shape is cut out, and the result is then blurred. The caller owns the
    ''' bitmap and draws it beneath the button.
    ''' </summary>
    Public Function BuildShadow(ByVal param As CjQueryDrawParameter, ByVal wi As Integer, ByVal hi As Integer) As Bitmap
        '' Create both sources separately
        Dim wShadow = wi - param.m_shadow_hozizontal
        Dim hShadow = hi - param.m_shadow_vertical
        wShadow = CInt(wShadow - 0.5)
        hShadow = CInt(hShadow - 0.5)

        Dim bitmapModele, bitmapBlanc, bitmapNoir As Bitmap
        Dim gr, gr_Blanc, gr_Noir As Graphics
        Dim pathModele As Drawing2D.GraphicsPath
        Dim matrixShadow As Drawing2D.Matrix
        Dim path As Drawing2D.GraphicsPath
        Dim radius As Integer
        If param.m_data_roundedcorners = False Then radius = 0 Else radius = param.m_border_radius
        pathModele = New Drawing2D.GraphicsPath
        ' The shape is reduced by the shadow offsets, so that the shape plus its shifted copy fit
        ' inside wi×hi.
        AddRoundRect(pathModele, 0, 0, wShadow, hShadow, (radius + 1))
        GC.WaitForPendingFinalizers()

        bitmapModele = New Bitmap(wi, hi, Imaging.PixelFormat.Format32bppArgb)
        gr = Graphics.FromImage(bitmapModele)
        Dim backBrush, textBrush As SolidBrush
        backBrush = New SolidBrush(Color.FromArgb(0, 0, 0, 0)) 'This pixels changes will to build the transparency effect
        textBrush = New SolidBrush(param.m_shadowcolor)
        'To move the shadow, move the shape of some pixels
        matrixShadow = New Drawing2D.Matrix
        matrixShadow.Translate(param.m_shadow_hozizontal + 0.5, param.m_shadow_vertical + 0.5)
        GC.WaitForPendingFinalizers()
        '' Draw the first source: this will contain a shape
        bitmapBlanc = New Bitmap(wi, hi, Imaging.PixelFormat.Format32bppArgb)
        gr_Blanc = Graphics.FromImage(bitmapBlanc)
        ' A hard-edged copy of the shape at the origin. Blur uses it only as a mask, to tell which
        ' pixels the button will cover.
        gr_Blanc.FillPath(textBrush, pathModele)

        path = pathModele.Clone
        path.Transform(matrixShadow) 'Apply the transform to the model
        GC.WaitForPendingFinalizers()

        '' Draw the second source, a shadow of sort
        bitmapNoir = New Bitmap(wi, hi, Imaging.PixelFormat.Format32bppArgb)
        gr_Noir = Graphics.FromImage(bitmapNoir)
        gr_Noir.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        ' Antialiased edge pixels end up with alpha below the shadow colour's alpha. Only the
        ' solid interior matches Ashadow exactly, so only the interior seeds the blur.
        gr_Noir.FillPath(textBrush, path) 'This is the shadow of the shape
        gr_Noir.SmoothingMode = Drawing2D.SmoothingMode.None
        ' SourceCopy writes the transparent brush as it is, rather than blending it. This punches
        ' the unshifted shape out of the shadow, so only the part that sticks out past the button
        ' remains.
        gr_Noir.CompositingMode = Drawing2D.CompositingMode.SourceCopy
        gr_Noir.FillPath(backBrush, pathModele) 'Add white curve (transparent zone) into the shadow, this curve is the real model shape
        gr_Noir.CompositingMode = Drawing2D.CompositingMode.SourceOver

        '' Blur the shadow from the Black curve------------------------------------------
        Blur(bitmapBlanc, bitmapNoir, param.m_shadow_blur, param.m_shadowcolor.A, param.m_shadowcolor.R, param.m_shadowcolor.G, param.m_shadowcolor.B)
        Return bitmapNoir
    End Function
    ''' <summary>
    ''' Appends one closed rounded rectangle, clockwise from the top edge. A straight edge is added
    ''' only when that side is longer than twice the radius. Arcs are added only for a positive
    ''' radius, so radius 0 gives a plain rectangle. Coordinates are truncated to whole pixels.
    ''' </summary>
    Public Sub AddRoundRect(ByVal gp As System.Drawing.Drawing2D.GraphicsPath, ByVal X As Double, ByVal Y As Double, ByVal width As Double, ByVal height As Double, ByVal radius As Double)

        If width > (2 * radius) Then
            gp.AddLine(CInt(Int(X + radius)), CInt(Int(Y)), CInt(Int(X + width - (radius * 2))), CInt(Int(Y)))
        End If
        If radius > 0 Then
            gp.AddArc(CInt(Int(X + width - (radius * 2))), CInt(Int(Y)), CInt(Int(radius * 2)), CInt(Int(radius * 2)), 270, 90)
        End If
        If height > (2 * radius) Then
            gp.AddLine(CInt(Int(X + width)), CInt(Int(Y + radius)), CInt(Int(X + width)), CInt(Int(Y + height - (radius * 2))))
        End If
        If radius > 0 Then
            gp.AddArc(CInt(Int(X + width - (radius * 2))), CInt(Int(Y + height - (radius * 2))), CInt(Int(radius * 2)), CInt(Int(radius * 2)), 0, 90)
        End If
        If width > (2 * radius) Then
            gp.AddLine(CInt(Int(X + width - (radius * 2))), CInt(Int(Y + height)), CInt(Int(X + radius)), CInt(Int(Y + height)))
        End If
        If radius > 0 Then
            gp.AddArc(CInt(Int(X)), CInt(Int(Y + height - (radius * 2))), CInt(Int(radius * 2)), CInt(Int(radius * 2)), 90, 90)
        End If
        If height > (2 * radius) Then
            gp.AddLine(CInt(Int(X)), CInt(Int(Y + height - (radius * 2))), CInt(Int(X)), CInt(Int(Y + radius)))
        End If
        If radius > 0 Then
            gp.AddArc(CInt(Int(X)), CInt(Int(Y)), CInt(Int(radius * 2)), CInt(Int(radius * 2)), 180, 90)
        End If
        gp.CloseFigure()

    End Sub
    ''' <summary>
    ''' Paints one button or list header in the box at xi, yi of size wi×hi. The steps are: look up
    ''' theme colours, fill the rounded gradient body, draw the border, place the icon, then draw
    ''' the label with an optional shadow.
    ''' </summary>
    Private Sub Draw2(ByVal gc As Graphics, ByVal param As CjQueryDrawParameter, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer)

        Dim bgcolor As Color, bgcol1 As Color, bgcol2 As Color, colborder As Color, corner_radius = param.m_border_radius
        If param.m_data_roundedcorners = False Then corner_radius = 0 Else corner_radius = corner_radius + 1

        ' A fresh instance reloads the CSS from the same kernel on every paint, so the current
        ' swatch text is always used.
        Dim h As CManagejQuery = New CManagejQuery(m_kernel)
        Dim textcolor As Color
        Dim textshadowX As Integer, textshadowY As Integer, textshadowBlur As Integer
        Dim textshadowColor As Color
        ' "Listview-Header" reads the ".ui-bar" rules. Every other type reads ".ui-btn-up".
        If param.m_type = "Listview-Header" Then
            h.GetjQueryInfoCSS(param.m_data_theme, ".ui-bar", textcolor, textshadowX, textshadowY, textshadowBlur, textshadowColor, bgcolor, bgcol1, bgcol2, colborder)
        Else
            h.GetjQueryInfoCSS(param.m_data_theme, ".ui-btn-up", textcolor, textshadowX, textshadowY, textshadowBlur, textshadowColor, bgcolor, bgcol1, bgcol2, colborder)
        End If

        Dim path As New Drawing2D.GraphicsPath
        ' With "notext" the shape is a hi×hi square, holding only an icon.
        If param.m_data_iconpos = "notext" Then
            AddRoundRect(path, xi, yi, hi, hi, corner_radius)
        Else
            AddRoundRect(path, xi, yi, wi, hi, corner_radius)
        End If

        ' The gradient runs from y 0 to y hi in the Graphics' own coordinates, whatever the value
        ' of yi.
        Dim lineargrad As New System.Drawing.Drawing2D.LinearGradientBrush(New Point(0, 0), New Point(0, hi), bgcol1, bgcol2)
        lineargrad.GammaCorrection = True
        gc.FillPath(lineargrad, path)
        gc.DrawPath(New Pen(colborder), path)

        'Draw Icon+Text
        Dim fontsize As Single = 12
        If param.m_data_mini = True Then fontsize = 9

        Dim MyFont As New Font("Arial", fontsize, FontStyle.Bold)
        Dim MySize As SizeF = gc.MeasureString(param.m_label, MyFont)

        ' Loads the icon from resources only once and stores it on param. Later calls reuse the
        ' cached bitmap even if m_data_icon changes. Magenta pixels are made transparent.
        If param.m_Icon Is Nothing Then
            param.m_Icon = CType(m_ResMan.GetObject("Icon_" & param.m_data_icon), System.Drawing.Bitmap)
            If Not param.m_Icon Is Nothing Then param.m_Icon.MakeTransparent(Color.Magenta)
        End If

        Dim yicon As Integer, ytext As Integer
        Dim dicon As Object
        If param.m_Icon IsNot Nothing And param.m_data_iconpos = "top" Then
            ' For "top", the free height is split into three equal gaps: above the icon, between
            ' icon and text, and below the text. With hi 60, an 18-pixel icon and 15-pixel text,
            ' the spare 27 pixels give gaps of about 9.
            dicon = CInt((hi - param.m_Icon.Height - MySize.Height) / 3) + 0.5
            yicon = yi + dicon
            ytext = yi + hi - dicon - MySize.Height
        ElseIf param.m_Icon IsNot Nothing And param.m_data_iconpos = "bottom" Then
            ' "bottom" uses the same three gaps, with the text placed above the icon.
            dicon = CInt((hi - param.m_Icon.Height - MySize.Height) / 3) + 0.5
            ytext = yi + dicon
            yicon = yi + hi - dicon - param.m_Icon.Height
        ElseIf param.m_Icon IsNot Nothing And (param.m_data_iconpos = "left" Or param.m_data_iconpos = "right") Then
            dicon = CInt((hi - param.m_Icon.Height - MySize.Height) / 3) + 0.5
            ' For "left" and "right", the icon and the text are each centred vertically on their
            ' own.
            yicon = yi + CInt((hi - param.m_Icon.Height) / 2) + 0.5
            ytext = yi + CInt((hi - MySize.Height) / 2) + 0.5
        ElseIf param.m_label <> "" Then
            ytext = yi + CInt((hi - MySize.Height) / 2) + 0.5
        End If

        Dim xicon As Integer
        ' Draws the icon only when a real icon name is set and its bitmap was found. A missing
        ' resource just leaves the button without an icon.
        If param.m_data_icon <> "None" AndAlso param.m_Icon IsNot Nothing Then
            Select Case param.m_data_iconpos
                Case "notext"
                    ' "notext" centres the icon in the hi×hi square, on both axes.
                    xicon = xi + CInt((hi - param.m_Icon.Height) / 2 + 0.5)
                    yicon = yi + CInt((hi - param.m_Icon.Height) / 2 + 0.5)
                Case "left"
                    ' Side icons sit 6 pixels from the edge on mini buttons and 12 pixels on
                    ' normal ones.
                    If param.m_data_mini Then
                        xicon = xi + 6
                    Else
                        xicon = xi + 12
                    End If
                Case "right"
                    If param.m_data_mini Then
                        xicon = xi + wi - 6 - param.m_Icon.Width
                    Else
                        xicon = xi + wi - 12 - param.m_Icon.Width
                    End If
                Case "top"
                    xicon = xi + CInt((wi - param.m_Icon.Width) / 2) + 0.5
                Case "bottom"
                    xicon = xi + CInt((wi - param.m_Icon.Width) / 2) + 0.5
            End Select


            If param.m_data_iconpos <> "notext" Then
                If param.m_data_iconshadow Then
                    ' A translucent grey ellipse the size of the icon, one pixel lower, drawn
                    ' before the icon so it shows as a soft backing.
                    gc.FillEllipse(New SolidBrush(Color.FromArgb(128, 200, 200, 200)), xicon, yicon + 1, param.m_Icon.Width, param.m_Icon.Height)
                End If
            End If
            gc.DrawImage(param.m_Icon, xicon, yicon)
        End If

        ' Labels are skipped for "notext". The text is centred horizontally and moved 2 pixels
        ' left.
        If param.m_label <> "" And param.m_data_iconpos <> "notext" Then
            ' The text shadow is an offset copy of the label in the shadow colour. The blur value
            ' is not used, and a zero offset on both axes draws no shadow.
            If textshadowX <> 0 Or textshadowY <> 0 Then
                TextRenderer.DrawText(gc, param.m_label, MyFont, New Point(xi + CInt((wi - MySize.Width) / 2) - 2 + textshadowX, ytext + textshadowY), textshadowColor, TextFormatFlags.PreserveGraphicsClipping)
            End If
            TextRenderer.DrawText(gc, param.m_label, MyFont, New Point(xi + CInt((wi - MySize.Width) / 2) - 2, ytext), textcolor, TextFormatFlags.PreserveGraphicsClipping)
        End If
    End Sub
    ''' <summary>
    ''' Entry point for painting a preview into the box xi, yi, wi×hi. The shadow, if enabled, is
    ''' drawn first so the button covers it.
    ''' </summary>
    Public Sub Draw(ByVal graf As Graphics, ByVal param As CjQueryDrawParameter, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer)
        If param.m_data_shadow Then
            ' One pixel is taken off each side so the shadow matches the size given to Draw2.
            Dim shadow As Bitmap = BuildShadow(param, wi - 1, hi - 1)
            graf.DrawImage(shadow, xi, yi)
        End If
        If param.m_data_roundedcorners = True Or param.m_data_shadow = True Then
            Dim wir As Integer
            Dim hir As Integer

            wir = wi
            hir = hi
            ' The button is reduced by the shadow offsets so the shadow stays visible to the right
            ' and below. If the reduction leaves nothing, the full size is used. With wi 100, hi
            ' 40 and offsets 2 and 3, Draw2 gets 97×36.
            If param.m_data_shadow Then
                wir = wir - param.m_shadow_hozizontal
                hir = hir - param.m_shadow_vertical
                If wir <= 0 Then wir = wi
                If hir <= 0 Then hir = hi
            End If
            ' The final minus one keeps the border stroke, which is drawn on the right and bottom
            ' edge coordinates, inside the box.
            Draw2(graf, param, xi, yi, wir - 1, hir - 1)
        Else
            Draw2(graf, param, xi, yi, wi - 1, hi - 1)
        End If


    End Sub
    ''' <summary>
    ''' Builds the page head with the global stylesheet, then each .css or .js entry listed in
    ''' jquerymobile\include.txt next to the executable, in file order. It opens the body, the page
    ''' div and the content div, and leaves all three open for the caller's markup.
    ''' </summary>
    Function BuildTopHTMLPageString(Optional ByVal parent As CLMObject = Nothing) As String
        Dim strcontent As String = ""
        strcontent = strcontent & "<!doctype html>" & vbCrLf
        strcontent = strcontent & "<html>" & vbCrLf
        strcontent = strcontent & "<head>" & vbCrLf
        strcontent = strcontent & "<meta name='viewport' content='width=device-width, initial-scale=1'/>" & vbCrLf
        strcontent = strcontent & "<meta http-equiv='Content-Type' content=""text/html; charset=UTF-8"">" & vbCrLf
        strcontent = strcontent & "<link rel='stylesheet' type=""text/css"" href=""./jqueryMobile/lm-jquerymobile-global.css"">" & vbCrLf

        Dim ap As System.IO.FileInfo
        ap = New System.IO.FileInfo(Application.ExecutablePath)
        Dim s As String = ap.Directory.FullName & "\"

        'Open include file
        Dim pathinclude As String = s & "\jquerymobile" & "\include.txt"
        Dim fa As New FileArray(pathinclude)
        Dim st As String
        ' The extension check ignores case. Entries ending in anything else are left out.
        For Each st In fa
            If st.ToLower.EndsWith(".css") Then
                strcontent = strcontent & "<link rel='stylesheet' type='text/css' href='./jquerymobile/" & st & "' />" & vbCrLf
            ElseIf st.ToLower.EndsWith(".js") Then
                strcontent = strcontent & "<script src='./jquerymobile/" & st & "'></script>" & vbCrLf
            End If
        Next

        Dim right As Integer = 0
        Dim marginY As Integer = 0
        Dim marginB As Integer = 0
        Dim marginX As Integer = 0

        strcontent = strcontent & "</head>" & vbCrLf
        strcontent = strcontent & "<body style='margin-Left:0px;margin-Top:0px;margin-Bottom:0px;margin-Right:0px;background-color: overflow:hidden;'>" & vbCrLf
        strcontent = strcontent & "<div id='Page' data-role='page' class='type-home' style='overflow: hidden;'>" & vbCrLf
        ' The padding comes from marginX and marginY, which are both zero here, so the content div
        ' gets zero padding.
        strcontent = strcontent & "<div data-role='content' id='PageContent' style='overflow:hidden; padding:0px " & marginX.ToString & "px 0px " & marginY.ToString & "px;'>" & vbCrLf

        Return strcontent
    End Function

    ''' <summary>
    ''' Closes, in order, the content div, the page div, the body and the html element opened by
    ''' BuildTopHTMLPageString.
    ''' </summary>
    Function BuildBottomHTMLPageString() As String
        Dim strcontent As String = ""
        strcontent = strcontent & "</div>" & vbCrLf
        strcontent = strcontent & "</div>" & vbCrLf
        strcontent = strcontent & "</body>" & vbCrLf
        strcontent = strcontent & "</html>" & vbCrLf
        Return strcontent
    End Function

#End Region

End Class
