' Represents a page list object whose entries (categories and items, in display order in m_items)
' are saved to and loaded from a line-based text stream, and are exported as jQuery Mobile
' listview CSS and HTML markup. Init must run first, because it obtains the kernel that nearly
' every other method uses and seeds three default entries. Save and Load must write and read
' fields in the same order, and Load reads m_splitbutton before the item lines because it decides
' how many tokens each item line carries. For the editor preview, GenerateImage writes a temporary
' HTML page holding three copies of the list and snapshots it into m_bitmap. CalculateSize then
' sets the object height from that bitmap, and m_doDraw stops Draw and ReGenerate from re-entering
' while the kernel reflects the size change.
Imports System.IO
Imports KernelManageObject
Imports LMHypKernelWrp9
Imports LMUtilCOM9
Imports RalreRel
Imports KernFileIO
Imports System.Resources
Imports MivaVel.UCItemEditor
Imports LMUtilRes9
Imports LMSnap

Public Class OBJjQListview
    Inherits CLMManageObject
    Private m_kernel As CLMKernel
    Public m_netcomclass As jQListviewPropertyClass
    Public m_CManagejQuery As CManagejQuery
    Public m_vbh As New VBHelpers
    ''' <summary>
    ''' Compared with the result of GetFileLocation in GetImageFilenameForHTML; only image paths of
    ''' these two kinds are copied or converted during export.
    ''' </summary>
    Const GFL_LOCAL = 1
    Const GFL_UNC = 4

    ''' <summary>
    ''' The value "None" means the matching data-theme, data-dividertheme or data-count-theme
    ''' attribute is left out of the HTML.
    ''' </summary>
    Public m_themeCategorie As String = "None"
    Public m_themeBubbleCategorie As String = "None"
    ''' <summary>
    ''' BuildHTMLString overwrites this with the object name before use, so after any preview or
    ''' export Save writes the object name here.
    ''' </summary>
    Public m_themeItem As String = "None"
    Public m_themeBubbleItem As String = "None"

    Public m_roundedcorners As Boolean = True
    Public m_numberedItems As Boolean = False
    Public m_splitbutton As Boolean = False
    Public m_search As Boolean = False

    Public m_searchQ As String = ""
    ''' <summary>
    ''' Emits data-autodividers; while it is on, divider rows get no automatic count even if
    ''' m_auto_bubbles is set.
    ''' </summary>
    Public m_auto_categorie As Boolean = False
    Public m_auto_bubbles As Boolean = False
    Public m_border_radius As Integer = 12
    Public m_border_thickness As Integer = 1

    ''' <summary>
    ''' Cleared only while the kernel reflects a size change, so that Draw and ReGenerate return at
    ''' once instead of rebuilding the snapshot in the middle of relayout.
    ''' </summary>
    Private m_doDraw As Boolean = True
    ''' <summary>
    ''' Cached preview snapshot, built lazily by GenerateImage and released only through ZapBitmap.
    ''' </summary>
    Private m_bitmap As Bitmap = Nothing
    Public m_Icon As Bitmap

    ''' <summary>
    ''' Palette color names, resolved through FindColorInPalette when CSS is built and when Init
    ''' picks the text colors.
    ''' </summary>
    Public m_ColorItem As String = "GlobalRollover"
    Public m_ColorCategory As String = "GlobalSelect"

    ''' <summary>
    ''' The weights 400 and 700 are written unchanged as the CSS font-weight of item rows and
    ''' divider rows.
    ''' </summary>
    Public m_textFontItem As CLogFont = New LMUtilRes9.CLogFont("Arial", -16, 400)
    Public m_textFontCategory As CLogFont = New LMUtilRes9.CLogFont("Arial", -16, 700)

    ''' <summary>
    ''' Holds jQListItem entries in display order; a category entry acts as a divider for the items
    ''' that follow it, which CountBubblesFrom depends on.
    ''' </summary>
    Public m_items As New ArrayList
    Private m_ResMan As New ResourceManager("MivaVel.strings", Me.GetType.Assembly)

    ''' <summary>
    ''' Stores the wrapper and kernel, creates the helper objects and sets layout defaults, then
    ''' adds one category and two items named from resources. It sets each font color to black or
    ''' white to contrast with its palette color.
    ''' </summary>
    Public Overrides Sub Init(ByVal objet As Object)
        m_privateobjectwrp = objet
        m_objectwrp.GetKernel(m_kernel)
        m_netcomclass = New jQListviewPropertyClass(m_objectwrp, Me)
        m_CManagejQuery = New CManagejQuery(m_kernel)
        SupportsApparition = True
        SupportsFrame = True
        m_objectwrp.IsCanBeParent = False
        m_objectwrp.floating = 1
        m_objectwrp.margin_top = 7
        m_objectwrp.margin_bottom = 7
        m_objectwrp.margin_left = 10
        m_objectwrp.margin_right = 10
        ' These defaults stay only for a new object; Load and CopyFrom clear m_items before
        ' filling it.
        m_items.Add(New jQListItem(m_kernel, ITEM_TYPE.CATEGORY, m_ResMan.GetString("RES_CATNAME") & "1"))
        m_items.Add(New jQListItem(m_kernel, ITEM_TYPE.ITEM, m_ResMan.GetString("RES_ITEMNAME") & "1"))
        m_items.Add(New jQListItem(m_kernel, ITEM_TYPE.ITEM, m_ResMan.GetString("RES_ITEMNAME") & "2"))
        m_objectwrp.IsFullWidth = True
        ' If a palette lookup throws, the exception is swallowed and the fonts keep the colors
        ' they already had.
        Try
            Dim r, g, b, a As Integer
            Dim h As Double
            m_kernel.FindColorInPalette(m_ColorItem, h, r, g, b, a, -1)
            ' And binds tighter than Or, so text turns black when at least two channels exceed
            ' 127: r=200, g=200, b=10 gives black, and r=200, g=50, b=50 gives white.
            If r > 127 And g > 127 Or g > 127 And b > 127 Or b > 127 And r > 127 Then
                m_textFontItem.col = System.Drawing.Color.FromArgb(255, 0, 0, 0)
            Else
                m_textFontItem.col = System.Drawing.Color.FromArgb(255, 255, 255, 255)
            End If

            m_kernel.FindColorInPalette(m_ColorCategory, h, r, g, b, a, -1)
            If r > 127 And g > 127 Or g > 127 And b > 127 Or b > 127 And r > 127 Then
                m_textFontCategory.col = System.Drawing.Color.FromArgb(255, 0, 0, 0)
            Else
                m_textFontCategory.col = System.Drawing.Color.FromArgb(255, 255, 255, 255)
            End If
        Catch e As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Frees the snapshot bitmap, the only disposable resource this object holds.
    ''' </summary>
    Public Overrides Sub Destroy()
        ZapBitmap()
    End Sub
    Public Overrides ReadOnly Property ObjectName() As String
        Get
            If m_objectwrp Is Nothing Then Return ""
            Return m_objectwrp.objectname
        End Get
    End Property
    ''' <summary>
    ''' Returns Nothing until Init has stored the wrapper, which is why ObjectName checks for it.
    ''' </summary>
    Public ReadOnly Property m_objectwrp() As CLMObject
        Get
            Return CType(m_privateobjectwrp, CLMObject)
        End Get
    End Property
    Public Sub LoadItemFromString(ByRef item As jQListItem, ByVal buffer As String)
        ' Splitting on single spaces works because GetStringToSave turned every space inside a
        ' value into "~_~". The data icon is read without decoding, so a value containing a space
        ' would shift every later token.
        Dim mots() As String = buffer.Split(" "c)
        item.m_caption = GetStringFromLoad(mots(1))
        item.m_itemType = CInt(mots(2))
        item.m_bubbleCount = CInt(mots(3))
        item.m_bubbleVisible = CBool(mots(4))
        item.m_data_icon = mots(5)
        ' Links are stored relative to the page and turned back into absolute paths here,
        ' mirroring FileToRelatifPath in SaveItemToString.
        item.m_branchLeft.LinkTo = m_kernel.FileToAbsolutePath(GetStringFromLoad(mots(6)))
        item.m_branchLeft.jQEffect = GetStringFromLoad(mots(7))
        Dim i As Integer = 8
        ' Older pages have no image tokens, so the image is hidden and the right-branch tokens
        ' start at index 8 instead of 10.
        If (m_kernel.GetCurPageVersion >= m_kernel.VersionStringToDouble("9.0.0.21")) Then
            item.m_imgVisible = CBool(GetStringFromLoad(mots(8)))
            item.m_imgSrc = m_kernel.FileToAbsolutePath(GetStringFromLoad(mots(9)))
            ' Reports a missing image file under this page and object name; loading goes on either
            ' way.
            m_kernel.CheckFile(item.m_imgSrc, -1, 0, m_kernel.GetCurrentPageFilename(), ObjectName, "IMAGE:Load - filename not found")
            i = 10
        Else
            item.m_imgVisible = False
            item.m_imgSrc = ""
        End If
        If (m_splitbutton) Then
            item.m_branchRight.LinkTo = m_kernel.FileToAbsolutePath(GetStringFromLoad(mots(i)))
            item.m_branchRight.jQEffect = GetStringFromLoad(mots(i + 1))
        End If
    End Sub
    ''' <summary>
    ''' Reads the stream in exactly the order Save writes it. Any exception, such as a missing token
    ''' or a failed conversion, makes it return False, and fields already read keep their new
    ''' values.
    ''' </summary>
    Public Overrides Function Load(ByVal fio As KernFileIO.KernFileIO) As Boolean
        Dim buffer As String = ""
        Try
            fio.LoadStringW(m_themeItem)
            fio.LoadStringW(m_themeCategorie)
            fio.LoadStringW(m_themeBubbleCategorie)
            fio.LoadStringW(m_themeBubbleItem)
            fio.LoadStringW(buffer)
            ' Save writes six 1/0 flags followed by a trailing space, so the split yields a
            ' seventh empty token that is ignored.
            Dim mots() As String = buffer.Split(" "c)
            m_roundedcorners = CBool(mots(0))
            m_numberedItems = CBool(mots(1))
            m_splitbutton = CBool(mots(2))
            m_search = CBool(mots(3))
            m_auto_categorie = CBool(mots(4))
            m_auto_bubbles = CBool(mots(5))
            fio.LoadStringW(m_searchQ)
            m_searchQ = GetStringFromLoad(m_searchQ)
            ' Drops the default entries from Init so that only stored entries remain.
            m_items.Clear()
            Do
                fio.LoadStringW(buffer)
                ' The "[~]" sentinel written by Save ends the entry list; the color and font lines
                ' follow it.
                If buffer = "[~]" Then
                    Exit Do
                End If
                ' Parsed with m_splitbutton already set from the flags line above, which decides
                ' whether right-branch tokens are read.
                Dim loadedItem As New jQListItem(m_kernel)
                LoadItemFromString(loadedItem, buffer)
                m_items.Add(loadedItem)
            Loop
            fio.LoadStringW(m_ColorItem)
            fio.LoadStringW(m_ColorCategory)
            fio.LoadStringW(m_textFontItem.fontcolorStr)
            fio.LoadStringW(m_textFontCategory.fontcolorStr)
        Catch
            Return False
        End Try
        Return True
    End Function
    Public Overrides Function SetPageMarkerTag() As String
        Return "jQListview {"
    End Function
    ''' <summary>
    ''' Makes every value a single space-free token: Nothing and "" both become "NULL", and "Main
    ''' menu" becomes "Main~_~menu".
    ''' </summary>
    Private Function GetStringToSave(ByVal strin As String) As String
        If strin Is Nothing Then
            Return "NULL"
        End If
        If strin = "" Then
            Return "NULL"
        End If
        Return strin.Replace(" ", "~_~")
    End Function
    ''' <summary>
    ''' Reverses GetStringToSave, so a stored value that is exactly "NULL" always comes back empty.
    ''' </summary>
    Private Function GetStringFromLoad(ByVal strin As String) As String
        If strin = "NULL" Then
            Return ""
        End If
        Return strin.Replace("~_~", " ")
    End Function
    ''' <summary>
    ''' Appends item tokens in the order LoadItemFromString reads them. -CInt turns True (-1) into 1
    ''' and False into 0. Paths are made relative to the page. The image tokens are always written,
    ''' matching the newer load layout.
    ''' </summary>
    Private Sub SaveItemToString(ByVal item As jQListItem, ByRef str As String)
        str &= GetStringToSave(item.m_caption) & " "
        str &= item.m_itemType & " " & item.m_bubbleCount & " " & -CInt(item.m_bubbleVisible) & " " & item.m_data_icon & " "
        str &= GetStringToSave(m_kernel.FileToRelatifPath(item.m_branchLeft.LinkTo)) & " " & GetStringToSave(item.m_branchLeft.jQEffect)
        str &= " " & -CInt(item.m_imgVisible) & " " & GetStringToSave(m_kernel.FileToRelatifPath(item.m_imgSrc))
        ' Right-branch tokens depend on the same flag at load time, so changing m_splitbutton
        ' changes how stored item lines are read.
        If (m_splitbutton) Then
            str &= " " & GetStringToSave(m_kernel.FileToRelatifPath(item.m_branchRight.LinkTo)) & " " & GetStringToSave(item.m_branchRight.jQEffect)
        End If
    End Sub
    Public Overrides Function Save(ByVal fio As KernFileIO.KernFileIO) As Boolean
        Dim buffer As String
        fio.WriteString(m_themeItem)
        fio.WriteString(m_themeCategorie)
        fio.WriteString(m_themeBubbleCategorie)
        fio.WriteString(m_themeBubbleItem)
        ' With only rounded corners set this writes "1 0 0 0 0 0 ".
        fio.WriteString(-CInt(m_roundedcorners) & " " & -CInt(m_numberedItems) & " " & -CInt(m_splitbutton) & " " & -CInt(m_search) & " " & -CInt(m_auto_categorie) & " " & -CInt(m_auto_bubbles) & " ")
        fio.WriteString(GetStringToSave(m_searchQ))
        For Each item As jQListItem In m_items
            ' Each entry becomes one line such as "[item Main~_~menu ... ]"; LoadItemFromString
            ' skips the leading "[item" token.
            buffer = "[item "
            SaveItemToString(item, buffer)
            buffer &= " ]"
            fio.WriteString(buffer)
        Next
        fio.WriteString("[~]")
        fio.WriteString(m_ColorItem)
        fio.WriteString(m_ColorCategory)
        fio.WriteString(m_textFontItem.fontcolorStr)
        fio.WriteString(m_textFontCategory.fontcolorStr)
        Return True
    End Function
    ''' <summary>
    ''' Builds the snapshot only when none is cached, so activating the object again costs nothing.
    ''' </summary>
    Public Overrides Sub OnActivated()
        If (m_bitmap Is Nothing) Then
            GenerateImage()
        End If
    End Sub
    ''' <summary>
    ''' The cached bitmap is drawn at its own size; CalculateSize keeps the object height equal to
    ''' the bitmap height, so the two match.
    ''' </summary>
    Public Overrides Sub Draw(ByVal gc As Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer)
        If (Not m_doDraw) Then Return
        If (m_bitmap Is Nothing) Then
            GenerateImage()
        End If
        gc.DrawImage(m_bitmap, xi, yi)
    End Sub
    ''' <summary>
    ''' With a snapshot, it is scaled to fit the thumbnail box keeping its proportions. Without one,
    ''' a resource placeholder with magenta made transparent fills the box.
    ''' </summary>
    Public Overrides Sub DrawThumbnail(ByVal graf As Graphics, ByVal wi As Integer, ByVal hi As Integer)
        Dim h As Integer, w As Integer, x As Integer, y As Integer
        If (m_bitmap IsNot Nothing) Then
            VBHelpers.GetBestFitRect(m_objectwrp.w, m_objectwrp.h, wi, hi, x, y, w, h)
            graf.DrawImage(m_bitmap, x, y, w, h)
        Else
            Dim bmImg As Bitmap = m_ResMan.GetObject("ImageThumbnail")
            bmImg.MakeTransparent(Color.Magenta)
            graf.DrawImage(bmImg, 0, 0, wi, hi)
            bmImg.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Passes a map naming "height" with no value to updateStrCSSObj before writing the frame CSS
    ''' followed by this list's own item and divider rules.
    ''' </summary>
    Public Overrides Function ExportCSSObject(ByVal fio As KernFileIO.KernFileIO, ByVal strCSSObj As String, ByVal strCSSFrame As String, ByVal userid As String, ByVal zindex As Integer, ByVal visible As Boolean, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer) As Boolean
        Dim m_strCSSFrame_prev As New Dictionary(Of String, String)
        m_strCSSFrame_prev.Add("height", Nothing)
        strCSSObj = updateStrCSSObj(strCSSObj, m_strCSSFrame_prev)
        fio.WriteString(strCSSObj & BuildCSSString())
        Return True
    End Function
    ''' <summary>
    ''' Builds the CSS for either item rows or divider rows from one palette color. The palette's
    ''' fourth channel is used as a lightness percent, and rows get a gradient from 10 points
    ''' lighter to 10 points darker. The density value becomes the alpha of both gradient ends.
    ''' </summary>
    Public Function BuildCSSStringForObject(ByVal objectColor As String, ByVal Optional isCategory As Boolean = False) As String
        Dim R1, G1, B1, A1 As Integer
        Dim startColorStr, middleColorStr, endColorstr, endColorRgbaStr As String
        Dim startColor, endColor As Color
        Dim ColorStr_temp As String
        Dim paletteColor As Color
        Dim lightDelta, darkDelta As Integer
        Dim density As Double
        Dim cssString As String = ""
        Dim gradientString As String = ""
        Dim selector_listItem As String = ".ui-li"
        Dim selector_listItemAndLink As String = ""
        Dim selector_listItemAndLink_last_child As String = ""
        Dim cssFontFamilyString As String = ""
        Dim backGroundImageString As String = ""
        Dim cssColorString As String = ""
        Dim cssFontString As String = ""
        Dim cssSizeString As String = ""
        Dim const_selected As String = "border: 1px solid #ccc; border-bottom: 0px;"
        Dim const_last_child As String = "border-bottom: 1px solid #ccc;"
        Dim textFont As CLogFont = m_textFontItem
        m_kernel.FindColorInPalette(objectColor, density, R1, G1, B1, A1, -1)
        paletteColor = System.Drawing.Color.FromArgb(R1, G1, B1)
        ' Clamped to the percent range: a value of 50 gives 60 and 40, and a value of 95 gives 100
        ' and 85.
        lightDelta = Math.Min(A1 + 10, 100)
        darkDelta = Math.Max(A1 - 10, 0)
        ' GetHue returns degrees, so dividing by 360 gives the 0..1 hue HSL.ToRGB takes;
        ' saturation and the lightness divided by 100 are already in 0..1.
        Dim newLightRgb As Color = RalreRel.HSL.ToRGB(paletteColor.GetHue() / 360, paletteColor.GetSaturation(), lightDelta / 100.0)
        Dim newDarkRgb As Color = RalreRel.HSL.ToRGB(paletteColor.GetHue() / 360, paletteColor.GetSaturation(), darkDelta / 100.0)

        ' Density must lie in 0..1, because FromArgb throws for an alpha outside 0..255; a density
        ' of 0.8 gives alpha 204, written as "CC" below.
        startColor = System.Drawing.Color.FromArgb(Convert.ToInt32(density * 255), newLightRgb.R, newLightRgb.G, newLightRgb.B)
        endColor = System.Drawing.Color.FromArgb(Convert.ToInt32(density * 255), newDarkRgb.R, newDarkRgb.G, newDarkRgb.B)
        ' The #AARRGGBB form is what the DXImageTransform gradient filter below expects.
        startColorStr = String.Format("#{0:X2}{1:X2}{2:X2}{3:X2}", startColor.A, startColor.R, startColor.G, startColor.B)
        endColorstr = String.Format("#{0:X2}{1:X2}{2:X2}{3:X2}", endColor.A, endColor.R, endColor.G, endColor.B)

        ColorStr_temp = "rgba(" & R1 & ", " & G1 & ", " & B1 & ", " & density.ToString("N3", System.Globalization.CultureInfo.InvariantCulture) & ")"
        ' The invariant culture keeps the decimal point a dot whatever the machine locale is, so
        ' 0.8 is written as "0.800".
        middleColorStr = "rgba(" & newLightRgb.R & ", " & newLightRgb.G & ", " & newLightRgb.B & ", " & density.ToString("N3", System.Globalization.CultureInfo.InvariantCulture) & ")"
        endColorRgbaStr = "rgba(" & newDarkRgb.R & ", " & newDarkRgb.G & ", " & newDarkRgb.B & ", " & density.ToString("N3", System.Globalization.CultureInfo.InvariantCulture) & ")"

        ' Divider rules target ".ui-li.ui-li-divider" and use the category font, while item rules
        ' use ".ui-li" and the item font.
        If isCategory Then
            selector_listItem &= ".ui-li-divider"
            textFont = m_textFontCategory
        End If
        ' Covers both the row and the link text inside it, so the text color and font apply to
        ' linked rows too.
        selector_listItemAndLink = "#" & ObjectName & " " & selector_listItem & ", #" & ObjectName & " " & selector_listItem & " .ui-btn-text a"

        selector_listItemAndLink_last_child &= "#" & ObjectName & " .ui-li.ui-last-child"

        Dim selectedColor = textFont.col
        ' Clears any theme background image and adds the old filter gradient; gradientString then
        ' adds the vendor-prefixed and standard gradients from the light color to the dark color.
        backGroundImageString = " background-image: none; filter:progid:DXImageTransform.Microsoft.gradient(startColorstr=" & startColorStr & ",endColorstr=" & endColorstr & ", gradientType=0);"
        gradientString = "background-image: -ms-linear-gradient(top, " & middleColorStr & " 0%, " & endColorRgbaStr & " 100%);" & _
                "background-image: -moz-linear-gradient(top, " & middleColorStr & " 0%, " & endColorRgbaStr & " 100%);" & _
                "background-image: -o-linear-gradient(top, " & middleColorStr & " 0%, " & endColorRgbaStr & " 100%);" & _
                "background-image: -webkit-gradient(linear, left top, left bottom, color-stop(0, " & middleColorStr & "), color-stop(1, " & endColorRgbaStr & "));" & _
                "background-image: -webkit-linear-gradient(top, " & middleColorStr & " 0%, " & endColorRgbaStr & " 100%);" & _
                "background-image: linear-gradient(to bottom, " & middleColorStr & " 0%, " & endColorRgbaStr & " 100%);"

        cssColorString = "color: rgb(" & selectedColor.R & ", " & selectedColor.G & ", " & selectedColor.B & "); text-shadow: 0 0px;"
        cssFontString = "font-weight: " & textFont.lfWeight & ";"
        ' Spaces in the face name are stored as "~", so they are restored before the name is
        ' quoted for CSS.
        cssFontFamilyString = "font-family: """ & textFont.lfFaceName.Replace("~", " ") & """;"
        ' The size is taken from a real Font built from the CLogFont; Using disposes it once the
        ' size has been read.
        Using sizeFont As Font = textFont.CreateFont()
            cssSizeString = "font-size: " & sizeFont.Size & "px !important;"
        End Using
        cssString = selector_listItemAndLink & " { " & cssColorString & vbNewLine & _
                cssFontString & vbNewLine & _
                cssFontFamilyString & vbNewLine & _
                cssSizeString & vbNewLine & "}"

        cssString &= "#" & ObjectName & " " & selector_listItem & "{" & backGroundImageString & vbNewLine & gradientString & "}"
        If isCategory = False Then
            ' Only item rows get a bottom border, drawn in the dark gradient color.
            cssString &= "#" & ObjectName & " " & selector_listItem & " .ui-btn-inner {border-top: 0px !important; border-bottom: 1px solid " & endColorRgbaStr & ";}"
        End If

        Return cssString
    End Function
    ''' <summary>
    ''' Item rules come first, then divider rules; GenerateImage and ExportCSSObject both use this
    ''' combined text.
    ''' </summary>
    Public Function BuildCSSString() As String
        Return BuildCSSStringForObject(m_ColorItem, False) & vbNewLine & BuildCSSStringForObject(m_ColorCategory, True)
    End Function
    ''' <summary>
    ''' Counts the entries after index i up to the next category. For [Cat, Item, Item, Cat, Item],
    ''' i=0 gives 2 and i=3 gives 1. The parameter is reused as the loop variable, so when i is the
    ''' last index the loop does not run and 0 is returned.
    ''' </summary>
    Public Function CountBubblesFrom(ByVal i As Integer) As Integer
        Dim count As Integer = 0
        For i = i + 1 To m_items.Count - 1
            Dim item As jQListItem = m_items(i)
            If (item.m_itemType = ITEM_TYPE.CATEGORY) Then
                Exit For
            End If
            count += 1
        Next
        Return count
    End Function
    ''' <summary>
    ''' Always returns a class attribute; an italic, non-underlined font gives class = " text-italic
    ''' ", and a plain font gives an empty class.
    ''' </summary>
    Public Function getTextFontClasses(ByVal textFont As CLogFont) As String
        Dim res As String = ""
        res = "class = """
        If (textFont.lfItalic = 1) Then
            res &= " text-italic "
        End If
        If (textFont.lfUnderline = 1) Then
            res &= " text-underline "
        End If
        res &= """"
        Return res
    End Function
    ''' <summary>
    ''' Returns the image path to put in the HTML. Empty paths, paths that are neither local nor
    ''' UNC, and every call with isWeb False (the preview) get the path back unchanged. Web formats
    ''' are copied to their export location, and any other format is converted to a PNG in an images
    ''' folder beside the current HTML file.
    ''' </summary>
    Public Function GetImageFilenameForHTML(ByVal imgSrc As String, ByVal Optional isWeb As Boolean = True) As String
        Dim imgFile As FileInfo
        Dim exportUri As String = ""
        If (imgSrc <> "") Then
            Dim lmUtilObj As LMUtilCOM9.CLMUtil = New LMUtilCOM9.CLMUtilClass
            Dim filetype As Integer = lmUtilObj.GetFileLocation(imgSrc)
            ' Parsed as (not local And not UNC) Or not isWeb.
            If ((filetype <> GFL_LOCAL) And (filetype <> GFL_UNC) Or (Not isWeb)) Then
                Return imgSrc
            End If
            imgFile = New System.IO.FileInfo(imgSrc)
            Select Case imgFile.Extension.ToLower
                Case ".gif", ".jpg", ".jpeg", ".png"
                    Dim dest As String
                    ' A path already under the web folder needs no copy and is used as it is.
                    If (imgSrc.IndexOf(m_kernel.WebPath) >= 0) Then
                        exportUri = imgSrc
                    Else
                        ' For results 0 and 1 nothing is copied; for any other result the image is
                        ' copied to exportUri after its folder is created.
                        Select Case m_kernel.GetExportName(imgSrc, exportUri)
                            Case 0, 1

                            Case Else
                                dest = exportUri
                                imgFile = New FileInfo(dest)
                                Directory.CreateDirectory(imgFile.DirectoryName)
                                m_kernel.FCopyCheckDate(imgSrc, dest)
                        End Select
                    End If
                    Return m_kernel.FileToRelatifPathWeb(exportUri)
                Case Else
                    Dim dest As String
                    Dim outFile As String
                    m_kernel.GetCurrentHTMLName(dest)
                    imgFile = New FileInfo(dest)
                    Directory.CreateDirectory(imgFile.DirectoryName & "\images")
                    ' The name joins the page base name, the object name and the image base name,
                    ' so images from different pages or lists do not collide; the PNG is written
                    ' to the "tmp" name first.
                    dest = Path.Combine(imgFile.DirectoryName, "images", imgFile.Name.Substring(0, imgFile.Name.Length - imgFile.Extension.Length) & "_" & m_objectwrp.objectname & "_" & Path.GetFileNameWithoutExtension(imgSrc) & ".png")
                    outFile = Path.Combine(imgFile.DirectoryName, "images", imgFile.Name.Substring(0, imgFile.Name.Length - imgFile.Extension.Length) & "_" & m_objectwrp.objectname & "_" & Path.GetFileNameWithoutExtension(imgSrc) & "tmp.png")
                    exportUri = m_kernel.FileToRelatifPathWeb(dest)
                    ' The picture is converted to the PNG the page refers to.
                    Dim bmp As New CBmp(imgSrc)
                    bmp.Export(outFile, Imaging.ImageFormat.Png)
                    bmp.Clear()
                    ' OptimiseFileCompare receives both the final and the temporary PNG paths, and
                    ' its result is what goes into the img src.
                    Return m_vbh.OptimiseFileCompare(m_kernel, dest, outFile)
            End Select
        Else
            Return imgSrc
        End If
    End Function
    ''' <summary>
    ''' Builds the list markup: a ul, or an ol when items are numbered, whose data attributes come
    ''' from the settings, then one li per entry. A non-empty rgbString wraps the list in a div with
    ''' id ObjectName_div, which GenerateImage relies on.
    ''' </summary>
    Public Function BuildHTMLString(ByVal rgbString As String, ByVal preview As Boolean) As String
        Dim res As String
        m_themeItem = ObjectName
        Dim skip As Boolean
        Dim ret As String = ""
        Dim i As Integer
        Dim item As jQListItem
        Dim leadE, data_icon As String
        Dim linkTag As String = "ul"
        If m_numberedItems Then
            linkTag = "ol"
        End If
        Dim linkbegin, rightLinkStr As String
        Dim beginTag As String = "<" & linkTag & " id=""" & ObjectName & """ data-role=""listview"""
        If (rgbString <> "") Then
            beginTag = "<div id='" & ObjectName & "_div' style='" & rgbString & ";'>" & beginTag
        End If
        If (m_themeItem <> "None") Then
            beginTag &= " data-theme=""" & m_themeItem & """"
        End If
        If (m_themeCategorie <> "None") Then
            beginTag &= " data-dividertheme=""" & m_themeCategorie & """"
        End If
        If (m_roundedcorners) Then
            ' Only written when true, so CStr(True).ToLower always gives "true" here.
            beginTag &= " data-inset=""" & CStr(m_roundedcorners).ToLower & """"
        End If
        If (m_auto_categorie) Then
            beginTag &= " data-autodividers=""true"""
        End If
        If (m_search) Then
            beginTag &= " data-filter=""true"""
            If (m_searchQ <> "") Then
                beginTag &= " data-filter-placeholder = """ & m_searchQ & """"
            End If
        End If
        beginTag &= ">"
        ret &= beginTag & vbNewLine
        skip = False
        ' An empty list gets one "&nbsp;" placeholder row so that the preview still renders
        ' something. Because it is the only entry, RemoveAt(0) below removes exactly that row.
        If m_items.Count = 0 Then
            skip = True
            m_items.Add(New jQListItem(m_kernel, ITEM_TYPE.ITEM, "&nbsp;"))
        End If
        For i = 0 To m_items.Count - 1
            item = m_items(i)
            If (item.m_itemType = ITEM_TYPE.CATEGORY) Then
                If (item.m_caption <> "") Then
                    res = "<li data-theme=""" & m_themeItem & """ data-role=""list-divider"" " & getTextFontClasses(m_textFontCategory) & ">" & item.m_caption
                Else
                    res = "<li data-theme=""" & m_themeItem & """ data-role=""list-divider"" " & getTextFontClasses(m_textFontCategory) & ">&nbsp;"
                End If
                ' Divider counts appear only with automatic bubbles and without automatic
                ' dividers, and they use CountBubblesFrom for the entries under this divider.
                If (m_auto_bubbles And Not m_auto_categorie) Then
                    res &= "<span class=""ui-li-count"""
                    If (m_themeBubbleCategorie <> "None") Then
                        res &= " data-count-theme=""" & m_themeBubbleCategorie & """"
                    End If
                    res &= ">" & CountBubblesFrom(i) & "</span>"
                End If
                res &= "</li>" & vbNewLine
            Else
                linkbegin = ""
                leadE = ""
                If (item.m_branchLeft.IsBranchingSomewhere()) Then
                    Dim linkTo As String = item.m_branchLeft.GetLinkToForjQuery()
                    linkbegin = "<a href=""" & linkTo & """ data-transition=""" & item.m_branchLeft.jQEffect & """>"
                    leadE = "</a>"
                Else
                    ' Rows without a branch still get an empty anchor, so every item row has the
                    ' same linked structure.
                    linkbegin = "<a href=''>"
                    leadE = "</a>"
                End If
                rightLinkStr = ""
                ' A right link is added only when split buttons are on and the right branch points
                ' somewhere; otherwise the row has no split part.
                If (m_splitbutton And item.m_branchRight.IsBranchingSomewhere()) Then
                    Dim linkTo As String = item.m_branchRight.GetLinkToForjQuery()
                    rightLinkStr = "<a href=""" & linkTo & """ data-transition=""" & item.m_branchRight.jQEffect & """></a>"
                End If
                data_icon = ""
                If (item.m_data_icon <> "None") Then
                    data_icon = " data-icon=""" & item.m_data_icon & """"
                Else
                    ' "None" becomes data-icon="false", which turns the row icon off instead of
                    ' leaving the theme default.
                    data_icon = " data-icon=""false"""
                End If
                If (item.m_caption <> "") Then
                    res = "<li" & data_icon & " " & getTextFontClasses(m_textFontItem) & ">" & linkbegin & item.m_caption
                Else
                    res = "<li" & data_icon & " " & getTextFontClasses(m_textFontItem) & ">" & linkbegin & "&nbsp;"
                End If
                If (item.m_bubbleVisible) Then
                    res &= "<span class=""ui-li-count"""
                    If (m_themeBubbleItem <> "None") Then
                        res &= " data-count-theme=""" & m_themeBubbleItem & """"
                    End If
                    res &= ">" & item.m_bubbleCount & "</span>"
                End If
                If (item.m_imgVisible) Then
                    ' Preview calls pass isWeb False, so the original path is used; export calls
                    ' copy or convert the image first.
                    res &= "<img src=""" & GetImageFilenameForHTML(item.m_imgSrc, Not preview) & """ class=""ui-li-icon"">"
                End If
                res &= leadE
                If m_splitbutton Then
                    res &= rightLinkStr
                End If
                res &= "</li>" & vbNewLine
            End If
            ret &= res
        Next
        ' Removes the placeholder added above so m_items is left as it was; entries are never
        ' added at index 0 otherwise, so this is the placeholder.
        If (skip) Then
            m_items.RemoveAt(0)
        End If
        ret &= "</" & linkTag & ">" & vbNewLine
        If (rgbString <> "") Then
            ret &= "</div>"
        End If
        Return ret
    End Function
    ''' <summary>
    ''' An empty list writes nothing on export, so the placeholder row appears only in the preview;
    ''' preview is False here, so images are exported.
    ''' </summary>
    Public Overrides Function ExportHTMLLayoutObjectPre(ByVal fio As KernFileIO.KernFileIO, ByVal strFrameStart As String, ByVal strFrameEnd As String, ByVal alt As String, ByVal userid As String, ByRef tab As Integer) As Boolean
        If m_items.Count = 0 Then Return True
        fio.WriteString(BuildHTMLString("", False))
        Return True
    End Function
    Public Overrides Function ExportToDHTML(ByVal fio As KernFileIO.KernFileIO, ByVal userid As String, ByVal strBaseParam As String) As Boolean
        fio.WriteString(strBaseParam)
        Return True
    End Function
    Public Overrides Function GetPresetName() As String
        Return m_ResMan.GetString("RES_ABRVNAME")
    End Function
    Public Overrides Function GetPropertyClass() As Object
        Return m_netcomclass
    End Function
    ''' <summary>
    ''' Left and right anchoring are set only when IsFullWidth equals 0; a full-width list moves but
    ''' is not anchored sideways.
    ''' </summary>
    Public Overrides Sub GetAnchorFlags(ByRef bMove As Boolean, ByRef bForceProportional As Boolean, ByRef bLeft As Boolean, ByRef bTop As Boolean, ByRef bRight As Boolean, ByRef bBottom As Boolean)
        bMove = True
        bForceProportional = False
        bLeft = m_objectwrp.IsFullWidth = 0
        bTop = False
        bRight = m_objectwrp.IsFullWidth = 0
        bBottom = False
    End Sub
    ''' <summary>
    ''' The tab control is added to the page before Init is called, and it is docked to fill the
    ''' page after Init.
    ''' </summary>
    Public Overrides Sub ShowTabElement(ByVal tab As System.Windows.Forms.TabPage)
        Dim tabobj As New TabjQListview(Me, m_objectwrp)
        tabobj.BackColor = Color.FromKnownColor(KnownColor.Control)
        tabobj.ForeColor = Color.FromKnownColor(KnownColor.WindowText)
        tab.Controls.Add(tabobj)
        tabobj.Init()
        tabobj.Dock = DockStyle.Fill
    End Sub
    Public Overrides Sub SetTabOptions(ByVal tab As Object)
        tab.Init(m_objectwrp, m_ResMan.GetString("RES_ABRVNAME"))
        tab.Visible = True
    End Sub
    Public Overrides Sub SetTabActions(ByVal tab As Object)
        tab.Visible = False
    End Sub
    ''' <summary>
    ''' obj must be an OBJjQListview, or the cast fails. Every entry is rebuilt as a new jQListItem,
    ''' so the two objects share no entries. For the fonts only fontcolorStr is copied.
    ''' </summary>
    Public Overrides Sub CopyFrom(ByVal obj As KernelManageObject.CLMManageObject)
        Dim m_obj As OBJjQListview = obj
        m_themeItem = m_obj.m_themeItem
        m_themeCategorie = m_obj.m_themeCategorie
        m_themeBubbleCategorie = m_obj.m_themeBubbleCategorie
        m_themeBubbleItem = m_obj.m_themeBubbleItem
        m_roundedcorners = m_obj.m_roundedcorners
        m_numberedItems = m_obj.m_numberedItems
        m_splitbutton = m_obj.m_splitbutton
        m_search = m_obj.m_search
        m_searchQ = m_obj.m_searchQ
        m_auto_categorie = m_obj.m_auto_categorie
        m_auto_bubbles = m_obj.m_auto_bubbles
        m_items.Clear()
        For Each item As jQListItem In m_obj.m_items
            Dim copiedItem As New jQListItem(m_kernel)
            copiedItem.m_caption = item.m_caption
            copiedItem.m_itemType = item.m_itemType
            copiedItem.m_bubbleCount = item.m_bubbleCount
            copiedItem.m_bubbleVisible = item.m_bubbleVisible
            copiedItem.m_data_icon = item.m_data_icon
            copiedItem.m_branchLeft.LinkTo = item.m_branchLeft.LinkTo
            copiedItem.m_branchLeft.jQEffect = item.m_branchLeft.jQEffect
            copiedItem.m_branchRight.LinkTo = item.m_branchRight.LinkTo
            copiedItem.m_branchRight.jQEffect = item.m_branchRight.jQEffect
            copiedItem.m_imgVisible = item.m_imgVisible
            copiedItem.m_imgSrc = item.m_imgSrc
            m_items.Add(copiedItem)
        Next
        m_ColorItem = m_obj.m_ColorItem
        m_ColorCategory = m_obj.m_ColorCategory
        m_textFontItem.fontcolorStr = m_obj.m_textFontItem.fontcolorStr
        m_textFontCategory.fontcolorStr = m_obj.m_textFontCategory.fontcolorStr

    End Sub
    ''' <summary>
    ''' A zero width makes GenerateImage ask the kernel for a layout before taking a snapshot.
    ''' </summary>
    Public Overrides Sub GetDefaultWH(ByRef w As Integer, ByRef h As Integer)
        w = 0
        h = 0
    End Sub
    Public Overrides Function WantLink() As Integer
        Return LinkType.NoLink
    End Function
    Public Overrides Function WantDefaultMouseEvents() As Boolean
        Return False
    End Function
    Public Overrides Function WantDefaultVisualActions() As Boolean
        Return True
    End Function
    Public Overrides Function WantDefaultControlBarActions() As Boolean
        Return False
    End Function
    Public Overrides Sub SetTabPosition(ByVal tab As Object)
        tab.InitTP(m_objectwrp, False, False, True, False, False, False, False, False, False)
        tab.Visible = True
    End Sub
    Public Sub GetKernel(ByRef kern As CLMKernel)
        m_objectwrp.GetKernel(kern)
    End Sub
    Public Function GetListItemCount() As Integer
        Return m_items.Count
    End Function
    ''' <summary>
    ''' An index outside 0..GetListItemCount()-1 makes the ArrayList throw.
    ''' </summary>
    Public Function GetListItem(ByVal idx As Integer) As jQListItem
        Return m_items(idx)
    End Function
    Public Sub RemoveListItem(ByVal idx As Integer)
        m_items.RemoveAt(idx)
    End Sub
    ''' <summary>
    ''' Whatever the caller passes is replaced by a new empty entry, which is appended and handed
    ''' back through the ByRef parameter for the caller to fill in.
    ''' </summary>
    Public Sub AppendListItem(ByRef item As jQListItem)
        item = New jQListItem(m_kernel)
        m_items.Add(item)
    End Sub
    ''' <summary>
    ''' Rebuilds the snapshot unless a size change is being reflected, in which case it does
    ''' nothing.
    ''' </summary>
    Public Overrides Sub ReGenerate()
        If (Not m_doDraw) Then
            Return
        End If
        GenerateImage()
    End Sub
    ''' <summary>
    ''' Can be called any number of times; the field is set to Nothing after disposal, so a bitmap
    ''' is never disposed twice.
    ''' </summary>
    Public Sub ZapBitmap()
        If m_bitmap IsNot Nothing Then
            m_bitmap.Dispose()
            m_bitmap = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Writes a temporary page (parent page header, renamed CSS copies, three list copies on red,
    ''' green and blue backgrounds, a height-rounding script) and snapshots it at the object's width
    ''' into m_bitmap, then lets CalculateSize adopt the bitmap height.
    ''' </summary>
    Public Sub GenerateImage()
        ZapBitmap()
        Dim m_cssString As String
        Dim m_bodyPositionString As String
        Dim m_fileName As String, curHTMLFile As FileInfo, curHTMLName As String
        Dim m_html As String
        'Making the html code with three same objects one after the other, each of them with a different background color
        Dim groupLayoutObject As CLMObject = Nothing
        groupLayoutObject = m_objectwrp.GetParentObject()
        Dim tmppath As String = m_kernel.SetupjQTempDir()
        Dim pathh As String = ""
        m_kernel.GetCurrentHTMLName(curHTMLName)
        curHTMLFile = New FileInfo(curHTMLName)
        ' For a page "index.html" and an object "list1" the file is "index_list1_draw.html" in the
        ' jQuery temp folder, so each page and object pair gets its own preview file.
        m_fileName = tmppath & curHTMLFile.Name.Substring(0, curHTMLFile.Name.Length - curHTMLFile.Extension.Length) & "_" & m_objectwrp.objectname & "_draw.html"
        ' Shifts the body background by the object's position, e.g. x=20 gives -20px, so the
        ' background behind the list matches the area the object covers on the page.
        m_bodyPositionString = "body{background-position-x: -" & m_objectwrp.x & "px !important; background-position-y: -" & m_objectwrp.y & "px !important;} "
        m_html = m_CManagejQuery.BuildTopHTMLPageString(groupLayoutObject)
        m_html &= "<style type=""text/css""> " & m_bodyPositionString & vbNewLine
        m_cssString = BuildCSSString()
        ' Each CSS copy renames the object id with a suffix so that its rules apply only to the
        ' list copy with the same suffix.
        m_html &= m_cssString.Replace(ObjectName, ObjectName & "_red") & vbNewLine
        m_html &= m_cssString.Replace(ObjectName, ObjectName & "_green") & vbNewLine
        m_html &= m_cssString.Replace(ObjectName, ObjectName & "_blue") & vbNewLine
        m_html &= "</style>"
        m_html &= BuildHTMLString("background-color: rgb(255,0,0);", True).Replace(ObjectName, ObjectName & "_red") & vbNewLine
        m_html &= BuildHTMLString("background-color: rgb(0,255,0);", True).Replace(ObjectName, ObjectName & "_green") & vbNewLine
        m_html &= BuildHTMLString("background-color: rgb(0,0,255);", True).Replace(ObjectName, ObjectName & "_blue") & vbNewLine
        m_html &= "<script type='text/javascript'>" & vbNewLine
        m_html &= "  $(function() {" & vbNewLine
        ' Rounds each wrapper div height up to a whole pixel after the page has laid out.
        m_html &= "    $('#" & ObjectName & "_red_div').height(Math.ceil($('#" & ObjectName & "_red_div').height()));" & vbNewLine
        m_html &= "    $('#" & ObjectName & "_green_div').height(Math.ceil($('#" & ObjectName & "_green_div').height()));" & vbNewLine
        m_html &= "    $('#" & ObjectName & "_blue_div').height(Math.ceil($('#" & ObjectName & "_blue_div').height()));" & vbNewLine
        m_html &= "  });" & vbNewLine
        m_html &= "</script>" & vbNewLine
        m_html &= m_CManagejQuery.BuildBottomHTMLPageString()
        System.IO.File.WriteAllText(m_fileName, m_html)
        Dim url As String = "file:///" & m_fileName.Replace("\", "/")
        ' A new object can have a width of 0; the kernel lays it out first, with drawing held off,
        ' so the snapshot width below is the placed width.
        If m_objectwrp.w <= 0 Then
            m_doDraw = False
            m_kernel.ReflectSizeChange(ObjectName)
            m_kernel.PlaceFloatingBoxs()
            m_doDraw = True
        End If
        'The intrinsic width of the web page is often larger than the width of the preview pane.
        'In order to take a snapshot of the web page at a reasonable size with respect to the size of the preview pane,
        'we first scale down the window size of the webpage. We use the width of the object in the preview pane to calculate
        'the width of the scaled down webpage.
        Dim scaleWidth As Integer = m_objectwrp.w
        Dim snapper As New LMSnap.LMSnap
        m_bitmap = snapper.CapureWebPage(url, scaleWidth, True, 1)
        CalculateSize()
    End Sub
    ''' <summary>
    ''' Adopts the snapshot height as the object height and asks the kernel to relayout only when
    ''' the two differ, with drawing held off during relayout so no new snapshot is started.
    ''' </summary>
    Public Sub CalculateSize()
        If m_bitmap Is Nothing Then Return
        If (m_bitmap.Height <> m_objectwrp.h) Then
            m_objectwrp.h = m_bitmap.Height
            m_doDraw = False
            m_kernel.ReflectSizeChange(ObjectName)
            m_kernel.PlaceFloatingBoxs()
            m_doDraw = True
        End If
    End Sub

End Class
