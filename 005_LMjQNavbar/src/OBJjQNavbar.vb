' Lets the editor place a jQuery Mobile navbar on a page and both preview and export it. The item
' list, icon position, fixed flag and palette colour names are the shared state: Load and Save
' keep them in the same order, and the HTML and CSS builders read them. For the editor view,
' GenerateImage writes a temporary page containing the generated markup, captures it as a bitmap
' and then resizes the object to the captured height. Draw, OnActivated and ReGenerate rebuild
' that cached bitmap only when it is missing or when the caller asks for it. During layout,
' m_doDraw is cleared so that resize passes do not start another capture while one is in progress.
Imports System.Drawing
Imports KernelManageObject
Imports LMHypKernelWrp9
Imports LMUtilRes9
Imports RalreRel
Imports KernFileIO
Imports LMSnap
''' <summary>
''' Editor object for one navbar. Its items live in m_items, and its look comes from a palette
''' colour name and a CLogFont.
''' </summary>
Public Class OBJjQNavbar : Inherits CLMManageObject

    ''' <summary>
    ''' Kernel reached through the wrapper in Init. Palette lookups, path conversion, temp folders
    ''' and relayout all go through it, so Init must run before any other member.
    ''' </summary>
    Private m_kernel As CLMKernel

    Public m_netcomclass As jQNavbarPropertyClass
    Public m_CManagejQuery As CManagejQuery

    Public m_iconpos As String = "top"
    Public m_fixed As Boolean = False


    Private m_doDraw As Boolean = True
    Private m_bitmap As Bitmap = Nothing
    Public m_Icon As Bitmap

    ''' <summary>
    ''' Holds jQNavItem objects in display order. Save writes them in this order and Load rebuilds
    ''' them in this order.
    ''' </summary>
    Public m_items As New ArrayList

    ''' <summary>
    ''' Palette entry names, not colour values, so they are resolved through FindColorInPalette each
    ''' time CSS is built.
    ''' </summary>
    Public m_ColorNormal As String = "GlobalRollover"
    Public m_ColorActive As String = "GlobalSelect"

    ''' <summary>
    ''' Size -14 and weight 700 are stored as given. In CSS the pixel size comes from
    ''' CreateFont().Size and the weight comes from lfWeight.
    ''' </summary>
    Public m_textFontNormal As New LMUtilRes9.CLogFont("Arial", -14, 700)
    Public m_textFontActive As New LMUtilRes9.CLogFont("Arial", -14, 700)

    Private m_ResMan As New System.Resources.ResourceManager("LMjQNavbar.strings", Me.GetType().Assembly)

    ''' <summary>
    ''' Stores the wrapper before anything else, because m_objectwrp and the kernel lookup both read
    ''' it. A new navbar starts with two items named from the RES_ITEMNAME resource, for example
    ''' "Item1" and "Item2" if that resource is "Item".
    ''' </summary>
    Public Overrides Sub Init(ByVal objet As Object)
        MyBase.m_privateobjectwrp = objet
        m_objectwrp.GetKernel(m_kernel)

        m_netcomclass = New jQNavbarPropertyClass(Me.m_objectwrp, Me)
        m_CManagejQuery = New CManagejQuery(m_kernel)


        Me.SupportsApparition = True
        Me.SupportsFrame = True
        Me.m_objectwrp.IsCanBeParent = False

        Me.m_objectwrp.floating = 1
        Me.m_objectwrp.margin_top = 3
        Me.m_objectwrp.margin_bottom = 3
        Me.m_objectwrp.margin_left = 0
        Me.m_objectwrp.margin_right = 0

        Dim strBaseName As String = m_ResMan.GetString("RES_ITEMNAME")

        m_items.Add(New jQNavItem(m_kernel, strBaseName & "1"))
        m_items.Add(New jQNavItem(m_kernel, strBaseName & "2"))

        ' Full width is set to -1, which is the value VB uses for True. GetAnchorFlags turns left
        ' and right anchoring off whenever this value is not 0.
        Me.m_objectwrp.IsFullWidth = -1


        Try
            Dim lr, lg, lb, la As Integer
            Dim ll As Double

            ' The Double argument is filled first, then three ints that the test below reads as
            ' red, green and blue.
            m_kernel.FindColorInPalette(m_ColorNormal, ll, lr, lg, lb, la, -1)
            ' Text is black when at least two channels are above 127, otherwise white. For
            ' example, (200,200,50) gives black and (200,50,50) gives white. If the lookup throws,
            ' the exception is swallowed and the font keeps its default colour. Only the normal
            ' font is adjusted here.
            If (lr > 127 And lg > 127) Or (lg > 127 And lb > 127) Or (lb > 127 And lr > 127) Then
                m_textFontNormal.col = Color.FromArgb(255, 0, 0, 0)
            Else
                m_textFontNormal.col = Color.FromArgb(255, 255, 255, 255)
            End If
        Catch ex As Exception
        End Try

    End Sub

    Public Overrides Sub Destroy()
        ZapBitmap()
    End Sub

    Public Overrides ReadOnly Property ObjectName() As String
        Get
            If m_objectwrp Is Nothing Then
                Return ""
            End If
            Return m_objectwrp.objectname
        End Get
    End Property

    Public ReadOnly Property m_objectwrp() As CLMObject
        Get
            Return CType(MyBase.m_privateobjectwrp, CLMObject)
        End Get
    End Property

    ''' <summary>
    ''' Parses one saved item line of the form "[item caption theme icon active link effect ]".
    ''' Index 0 is "[item" and index 7 is "]", so fields 1 to 6 are read. The icon is stored
    ''' unescaped. The active value "1" or "0" becomes True or False through VB string-to-Boolean
    ''' conversion. The link is saved relative and turned back into an absolute path here.
    ''' </summary>
    Public Sub LoadItemFromString(ByRef item As jQNavItem, ByVal buffer As String)
        Dim splitted As String()
        splitted = buffer.Split(" "c)
        item.m_caption = GetStringFromLoad(splitted(1))
        item.m_data_theme = GetStringFromLoad(splitted(2))
        item.m_data_icon = splitted(3)
        item.m_active = splitted(4)
        item.m_branch.LinkTo = m_kernel.FileToAbsolutePath(GetStringFromLoad(splitted(5)))
        item.m_branch.jQEffect = GetStringFromLoad(splitted(6))
    End Sub

    ''' <summary>
    ''' Reads fields in exactly the order Save writes them. Item lines are read until the "[~]"
    ''' marker. If any exception occurs the method returns False, but fields read before the failure
    ''' keep their new values, and m_items has already been cleared.
    ''' </summary>
    Public Overrides Function Load(ByVal fio As KernFileIO.KernFileIO) As Boolean

        Dim curs As String = ""

        Try
            fio.LoadStringW(m_iconpos)
            fio.LoadStringW(curs)
            ' A saved "1" or "0" is converted to True or False by VB's implicit string-to-Boolean
            ' conversion.
            m_fixed = curs

            m_items.Clear()
            Dim item As jQNavItem
            Do
                fio.LoadStringW(curs)
                If curs = "[~]" Then Exit Do
                item = New jQNavItem(m_kernel)
                LoadItemFromString(item, curs)
                m_items.Add(item)
            Loop


            fio.LoadStringW(m_ColorNormal)
            fio.LoadStringW(m_ColorActive)
            fio.LoadStringW(m_textFontNormal.fontcolorStr)
            fio.LoadStringW(m_textFontActive.fontcolorStr)
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    Public Overrides Function SetPageMarkerTag() As String
        Return "jQNavbar {"
    End Function

    ''' <summary>
    ''' The file format splits on spaces, so spaces become "~_~", and Nothing or "" becomes "NULL".
    ''' For example, "My Page" is saved as "My~_~Page". GetStringFromLoad reverses both rules.
    ''' </summary>
    Private Function GetStringToSave(ByVal strin As String) As String
        If strin Is Nothing Then Return "NULL"
        If strin = "" Then Return "NULL"
        Return strin.Replace(" ", "~_~")
    End Function

    Private Function GetStringFromLoad(ByVal strin As String) As String
        If strin = "NULL" Then Return ""
        Return strin.Replace("~_~", " ")
    End Function

    ''' <summary>
    ''' Appends the six fields to str, which must already start with "[item ". The active flag
    ''' becomes "1" or "0" because -CInt(True) is 1. The icon is written without escaping, so
    ''' LoadItemFromString expects it to be a single word.
    ''' </summary>
    Private Sub SaveItemToString(ByVal item As jQNavItem, ByRef str As String)
        str &= GetStringToSave(item.m_caption) & " "
        str &= GetStringToSave(item.m_data_theme) & " " & item.m_data_icon & " " & -CInt(item.m_active) & " "
        str &= GetStringToSave(m_kernel.FileToRelatifPath(item.m_branch.LinkTo)) & " " & GetStringToSave(item.m_branch.jQEffect)
    End Sub

    Public Overrides Function Save(ByVal fio As KernFileIO.KernFileIO) As Boolean
        ' Same order as Load: the icon position first, then the fixed flag stored as "1" or "0",
        ' as with the item active flag.
        fio.WriteString(m_iconpos)
        fio.WriteString(-CInt(m_fixed))


        Dim str As String
        For Each item As jQNavItem In m_items
            ' Each item goes on one line between "[item " and " ]", matching the split positions
            ' LoadItemFromString reads.
            str = "[item "
            SaveItemToString(item, str)
            str &= " ]"
            fio.WriteString(str)
        Next

        ' End marker for the item loop in Load. Anything written after it is read as colour names,
        ' not items.
        fio.WriteString("[~]")


        fio.WriteString(m_ColorNormal)
        fio.WriteString(m_ColorActive)
        fio.WriteString(m_textFontNormal.fontcolorStr)
        fio.WriteString(m_textFontActive.fontcolorStr)

        Return True
    End Function

    ''' <summary>
    ''' Builds the preview bitmap only on first activation. Later changes reach it through
    ''' ReGenerate.
    ''' </summary>
    Public Overrides Sub OnActivated()
        If m_bitmap Is Nothing Then GenerateImage()
    End Sub

    ''' <summary>
    ''' Renders the navbar three times in one temporary page, once on a pure red, once on a pure
    ''' green and once on a pure blue background. It writes the page, makes sure the object has a
    ''' width, captures the page at that width and then fits the object's height to the capture.
    ''' </summary>
    Public Sub GenerateImage()
        ZapBitmap()

        Dim strTmpDir As String
        strTmpDir = m_kernel.SetupjQTempDir()

        Dim parentobj As CLMObject = Nothing
        parentobj = m_objectwrp.GetParentObject()

        Dim strHTMLName As String = ""
        m_kernel.GetCurrentHTMLName(strHTMLName)
        Dim finf As System.IO.FileInfo = New System.IO.FileInfo(strHTMLName)

        ' For a page "index.html" and an object "nav1", this gives "index_nav1_draw.html" inside
        ' the temp directory. The directory is joined without adding a separator.
        Dim tmpname As String = strTmpDir & finf.Name.Substring(0, finf.Name.Length - finf.Extension.Length) & "_" & m_objectwrp.objectname & "_draw.html"


        Dim moveBackground As String
        ' Shifts the body background left and up by the object's x and y, so the page background
        ' behind each copy matches what sits behind the object on the real page.
        moveBackground = "body{background-position-x: -" & m_objectwrp.x & "px !important; background-position-y: -" & m_objectwrp.y & "px !important;} "


        Dim strBuild As String = ""

        strBuild = m_CManagejQuery.BuildTopHTMLPageString(parentobj)

        strBuild &= "<style type=""text/css""> " & moveBackground & vbCrLf

        Dim realcss As String
        realcss = Me.BuildCSSString()

        ' Replace renames every occurrence of the object name, including theme class suffixes and
        ' the #id selector. Each copy's CSS therefore applies only to the element whose id carries
        ' the same suffix.
        strBuild &= realcss.Replace(Me.ObjectName, Me.ObjectName & "_red") & vbCrLf

        strBuild &= realcss.Replace(Me.ObjectName, Me.ObjectName & "_green") & vbCrLf

        strBuild &= realcss.Replace(Me.ObjectName, Me.ObjectName & "_blue") & vbCrLf

        strBuild &= "</style>"


        ' The colour string becomes the style of a wrapping div, so each copy sits on a solid red,
        ' green or blue backdrop.
        strBuild &= Me.BuildHTMLString("background-color: rgb(255,0,0);").Replace(Me.ObjectName, Me.ObjectName & "_red") & vbCrLf
        strBuild &= Me.BuildHTMLString("background-color: rgb(0,255,0);").Replace(Me.ObjectName, Me.ObjectName & "_green") & vbCrLf
        strBuild &= Me.BuildHTMLString("background-color: rgb(0,0,255);").Replace(Me.ObjectName, Me.ObjectName & "_blue") & vbCrLf


        strBuild &= "<script type='text/javascript'>" & vbCrLf
        strBuild &= "  $(function() {" & vbCrLf
        ' Rounds each rendered navbar height up to a whole pixel once the document is ready.
        strBuild &= "    $('#" & Me.ObjectName & "_red" & "').height(Math.ceil($('#" & Me.ObjectName & "_red" & "').height()));" & vbCrLf
        strBuild &= "    $('#" & Me.ObjectName & "_green" & "').height(Math.ceil($('#" & Me.ObjectName & "_green" & "').height()));" & vbCrLf
        strBuild &= "    $('#" & Me.ObjectName & "_blue" & "').height(Math.ceil($('#" & Me.ObjectName & "_blue" & "').height()));" & vbCrLf
        strBuild &= "  });" & vbCrLf
        strBuild &= "</script>" & vbCrLf

        strBuild &= m_CManagejQuery.BuildBottomHTMLPageString()

        System.IO.File.WriteAllText(tmpname, strBuild)

        Dim tmpnamePath As String = "file:///" & tmpname.Replace("\", "/")

        ' GetDefaultWH returns width 0, so a new object may have no width yet. The kernel relayout
        ' is asked for one while drawing is suppressed, so Draw cannot start a nested
        ' GenerateImage.
        If m_objectwrp.w <= 0 Then
            m_doDraw = False
            m_kernel.ReflectSizeChange(Me.ObjectName)
            m_kernel.PlaceFloatingBoxs()
            m_doDraw = True
        End If

        Dim wi As Integer = m_objectwrp.w
        Dim snapobj As New LMSnap.LMSnap

        m_bitmap = snapobj.CapureWebPage(tmpnamePath, wi, True, 1)
        ' Must run after m_bitmap is assigned. It copies the captured height into the object and
        ' triggers another layout if the height changed.
        CalculateSize()
    End Sub

    ''' <summary>
    ''' Paints the cached bitmap at its natural size at (xi, yi). The wi and hi arguments are not
    ''' used. It generates the bitmap on first use unless a layout pass has drawing disabled.
    ''' </summary>
    Public Overrides Sub Draw(ByVal gc As System.Drawing.Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer)
        If m_doDraw = False Then Exit Sub

        If m_bitmap Is Nothing Then
            GenerateImage()
        End If

        gc.DrawImage(m_bitmap, xi, yi)
    End Sub

    Public Overrides Sub DrawThumbnail(ByVal graf As System.Drawing.Graphics, ByVal wi As Integer, ByVal hi As Integer)
        If m_bitmap IsNot Nothing Then
            Dim nx As Integer
            Dim ny As Integer
            Dim nw As Integer
            Dim nh As Integer

            ' Scales the object's own width and height into the thumbnail box so the bitmap keeps
            ' its aspect ratio.
            VBHelpers.GetBestFitRect(m_objectwrp.w, m_objectwrp.h, wi, hi, nx, ny, nw, nh)

            graf.DrawImage(m_bitmap, nx, ny, nw, nh)
        Else
            ' Without a preview bitmap, a resource image is stretched over the whole thumbnail,
            ' with magenta made transparent. It is disposed right after drawing.
            Dim bmp As Bitmap = CType(m_ResMan.GetObject("ImageThumbnail"), Bitmap)
            bmp.MakeTransparent(Color.Magenta)
            graf.DrawImage(bmp, 0, 0, wi, hi)
            bmp.Dispose()
        End If
    End Sub

    Public Overrides Function ExportCSSObject(ByVal fio As KernFileIO.KernFileIO, ByVal strCSSObj As String, ByVal strCSSFrame As String, ByVal userid As String, ByVal zindex As Integer, ByVal visible As Boolean, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer) As Boolean
        Dim overrideMap As New Generic.Dictionary(Of String, String)
        ' Passes a height entry with no value to updateStrCSSObj, then appends the theme CSS for
        ' both button states.
        overrideMap.Add("height", Nothing)
        strCSSObj = updateStrCSSObj(strCSSObj, overrideMap)

        fio.WriteString(strCSSObj & BuildCSSString())
        Return True
    End Function

    ''' <summary>
    ''' Builds the theme rules for one state. Both states read m_ColorNormal and m_textFontNormal.
    ''' The active state only adds the .ui-btn-active prefix to its selectors and scales the base
    ''' RGB by 0.75.
    ''' </summary>
    Public Function BuildCSSStringByState(Optional ByVal isActive As Boolean = False) As String
        Dim css As String = ""
        Dim statestring As String = ""
        Dim backgroundNColorNormal As String = Me.m_ColorNormal
        Dim shade As Double = 1
        Dim ffont As LMUtilRes9.CLogFont = m_textFontNormal

        If isActive Then
            statestring = ".ui-btn-active"
            shade = 0.75
        End If

        ' Selectors for the up, down and hover classes that jQuery Mobile derives from the
        ' data-theme value, which BuildHTMLString sets to the object name.
        Dim buttnState As String = statestring & ".ui-btn-up-" & Me.ObjectName & ", " & statestring & ".ui-btn-down-" & Me.ObjectName & ", " & statestring & ".ui-btn-hover-" & Me.ObjectName
        Dim spanState As String = statestring & ".ui-btn-up-" & Me.ObjectName & " .ui-btn-text, " & statestring & ".ui-btn-down-" & Me.ObjectName & " .ui-btn-text, " & statestring & ".ui-btn-hover-" & Me.ObjectName & " .ui-btn-text"

        Dim bordN As String = ""
        Dim textFontN As String = ""
        Dim colorN As String = ""
        Dim fontFamilyN As String = ""
        Dim fontSizeN As String = ""
        Dim fontStyleN As String = "font-style: normal;"
        Dim fontDecorN As String = "text-decoration: none;"

        Dim r1, g1, b1, l1 As Integer
        Dim alpha As Double

        m_kernel.FindColorInPalette(backgroundNColorNormal, alpha, r1, g1, b1, l1, -1)
        ' Shade scales the RGB, and only the hue and saturation of the result are used below.
        ' Lightness comes from l1.
        Dim baseColor As Color = System.Drawing.Color.FromArgb(Convert.ToInt32(r1 * shade), Convert.ToInt32(g1 * shade), Convert.ToInt32(b1 * shade))

        ' The gradient runs from 10 points above to 10 points below l1, clamped to 0..100. For
        ' example, l1 = 95 gives 100 and 85.
        Dim lightUp As Integer = Math.Min(l1 + 10, 100)
        Dim lightDown As Integer = Math.Max(l1 - 10, 0)
        Dim lightColor As Color = HSL.ToRGB(baseColor.GetHue / 360, baseColor.GetSaturation, lightUp / 100)
        Dim darkColor As Color = HSL.ToRGB(baseColor.GetHue / 360, baseColor.GetSaturation, lightDown / 100)

        Dim backgroundColorNormal As Color = Color.FromArgb(System.Convert.ToInt32(alpha * 255.0), lightColor.R, lightColor.G, lightColor.B)
        Dim backgroundColorActive As Color = Color.FromArgb(System.Convert.ToInt32(alpha * 255.0), darkColor.R, darkColor.G, darkColor.B)

        ' Formats #AARRGGBB for the old IE gradient filter. For example, alpha 1 with a light
        ' colour of (230,240,250) gives #FFE6F0FA.
        Dim backgroundNT1 As String = System.String.Format("#{0:X2}{1:X2}{2:X2}{3:X2}", backgroundColorNormal.A, backgroundColorNormal.R, backgroundColorNormal.G, backgroundColorNormal.B)
        Dim backgroundNT2 As String = System.String.Format("#{0:X2}{1:X2}{2:X2}{3:X2}", backgroundColorActive.A, backgroundColorActive.R, backgroundColorActive.G, backgroundColorActive.B)

        Dim textColor As Color = ffont.col

        ' Alpha is written with three decimals in invariant culture, for example 0.5 becomes
        ' "0.500", so the decimal point stays a dot on any system.
        Dim backgroundN As String = "rgba(" & r1 & ", " & g1 & ", " & b1 & ", " & alpha.ToString("N3", System.Globalization.CultureInfo.InvariantCulture) & ")"
        Dim colorNT1 As String = "rgba(" & lightColor.R & ", " & lightColor.G & ", " & lightColor.B & ", " & alpha.ToString("N3", System.Globalization.CultureInfo.InvariantCulture) & ")"
        Dim color1N As String = "rgba(" & darkColor.R & ", " & darkColor.G & ", " & darkColor.B & ", " & alpha.ToString("N3", System.Globalization.CultureInfo.InvariantCulture) & ")"

        ' When the colour is fully opaque, plain rgb() is written instead of rgba().
        If alpha = 1.0 Then
            backgroundN = "rgb(" & r1 & ", " & g1 & ", " & b1 & ")"
            colorNT1 = "rgb(" & lightColor.R & ", " & lightColor.G & ", " & lightColor.B & ")"
            color1N = "rgb(" & darkColor.R & ", " & darkColor.G & ", " & darkColor.B & ")"
        End If

        ' The solid fallback uses the unshaded palette RGB. The IE filter and the gradients below
        ' use the light and dark colours.
        bordN = "background-color: " & backgroundN & "; border: 1px solid #ccc; background-image: none; filter:progid:DXImageTransform.Microsoft.gradient(startColorstr=" & backgroundNT1 & ",endColorstr=" & backgroundNT2 & ", gradientType=0);"       ' for IE (very old)
        Dim bord1N As String = "background-image: -ms-linear-gradient(top, " & colorNT1 & " 0%, " & color1N & " 100%);" & _
                "background-image: -moz-linear-gradient(top, " & colorNT1 & " 0%, " & color1N & " 100%);" & _
                "background-image: -o-linear-gradient(top, " & colorNT1 & " 0%, " & color1N & " 100%);" & _
                "background-image: -webkit-gradient(linear, left top, left bottom, color-stop(0, " & colorNT1 & "), color-stop(1, " & color1N & "));" & _
                "background-image: -webkit-linear-gradient(top, " & colorNT1 & " 0%, " & color1N & " 100%);" & _
                "background-image: linear-gradient(to bottom, " & colorNT1 & " 0%, " & color1N & " 100%);"

        colorN = "color: rgb(" & textColor.R & ", " & textColor.G & ", " & textColor.B & ") !important; text-shadow: 0 0px;"

        textFontN = "font-weight: " & ffont.lfWeight & ";"
        ' Font face names are stored with "~" in place of spaces, so the spaces are put back here.
        fontFamilyN = "font-family: """ & ffont.lfFaceName.Replace("~", " ") & """;"

        ' CreateFont returns a disposable Font, used only to read its Size for the font-size rule.
        Using sizeFont As Font = ffont.CreateFont()
            fontSizeN = "font-size: " & sizeFont.Size & "px !important;"
        End Using

        If ffont.lfItalic = 1 Then fontStyleN = "font-style: italic;"
        If ffont.lfUnderline = 1 Then fontDecorN = "text-decoration: underline;"


        css = buttnState & " { " & bordN & vbCrLf & bord1N & vbCrLf & colorN & vbCrLf & textFontN & vbCrLf & fontFamilyN & vbCrLf & fontSizeN & vbCrLf & fontStyleN & vbCrLf & fontDecorN & vbCrLf & "} " & vbCrLf & spanState & " { " & fontSizeN & vbCrLf & fontDecorN & " } "
        ' Removes the top border of the inner button span inside this navbar.
        css &= "#" & Me.ObjectName & " .ui-btn-inner {border-top: 0px !important;}"

        Return css
    End Function

    Public Function BuildCSSString() As String
        ' Normal rules come first, then active rules. The active selectors carry an extra class,
        ' so they win on active buttons.
        Return BuildCSSStringByState() & vbCrLf & BuildCSSStringByState(True)
    End Function

    ''' <summary>
    ''' Produces the navbar markup. A non-empty rgbString wraps it in a div with that style, which
    ''' is used only by the preview. Export passes "" and gets bare markup.
    ''' </summary>
    Public Function BuildHTMLString(ByVal rgbString As String) As String
        Dim html As String
        Dim ffont As LMUtilRes9.CLogFont = m_textFontNormal

        Dim strFixed As String = ""
        If m_fixed = True Then
            strFixed = "data-position=""fixed"" "
        End If

        Dim strIconpos As String = ""
        ' In "notext" mode the data-iconpos attribute is left out altogether.
        If m_iconpos <> "notext" Then
            strIconpos = "data-iconpos=""" & m_iconpos & """ "
        End If

        ' Uses the object name as both the id and the theme, so the generated CSS selectors match
        ' this navbar.
        html = "<div id=""" & Me.ObjectName & """ data-theme=""" & ObjectName & """ data-role=""navbar"" " & strFixed & strIconpos & ">" & vbCrLf
        If rgbString <> "" Then
            html = "<div style='" & rgbString & ";'>" & html
        End If


        html &= "<ul>" & vbCrLf
        Dim bempty As Boolean = False

        ' An empty list still previews as one "???" item. That item is removed again below, so
        ' m_items ends up unchanged.
        If m_items.Count = 0 Then
            bempty = True
            m_items.Add(New jQNavItem(m_kernel, "???"))
        End If

        For i As Integer = 0 To m_items.Count - 1
            Dim item As jQNavItem = CType(m_items(i), jQNavItem)
            Dim strItem As String

            strItem = "<li><a href="
            ' Items that link somewhere get a jQuery href and their transition effect. Other items
            ' point to "#".
            If item.m_branch.IsBranchingSomewhere Then
                Dim href As String = item.m_branch.GetLinkToForjQuery

                strItem &= """" & href & """ data-transition=""" & item.m_branch.jQEffect & """"
            Else
                strItem &= """#"""
            End If

            If item.m_data_icon <> "None" Then
                strItem &= " data-icon=""" & item.m_data_icon & """"
            End If
            ' m_data_theme only decides whether the attribute is written. Its value is always the
            ' object name.
            If item.m_data_theme <> "None" Then
                strItem &= " data-theme=""" & ObjectName & """"
            End If
            If item.m_active = True Then
                strItem &= " class=""ui-btn-active"""
            End If

            ' In "notext" mode, data-iconpos is omitted and anchors carry no text. Otherwise an
            ' empty caption gets &nbsp; so the anchor is not empty.
            If m_iconpos <> "notext" Then
                If item.m_caption <> "" Then
                    html &= strItem & ">" & item.m_caption & "</a></li>" & vbCrLf
                Else
                    html &= strItem & ">&nbsp;</a></li>" & vbCrLf
                End If
            Else
                html &= strItem & "></a></li>" & vbCrLf
            End If
        Next

        ' Removes the placeholder added above. It is at index 0 because the list was empty.
        If bempty = True Then
            m_items.RemoveAt(0)
        End If

        html &= "</ul>" & vbCrLf
        html &= "</div>" & vbCrLf

        If rgbString <> "" Then
            html &= "</div>"
        End If

        Return html
    End Function

    Public Overrides Function ExportHTMLLayoutObjectPre(ByVal fio As KernFileIO.KernFileIO, ByVal strFrameStart As String, ByVal strFrameEnd As String, ByVal alt As String, ByVal userid As String, ByRef tab As Integer) As Boolean


        ' Unlike the preview, export writes no markup at all when there are no items.
        If m_items.Count = 0 Then Return True


        fio.WriteString(BuildHTMLString(""))

        Return True
    End Function

    ''' <summary>
    ''' Writes the base parameter string exactly as it is passed in.
    ''' </summary>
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
    ''' The navbar can move but is not scaled proportionally. Left and right anchors are on only
    ''' when the object is not full width, and top and bottom anchors are always off.
    ''' </summary>
    Public Overrides Sub GetAnchorFlags(ByRef bMove As Boolean, ByRef bForceProportional As Boolean, ByRef bLeft As Boolean, ByRef bTop As Boolean, ByRef bRight As Boolean, ByRef bBottom As Boolean)
        bMove = True
        bForceProportional = False
        bLeft = (Me.m_objectwrp.IsFullWidth = 0)
        bTop = False
        bRight = (Me.m_objectwrp.IsFullWidth = 0)
        bBottom = False
    End Sub

    Public Overrides Sub ShowTabElement(ByVal tab As System.Windows.Forms.TabPage)
        ' The tab is added to the page before Init is called on it.
        Dim mytab As New TabjQNavbar(Me, m_objectwrp)
        mytab.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        mytab.ForeColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.WindowText)
        tab.Controls.Add(mytab)
        mytab.Init()
    End Sub

    Public Overrides Sub SetTabOptions(ByVal tab As Object)
        tab.Init(m_objectwrp, m_ResMan.GetString("RES_ABRVNAME"))
        tab.Visible = True
    End Sub

    Public Overrides Sub SetTabActions(ByVal tab As Object)
        tab.Visible = False
    End Sub

    ''' <summary>
    ''' Copies settings from another navbar. Items are rebuilt as new jQNavItem objects field by
    ''' field, so later edits to one list do not change the other. The cached bitmap is not copied.
    ''' </summary>
    Public Overrides Sub CopyFrom(ByVal obj As CLMManageObject)
        Dim myobj As OBJjQNavbar = CType(obj, OBJjQNavbar)

        m_iconpos = myobj.m_iconpos
        m_fixed = myobj.m_fixed

        m_items.Clear()
        Dim oitem As jQNavItem
        Dim titem As jQNavItem

        For Each titem In myobj.m_items
            oitem = New jQNavItem(m_kernel)
            oitem.m_caption = titem.m_caption
            oitem.m_data_theme = titem.m_data_theme
            oitem.m_data_icon = titem.m_data_icon
            oitem.m_active = titem.m_active
            oitem.m_branch.LinkTo = titem.m_branch.LinkTo
            oitem.m_branch.jQEffect = titem.m_branch.jQEffect
            m_items.Add(oitem)
        Next


        m_ColorNormal = myobj.m_ColorNormal
        m_ColorActive = myobj.m_ColorActive
        m_textFontNormal = myobj.m_textFontNormal
        m_textFontActive = myobj.m_textFontActive

    End Sub

    ''' <summary>
    ''' Zero width and height make the first GenerateImage ask the layout for a width, and
    ''' CalculateSize then sets the height.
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
        tab.InitTP(m_objectwrp, False,
                   False, True, False, False, False, False, False, False)
        tab.Visible = True
    End Sub

    Public Sub GetKernel(ByRef kern As CLMKernel)
        m_objectwrp.GetKernel(kern)
    End Sub
    Public Function GetNavItemCount() As Integer
        Return m_items.Count
    End Function

    ''' <summary>
    ''' Casts the stored entry. ArrayList throws ArgumentOutOfRangeException for an index outside
    ''' 0..Count-1.
    ''' </summary>
    Public Function GetNavItem(ByVal idx As Integer) As jQNavItem
        Return CType(m_items(idx), jQNavItem)
    End Function

    Public Sub RemoveNavItem(ByVal idx As Integer)
        m_items.RemoveAt(idx)
    End Sub

    ''' <summary>
    ''' Whatever the caller passes in is replaced. The new, already appended item is returned
    ''' through the ByRef argument so the caller can fill it in.
    ''' </summary>
    Public Sub AppendNavItem(ByRef item As jQNavItem)
        item = New jQNavItem(m_kernel)
        m_items.Add(item)
    End Sub

    ''' <summary>
    ''' Does nothing when there is no bitmap or when the heights already match. This stops repeated
    ''' relayouts when the capture height is stable.
    ''' </summary>
    Public Sub CalculateSize()
        If m_bitmap Is Nothing Then Exit Sub

        If m_bitmap.Height = m_objectwrp.h Then Exit Sub

        m_objectwrp.h = m_bitmap.Height

        ' Clears m_doDraw for the relayout so that Draw and ReGenerate, if reached, do not capture
        ' again in the middle of a resize.
        m_doDraw = False
        m_kernel.ReflectSizeChange(Me.ObjectName)
        m_kernel.PlaceFloatingBoxs()
        m_doDraw = True

    End Sub

    ''' <summary>
    ''' Ignored while a layout pass started by this object is running, which prevents a nested
    ''' capture.
    ''' </summary>
    Public Overrides Sub ReGenerate()
        If m_doDraw = False Then Exit Sub
        GenerateImage()
    End Sub

    ''' <summary>
    ''' Disposes the bitmap and clears the field, so the next Draw or OnActivated builds a fresh
    ''' preview.
    ''' </summary>
    Public Sub ZapBitmap()
        If m_bitmap IsNot Nothing Then
            m_bitmap.Dispose()
            m_bitmap = Nothing
        End If
    End Sub

End Class
