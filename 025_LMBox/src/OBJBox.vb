' Renders a box (square, rounded square, oval or circle) with a border, a soft drop shadow, a body
' fill and optional header and footer bands into one cached bitmap, then persists it and exports
' it as HTML, CSS and script. Calcul derives the shadow offset from the light angle and elevation.
' It builds three nested paths and the brushes, and hands them to BuildObjectPathAndShadow, which
' paints the shadow (spread by Blur) and the layers into m_bmpbox. Draw, DrawThumbnail and
' OnActivated rebuild that cache whenever it is Nothing, and Load clears it. Save and Load must
' keep the same order of strings, and the CSS export rasterises the cached image to a PNG used as
' a background.
Imports KernelManageObject
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Windows.Forms
Imports KernFileIO
Imports System.Reflection
''' <summary>
''' Holds every style setting of one box as public fields. The same set is written by Save, read
''' back by Load and copied by CopyFrom, so a new setting has to be added to all three.
''' </summary>
Public Class OBJBox
    Inherits CLMManageObject
    ''' <summary>
    ''' Filled by Init from the object wrapper and used for palette lookups, path conversion and
    ''' file checks, so Init must run before Load, Save or Calcul.
    ''' </summary>
    Private m_kernel As LMHypKernelWrp9.CLMKernel
    ''' <summary>
    ''' Built in Init with the wrapper and this object, and handed out by GetPropertyClass.
    ''' </summary>
    Public m_netcomclass As BoxPropertyClass
    ''' <summary>
    ''' Used only by ExportCSSObject; the string its OptimiseFileCompare returns becomes the CSS
    ''' background URL.
    ''' </summary>
    Public m_vbh As New RalreRel.VBHelpers
    ''' <summary>
    ''' Values for m_BodyBGBitmapKeepRatio. Calcul compares only against BgBitmapStretch, so any
    ''' other value draws the image into its best-fit rectangle.
    ''' </summary>
    Public Const BgBitmapStretch As Integer = 0
    Public Const BgBitmapKeepRatio As Integer = 1

    ''' <summary>
    ''' Matched against the BoxShape members in Calcul and the exports; a value matching none of
    ''' them leaves all three paths empty.
    ''' </summary>
    Public m_Shape As Integer = 0
    ''' <summary>
    ''' Radius handed to AddRoundRect for the square and round-rectangle shapes; 0 skips every arc
    ''' and gives sharp corners.
    ''' </summary>
    Public m_ShapeRoundness As Integer = 5
    ''' <summary>
    ''' Inset of the inner body from the outer outline. Calcul treats it as 0 when the border colour
    ''' resolves to alpha 0.
    ''' </summary>
    Public m_BorderThickness As Integer = 1
    ''' <summary>
    ''' Colour strings are resolved in Calcul through m_kernel.FindColorInPalette, whose alpha is
    ''' multiplied by 255 to form the alpha byte.
    ''' </summary>
    Public m_BorderColor As String = "ARGB:FF000000"
    ''' <summary>
    ''' The alpha byte of this colour becomes Ashadow in Blur, where it marks which shadow pixels
    ''' are solid sources.
    ''' </summary>
    Public m_ShadowColor As String = "ARGB:80000000"
    Public m_BodyGradientColor1 As String = "GlobalColor1"
    Public m_BodyGradientColor2 As String = "GlobalColor2"
    ''' <summary>
    ''' Selects a GetBrush case from 0 to 5; any other value gives a Nothing brush.
    ''' </summary>
    Public m_BodyGradientStyle As Integer = 0
    ''' <summary>
    ''' Angle in degrees that, together with m_Elevation, sets the shadow offset in Calcul.
    ''' </summary>
    Public m_LightAngle As Integer = 135
    Public m_Elevation As Integer = 14
    ''' <summary>
    ''' Size of the shadow spread in Blur; Calcul also shrinks the box by about half of it so the
    ''' spread stays inside the bitmap.
    ''' </summary>
    Public m_ShadowBlur As Integer = 5
    ''' <summary>
    ''' Kept as an absolute path in memory; Save writes it relative, or "NULL" when empty.
    ''' </summary>
    Public m_BodyBGFilename As String = ""
    Public m_BodyBGBitmapKeepRatio As Integer = 0
    ''' <summary>
    ''' When set, the header band is painted over the top of the body, clipped to m_HeaderHeight
    ''' rows.
    ''' </summary>
    Public m_Header As Boolean = False
    Public m_HeaderHeight As Integer = 15
    Public m_HeaderGradientStyle As Integer = 0
    Public m_HeaderGradientColor1 As String = "GlobalColor2"
    Public m_HeaderGradientColor2 As String = "GlobalColor2"

    ''' <summary>
    ''' When set, the footer band is painted over the bottom of the body, clipped to m_FooterHeight
    ''' rows.
    ''' </summary>
    Public m_Footer As Boolean = False
    Public m_FooterHeight As Integer = 15
    Public m_FooterGradientStyle As Integer = 0
    Public m_FooterGradientColor1 As String = "GlobalColor2"
    Public m_FooterGradientColor2 As String = "GlobalColor2"

    ''' <summary>
    ''' Cached rendering at the object's own size; Nothing means it must be rebuilt before the next
    ''' draw.
    ''' </summary>
    Public m_bmpbox As Bitmap = Nothing

    Private m_ResMan As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("LMBox.strings", Me.GetType().Assembly)
    ''' <summary>
    ''' Has to be the first call on the object: it stores the wrapper, fetches the kernel and sets
    ''' the layout defaults of a new box.
    ''' </summary>
    Public Overrides Sub Init(ByVal objet As Object)
        ' m_objectwrp reads this field, so it has to be assigned before the calls below use the
        ' wrapper.
        m_privateobjectwrp = objet 'keep link

        m_objectwrp.GetKernel(m_kernel)
        m_netcomclass = New BoxPropertyClass(m_objectwrp, Me)
        m_objectwrp.floating = 0 'by default the object is in the flow of the page
        m_objectwrp.display = 1 'by default the object is a block
        m_objectwrp.autoheight = False 'by default the object don't have auto height
        m_objectwrp.IsCanBeParent = True

        SupportsApparition = True 'The object has the supports of the apparition effect
    End Sub
    Public Overrides ReadOnly Property ObjectName() As String
        Get
            ' Guards calls made before Init has stored the wrapper.
            If m_objectwrp Is Nothing Then Return ""
            Return m_objectwrp.objectname
        End Get
    End Property

    ''' <summary>
    ''' Typed view of the wrapper stored by Init; every other member reaches the kernel object
    ''' through it.
    ''' </summary>
    Public ReadOnly Property m_objectwrp() As LMHypKernelWrp9.CLMObject
        Get
            Return m_privateobjectwrp
        End Get
    End Property
    Public Overrides Sub OnActivated()
        ' Builds the cache on activation so the first paint does not pay for the shadow
        ' computation.
        If m_bmpbox Is Nothing Then
            ReGenerate()
        End If
    End Sub
    'Load the object in the file
    Public Overrides Function Load(ByVal fio As KernFileIO.KernFileIO) As Boolean
        ' Reads twelve strings in the exact order Save writes them. Any parse or read error
        ' returns False, leaving the fields read before it already changed.
        Try
            Dim strtoparse As String
            fio.LoadStringW(strtoparse)
            ' Fields are separated by single spaces; the first line holds shape, roundness, border
            ' thickness and the can-be-parent flag.
            Dim str() As String = strtoparse.Split(New Char() {" "})
            m_Shape = CInt(str(0))
            m_ShapeRoundness = CInt(str(1))
            m_BorderThickness = CInt(str(2))
            ' Save writes this flag as "1" or "0", which CBool reads back as True or False.
            m_objectwrp.IsCanBeParent = CBool(str(3))

            fio.LoadStringW(m_BorderColor)
            fio.LoadStringW(m_ShadowColor)
            fio.LoadStringW(m_BodyGradientColor1)
            fio.LoadStringW(m_BodyGradientColor2)
            fio.LoadStringW(strtoparse)
            str = strtoparse.Split(New Char() {" "})
            m_LightAngle = CInt(str(0))
            m_Elevation = CInt(str(1))
            m_ShadowBlur = CInt(str(2))
            m_BodyGradientStyle = CInt(str(3))
            ' Defaults for pages older than the version threshold below, whose lines carry no
            ' background-image fields.
            m_BodyBGBitmapKeepRatio = BgBitmapStretch
            m_BodyBGFilename = ""
            If m_kernel.GetCurPageVersion() >= m_kernel.VersionStringToDouble("9.0.0.0") Then
                ' The inner Try keeps a bad background-image part from failing the whole load; the
                ' fields keep whatever was assigned before the error.
                Try
                    m_BodyBGBitmapKeepRatio = CInt(str(4))
                    ' The file name is written last, so a name containing spaces is split over
                    ' str(5) onward and rejoined by the loop. For example "135 14 5 0 1 img/my
                    ' pic.png" gives str(5)="img/my" and str(6)="pic.png", which are rejoined as
                    ' "img/my pic.png".
                    m_BodyBGFilename = str(5)
                    If m_BodyBGFilename = "NULL" Then
                        m_BodyBGFilename = ""
                    Else
                        Dim i As Integer
                        For i = 6 To str.Length - 1
                            m_BodyBGFilename = m_BodyBGFilename & " " & str(i)
                        Next
                        ' Converted back to absolute; CheckFile reports a missing image along with
                        ' the page file name and object name.
                        m_BodyBGFilename = m_kernel.FileToAbsolutePath(m_BodyBGFilename)
                        m_kernel.CheckFile(m_BodyBGFilename, -1, 0, m_kernel.GetCurrentPageFilename, Me.ObjectName, "Box:Load - m_BodyBGFilename not found")
                    End If
                Catch ex As Exception

                End Try
            End If

            fio.LoadStringW(strtoparse)
            str = strtoparse.Split(New Char() {" "})
            ' The header line carries a fourth field that Save always writes as "0" and that Load
            ' never reads.
            m_Header = CBool(str(0))
            m_HeaderHeight = CInt(str(1))
            m_HeaderGradientStyle = CInt(str(2))
            fio.LoadStringW(m_HeaderGradientColor1)
            fio.LoadStringW(m_HeaderGradientColor2)

            fio.LoadStringW(strtoparse)
            str = strtoparse.Split(New Char() {" "})
            m_Footer = CBool(str(0))
            m_FooterHeight = CInt(str(1))
            m_FooterGradientStyle = CInt(str(2))
            fio.LoadStringW(m_FooterGradientColor1)
            fio.LoadStringW(m_FooterGradientColor2)


            ' Clears the cache so the next Draw, DrawThumbnail or OnActivated renders with the
            ' loaded settings.
            m_bmpbox = Nothing
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function
    'Format a tag who identify the object in the page skeleton. (see SetPageSkeleton)
    Public Overrides Function SetPageMarkerTag() As String
        ' Fixed tag that marks this object in the page skeleton.
        Return "BOX {"
    End Function

    'Save the object in the file
    Public Overrides Function Save(ByVal fio As KernFileIO.KernFileIO) As Boolean
        ' CInt(True) is -1, so negating it writes 1 for True and 0 for False, which keeps the
        ' flags readable by Load.
        fio.WriteString(m_Shape & " " & m_ShapeRoundness & " " & m_BorderThickness & " " & -CInt(m_objectwrp.IsCanBeParent))
        fio.WriteString(m_BorderColor)
        fio.WriteString(m_ShadowColor)
        fio.WriteString(m_BodyGradientColor1)
        fio.WriteString(m_BodyGradientColor2)
        ' "NULL" is the marker Load turns back into an empty name. The file name goes last on its
        ' line so spaces inside it survive the split.
        Dim BodyBGFilename As String = "NULL"
        If m_BodyBGFilename <> "" Then
            BodyBGFilename = m_kernel.FileToRelatifPath(m_BodyBGFilename)
        End If
        fio.WriteString(m_LightAngle & " " & m_Elevation & " " & m_ShadowBlur & " " & m_BodyGradientStyle & " " & m_BodyBGBitmapKeepRatio & " " & BodyBGFilename)
        ' The trailing " 0" fills the fourth field that Load skips; the footer line below does the
        ' same.
        fio.WriteString(-CInt(m_Header) & " " & m_HeaderHeight & " " & m_HeaderGradientStyle & " 0")
        fio.WriteString(m_HeaderGradientColor1)
        fio.WriteString(m_HeaderGradientColor2)
        fio.WriteString(-CInt(m_Footer) & " " & m_FooterHeight & " " & m_FooterGradientStyle & " 0")
        fio.WriteString(m_FooterGradientColor1)
        fio.WriteString(m_FooterGradientColor2)

        Return True
    End Function

    'When the page is saved, this function is called before saving the page
    Public Overrides Sub PreSave()
        ' Runs before Save, so the background image is imported into the project's IMAGES before
        ' Save makes its path relative.
        If m_BodyBGFilename <> "" Then
            m_kernel.ImportFileToProject(m_BodyBGFilename, "IMAGES")
        End If
    End Sub

    'Draw the object in the desgner
    Public Overrides Sub Draw(ByVal graf As System.Drawing.Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer)
        ' Renders lazily at the object's own size, then scales the cache into the requested
        ' rectangle.
        If m_bmpbox Is Nothing Then
            ReGenerate()
        End If
        graf.DrawImage(m_bmpbox, xi, yi, wi, hi)
    End Sub

    'Draw thumbnail in the pagemanagement view
    Public Overrides Sub DrawThumbnail(ByVal graf As System.Drawing.Graphics, ByVal wi As Integer, ByVal hi As Integer)
        If m_bmpbox Is Nothing Then
            ReGenerate()
        End If
        ' Scales the same cached bitmap into the thumbnail area.
        graf.DrawImage(m_bmpbox, 0, 0, wi, hi)
    End Sub

    'Call when the object is exported in CSS Position Layout. The function write his representation
    Public Overrides Function ExportCSSObject(ByVal fio As KernFileIO.KernFileIO, ByVal strCSSObj As String, ByVal strCSSFrame As String, ByVal userid As String, ByVal zindex As Integer, ByVal visible As Boolean, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer) As Boolean
        ' Rasterises the box to a PNG beside the exported page, gets the background URL for it,
        ' and then rewrites the incoming CSS so padding does not enlarge the box. In the
        ' auto-height case with children for the square and round-rectangle shapes, only the PNG
        ' is produced here and True is still returned.
        Dim objw As Integer = m_objectwrp.w
        Dim objh As Integer = m_objectwrp.h
        Dim new_strCssBackground As String
        Dim strhtml As String
        Dim strhtmltmp As String
        Dim bmpmini As Bitmap
        Dim grafs As Graphics
        Dim dir As System.IO.FileInfo
        Dim ex As Exception
        Dim pad_left As Integer, pad_right As Integer, pad_top As Integer, pad_bottom As Integer
        Dim pad_width As Integer, pad_height As Integer
        Dim shrink_h As Integer, shrink_w As Integer

        ' Fills strhtml ByRef with the path of the page being exported.
        m_kernel.GetCurrentHTMLName(strhtml)
        dir = New System.IO.FileInfo(strhtml)

        IO.Directory.CreateDirectory(IO.Path.Combine(dir.DirectoryName, "images"))
        ' For a page "C:\site\index.html" and object "Box1" this gives
        ' "C:\site\images\index_Box1.png", and the temporary file below is "index_Box1tmp.png".
        strhtml = IO.Path.Combine(dir.DirectoryName, "images", dir.Name.Substring(0, dir.Name.Length - dir.Extension.Length) & "_" & m_objectwrp.objectname & ".png")
        strhtmltmp = IO.Path.Combine(dir.DirectoryName, "images", dir.Name.Substring(0, dir.Name.Length - dir.Extension.Length) & "_" & m_objectwrp.objectname & "tmp.png")
        Try
            ' Renders at the export size w by h; Draw stretches the cache when that size differs
            ' from the object's size.
            GC.WaitForPendingFinalizers() 'close all
            bmpmini = New Bitmap(w, h, Imaging.PixelFormat.Format32bppArgb)
            grafs = Graphics.FromImage(bmpmini)
            Me.Draw(grafs, 0, 0, w, h)
            'save
            bmpmini.Save(strhtmltmp)
        Catch ex
            ' Fails the export if the bitmap cannot be created or saved; Finally still disposes
            ' whatever was created.
            Return False
        Finally
            If grafs IsNot Nothing Then grafs.Dispose()
            If bmpmini IsNot Nothing Then bmpmini.Dispose()
        End Try
        ' Compares the fresh temporary PNG against the final file name; the returned string is
        ' what the CSS below uses as url().
        new_strCssBackground = m_vbh.OptimiseFileCompare(m_kernel, strhtml, strhtmltmp)

        new_strCssBackground = new_strCssBackground
        ' Fills the four padding values ByRef; their sums are taken from width and height below.
        GetPadding(pad_left, pad_top, pad_right, pad_bottom)
        pad_width = pad_left + pad_right
        pad_height = pad_top + pad_bottom

        shrink_w = 0
        shrink_h = 0
        ' For this condition no CSS is written here, and ExportHTMLLayoutObjectPre emits a Top,
        ' Middle and Bottom div structure for the same test.
        If (m_Shape = BoxShape.BoxShapeSquare Or m_Shape = BoxShape.BoxShapeRoundRectangle) And m_objectwrp.ChildCount > 0 And m_objectwrp.autoheight = True Then
        Else
            'There is some css problem in firefox and chrome, 
            'because we create width and length add after the size of the object, padding are not considered
            If pad_width > 0 Then strCSSObj = strCSSObj.Replace("width:" & objw, "width:" & objw - pad_width)
            If pad_height > 0 Then strCSSObj = strCSSObj.Replace("height:" & objh, "height:" & objh - pad_height)

            ' Count on a string counts its characters. With no frame, padding and background go on
            ' the object rule itself; with a frame, they go on the inner Childs div.
            If strCSSFrame.Count <= 0 Then
                'Do not RESIZE aginst CSS Padding
                'There is some css problem in firefox and chrome, 
                'because we create width and length add after the size of the object, padding are not considered
                'the Framecontainer is the core object
                strCSSObj = strCSSObj.Replace("}", GetPaddingCSSString() & "}")

                'Change width / define padding left top
                strCSSObj = strCSSObj.Replace("}", "background:url('" & new_strCssBackground & "');background-repeat:no-repeat;}")
                MyBase.ExportCSSObject(fio, strCSSObj, strCSSFrame, userid, zindex, visible, x, y, w, h)
            Else
                'Do not RESIZE aginst CSS Padding
                'There is some css problem in firefox and chrome, 
                'because we create width and length add after the size of the object, padding are not considered
                'the Framecontainer is the core object
                MyBase.ExportCSSObject(fio, strCSSObj, strCSSFrame, userid, zindex, visible, x, y, w, h)

                'Frame are applied inside the object
                fio.WriteString("#" & userid & "Childs {" & GetPaddingCSSString() & "width:" & w - (pad_left + pad_right) & "px;height:" & h - (pad_top + pad_bottom) & "px;background:url('" & new_strCssBackground & "');background-repeat:no-repeat;}")
            End If

        End If
        Return True
    End Function

    'Call when the object is exported in DHTML ,FrameBuilder,Sliding. The function write the html representation of the object
    Public Overrides Function ExportHTMLLayoutObjectPre(ByVal fio As KernFileIO.KernFileIO, ByVal strFrameStart As String, ByVal strFrameEnd As String, ByVal alt As String, ByVal userid As String, ByRef tab As Integer) As Boolean
        ' Same test as in ExportCSSObject. It opens the wrapper div, the frame, the Top div and a
        ' Middle div, and leaves Middle open for the children; ExportHTMLLayoutObjectNext closes
        ' them.
        If (m_Shape = BoxShape.BoxShapeSquare Or m_Shape = BoxShape.BoxShapeRoundRectangle) And m_objectwrp.ChildCount > 0 And m_objectwrp.autoheight = True Then
            fio.WriteString("<div id='" & userid & "'>")
            If strFrameStart.Length > 0 Then
                fio.WriteString("   " & strFrameStart)
            End If
            fio.WriteString("   <div id='" & userid & "Top'></div>")
            fio.WriteString("   <div id='" & userid & "Middle'>")
            ' tab is only increased here; ExportHTMLLayoutObjectNext never decreases it.
            tab += 1
        Else
            ' With no children the markup is closed right here, which is why
            ' ExportHTMLLayoutObjectNext returns early when ChildCount is 0.
            If m_objectwrp.ChildCount = 0 Then
                If strFrameStart.Count > 0 Then
                    fio.WriteString("<div id='" & userid & "'>")
                    fio.WriteString("   " & strFrameStart)
                    fio.WriteString("      <div id='" & userid & "Childs'></div>")
                    fio.WriteString("   " & strFrameEnd)
                    fio.WriteString("</div>")
                    tab += 2
                Else
                    fio.WriteString("<div id='" & userid & "'></div>")
                End If
            Else
                ' With children, the wrapper, the frame and the Childs div stay open so the
                ' children's markup lands inside them.
                If strFrameStart.Count > 0 Then
                    fio.WriteString("<div id='" & userid & "'>")
                    fio.WriteString("   " & strFrameStart)
                    fio.WriteString("    <div id='" & userid & "Childs'>")
                    tab += 2
                Else
                    fio.WriteString("<div id='" & userid & "'>")

                End If
            End If
        End If
        Return True
    End Function

    'Call when the object is exported. The function write the html representation of the object
    Public Overrides Function ExportHTMLLayoutObjectNext(ByVal fio As KernFileIO.KernFileIO, ByVal strFrameEnd As String, ByRef tab As Integer) As Boolean
        ' Mirrors the early close in ExportHTMLLayoutObjectPre: nothing was left open when there
        ' are no children.
        If m_objectwrp.ChildCount = 0 Then
            Return True
        End If
        Dim ObjectName As String = Me.ObjectName()
        ' Closes Middle, adds the Bottom div, closes the frame and finally the wrapper, matching
        ' the open order in ExportHTMLLayoutObjectPre.
        If (m_Shape = BoxShape.BoxShapeSquare Or m_Shape = BoxShape.BoxShapeRoundRectangle) And m_objectwrp.ChildCount > 0 And m_objectwrp.autoheight = True Then
            fio.WriteString("   </div>")
            fio.WriteString("   <div id='" & ObjectName & "Bottom'></div>")
            If strFrameEnd.Length > 0 Then
                fio.WriteString("   " & strFrameEnd)
            End If

            fio.WriteString("</div>")
        Else
            ' With a frame it closes Childs, then the frame, then the wrapper; without one, only
            ' the wrapper was left open.
            If strFrameEnd.Count > 0 Then
                fio.WriteString("      </div>")
                fio.WriteString("   " & strFrameEnd)
                fio.WriteString("</div>")
            Else
                fio.WriteString("</div>")
            End If
        End If
        Return True
    End Function

    'Call when the object is exported in DHTML ,FrameBuilder,Sliding. The function write the javascript representation of the object
    Public Overrides Function ExportToDHTML(ByVal fio As KernFileIO.KernFileIO, ByVal userid As String, ByVal strBaseParam As String) As Boolean
        ' Appends the object to the page's script array through LMDiv, advancing objindex.
        fio.WriteString("LMObjects[objindex++] = LMDiv(" & strBaseParam & ");")
        Return True
    End Function

    'Return the name of the preset
    Public Overrides Function GetPresetName() As String
        Return "Box"
    End Function

    'This method is a trick for rebuilding the texturebrush. It is called after a resize of the page or when opening the property window
    Public Overrides Sub ReGenerate()
        ' Always renders at the origin at the object's own size, so the cache does not depend on
        ' where it is later drawn.
        Calcul(0, 0, m_objectwrp.w, m_objectwrp.h)
    End Sub

    Public Overrides Function GetPropertyClass() As Object
        Return m_netcomclass
    End Function

    Public Overrides Sub ShowTabElement(ByVal tab As System.Windows.Forms.TabPage)
        Dim box As TabBox
        ' The tab control is built for this object and its wrapper; Init runs only after the
        ' control has been added to the page.
        box = New TabBox(Me, m_objectwrp)
        box.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        box.ForeColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.WindowText)
        tab.Controls.Add(box)
        box.Init()
    End Sub

    Public Overrides Sub SetTabOptions(ByVal tab As Object)
        ' Late-bound call on Object, so a tab without Init(object, string) fails at run time.
        tab.Init(m_objectwrp, "Box")
        tab.Visible = True
    End Sub

    Public Overrides Sub SetTabActions(ByVal tab As Object)
        Dim actions() As String
        Dim descactions() As String

        ' Both arrays are filled ByRef by the wrapper and passed to the actions tab together.
        m_objectwrp.GetEventsName(actions)
        m_objectwrp.GetEventsDescription(descactions)

        'initialisation de la tab
        tab.Init(m_objectwrp, "" _
                      , True _
                      , True _
                      , actions _
                      , descactions)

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
        ' Late-bound call; the boolean flags are passed through to the position tab as given.
        tab.InitTP(m_objectwrp, True, True, True, False, False, True, True, True, True)
        tab.Visible = True
    End Sub
    Public Overrides Sub CopyFrom(ByVal obj As KernelManageObject.CLMManageObject)
        ' CType throws if obj is not an OBJBox. The cached bitmap is taken as the same instance
        ' rather than rendered again, and IsCanBeParent is not copied.
        Dim fromobj As OBJBox = CType(obj, OBJBox)
        m_Shape = fromobj.m_Shape
        m_ShapeRoundness = fromobj.m_ShapeRoundness
        m_BorderThickness = fromobj.m_BorderThickness
        m_BorderColor = fromobj.m_BorderColor
        m_ShadowColor = fromobj.m_ShadowColor
        m_BodyGradientColor1 = fromobj.m_BodyGradientColor1
        m_BodyGradientColor2 = fromobj.m_BodyGradientColor2
        m_BodyGradientStyle = fromobj.m_BodyGradientStyle
        m_LightAngle = fromobj.m_LightAngle
        m_Elevation = fromobj.m_Elevation
        m_ShadowBlur = fromobj.m_ShadowBlur
        m_BodyBGBitmapKeepRatio = fromobj.m_BodyBGBitmapKeepRatio
        m_BodyBGFilename = fromobj.m_BodyBGFilename
        m_Header = fromobj.m_Header
        m_HeaderHeight = fromobj.m_HeaderHeight
        m_HeaderGradientStyle = fromobj.m_HeaderGradientStyle
        m_HeaderGradientColor1 = fromobj.m_HeaderGradientColor1
        m_HeaderGradientColor2 = fromobj.m_HeaderGradientColor2
        m_Footer = fromobj.m_Footer
        m_FooterHeight = fromobj.m_FooterHeight
        m_FooterGradientStyle = fromobj.m_FooterGradientStyle
        m_FooterGradientColor1 = fromobj.m_FooterGradientColor1
        m_FooterGradientColor2 = fromobj.m_FooterGradientColor2
        m_bmpbox = fromobj.m_bmpbox

    End Sub

    Public Overrides Sub GetDefaultWH(ByRef w As Integer, ByRef h As Integer)
        ' Default size of a newly placed box, in pixels.
        w = 300
        h = 250
    End Sub

    ''' <summary>
    ''' Spreads a soft halo outward from the solid shadow pixels. Each pixel whose alpha equals
    ''' Ashadow pushes a cone of alpha into nearby pixels that lie outside the shape and are not
    ''' already solid, keeping the larger alpha where cones overlap. Both bitmaps must share size
    ''' and format, because the shadow's bounds and stride are used for both.
    ''' </summary>
    Public Sub Blur(ByVal bitmapShape As Bitmap, ByVal bitmapShadow As Bitmap, ByVal valblur As Integer, ByVal Ashadow As Byte, ByVal Rshadow As Byte, ByVal Gshadow As Byte, ByVal Bshadow As Byte)
        Dim datShadow As System.Drawing.Imaging.BitmapData
        Dim datShape As System.Drawing.Imaging.BitmapData
        Dim srcBitsShadow As System.IntPtr
        Dim srcBitsShape As System.IntPtr
        Dim wi, he, x, y, strideShadow As Integer
        Dim matCoef(,) As Byte
        Dim matmid As Integer
        Dim i, j, bytesPerPixel As Integer
        Dim matmid_db As Double
        Dim ni, nj As Integer
        Dim coef As Byte

        ' Largest kernel size allowed; valblur is clamped to it.
        Dim max_coef As Integer = 21


        ' ReDim with upper bound 21 gives 22 by 22 entries, enough for the largest kernel.
        ReDim matCoef(max_coef, max_coef)

        wi = bitmapShadow.Width
        he = bitmapShadow.Height

        Dim boundsRect1 As New Rectangle(0, 0, wi, he)
        datShadow = bitmapShadow.LockBits(boundsRect1, Imaging.ImageLockMode.WriteOnly, Imaging.PixelFormat.Format32bppArgb)
        srcBitsShadow = datShadow.Scan0
        strideShadow = datShadow.Stride
        datShape = bitmapShape.LockBits(boundsRect1, Imaging.ImageLockMode.ReadOnly, Imaging.PixelFormat.Format32bppArgb)
        srcBitsShape = datShape.Scan0
        ' Forces an odd size with a true centre. An input of 0 or 1 ends as 2, giving matmid 0 and
        ' no spread; 2 becomes 3; 22 becomes 23 and is then clamped to 21.
        If valblur Mod 2 = 0 Then valblur = valblur + 1
        If valblur < 2 Then valblur = 2
        If valblur > max_coef Then valblur = max_coef

        ' For valblur 5, matmid is 2 and matmid_db is 3, so the cone reaches 0 just beyond the
        ' kernel's corners.
        matmid = Int((valblur - 1) / 2)
        matmid_db = matmid + 1

        For i = 0 To valblur - 1
            For j = 0 To valblur - 1
                ' Example with matmid 2 and Ashadow 128: at distance 1, coef = Int(128 * 2/3 +
                ' 0.5) = 85; at distance 2 it is 43; at the corner, distance about 2.83, it is 7.
                Dim dist As Double = Math.Sqrt((i - matmid) * (i - matmid) + (j - matmid) * (j - matmid))
                If dist > matmid_db Then
                    coef = 0
                Else
                    coef = Int(Ashadow * (1 - dist / matmid_db) + 0.5F)
                End If

                If coef > 255 Then coef = 255

                matCoef(i, j) = coef
            Next
        Next
        ' The centre keeps the full shadow alpha, although the loop below always skips the centre
        ' offset.
        matCoef(matmid, matmid) = Ashadow

        bytesPerPixel = 4

        For y = 0 To he - 1
            ' Row address computed in 64-bit arithmetic from the locked scan line and stride.
            Dim rowPtrShadow As System.IntPtr = srcBitsShadow.ToInt64 + y * strideShadow
            For x = 0 To wi - 1
                Dim rowPtr As System.IntPtr = rowPtrShadow.ToInt64 + x * bytesPerPixel

                Dim shadowAlpha As Integer = Runtime.InteropServices.Marshal.ReadByte(rowPtr, 3)

                ' Only pixels at exactly the shadow alpha act as sources. Pixels written below
                ' always get a smaller coefficient, so they never spread again, and anti-aliased
                ' edge pixels with a lower alpha do not spread either.
                If shadowAlpha = Ashadow Then
                    For i = -matmid To matmid
                        ni = y + i
                        If ni < 0 Then Continue For
                        If ni >= he Then Continue For
                        Dim rowPtrShadow2 As System.IntPtr = srcBitsShadow.ToInt64 + ni * strideShadow
                        Dim rowPtrShape2 As System.IntPtr = srcBitsShape.ToInt64 + ni * strideShadow
                        For j = -matmid To matmid
                            If i = 0 And j = 0 Then Continue For
                            nj = x + j
                            If nj < 0 Then Continue For
                            If nj >= wi Then Continue For
                            Try
                                Dim rowPtr2 As System.IntPtr = rowPtrShape2.ToInt64 + nj * bytesPerPixel
                                Dim shapeAlpha As Integer = Runtime.InteropServices.Marshal.ReadByte(rowPtr2, 3)
                                ' Neighbours covered by the solid shape are skipped, so the halo
                                ' never darkens under the box.
                                If shapeAlpha = Ashadow Then Continue For

                                Dim rowPtr3 As System.IntPtr = rowPtrShadow2.ToInt64 + nj * bytesPerPixel
                                Dim shadowAlpha2 As Integer = Runtime.InteropServices.Marshal.ReadByte(rowPtr3, 3)
                                If shadowAlpha2 = Ashadow Then Continue For

                                coef = matCoef(i + matmid, j + matmid)
                                ' Keeps the stronger value when the cones of several sources
                                ' overlap.
                                If shadowAlpha2 >= coef Then Continue For

                                ' Bytes are in B, G, R, A order in memory for Format32bppArgb.
                                Runtime.InteropServices.Marshal.WriteByte(rowPtr3, 0, Bshadow)
                                Runtime.InteropServices.Marshal.WriteByte(rowPtr3, 1, Gshadow)
                                Runtime.InteropServices.Marshal.WriteByte(rowPtr3, 2, Rshadow)
                                Runtime.InteropServices.Marshal.WriteByte(rowPtr3, 3, coef)
                            Catch ex As Exception

                            End Try
                        Next
                    Next

                End If
            Next
        Next

        ' Unlocking copies the written pixels back into the shadow bitmap.
        bitmapShape.UnlockBits(datShape)
        bitmapShadow.UnlockBits(datShadow)
    End Sub

    ''' <summary>
    ''' First clears pathTrans to fully transparent with SourceCopy, which overwrites alpha instead
    ''' of blending, then fills path with the brush over it. The border painted underneath thus
    ''' stops at a one-pixel ring between the two paths, and a translucent body does not show the
    ''' border colour through it.
    ''' </summary>
    Private Sub DrawPath(ByVal graph As Graphics, ByVal path As GraphicsPath, ByVal pathTrans As GraphicsPath, ByVal br As Brush)
        Dim brTrans As New SolidBrush(Color.FromArgb(0, 0, 0, 0))

        graph.SmoothingMode = SmoothingMode.AntiAlias
        graph.CompositingMode = Drawing2D.CompositingMode.SourceCopy
        graph.FillPath(brTrans, pathTrans)
        graph.CompositingMode = Drawing2D.CompositingMode.SourceOver
        graph.SmoothingMode = SmoothingMode.AntiAlias
        graph.FillPath(br, path)
    End Sub

    ''' <summary>
    ''' Composes the final image in layers: the blurred shadow, then the border fill, then the body
    ''' clipped between the bands, then the header and footer. It returns a new bitmap owned by the
    ''' caller; the temporary bitmaps and graphics are disposed here.
    ''' </summary>
    Private Function BuildObjectPathAndShadow(ByVal pathShape As GraphicsPath, ByVal pathInner As GraphicsPath, ByVal pathInnerTrans As GraphicsPath, ByVal w As Integer, ByVal h As Integer, ByVal transx As Integer, ByVal transy As Integer, ByVal col As Color, ByVal valblur As Integer, ByVal brushFrame As Brush, ByVal brushInner As Brush, ByVal Header As Boolean, ByVal header_y As Integer, ByVal header_h As Integer, ByVal brushHeader As Brush, ByVal Footer As Boolean, ByVal footer_y As Integer, ByVal footer_h As Integer, ByVal brushFooter As Brush, ByVal thick As Integer) As Bitmap
        GC.WaitForPendingFinalizers() 'close all
        Dim bmpbox As New Bitmap(w, h, Imaging.PixelFormat.Format32bppArgb)

        Dim bmpshadow As Bitmap
        Dim grafshadow As Graphics
        Dim grafbox As Graphics

        grafbox = Graphics.FromImage(bmpbox)
        Dim brTrans As New SolidBrush(Color.FromArgb(0, 0, 0, 0))
        Dim brbl As New SolidBrush(col)
        Dim matrixShadow As System.Drawing.Drawing2D.Matrix
        matrixShadow = New System.Drawing.Drawing2D.Matrix()
        matrixShadow.Translate(transx, transy)

        GC.WaitForPendingFinalizers() 'close all
        ' Mask of the box's outline in the shadow colour, drawn without anti-aliasing; Blur uses
        ' it to tell where the box covers the halo.
        Dim bmpshape = New Bitmap(w, h, Imaging.PixelFormat.Format32bppArgb)
        grafshadow = Graphics.FromImage(bmpshape)
        grafshadow.FillPath(brbl, pathShape)

        ' The shadow outline is the shape outline moved by the light-derived offset.
        Dim pathShadow As GraphicsPath = pathShape.Clone
        pathShadow.Transform(matrixShadow)

        GC.WaitForPendingFinalizers() 'close all
        bmpshadow = New Bitmap(w, h, Imaging.PixelFormat.Format32bppArgb)
        Dim grafblur As Graphics
        grafblur = Graphics.FromImage(bmpshadow)
        grafblur.SmoothingMode = SmoothingMode.AntiAlias
        grafblur.FillPath(brbl, pathShadow)

        grafblur.SmoothingMode = SmoothingMode.None
        grafblur.CompositingMode = Drawing2D.CompositingMode.SourceCopy
        ' Cuts the box's own area out of the offset shadow, so solid shadow remains only where it
        ' sticks out past the box.
        grafblur.FillPath(brTrans, pathShape)
        grafblur.CompositingMode = Drawing2D.CompositingMode.SourceOver
        Blur(bmpshape, bmpshadow, valblur, col.A, col.R, col.G, col.B)

        grafbox.SmoothingMode = SmoothingMode.AntiAlias

        ' The shadow is drawn first so the border and body cover it.
        grafbox.DrawImage(bmpshadow, 0, 0)


        If thick > 0 Then
            grafbox.FillPath(brushFrame, pathShape)
        End If

        Dim y1, y2 As Integer
        If Header Or Footer Then
            If Header And Footer Then
                ' Example with header_y 1, header_h 15 and thick 1: the body clip starts at row
                ' 17, leaving a border-thick gap below the header band.
                y1 = header_y + header_h + thick
                y2 = footer_y - thick
            ElseIf Header Then
                y1 = header_y + header_h + thick
                y2 = h
            ElseIf Footer Then
                y1 = 0
                y2 = footer_y - thick
            End If

            ' This clip stays active for the body DrawPath below; each band then replaces it with
            ' its own SetClip.
            grafbox.SetClip(New Rectangle(0, y1, w, y2 - y1))
        End If

        DrawPath(grafbox, pathInner, pathInnerTrans, brushInner)

        If Header Then
            ' The band reuses the inner body paths, so it follows the rounded or oval outline
            ' within its rows.
            grafbox.SetClip(New Rectangle(0, header_y, w, header_h))
            DrawPath(grafbox, pathInner, pathInnerTrans, brushHeader)
        End If

        If Footer Then
            grafbox.SetClip(New Rectangle(0, footer_y, w, footer_h))
            DrawPath(grafbox, pathInner, pathInnerTrans, brushFooter)
        End If

        grafbox.Dispose()
        grafshadow.Dispose()
        grafblur.Dispose()
        bmpshape.Dispose()
        bmpshadow.Dispose()
        brTrans.Dispose()
        brbl.Dispose()
        matrixShadow.Dispose()
        pathShadow.Dispose()
        BuildObjectPathAndShadow = bmpbox
    End Function

    ''' <summary>
    ''' Traces a rounded rectangle clockwise from the top edge: each side line is followed by a
    ''' corner arc at 270, 0, 90 and 180 degrees. Coordinates are truncated with Int, and with
    ''' radius 0 only the four lines are added before CloseFigure.
    ''' </summary>
    Public Sub AddRoundRect(ByVal gp As GraphicsPath, ByVal X As Double, ByVal Y As Double, ByVal width As Double, ByVal height As Double, ByVal radius As Double)
        gp.AddLine(CInt(Int(X + radius)), CInt(Int(Y)), CInt(Int(X + width - (radius * 2))), CInt(Int(Y)))
        If radius > 0 Then gp.AddArc(CInt(Int(X + width - (radius * 2))), CInt(Int(Y)), CInt(Int(radius * 2)), CInt(Int(radius * 2)), 270, 90)
        gp.AddLine(CInt(Int(X + width)), CInt(Int(Y + radius)), CInt(Int(X + width)), CInt(Int(Y + height - (radius * 2))))
        If radius > 0 Then gp.AddArc(CInt(Int(X + width - (radius * 2))), CInt(Int(Y + height - (radius * 2))), CInt(Int(radius * 2)), CInt(Int(radius * 2)), 0, 90)
        gp.AddLine(CInt(Int(X + width - (radius * 2))), CInt(Int(Y + height)), CInt(Int(X + radius)), CInt(Int(Y + height)))
        If radius > 0 Then gp.AddArc(CInt(Int(X)), CInt(Int(Y + height - (radius * 2))), CInt(Int(radius * 2)), CInt(Int(radius * 2)), 90, 90)
        gp.AddLine(CInt(Int(X)), CInt(Int(Y + height - (radius * 2))), CInt(Int(X)), CInt(Int(Y + radius)))
        If radius > 0 Then gp.AddArc(CInt(Int(X)), CInt(Int(Y)), CInt(Int(radius * 2)), CInt(Int(radius * 2)), 180, 90)
        gp.CloseFigure()
    End Sub

    ''' <summary>
    ''' Style 0 is solid col1, 1 runs left to right, 2 top to bottom, 3 top-left to bottom-right, 4
    ''' bottom-left to top-right, and 5 is radial from col1 at the centre to col2. Any other style
    ''' returns Nothing.
    ''' </summary>
    Private Function GetBrush(ByVal GradientStyle As Integer, ByVal col1 As Color, ByVal col2 As Color, ByVal frx As Integer, ByVal fry As Integer, ByVal frw As Integer, ByVal frh As Integer) As Brush
        Dim brgradiant As Brush = Nothing
        Dim brlinear As LinearGradientBrush
        Dim brpath As PathGradientBrush
        Select Case GradientStyle
            Case 0
                brgradiant = New SolidBrush(col1)
            Case 1
                brlinear = New LinearGradientBrush(New Point(frx, fry), New Point(frx + frw, fry), col1, col2)
                brlinear.GammaCorrection = True
                brgradiant = brlinear
            Case 2
                brlinear = New LinearGradientBrush(New Point(frx, fry), New Point(frx, fry + frh), col1, col2)
                brlinear.GammaCorrection = True
                brgradiant = brlinear
            Case 3
                brlinear = New LinearGradientBrush(New Point(frx, fry), New Point(frx + frw, fry + frh), col1, col2)
                brlinear.GammaCorrection = True
                brgradiant = brlinear
            Case 4
                brlinear = New LinearGradientBrush(New Point(frx, fry + frh), New Point(frx + frw, fry), col1, col2)
                brlinear.GammaCorrection = True
                brgradiant = brlinear
            Case 5
                Dim pathcircle As New GraphicsPath()
                ' The circle's radius is half the diagonal, so it covers the whole rectangle. For
                ' frw 200 and frh 100, r is about 111.8 and the circle is 223 pixels wide.
                Dim r As Double = Math.Sqrt((frw * frw / 4) + (frh * frh / 4))
                pathcircle.AddEllipse(New Rectangle(frx, fry, CInt(Int(2 * r)), CInt(Int(2 * r))))
                brpath = New System.Drawing.Drawing2D.PathGradientBrush(pathcircle)
                brpath.CenterColor = col1
                brpath.SurroundColors = New Color() {col2}

                Dim newpos As PointF
                newpos = brpath.CenterPoint
                newpos.X = frx + r
                newpos.Y = fry + r
                brpath.CenterPoint = newpos

                ' The circle is drawn from frx, fry, so it is shifted back to centre it over the
                ' rectangle. In the example above this is Int(100 - 111.8) = -12 and Int(50 -
                ' 111.8) = -62.
                newpos.X = Int(frw / 2 - r)
                newpos.Y = Int(frh / 2 - r)
                brpath.TranslateTransform(newpos.X, newpos.Y)
                brgradiant = brpath
        End Select

        Return brgradiant
    End Function

    ''' <summary>
    ''' Derives all geometry from the settings and the given size, resolves the palette colours,
    ''' builds the paths and brushes, and stores the composed bitmap in m_bmpbox.
    ''' </summary>
    Private Sub Calcul(ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer)
        If Not m_bmpbox Is Nothing Then
            m_bmpbox = Nothing
        End If
        Dim brushframe As SolidBrush
        Dim alpha As Double
        Dim brushbody As Brush
        Dim brushtop As Brush

        Dim brushbottom As Brush
        Dim coltop1 As Color
        Dim coltop2 As Color
        Dim colbottom1 As Color
        Dim colbottom2 As Color
        Dim colbody1 As Color
        Dim colbody2 As Color
        Dim colbordershadow As Color

        Dim r As Integer
        Dim g As Integer
        Dim b As Integer
        Dim leftshadow As Integer
        Dim topshadow As Integer
        Dim wishadow As Integer
        Dim hishadow As Integer
        Dim wibox As Integer
        Dim hibox As Integer
        Dim xbox As Integer
        Dim ybox As Integer
        Dim x, y As Integer
        Dim alphaByte As Integer

        Dim luminosity As Integer

        ' Converts degrees to radians. With the defaults, angle 135 and elevation 14, leftshadow =
        ' Int(9.9) = 9 and topshadow = Int(9.9) = 9, so the shadow falls 9 pixels right and 9
        ' pixels down.
        leftshadow = Int(-m_Elevation * [Math].Cos((m_LightAngle * 2 * 3.14159) / 360))
        topshadow = Int(m_Elevation * [Math].Sin((m_LightAngle * 2 * 3.14159) / 360))

        ' A positive offset keeps the box at the left edge and narrows it, leaving room for the
        ' shadow on the right. A negative offset moves the box right by that amount instead.
        If leftshadow >= 0 Then
            wishadow = wi - leftshadow
            xbox = xi
        Else
            wishadow = wi + leftshadow
            xbox = xi - leftshadow
        End If

        If topshadow >= 0 Then
            hishadow = hi - topshadow
            ybox = yi
        Else
            hishadow = hi + topshadow
            ybox = yi - topshadow
        End If


        ' Leaves room for the spread: blur 5 removes Int(3) = 3 pixels, so a width of 300 with
        ' offset 9 gives an outer width of 288.
        wishadow = Int(wishadow - (m_ShadowBlur / 2 + 0.5))
        hishadow = Int(hishadow - (m_ShadowBlur / 2 + 0.5))

        m_kernel.FindColorInPalette(m_BorderColor, alpha, r, g, b, luminosity, -1)
        alphaByte = alpha * 255
        Dim colbox As Color = Color.FromArgb(alphaByte, r, g, b)

        Dim thick As Integer = m_BorderThickness
        ' A fully transparent border takes no room, so the body fills the whole outline.
        If alpha = 0 Then thick = 0

        ' Inner body rectangle inset by the border. For xbox 0, thick 1 and outer width 288, this
        ' gives x 1 and wibox 286.
        x = xbox + thick
        y = ybox + thick
        wibox = wishadow - (thick * 2)
        hibox = hishadow - (thick * 2)

        Dim pathshape As New GraphicsPath
        Dim pathopaque As New GraphicsPath
        Dim pathtrans As New GraphicsPath
        Select Case m_Shape
            Case BoxShape.BoxShapeSquare
                AddRoundRect(pathshape, xbox, ybox, wishadow, hishadow, m_ShapeRoundness)
                AddRoundRect(pathopaque, x, y, wibox, hibox, m_ShapeRoundness)
                ' One pixel inside the body outline; DrawPath clears this area before filling the
                ' body.
                AddRoundRect(pathtrans, x + 1, y + 1, wibox - 2, hibox - 2, m_ShapeRoundness)
            Case BoxShape.BoxShapeRoundRectangle
                ' The smaller side wins, so the outer and inner outlines each become squares,
                ' sized independently.
                If wishadow <= hishadow Then
                    hishadow = wishadow
                Else
                    wishadow = hishadow
                End If
                If wibox <= hibox Then
                    hibox = wibox
                Else
                    wibox = hibox
                End If
                AddRoundRect(pathshape, xbox, ybox, wishadow, hishadow, m_ShapeRoundness)
                AddRoundRect(pathopaque, x, y, wibox, hibox, m_ShapeRoundness)
                AddRoundRect(pathtrans, x + 1, y + 1, wibox - 2, hibox - 2, m_ShapeRoundness)

            Case BoxShape.BoxShapeOval
                pathshape.AddEllipse(New Rectangle(xbox, ybox, wishadow, hishadow))
                pathopaque.AddEllipse(New Rectangle(x, y, wibox, hibox))
                pathtrans.AddEllipse(New Rectangle(x + 1, y + 1, wibox - 2, hibox - 2))
            Case BoxShape.BoxShapeCircle
                If wishadow <= hishadow Then
                    hishadow = wishadow
                Else
                    wishadow = hishadow
                End If
                If wibox <= hibox Then
                    hibox = wibox
                Else
                    wibox = hibox
                End If
                pathshape.AddEllipse(New Rectangle(xbox, ybox, wishadow, hishadow))
                pathopaque.AddEllipse(New Rectangle(x, y, wibox, hibox))
                pathtrans.AddEllipse(New Rectangle(x + 1, y + 1, wibox - 2, hibox - 2))
        End Select

        ' Each lookup overwrites alpha, r, g and b, so each colour is built right after its own
        ' call.
        m_kernel.FindColorInPalette(m_BodyGradientColor1, alpha, r, g, b, luminosity, -1)
        alphaByte = alpha * 255
        colbody1 = Color.FromArgb(alphaByte, r, g, b)

        m_kernel.FindColorInPalette(m_BodyGradientColor2, alpha, r, g, b, luminosity, -1)
        alphaByte = alpha * 255
        colbody2 = Color.FromArgb(alphaByte, r, g, b)

        m_kernel.FindColorInPalette(m_HeaderGradientColor1, alpha, r, g, b, luminosity, -1)
        alphaByte = alpha * 255
        coltop1 = Color.FromArgb(alphaByte, r, g, b)

        m_kernel.FindColorInPalette(m_HeaderGradientColor2, alpha, r, g, b, luminosity, -1)
        alphaByte = alpha * 255
        coltop2 = Color.FromArgb(alphaByte, r, g, b)

        m_kernel.FindColorInPalette(m_FooterGradientColor1, alpha, r, g, b, luminosity, -1)
        alphaByte = alpha * 255
        colbottom1 = Color.FromArgb(alphaByte, r, g, b)

        m_kernel.FindColorInPalette(m_FooterGradientColor2, alpha, r, g, b, luminosity, -1)
        alphaByte = alpha * 255
        colbottom2 = Color.FromArgb(alphaByte, r, g, b)


        ' The gradient spans the inner body plus one pixel so its last colour reaches the edge.
        brushbody = GetBrush(m_BodyGradientStyle, colbody1, colbody2, x, y, wibox + 1, hibox + 1)

        ' The image is drawn over the body gradient in a bitmap of outer size, which then becomes
        ' a texture. The texture is translated to xbox, ybox so the image's top-left lines up with
        ' the box.
        If m_BodyBGFilename <> "" Then
            Dim bmpx As New LMUtilRes9.CBmp(m_BodyBGFilename)
            Dim rbox As Rectangle
            bmpx.GetBmpBestFitRect(wishadow, hishadow, rbox)

            GC.WaitForPendingFinalizers() 'close all
            Dim bmpbox As New Bitmap(wishadow, hishadow, Imaging.PixelFormat.Format32bppArgb)
            Dim grafbox As Graphics
            grafbox = Graphics.FromImage(bmpbox)

            brushbody = GetBrush(m_BodyGradientStyle, colbody1, colbody2, x, y, wibox + 1, hibox + 1)
            grafbox.FillRectangle(brushbody, 0, 0, wishadow, hishadow)

            If m_BodyBGBitmapKeepRatio = BgBitmapStretch Then
                bmpx.Draw(grafbox, 0, 0, wishadow, hishadow)
            Else
                bmpx.Draw(grafbox, rbox.X, rbox.Y, rbox.Width, rbox.Height)
            End If

            Dim brtex As New TextureBrush(bmpbox)
            brtex.TranslateTransform(xbox, ybox)
            brushbody = brtex
        End If

        ' The header gradient spans the header band from the inner top y, and the footer gradient
        ' starts m_FooterHeight rows above the inner bottom.
        brushtop = GetBrush(m_HeaderGradientStyle, coltop1, coltop2, x, y, wibox + 1, m_HeaderHeight + 1)
        brushbottom = GetBrush(m_FooterGradientStyle, colbottom1, colbottom2, x, y + hibox - m_FooterHeight, wibox + 1, m_FooterHeight + 1)

        m_kernel.FindColorInPalette(m_ShadowColor, alpha, r, g, b, luminosity, -1)
        alphaByte = alpha * 255
        colbordershadow = Color.FromArgb(alphaByte, r, g, b)

        brushframe = New SolidBrush(colbox)
        ' The footer starts at y + hibox - m_FooterHeight. With hi 250, offset 9, blur 5 and thick
        ' 1, hibox is 236, so the footer starts at 1 + 236 - 15 = 222.
        m_bmpbox = BuildObjectPathAndShadow(pathshape, pathopaque, pathtrans, wi, hi, leftshadow, topshadow, _
                                            colbordershadow, m_ShadowBlur, brushframe _
                                            , brushbody, m_Header, y, m_HeaderHeight _
                                            , brushtop, m_Footer, y + hibox - m_FooterHeight, m_FooterHeight, brushbottom, thick)
    End Sub
End Class
