' Represents an image element on a page. It shows a picture loaded from a file, or one built from
' colour masks, in the editor. It can add a border, rounded corners and a drop shadow, and it
' exports the element as HTML, CSS and script. Init must run first, because it obtains the kernel
' and the wrapper that every other member reads. The Filename setter or Load sets m_filename, and
' ReGenerate then fills m_bmp at the wrapper's size. Draw picks a target rectangle, paints any
' shadow and then passes the bitmap to Draw2 for the border. Save and Load use the same line
' order, and many steps branch on isjQueryMobileVersion, which switches sizing between m_keepratio
' and m_imageSizing.
Imports LMHypKernelWrp9
Imports LMUtilRes9
Imports KernFileIO
Imports LMScriptParserPrj9
Imports KernelManageObject

''' <summary>
''' Inherits from CLMManageObject, which supplies m_privateobjectwrp and the Supports* flags that
''' Init sets. The kernel calls the overridden methods below at load, draw, save and export time.
''' </summary>
Public Class OBJImg
    Inherits KernelManageObject.CLMManageObject

    ''' <summary>
    ''' Filled by GetKernel in Init. Nearly every method dereferences it, so no member other than
    ''' the constructor may run before Init.
    ''' </summary>
    Private m_kernel As LMHypKernelWrp9.CLMKernel
    Public m_netcomclass As ImgPropertyClass
    Public m_vbh As New RalreRel.VBHelpers()
    Public m_filename As String = ""
    ''' <summary>
    ''' 1 keeps the picture's aspect ratio and 0 stretches it to the box. In mobile mode Draw
    ''' overwrites this value from m_imageSizing on every paint.
    ''' </summary>
    Public m_keepratio As Integer = 1
    ''' <summary>
    ''' An empty array means no masks. UBound then returns -1, so the code computes the mask count
    ''' as UBound + 1 = 0.
    ''' </summary>
    Public m_masks() As LMUtilRes9.CMask = {}
    ''' <summary>
    ''' Source used together with the masks. A value containing "Value:" is stored and written
    ''' as-is, without the absolute/relative path conversion that file names get.
    ''' </summary>
    Public m_srcfilename As String = ""

    ''' <summary>
    ''' 0 means no border. Values 1 to 8 select solid, dotted, dashed, double, groove, ridge, inset
    ''' and outset, in the same order in Draw2 and ExportCSSObject.
    ''' </summary>
    Public m_border_style As Integer = 0
    Public m_border_thickness As Integer = 1
    ''' <summary>
    ''' Palette colour name, resolved to alpha, red, green and blue by FindColorInPalette whenever a
    ''' border is drawn or exported.
    ''' </summary>
    Public m_border_color As String = "ARGB:FF000000"
    Public m_border_radius_check As Boolean = False
    Public m_border_radius As Integer = 10
    Public m_shadow_check As Boolean = False
    ''' <summary>
    ''' The horizontal shadow offset, kept under this spelling because Load, Save, Draw and the CSS
    ''' export all use the field.
    ''' </summary>
    Public m_shadow_hozizontal As Integer = 10
    Public m_shadow_vertical As Integer = 10
    Public m_shadow_blur As Integer = 5
    ''' <summary>
    ''' The default is half-transparent black. The CSS export writes this colour's RGB but always a
    ''' fixed 0.5 alpha.
    ''' </summary>
    Public m_shadowcolor As Color = Color.FromArgb(128, 0, 0, 0)
    Public m_expandonclick As Boolean = False
    ''' <summary>
    ''' Size of the picture shown by the click popup. A value of 0 or less makes ExportCSSObject
    ''' recompute it from a best fit inside 800x800.
    ''' </summary>
    Public m_PopupW As Integer = 0
    Public m_PopupH As Integer = 0

    ''' <summary>
    ''' Save writes the enum's name through ToString, and Load reads it back with Enum.Parse.
    ''' Renaming a member therefore breaks pages saved earlier.
    ''' </summary>
    Public m_imgOutputSize As IMAGE_OUTPUT_SIZE = IMAGE_OUTPUT_SIZE.MEDIUM_QUALITY
    Enum IMAGE_OUTPUT_SIZE
        ORIGINAL = 0
        HIGH_QUALITY = 1
        MEDIUM_QUALITY = 2
        LOW_QUALITY = 3
    End Enum
    ''' <summary>
    ''' Maps an output quality to a target diagonal length in pixels for the exported copy. Only
    ''' Init fills it, and only in mobile mode. ORIGINAL never gets an entry, so
    ''' ResizeImageFileForHTML shrinks nothing without a matching key.
    ''' </summary>
    Private imgOutputSizes As New Dictionary(Of IMAGE_OUTPUT_SIZE, Integer)
    ''' <summary>
    ''' Read only in mobile mode. Draw, the CSS export, the HTML export and the anchor flags all
    ''' branch on it.
    ''' </summary>
    Enum IMAGE_SIZING
        NONE = 0
        BESTFIT = 1
        STRETCH = 2
        ZOOM = 3
        MAXWIDTH = 4
    End Enum
    Public m_imageSizing As IMAGE_SIZING = IMAGE_SIZING.BESTFIT

    Private m_scriptparser As New LMScriptParserPrj9.CLMScriptParser9()

    ''' <summary>
    ''' Holds the picture in memory. When Active is False, no picture is loaded and Draw shows the
    ''' placeholder instead.
    ''' </summary>
    Public m_bmp As New LMUtilRes9.CBmp()
    Public m_bmpThumbnail As Bitmap
    Const WM_SIZE As Integer = 5
    ''' <summary>
    ''' Location codes compared with the result of GetFileLocation. Only files reported as one of
    ''' these two are treated as files that can be copied and resized for export; any other result
    ''' is used as a plain address.
    ''' </summary>
    Const GFL_LOCAL As Integer = 1
    Const GFL_UNC As Integer = 4
    ''' <summary>
    ''' Looks up the "LMImg.strings" resources in this class's own assembly. Init loads the
    ''' placeholder thumbnail from here.
    ''' </summary>
    Dim m_ResMan As New System.Resources.ResourceManager("LMImg.strings", Me.GetType().Assembly)

    Public Sub New()
        MyBase.New()
    End Sub

    Public Overrides Sub Init(ByVal objet As Object)
        ' The wrapper must be stored first, because the m_objectwrp property used by the following
        ' lines only reads m_privateobjectwrp.
        m_privateobjectwrp = objet
        m_objectwrp.GetKernel(m_kernel)
        m_netcomclass = New ImgPropertyClass(m_objectwrp, Me)
        ' A desktop image cannot hold child elements. The mobile branch below reverses this
        ' setting.
        m_objectwrp.IsCanBeParent = False


        m_bmpThumbnail = m_ResMan.GetObject("ImageThumbnail")
        ' Magenta pixels in the resource bitmap become transparent, so the placeholder blends over
        ' the grey box that Draw paints under it.
        m_bmpThumbnail.MakeTransparent(Color.Magenta)
        SupportsAlternate = True
        SupportsApparition = True
        SupportsFrame = True

        ' In mobile mode the image becomes a floating container with centred children, keeps no
        ' fixed ratio, gets 3 px top and bottom margins and receives the output-size table.
        If m_kernel.isjQueryMobileVersion Then
            m_objectwrp.IsCanBeParent = True
            m_objectwrp.floating = 1
            m_objectwrp.IsChildsAlign = 2
            m_keepratio = 0
            m_objectwrp.margin_top = 3
            m_objectwrp.margin_bottom = 3
            m_objectwrp.margin_left = 0
            m_objectwrp.margin_right = 0
            m_objectwrp.IsFullWidth = 0
            m_objectwrp.NeedContentAlignmentToolbar = -1
            m_objectwrp.NeedPaddingToolbar = -1
            ' The target diagonals are 2048, 1024 and 640 pixels. For example, MEDIUM_QUALITY
            ' shrinks a picture until its diagonal is 1024 px.
            imgOutputSizes.Add(IMAGE_OUTPUT_SIZE.HIGH_QUALITY, 2048)
            imgOutputSizes.Add(IMAGE_OUTPUT_SIZE.MEDIUM_QUALITY, 1024)
            imgOutputSizes.Add(IMAGE_OUTPUT_SIZE.LOW_QUALITY, 640)
        End If

    End Sub

    ''' <summary>
    ''' Returns "" before Init has stored a wrapper, so code that builds names from it, such as
    ''' ExpandPopupSyncroJavscript, gets empty names at that point.
    ''' </summary>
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
            Return m_privateobjectwrp
        End Get
    End Property

    Public Overrides Sub OnActivated()
        ' Loads the bitmap lazily the first time the element is activated after it became inactive
        ' or was never loaded.
        If Not m_bmp.Active Then ReGenerate()
    End Sub

    ''' <summary>
    ''' Setting a file resets masks and the source, reloads m_bmp, sizes the element in mobile mode
    ''' and recomputes the popup size.
    ''' </summary>
    Public Property Filename() As String
        Get
            Return m_filename
        End Get
        Set(ByVal Value As String)
            ' Masks and the source are cleared, because ReGenerate builds a mask picture only when
            ' m_filename is empty. A new file therefore fully replaces a mask-built picture.
            m_masks = {}
            m_srcfilename = ""
            m_filename = Value
            m_bmp = New CBmp(m_filename)
            ' Skipped for an empty name. In desktop mode the box keeps its size and only the popup
            ' size changes.
            If m_kernel.isjQueryMobileVersion() And m_filename <> "" Then
                m_imageSizing = IMAGE_SIZING.MAXWIDTH
                Dim w As Integer = m_bmp.Width
                Dim h As Integer = m_bmp.Height
                Dim Ybot As Integer
                Dim xbot As Integer
                Dim ytop As Integer
                Dim xtop As Integer
                Dim ParentObjectw As LMHypKernelWrp9.CLMObject = m_objectwrp.GetParentObject()
                ' The parent's content area is its size minus its four padding values, in the
                ' argument order this call uses.
                ParentObjectw.GetPadding(ytop, xbot, Ybot, xtop)
                Dim maxw As Integer = ParentObjectw.w - xbot - xtop
                Dim maxh As Integer = ParentObjectw.h - ytop - Ybot
                ' A picture that reports 0x0 falls back to GetDefaultWH, which returns the current
                ' box size or 200x150 when the box has no size yet.
                If w = 0 And h = 0 Then
                    GetDefaultWH(w, h)
                End If
                ' Inside another image whose content area is at least 20x20, the new image takes
                ' half that area. For example, a 300x200 content area gives a 150x100 image, which
                ' is not full width and cannot contain children.
                If ParentObjectw.dllname = "LMIMG.DLL" AndAlso maxw >= 20 AndAlso maxh >= 20 Then
                    m_objectwrp.IsFullWidth = 0
                    m_objectwrp.IsCanBeParent = False
                    w = CInt(maxw / 2)
                    h = CInt(maxh / 2)
                Else

                    ' Otherwise the element becomes full width (-1 is VB True) only when the
                    ' picture is wider than the parent's content. For example, an 800 px picture
                    ' in 320 px of content sets the flag.
                    If w > maxw Then
                        m_objectwrp.IsFullWidth = -1
                    Else
                        m_objectwrp.IsFullWidth = 0
                    End If
                End If


                m_objectwrp.w = w
                m_objectwrp.h = h
                ' The kernel is told about the new size before floating boxes are re-placed, so
                ' the placement uses the updated width and height.
                m_kernel.ReflectSizeChange(m_objectwrp.objectname)
                If m_objectwrp.floating <> 0 Then m_kernel.PlaceFloatingBoxs()
            End If

            Dim rect As Rectangle

            ' Pictures larger than 1000 px in either dimension get a popup fitted to 800x800. With
            ' m_keepratio = 1, a 2000x1000 picture gives 800x400; with 0, GetBmpBestFitRect
            ' returns the full 800x800.
            If m_bmp.Width > 1000 Or m_bmp.Height > 1000 Then
                GetBmpBestFitRect(800, 800, rect)
                m_PopupW = rect.Width
                m_PopupH = rect.Height
            Else
                m_PopupW = m_bmp.Width
                m_PopupH = m_bmp.Height

            End If
        End Set
    End Property

    ''' <summary>
    ''' Reads lines in exactly the order Save writes them. Any exception returns False, and fields
    ''' already read keep their new values.
    ''' </summary>
    Public Overrides Function Load(ByVal fio As KernFileIO.KernFileIO) As Boolean
        Try
            Dim size As Integer, i As Integer, t As String

            fio.LoadStringW(m_filename)
            ' The literal "NULL" marks an element with no file. Other names are made absolute and
            ' checked against the current page.
            If m_filename = "NULL" Then
                m_filename = ""
            Else
                m_filename = m_kernel.FileToAbsolutePath(m_filename)
                m_kernel.CheckFile(m_filename, -1, 0, m_kernel.GetCurrentPageFilename(), ObjectName, "IMAGE:Load - filename not found")
            End If
            ' Local files whose name contains "_gen_" are deleted and the name is cleared.
            ' Failures of the delete are ignored.
            If m_filename.IndexOf("_gen_") >= 0 And m_filename.IndexOf("http:") < 0 Then
                Try
                    System.IO.File.Delete(m_filename)
                Catch e As Exception

                End Try
                m_filename = ""
            End If
            ' If the first token is True or False, the line reads "expand sizing popupW popupH".
            ' For example, "True 1 640 480" on desktop sets expand on, m_keepratio to 1 and the
            ' popup to 640x480. Otherwise only token 1 is used and expand is off.
            fio.LoadStringW(t)
            Dim str() As String = t.Split(" ")
            If str(0).ToLower() = "true" Or str(0).ToLower() = "false" Then
                m_expandonclick = CBool(str(0))
                If m_kernel.isjQueryMobileVersion() Then
                    ' The same slot is read as m_imageSizing or m_keepratio according to the mode
                    ' at load time, matching what Save wrote in that mode.
                    m_imageSizing = CInt(str(1))
                Else
                    m_keepratio = CInt(str(1))
                End If

                m_PopupW = CInt(str(2))
                m_PopupH = CInt(str(3))

            Else
                If m_kernel.isjQueryMobileVersion() Then
                    m_imageSizing = CInt(str(1))
                Else
                    m_keepratio = CInt(str(1))
                End If

                m_expandonclick = False
            End If

            ' Skips the four lines that Save writes as "NULL" and three "0 0 0 0" entries.
            fio.LoadStringW(t)
            fio.LoadStringW(t)
            fio.LoadStringW(t)
            fio.LoadStringW(t)
            If m_kernel.GetCurPageVersion() >= m_kernel.VersionStringToDouble("6.0.0.2") Then
                fio.LoadStringW(t)
                size = CInt(t)

                ' A count of 0 makes this ReDim m_masks(-1), which gives an empty array, so the
                ' loop does not run.
                ReDim m_masks(size - 1)
                For i = 0 To size - 1
                    m_masks(i) = New CMask
                    With m_masks(i)
                        fio.LoadStringW(.filename)
                        .filename = m_kernel.FileToAbsolutePath(.filename)
                        m_kernel.CheckFile(.filename, -1, 0, m_kernel.GetCurrentPageFilename(), ObjectName, "IMAGE:Load - mask.filename not found")
                        fio.LoadStringW(.maskcolor.name)
                    End With
                Next
                If size > 0 Then
                    fio.LoadStringW(m_srcfilename)
                    ' Sources containing "Value:" are kept verbatim and are not checked as files.
                    If m_srcfilename.IndexOf("Value:") >= 0 Then
                    Else
                        m_srcfilename = m_kernel.FileToAbsolutePath(m_srcfilename)
                        m_kernel.CheckFile(m_srcfilename, -1, 0, m_kernel.GetCurrentPageFilename(), ObjectName, "IMAGE:Load - m_srcfilename not found")
                    End If

                End If
            End If

            If m_kernel.GetCurPageVersion() < m_kernel.VersionStringToDouble("9.0.0.0") Then
                If m_keepratio = 1 And UBound(m_masks) + 1 > 0 Then
                    m_keepratio = 0
                End If

                If m_keepratio = 1 And m_filename <> "" And UBound(m_masks) + 1 = 0 Then
                    Dim bx, by, bw, bh As Integer
                    Dim rect As Rectangle
                    m_bmp = New CBmp(m_filename)
                    ' This round trip through the two wrapper calls yields the box bounds bw and
                    ' bh used for the fit below.
                    m_objectwrp.CalculElementToFullSize(0, 0, 0, 0, bx, by, bw, bh)
                    m_objectwrp.CalculFullSizeToElement(bx, by, bw, bh, bx, by, bw, bh)
                    GetBmpBestFitRect(bw, bh, rect)
                    If rect.X <> 0 Or rect.Y <> 0 Then
                        m_objectwrp.x += rect.X
                        m_objectwrp.y += rect.Y
                    End If
                    m_objectwrp.w = rect.Width
                    m_objectwrp.h = rect.Height

                End If
            End If


            If m_kernel.GetCurPageVersion() >= m_kernel.VersionStringToDouble("9.0.0.0") Then
                Try
                    fio.LoadStringW(t)
                    str = t.Split(" ")
                    m_border_radius_check = CBool(str(0))
                    m_border_radius = CInt(str(1))
                    m_shadow_hozizontal = CInt(str(2))
                    m_shadow_vertical = CInt(str(3))
                    m_shadow_blur = CInt(str(4))
                    If str.Count > 5 Then
                        m_border_style = CInt(str(5))
                        m_border_thickness = CInt(str(6))
                        m_border_color = str(7)
                    End If


                    'Shadow
                    fio.LoadStringW(t)
                    ' The shadow line reads "flag A R G B". A parse error anywhere in this block
                    ' is swallowed, so fields read before the error stay set and the rest keep
                    ' their previous values.
                    str = t.Split(" ")
                    m_shadow_check = CBool(str(0))
                    m_shadowcolor = Color.FromArgb(CInt(str(1)), CInt(str(2)), CInt(str(3)), CInt(str(4)))

                Catch
                End Try
            Else
                ' first attributes msut be load from last version !

                m_border_style = 0
                ' Older pages carry no decoration data, so every decoration field is reset to the
                ' same defaults as the field initialisers.
                m_border_thickness = 1
                m_border_color = "ARGB:FF000000"
                m_border_radius_check = False
                m_border_radius = 10
                m_shadow_hozizontal = 10
                m_shadow_vertical = 10
                m_shadow_blur = 5
                m_shadow_check = False
                m_shadowcolor = Color.FromArgb(128, 0, 0, 0)
                m_expandonclick = False
            End If
            If m_kernel.GetCurPageVersion() >= m_kernel.VersionStringToDouble("9.0.0.24") Then
                fio.LoadStringW(t)
                m_imgOutputSize = System.Enum.Parse(GetType(IMAGE_OUTPUT_SIZE), t)
            End If
        Catch e As Exception

            Return False
        End Try
        Return True
    End Function


    ''' <summary>
    ''' Tag under which the kernel marks this element's block in the page file.
    ''' </summary>
    Public Overrides Function SetPageMarkerTag() As String

        Return "IMAGE {"

    End Function

    Public Overrides Function Save(ByVal fio As KernFileIO.KernFileIO) As Boolean
        ' Brings the OnClick script into line with m_expandonclick before writing, so the saved
        ' page and the saved script agree.
        ExpandPopupSyncroJavscript()
        If m_filename = "" Then
            fio.WriteString("NULL")
        Else
            ' File paths are stored relative to the project, and Load converts them back with
            ' FileToAbsolutePath.
            fio.WriteString(m_kernel.FileToRelatifPath(m_filename))
        End If
        If m_kernel.isjQueryMobileVersion() Then
            ' Mobile mode writes m_imageSizing where desktop writes m_keepratio. The first token
            ' is the Boolean that lets Load recognise this newer layout.
            fio.WriteString(m_expandonclick & " " & m_imageSizing & " " & m_PopupW & " " & m_PopupH)
        Else
            fio.WriteString(m_expandonclick & " " & m_keepratio & " " & m_PopupW & " " & m_PopupH)
        End If
        ' Placeholder lines that keep the layout Load expects. Load reads them and discards them.
        fio.WriteString("NULL")
        fio.WriteString("0 0 0 0")
        fio.WriteString("0 0 0 0")
        fio.WriteString("0 0 0 0")
        Dim size As Integer = UBound(m_masks) + 1
        fio.WriteString(size)
        For i As Integer = 0 To size - 1
            fio.WriteString(m_kernel.FileToRelatifPath(m_masks(i).filename))
            ' Each mask writes two lines, its file and its colour name, in the order Load reads
            ' them.
            fio.WriteString(m_kernel.FileToRelatifPath(m_masks(i).maskcolor.name))
        Next
        If size > 0 Then
            If m_srcfilename.IndexOf("Value:") >= 0 Then
                fio.WriteString(m_srcfilename)
            Else
                fio.WriteString(m_kernel.FileToRelatifPath(m_srcfilename))
            End If
        End If
        ' This line has eight space-separated tokens, so Load's "more than 5 tokens" test also
        ' restores style, thickness and colour. The colour name must therefore contain no spaces.
        fio.WriteString(IIf(m_border_radius_check, 1, 0) & " " & m_border_radius & " " & m_shadow_hozizontal & " " & m_shadow_vertical & " " & m_shadow_blur & " " & m_border_style & " " & m_border_thickness & " " & m_border_color)
        fio.WriteString(IIf(m_shadow_check, 1, 0) & " " & m_shadowcolor.A & " " & m_shadowcolor.R & " " & m_shadowcolor.G & " " & m_shadowcolor.B)
        fio.WriteString(m_imgOutputSize.ToString())
        Return True
    End Function

    Public Overrides Sub PreSave()
        ' Copies the picture, the source and every mask file into the project's IMAGES folder
        ' before saving.
        m_kernel.ImportFileToProject(m_filename, "IMAGES")
        m_kernel.ImportFileToProject(m_srcfilename, "IMAGES")
        If m_kernel.isjQueryMobileVersion() Then
            ' Only mobile mode shrinks the exported copy. The output-size table is filled only in
            ' that mode anyway.
            ResizeImageFileForHTML()
        End If
        For i As Integer = 0 To UBound(m_masks)
            m_kernel.ImportFileToProject(m_masks(i).filename, "IMAGES")
        Next

    End Sub

    ''' <summary>
    ''' Keeps the action "&lt;name&gt;.PopUp();" in the function "&lt;name&gt;_OnClick" in step with
    ''' m_expandonclick. It appends the action when the popup is enabled and absent, and removes it
    ''' when the popup is disabled and present.
    ''' </summary>
    Sub ExpandPopupSyncroJavscript()
        Dim EventName As String = "" & ObjectName & "_OnClick"
        Dim myMethode As String = "" & ObjectName & ".PopUp();"
        Dim MethodeFound As Boolean
        Dim Evtstr() As String
        m_scriptparser.GetEventActionInFunction(m_kernel.LMScript, EventName, Evtstr)

        Dim num As Integer
        Dim str As String

        num = -1
        If m_expandonclick = True Then
            MethodeFound = False
            ' With no existing actions, the new array gets a single entry at index 0.
            If Evtstr Is Nothing Then
                num = 0
            Else

                For Each str In Evtstr
                    If str = myMethode Then
                        MethodeFound = True
                        Exit For
                    End If
                Next
                ' The action is appended at index Count. For example, two existing actions put it
                ' at index 2, and ReDim Preserve grows the array to three entries.
                If MethodeFound = False Then num = Evtstr.Count()
            End If
            If MethodeFound = False Then
                ReDim Preserve Evtstr(num)
                Evtstr(num) = myMethode

                m_scriptparser.SetEventActionInFunction(m_kernel.LMScript, EventName, Evtstr, m_kernel.LMScript)
            End If
        Else
            If Evtstr Is Nothing Then Exit Sub
            MethodeFound = False
            For Each str In Evtstr
                If str = myMethode Then
                    MethodeFound = True
                    Exit For
                End If
            Next

            If MethodeFound = True Then
                Dim i As Integer
                Dim j As Integer
                i = 0
                j = 0
                num = Evtstr.Count()
                ' The new array has one fewer slot than the old one (upper bound num - 2), and
                ' matching entries are left out as the others are copied in order.
                Dim tmptab(num - 2) As String
                For i = 0 To num - 1
                    If Evtstr(i) = myMethode Then

                    Else
                        tmptab(j) = Evtstr(i)
                        j = j + 1
                    End If
                Next
                m_scriptparser.SetEventActionInFunction(m_kernel.LMScript, EventName, tmptab, m_kernel.LMScript)

            End If
        End If

    End Sub

    ''' <summary>
    ''' Draws bmp scaled to wi by hi into a new 32-bit ARGB bitmap. It then fills the four corner
    ''' areas outside a quarter-circle arc with a fully transparent colour, so the corners become
    ''' see-through.
    ''' </summary>
    Private Function MakeRoundedCorners(ByVal bmp As Bitmap, ByVal Radius As Integer, ByVal wi As Integer, ByVal hi As Integer) As CBmp
        Dim bmprounded As New CBmp(wi, hi, Imaging.PixelFormat.Format32bppArgb)
        Dim grafd As Graphics = bmprounded.GetGraphics()
        Dim transparent As Color = Color.FromArgb(0, &HFF, &HFF, &HFF)
        Dim br As New SolidBrush(transparent)
        grafd.DrawImage(bmp, 0, 0, wi, hi)
        ' The radius is scaled before use. For example, a radius of 10 becomes 10 * 1.4 + 1 = 15
        ' px for the ellipse box of each arc.
        Radius = Radius * 1.4 + 1
        ' SourceCopy replaces pixels instead of blending them. Filling with alpha 0 under the
        ' default SourceOver would leave the picture unchanged.
        grafd.CompositingMode = Drawing2D.CompositingMode.SourceCopy
        grafd.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        Dim gp As New Drawing2D.GraphicsPath()
        ' Each corner path joins an arc to two lines that run to the corner. Filling it clears
        ' only the small area between the arc and the corner.
        gp.AddArc(0, 0, Radius, Radius, 180, 90)
        gp.AddLine(0, 0, Radius, 0)
        gp.AddLine(0, 0, 0, Radius)
        grafd.FillPath(br, gp)
        gp = New Drawing2D.GraphicsPath()
        gp.AddArc(wi - 1 - Radius, 0, Radius, Radius, 270, 90)
        gp.AddLine(wi - 1, hi - 1 - Radius, wi - 1, 0)
        gp.AddLine(wi - 1, 0, wi - Radius, 0)
        grafd.FillPath(br, gp)
        gp = New Drawing2D.GraphicsPath()
        gp.AddArc(0, hi - 1 - Radius, Radius, Radius, 90, 90)
        gp.AddLine(0, hi - 1 - Radius, 0, hi - 1)
        gp.AddLine(0, hi - 1, Radius, hi - 1)
        grafd.FillPath(br, gp)
        gp = New Drawing2D.GraphicsPath()
        gp.AddArc(wi - 1 - Radius, hi - 1 - Radius, Radius, Radius, 0, 90)
        gp.AddLine(wi - 1 - Radius, hi - 1, wi - 1, hi - 1)
        gp.AddLine(wi - 1, hi - 1, wi - 1, hi - 1 - Radius)
        grafd.FillPath(br, gp)
        Return bmprounded
    End Function
    ''' <summary>
    ''' Returns a wi by hi bitmap holding only the shadow. A rounded rectangle shrunk by the offset
    ''' and half the blur is filled, moved by the offset plus half the blur, and the area under the
    ''' unmoved rectangle is cleared. Only the part sticking out to the right and below remains. The
    ''' blur value changes size and position here, not softness.
    ''' </summary>
    Public Function BuildShadow(ByVal wi As Integer, ByVal hi As Integer) As Bitmap
        Dim bmpret As Bitmap
        Dim bmpshad As Bitmap
        Dim bmpres As Bitmap
        Dim wth As Integer
        Dim hth As Integer
        Dim grafshad As Graphics
        Dim graftarget As Graphics
        Dim graftemp As Graphics
        Dim objBoxTemp As New LMBox.OBJBox
        Dim gp As Drawing2D.GraphicsPath
        Dim tminterm As Drawing2D.GraphicsPath
        wth = wi - m_shadow_hozizontal
        hth = hi - m_shadow_vertical
        ' Half the blur, plus 0.5, is removed from each dimension. For example, wi 200, hi 100,
        ' offsets 10 and blur 5 give 200 - 10 - 3 = 187 by 100 - 10 - 3 = 87.
        wth -= m_shadow_blur / 2 + 0.5

        hth -= m_shadow_blur / 2 + 0.5

        Dim radius As Integer
        ' Without rounded corners the shadow uses radius 0, and the call adds 1 to whichever
        ' radius is chosen.
        If Not m_border_radius_check Then radius = 0 Else radius = m_border_radius
        gp = New Drawing2D.GraphicsPath()
        objBoxTemp.AddRoundRect(gp, 0, 0, wth, hth, radius + 1)
        GC.WaitForPendingFinalizers()
        bmpret = New Bitmap(wi, hi, Imaging.PixelFormat.Format32bppArgb)
        graftarget = Graphics.FromImage(bmpret)
        Dim brushtransp As New SolidBrush(Color.FromArgb(0, 0, 0, 0))

        Dim brushshad As New SolidBrush(m_shadowcolor)
        Dim tmm As New Drawing2D.Matrix()
        ' The moved copy is shifted by the offset plus the same half-blur. With the example
        ' values, both moves are 13 px.
        tmm.Translate(m_shadow_hozizontal + (m_shadow_blur / 2 + 0.5), m_shadow_vertical + (m_shadow_blur / 2 + 0.5))
        GC.WaitForPendingFinalizers()
        bmpshad = New Bitmap(wi, hi, Imaging.PixelFormat.Format32bppArgb)
        grafshad = Graphics.FromImage(bmpshad)
        grafshad.FillPath(brushshad, gp)
        tminterm = gp.Clone()
        tminterm.Transform(tmm)
        GC.WaitForPendingFinalizers()
        bmpres = New Bitmap(wi, hi, Imaging.PixelFormat.Format32bppArgb)
        graftemp = Graphics.FromImage(bmpres)
        graftemp.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        ' The moved shape is filled with antialiasing. Smoothing is turned off again before the
        ' clearing step, so the cut edge under the picture stays hard.
        graftemp.FillPath(brushshad, tminterm)
        graftemp.SmoothingMode = Drawing2D.SmoothingMode.None

        graftemp.CompositingMode = Drawing2D.CompositingMode.SourceCopy
        ' SourceCopy with a fully transparent brush erases the pixels under the unmoved rectangle,
        ' which the picture covers when Draw paints it afterwards.
        graftemp.FillPath(brushtransp, gp)

        graftemp.CompositingMode = Drawing2D.CompositingMode.SourceOver
        Return bmpres
    End Function

    ''' <summary>
    ''' Builds a closed rounded-rectangle outline whose corner arcs have a diameter of radius * 2.
    ''' For example, with X 0, width 100 and radius 5, the top-right arc sits in the box (90, 0, 10,
    ''' 10). A radius of 0 adds a plain rectangle. A negative radius adds only the straight edges.
    ''' </summary>
    Public Sub AddRoundRect(ByVal gp As Drawing2D.GraphicsPath, ByVal X As Single, ByVal Y As Single, _
                      ByVal width As Single, ByVal height As Single, ByVal radius As Single)
        If radius = 0 Then
            gp.AddRectangle(New Rectangle(X, Y, width, height))
            Exit Sub
        End If
        gp.AddLine(X + radius, Y, X + width - radius * 2, Y)
        If radius > 0 Then gp.AddArc(X + width - radius * 2, Y, radius * 2, radius * 2, 270, 90)
        gp.AddLine(X + width, Y + radius, X + width, Y + height - radius * 2)
        If radius > 0 Then gp.AddArc(X + width - radius * 2, Y + height - radius * 2, radius * 2, radius * 2, 0, 90)
        gp.AddLine(X + width - radius * 2, Y + height, X + radius, Y + height)
        If radius > 0 Then gp.AddArc(X, Y + height - radius * 2, radius * 2, radius * 2, 90, 90)
        gp.AddLine(X, Y + height - radius * 2, X, Y + radius)
        If radius > 0 Then gp.AddArc(X, Y, radius * 2, radius * 2, 180, 90)
        gp.CloseFigure()

    End Sub

    ''' <summary>
    ''' Draws two nested frames with opposite lighting. The outer one uses the pens swapped. Then
    ''' both pen widths shrink to half plus 1, and an inner frame inset by a quarter of the border
    ''' thickness uses the pens in the given order. The pens passed in are changed in place.
    ''' </summary>
    Public Sub DrawGrooveRidge(ByVal graf As Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer, ByVal radius As Integer, ByVal pen1 As Pen, ByVal pen2 As Pen)
        ' The radius is halved here and halved again inside DrawInSetOutSet, so groove and ridge
        ' corners use a quarter of the user radius.
        radius = radius / 2
        DrawInSetOutSet(graf, xi, yi, wi, hi, radius, pen2, pen1)
        pen1.Width = pen1.Width / 2 + 1
        pen2.Width = pen2.Width / 2 + 1
        DrawInSetOutSet(graf, xi + m_border_thickness / 4, yi + m_border_thickness / 4, wi - m_border_thickness / 2, hi - m_border_thickness / 2, radius, pen1, pen2)

    End Sub

    ''' <summary>
    ''' Strokes one rounded frame in two colours. Clip gp1 covers the upper-left part of the box,
    ''' cut off by a diagonal band from top-right to bottom-left, and is drawn with pen2. Clip gp2
    ''' covers the lower-right part and is drawn with pen1.
    ''' </summary>
    Public Sub DrawInSetOutSet(ByVal graf As Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer, ByVal radius As Integer, ByVal pen1 As Pen, ByVal pen2 As Pen)
        Dim x, y, w As Integer
        Dim gp1, gp2, gp As Drawing2D.GraphicsPath
        Dim pt1, pt2, pt3, pt4, ptcur As Point
        Dim hp As Integer
        radius /= 2
        ' The path is inset by half the thickness, because a pen stroke is centred on its path.
        ' For example, thickness 4 with xi 0 and wi 100 gives a path from 2 to 98, and the stroke
        ' then spans 0 to 100.
        x = Int(xi + m_border_thickness / 2)
        y = Int(yi + m_border_thickness / 2)
        w = Int(wi - m_border_thickness)
        hp = Int(hi - m_border_thickness)

        gp = New Drawing2D.GraphicsPath()
        AddRoundRect(gp, x, y, w, hp, radius)

        pt1 = New Point(xi + wi - 1, yi)
        pt2 = New Point(xi + wi - 1 - m_border_thickness, yi + m_border_thickness)
        pt3 = New Point(xi + m_border_thickness, yi + hi - 1 - m_border_thickness)
        pt4 = New Point(xi, yi + hi - 1)
        gp1 = New Drawing2D.GraphicsPath()
        ptcur = New Point(xi, yi)
        gp1.AddLine(ptcur, pt1)
        gp1.AddLine(pt1, pt2)
        gp1.AddLine(pt2, pt3)
        gp1.AddLine(pt3, pt4)
        gp1.AddLine(pt4, ptcur)

        gp2 = New Drawing2D.GraphicsPath()
        ptcur = New Point(xi + wi - 1, yi + hi - 1)

        gp2.AddLine(ptcur, pt1)
        gp2.AddLine(pt1, pt2)
        gp2.AddLine(pt2, pt3)
        gp2.AddLine(pt3, pt4)
        gp2.AddLine(pt4, ptcur)

        ' Each clip is reset after its draw, so the second colour is not limited by the first
        ' region and no clip is left on the caller's Graphics.
        graf.SetClip(gp1)

        graf.DrawPath(pen2, gp)
        graf.ResetClip()
        graf.SetClip(gp2)
        graf.DrawPath(pen1, gp)
        graf.ResetClip()

    End Sub


    ''' <summary>
    ''' Paints the bitmap, and the border when one is set. With a border, the bitmap shrinks by the
    ''' thickness on every side, and the border is stroked over the freed edge.
    ''' </summary>
    Public Sub Draw2(ByVal graf As Graphics, ByVal bmp As CBmp, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer)
        graf.InterpolationMode = Drawing2D.InterpolationMode.Default
        ' Half pixel offset makes scaled drawing use pixel centres, which keeps the picture
        ' aligned with the border paths drawn after it.
        graf.PixelOffsetMode = Drawing2D.PixelOffsetMode.Half
        If m_border_style = 0 Then
            bmp.Draw(graf, xi, yi, wi, hi)
        Else

            ' Bmp is Smaller !
            bmp.Draw(graf, xi + m_border_thickness, yi + m_border_thickness, wi - 2 * m_border_thickness, hi - 2 * m_border_thickness)
            Dim trans As Double
            Dim r As Integer
            Dim g As Integer
            Dim b As Integer
            Dim luminosity As Integer
            Dim col As Color
            m_kernel.FindColorInPalette(m_border_color, trans, r, g, b, luminosity, -1)
            ' The palette transparency is multiplied by 255 to get a Color alpha, so a value of 1
            ' gives an opaque border.
            col = Color.FromArgb(trans * 255, r, g, b)
            Dim radius As Integer = m_border_radius
            ' Corners are rounded only when the radius option is checked. Otherwise radius 0 makes
            ' AddRoundRect draw plain rectangles.
            If Not m_border_radius_check Then radius = 0
            Select Case m_border_style
                Case 1 'border.style.solid
                    Dim pen As New Pen(col, m_border_thickness)
                    pen.DashStyle = Drawing2D.DashStyle.Solid
                    Dim x, y, w, h As Integer
                    Dim gp As Drawing2D.GraphicsPath
                    x = Int(xi + m_border_thickness / 2)
                    y = Int(yi + m_border_thickness / 2)
                    w = Int(wi - m_border_thickness)
                    h = Int(hi - m_border_thickness)

                    gp = New Drawing2D.GraphicsPath()
                    AddRoundRect(gp, x, y, w, h, radius)
                    graf.DrawPath(pen, gp)

                Case 2 'border.style.dotted
                    Dim pen As New Pen(col, m_border_thickness)
                    pen.DashStyle = Drawing2D.DashStyle.Dot
                    pen.DashCap = Drawing2D.DashCap.Round
                    Dim x, y, w, h As Integer
                    Dim gp As Drawing2D.GraphicsPath
                    x = Int(xi + m_border_thickness / 2)
                    y = Int(yi + m_border_thickness / 2)
                    w = Int(wi - m_border_thickness)
                    h = Int(hi - m_border_thickness)
                    gp = New Drawing2D.GraphicsPath()
                    AddRoundRect(gp, x, y, w, h, radius)
                    graf.DrawPath(pen, gp)

                Case 3 'border.style.dashed
                    Dim pen As New Pen(col, m_border_thickness)
                    pen.DashStyle = Drawing2D.DashStyle.Dash
                    Dim x, y, w, h As Integer
                    Dim gp As Drawing2D.GraphicsPath
                    x = Int(xi + m_border_thickness / 2)
                    y = Int(yi + m_border_thickness / 2)
                    w = Int(wi - m_border_thickness)
                    h = Int(hi - m_border_thickness)
                    gp = New Drawing2D.GraphicsPath()
                    AddRoundRect(gp, x, y, w, h, radius)
                    graf.DrawPath(pen, gp)

                ' Two solid lines, each a third of the thickness, are drawn at the outer and inner
                ' edges of the border band. For example, thickness 9 gives t = 3: the outer path
                ' starts at xi + 1 and the inner at xi + 7. Here the corner radius is t, not the
                ' user radius.
                Case 4 'border.style.double
                    Dim t As Integer
                    t = m_border_thickness / 3
                    Dim pen As New Pen(col, t)
                    pen.DashStyle = Drawing2D.DashStyle.Solid
                    Dim x, y, w, h As Integer
                    Dim gp As Drawing2D.GraphicsPath
                    x = Int(xi + t / 2)
                    y = Int(yi + t / 2)
                    w = Int(wi - t)
                    h = Int(hi - t)
                    gp = New Drawing2D.GraphicsPath()
                    AddRoundRect(gp, x, y, w, h, t)
                    graf.DrawPath(pen, gp)
                    gp = New Drawing2D.GraphicsPath()
                    x = Int(xi + m_border_thickness - t / 2)
                    y = Int(yi + m_border_thickness - t / 2)
                    w = Int(wi - 2 * m_border_thickness + t)
                    h = Int(hi - 2 * m_border_thickness + t)
                    AddRoundRect(gp, x, y, w, h, t)
                    graf.DrawPath(pen, gp)

                Case 5 'border.style.groove
                    ' Groove passes a colour with each channel divided by 3 as pen1. The outer
                    ' frame is therefore dark at the upper-left and light at the lower-right, and
                    ' the inner frame is the reverse. Ridge swaps the two pens.
                    DrawGrooveRidge(graf, xi, yi, wi, hi, radius, New Pen(Color.FromArgb(col.A, col.R / 3, col.G / 3, col.B / 3), m_border_thickness), New Pen(col, m_border_thickness))

                Case 6 'border.style.ridge
                    DrawGrooveRidge(graf, xi, yi, wi, hi, radius, New Pen(col, m_border_thickness), New Pen(Color.FromArgb(col.A, col.R / 3, col.G / 3, col.B / 3), m_border_thickness))

                Case 7 'border.style.inset
                    ' Inset draws the 50% shade at the upper-left and the 80% shade at the
                    ' lower-right. Outset swaps them.
                    DrawInSetOutSet(graf, xi, yi, wi, hi, radius, New Pen(Color.FromArgb(col.A, col.R * 0.8, col.G * 0.8, col.B * 0.8), m_border_thickness), New Pen(Color.FromArgb(col.A, col.R * 0.5, col.G * 0.5, col.B * 0.5), m_border_thickness))

                Case 8 'border.style.outset
                    DrawInSetOutSet(graf, xi, yi, wi, hi, radius, New Pen(Color.FromArgb(col.A, col.R * 0.5, col.G * 0.5, col.B * 0.5), m_border_thickness), New Pen(Color.FromArgb(col.A, col.R * 0.8, col.G * 0.8, col.B * 0.8), m_border_thickness))

            End Select
        End If
    End Sub
    ''' <summary>
    ''' Computes the target rectangle for the current mode, paints any shadow first and then the
    ''' picture with its decorations over it. With no picture loaded, it paints a placeholder.
    ''' </summary>
    Public Overrides Sub Draw(ByVal graf As Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer)
        If Not m_bmp.Active Then
            ' The placeholder is a translucent grey box with a black outline and the resource
            ' thumbnail centred at its natural size.
            graf.FillRectangle(New SolidBrush(Color.FromArgb(70, 0, 0, 0)), xi, yi, wi, hi)
            graf.DrawRectangle(Pens.Black, xi, yi, wi - 1, hi - 1)

            Dim dw, dh As Integer

            dw = m_bmpThumbnail.Width
            dh = m_bmpThumbnail.Height

            graf.DrawImage(m_bmpThumbnail, CInt(xi + (wi - dw) / 2), CInt(yi + (hi - dh) / 2), dw, dh)
            Exit Sub
        End If
        Dim x As Integer = xi, y As Integer = yi, w As Integer = wi, h As Integer = hi

        If m_kernel.isjQueryMobileVersion() Then
            Select Case m_imageSizing
                Case IMAGE_SIZING.NONE
                    ' NONE shows the picture at its natural size and resizes the element to match.
                    ' The kernel is notified only when height, or a non-full-width width, differs,
                    ' so a repaint without a change sends no notifications.
                    m_keepratio = 1
                    w = m_bmp.Width
                    h = m_bmp.Height
                    'x and y  let to default
                    If m_kernel.isjQueryMobileVersion() Then
                        Dim changedHeight As Boolean = m_objectwrp.h <> h
                        Dim changedWidth As Boolean = (m_objectwrp.IsFullWidth = 0 AndAlso m_objectwrp.w <> w)
                        If changedHeight Or changedWidth Then
                            m_objectwrp.h = h
                            If m_objectwrp.IsFullWidth = 0 Then m_objectwrp.w = w
                            m_kernel.ReflectPropertyChange(ObjectName)
                            m_kernel.ReflectSizeChange(ObjectName)
                            m_kernel.PlaceFloatingBoxs()
                        End If
                    End If
                Case IMAGE_SIZING.BESTFIT
                    m_keepratio = 1
                    ' BESTFIT fits the whole picture inside the box and centres it, leaving empty
                    ' bands on two sides.
                    GetBestFitRectMobile(m_bmp.Width, m_bmp.Height, w, h, x, y, w, h)
                Case IMAGE_SIZING.STRETCH
                    m_keepratio = 0
                    'x,y,w,h are default
                Case IMAGE_SIZING.ZOOM
                    m_keepratio = 1
                    ' ZOOM covers the whole box. The overflow gets a negative offset and is cut
                    ' off by the surrounding drawing area.
                    GetZoomMobile(m_bmp.Width, m_bmp.Height, w, h, x, y, w, h)
                Case IMAGE_SIZING.MAXWIDTH
                    m_keepratio = 1
                    ' MAXWIDTH derives the height from the width. For example, a 400x200 picture
                    ' in a 300 px wide box gives proportion 2 and height 150, and the element's
                    ' height is set to 150.
                    Dim proportion As Double = m_bmp.Width / m_bmp.Height
                    Dim mobileH As Integer = w / proportion
                    GetBestFitRectMobile(m_bmp.Width, m_bmp.Height, w, mobileH, x, y, w, h)
                    If m_objectwrp.h <> mobileH Then
                        m_objectwrp.h = mobileH
                        m_kernel.ReflectPropertyChange(ObjectName)
                        m_kernel.ReflectSizeChange(ObjectName)
                        m_kernel.PlaceFloatingBoxs()
                    End If
            End Select
        Else
            ' On desktop, any nonzero m_keepratio counts as True and gives a best fit. Otherwise
            ' the picture is stretched to the box.
            If m_keepratio Then
                GetBestFitRectMobile(m_bmp.Width, m_bmp.Height, w, h, x, y, w, h)
            End If
        End If


        If m_shadow_check Then

            Dim shadowBitmap As Bitmap
            ' The shadow bitmap has the full box size and is drawn before the picture, so the
            ' picture covers the part that was cleared under it.
            shadowBitmap = BuildShadow(w, h)
            graf.DrawImage(shadowBitmap, x, y)
        End If
        If m_border_radius_check Or m_shadow_check Then
            Dim w2 As Integer = w
            Dim h2 As Integer = h
            ' With a shadow, the picture area shrinks by the shadow offsets to leave room for the
            ' shadow on the right and below. For example, w 200 with offset 10 gives 190. A result
            ' of 0 or less falls back to the full size.
            If m_shadow_check Then
                w2 = w2 - m_shadow_hozizontal
                h2 = h2 - m_shadow_vertical
                If w2 <= 0 Then w2 = w
                If h2 <= 0 Then h2 = h
            End If
            ' A rounded copy of the bitmap is used only when there is no border. With a border,
            ' Draw2 rounds only the border path, and the picture itself keeps square corners.
            If m_border_radius_check And m_border_style = 0 Then
                Dim rounded As CBmp = MakeRoundedCorners(m_bmp.GetCopyBitmap, m_border_radius, w2, h2)
                Draw2(graf, rounded, x, y, w2, h2)

            Else
                Draw2(graf, m_bmp, x, y, w2, h2)
            End If
        Else

            Draw2(graf, m_bmp, x, y, w, h)
        End If
    End Sub
    ''' <summary>
    ''' Computes the largest rectangle with the source's aspect ratio inside the destination and
    ''' centres it by adding to the caller's x or y. For example, src 400x200 into 300x300 gives
    ''' 300x150 with y increased by 75. Any zero size leaves the outputs unchanged. The destination
    ''' values are ByVal copies, so callers can pass the same w and h variables as outputs.
    ''' </summary>
    Public Sub GetBestFitRectMobile(ByVal nSrcWidth As Integer, ByVal nSrcHeight As Integer, ByVal nDestWidth As Integer, ByVal nDestHeight As Integer, ByRef x As Integer, ByRef y As Integer, ByRef w As Integer, ByRef h As Integer)
        If nSrcWidth = 0 Or nSrcHeight = 0 Or nDestWidth = 0 Or nDestHeight = 0 Then
            Exit Sub
        End If
        w = nDestWidth
        h = nDestHeight
        If nDestWidth / nSrcWidth <> nDestHeight / nSrcHeight Then
            If nDestWidth / nSrcWidth > nDestHeight / nSrcHeight Then
                w = Int(nDestHeight * nSrcWidth / nSrcHeight + 0.5)
                x += Int((nDestWidth - w) / 2)
            Else
                h = Int(nDestWidth * nSrcHeight / nSrcWidth + 0.5)
                y += Int((nDestHeight - h) / 2)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Scales the source to cover the destination, using the larger of the two ratios. The overflow
    ''' is centred by moving x or y back by half of it. For example, src 400x200 into 300x300 gives
    ''' 600x300 with x reduced by 150. Any zero size leaves the outputs unchanged.
    ''' </summary>
    Public Sub GetZoomMobile(ByVal nSrcWidth As Integer, ByVal nSrcHeight As Integer, ByVal nDestWidth As Integer, ByVal nDestHeight As Integer, ByRef x As Integer, ByRef y As Integer, ByRef w As Integer, ByRef h As Integer)
        If nSrcWidth = 0 Or nSrcHeight = 0 Or nDestWidth = 0 Or nDestHeight = 0 Then
            Exit Sub
        End If
        w = nDestWidth
        h = nDestHeight
        If nDestWidth / nSrcWidth <> nDestHeight / nSrcHeight Then
            If nDestWidth / nSrcWidth > nDestHeight / nSrcHeight Then
                h = Int(nDestWidth * nSrcHeight / nSrcWidth + 0.5)
                y += (-Int(Math.Abs(nDestHeight - h))) / 2
            Else
                w = Int(nDestHeight * nSrcWidth / nSrcHeight + 0.5)
                x += (-Int(Math.Abs(nDestWidth - w))) / 2
            End If
        End If
    End Sub

    ''' <summary>
    ''' Draws into a wi by hi thumbnail. With the ratio locked, the picture is fitted and centred on
    ''' a white background. With no picture, the placeholder thumbnail is stretched over the whole
    ''' area.
    ''' </summary>
    Public Overrides Sub DrawThumbnail(ByVal graf As Graphics, ByVal wi As Integer, ByVal hi As Integer)
        If Not m_bmp.Active Then
            graf.DrawImage(m_bmpThumbnail, 0, 0, wi, hi)
        ElseIf m_keepratio = 1 Then
            Dim r As Rectangle
            graf.FillRectangle(Brushes.White, 0, 0, wi, hi)
            GetBmpBestFitRect(wi, hi, r)
            m_bmp.Draw(graf, r.X, r.Y, r.Width, r.Height)
        Else
            m_bmp.Draw(graf, 0, 0, wi, hi)
        End If
    End Sub

    ''' <summary>
    ''' Writes the CSS for the element. It builds border, radius and shadow declarations, adds popup
    ''' rules on desktop and min-width and height on the main rule, and lets the base class write
    ''' that rule. It then writes a "#&lt;id&gt;Inner" rule sized for the mode.
    ''' </summary>
    Public Overrides Function ExportCSSObject(ByVal fio As KernFileIO.KernFileIO, ByVal strCSSObj As String, ByVal strCSSFrame As String, ByVal userid As String, ByVal zindex As Integer, ByVal visible As Boolean, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer) As Boolean
        Dim bwi As Integer
        Dim borderstyle As String
        Dim pad_top, pad_right, pad_bottom, pad_left As Integer
        Dim shadowstyle As String
        Dim rondstyle As String
        Dim rubberborder As String
        Dim shadowhori As Integer
        Dim shadowvert As Integer
        shadowvert = m_shadow_vertical
        shadowhori = m_shadow_hozizontal
        ' A popup size of 0 or less is replaced by a best fit inside 800x800 before any rule uses
        ' it.
        If m_PopupW <= 0 Or m_PopupH <= 0 Then
            Dim r As Rectangle
            GetBmpBestFitRect(800, 800, r)
            m_PopupW = r.Width
            m_PopupH = r.Height
        End If
        rubberborder = ""
        rubberborder = "position: absolute;"
        pad_top = 0
        pad_bottom = 0
        pad_left = 0
        pad_right = 0

        GetPadding(pad_top, pad_bottom, pad_left, pad_right)
        bwi = 0
        borderstyle = "border:0px;"

        If m_border_style > 0 Then
            ' The CSS border adds to the box on both sides, so twice the thickness is subtracted
            ' from the desktop inner size. For example, 200x100 with thickness 2 and no shadow
            ' gives 196x96.
            bwi = 2 * m_border_thickness
            borderstyle = "border: " & m_border_thickness & "px"
            Select Case m_border_style

                Case 1 'border.style.solid
                    borderstyle += " solid "


                Case 2 'border.style.dotted
                    borderstyle += " dotted "


                Case 3 'border.style.dashed
                    borderstyle += " dashed "


                Case 4 'border.style.double
                    borderstyle += " double "


                Case 5
                    borderstyle += " groove "


                Case 6
                    borderstyle += " ridge "


                Case 7
                    borderstyle += " inset "


                Case 8
                    borderstyle += " outset "

            End Select
            Dim col As Color
            Dim r As Integer
            Dim g As Integer
            Dim b As Integer
            Dim luminosity As Integer
            Dim trans As Double
            m_kernel.FindColorInPalette(m_border_color, trans, r, g, b, luminosity, -1)
            col = Color.FromArgb(trans * 255, r, g, b)
            Dim alpha As String
            ' The alpha is written with one decimal place and a dot even in locales that use a
            ' decimal comma. For example, A = 128 gives "0.5".
            alpha = Replace(Format((col.A / 255), "0.0"), ",", ".")
            ' Produces, for example, "border: 2px solid rgba(255,0,0,1.0);".
            borderstyle = borderstyle & "rgba(" & col.R & "," & col.G & "," & col.B & "," & alpha & ");"

        End If
        rondstyle = ""
        If m_border_radius_check Then

            Dim str As String = "border-radius:" & m_border_radius & "px;"
            ' Each declaration is written three times: plain, with the -webkit- prefix and with
            ' the -moz- prefix.
            rondstyle = str & "-webkit-" & str & "-moz-" & str

        End If
        shadowstyle = ""
        If m_shadow_check Then
            ' The shadow rule uses the RGB of m_shadowcolor with a fixed 0.5 alpha, whatever alpha
            ' the colour holds.
            Dim str As String = "box-shadow:" & m_shadow_hozizontal & "px " & m_shadow_vertical & "px " & m_shadow_blur & "px rgba(" & m_shadowcolor.R & "," & m_shadowcolor.G & "," & m_shadowcolor.B & ",0.5);"
            shadowstyle = str & "-webkit-" & str & "-moz-" & str

        Else
            ' With no shadow the offsets become 0, so the size formulas below subtract nothing for
            ' it.
            shadowhori = 0
            shadowvert = 0
        End If

        ' On desktop, the popup container starts hidden above other content (z-index 999). Its
        ' inner picture has the popup size and a fixed 10 px corner radius.
        If Not m_kernel.isjQueryMobileVersion() And m_expandonclick = True Then
            fio.WriteString("#" & userid & "PopUp {display:none;overflow:hidden;z-index:999}")
            rondstyle = "border-radius: 10px;-webkit-border-radius: 10px;-moz-border-radius: 10px;"

            fio.WriteString("#" & userid & "PopUpInner {" & rubberborder & "width:" & m_PopupW & "px;height:" & m_PopupH & "px;border:0px;overflow:hidden;" & rondstyle & "}")
        End If
        If m_kernel.isjQueryMobileVersion() And m_objectwrp.IsChildsAlign = 2 Then
            ' Replace acts on every "}" in the string, so each closing brace in strCSSObj gains
            ' the text-align declaration.
            strCSSObj = strCSSObj.Replace("}", "text-align: center;}")
        End If
        ' min-width is the width minus left and right padding. For example, w 300 with 10 px
        ' padding on each side gives "min-width:280px;".
        strCSSObj = strCSSObj.Replace("}", "min-width:" & (w - m_objectwrp.padding_left - m_objectwrp.padding_right).ToString() & "px;}")

        If m_kernel.isjQueryMobileVersion() Then
            'needed to prevent to disapear the picture
            Dim dicpad As New Dictionary(Of String, String)
            dicpad.Add("padding-top", m_objectwrp.padding_top.ToString() & "px")
            dicpad.Add("padding-bottom", m_objectwrp.padding_bottom.ToString() & "px")
            ' The height excluding vertical padding is floored at 0 and written both as height and
            ' as min-height.
            Dim HeighoutPadding As Double = m_objectwrp.h - m_objectwrp.padding_top - m_objectwrp.padding_bottom
            If HeighoutPadding < 0 Then HeighoutPadding = 0
            dicpad.Add("height", HeighoutPadding.ToString() & "px")
            dicpad.Add("min-height", HeighoutPadding.ToString() & "px")
            strCSSObj = updateStrCSSObj(strCSSObj, dicpad)
        End If

        ' The base class writes the main rule before the Inner rule below, with the strCSSObj
        ' edited above.
        MyBase.ExportCSSObject(fio, strCSSObj, strCSSFrame, userid, zindex, visible, x, y, w, h)

        If m_kernel.isjQueryMobileVersion() Then
            Dim left, top, imageWidth, imageHeight As String
            left = "left:0px;"
            top = "top:0px;"
            ' newProportion is the horizontal scale and oldProportion the vertical scale. For
            ' example, a 400x200 picture in a 300x300 box gives 0.75 and 1.5.
            Dim newProportion As Double = w / m_bmp.Width
            Dim oldProportion As Double = h / m_bmp.Height
            imageWidth = "width:" & m_bmp.Width & "px;"
            imageHeight = "height:" & m_bmp.Height & "px;"
            Dim bgcolor As String

            Dim strbmsizing As String
            Dim str As String
            strbmsizing = " box-sizing: border-box; -moz-box-sizing: border-box; -webkit-box-sizing: border-box; "
            bgcolor = ""
            Select Case m_imageSizing
                Case IMAGE_SIZING.NONE
                    'Nothing
                    bgcolor = bgcolor & ""
                Case IMAGE_SIZING.BESTFIT
                    ' BESTFIT takes the smaller scale. In the example, the width is 300 and the
                    ' height 150, with top (300 - 150) / 2 = 75, before the shadow offsets are
                    ' subtracted.
                    If newProportion <= oldProportion Then
                        imageWidth = "width:" & (w - shadowhori) & "px;"
                        imageHeight = "height:" & (m_bmp.Height * newProportion - shadowvert) & "px;"
                        top = "top:" & ((h - m_bmp.Height * newProportion) / 2) & "px;"
                    Else
                        imageWidth = "width:" & (m_bmp.Width * oldProportion - shadowhori) & "px;"
                        imageHeight = "height:" & (h - shadowvert) & "px;"
                        left = "left:" & ((w - m_bmp.Width * oldProportion) / 2) & "px;"
                    End If
                    bgcolor = bgcolor & "margin:0 auto;display:block;"
                Case IMAGE_SIZING.STRETCH
                    ' A full-width STRETCH image uses 100% width, so it follows the page width.
                    ' Otherwise it uses the box width minus the shadow offset.
                    If m_objectwrp.IsFullWidth <> 0 Then
                        imageWidth = "width:100%;"
                    Else
                        imageWidth = "width:" & (w - shadowhori) & "px;"
                    End If

                    imageHeight = "height:" & (h - shadowvert) & "px;"
                Case IMAGE_SIZING.ZOOM
                    ' ZOOM takes the larger scale. In the same example, the width is 400 * 1.5 =
                    ' 600 and the height 300, with left (300 - 600) / 2 = -150.
                    If newProportion >= oldProportion Then
                        imageWidth = "width:" & (w - shadowhori) & "px;"
                        imageHeight = "height:" & (m_bmp.Height * newProportion - shadowvert) & "px;"
                        top = "top:" & ((h - m_bmp.Height * newProportion) / 2) & "px;"
                    Else
                        imageWidth = "width:" & (m_bmp.Width * oldProportion - shadowhori) & "px;"
                        imageHeight = "height:" & (h - shadowvert) & "px;"
                        left = "left:" & ((w - m_bmp.Width * oldProportion) / 2) & "px;"
                    End If

                    bgcolor = bgcolor & "margin:0 auto;display:block;"
                Case IMAGE_SIZING.MAXWIDTH
                    ' MAXWIDTH uses the same formulas as BESTFIT in the CSS. Its difference is
                    ' that Draw sets the element's height from the width.
                    If newProportion <= oldProportion Then
                        imageWidth = "width:" & (w - shadowhori) & "px;"
                        imageHeight = "height:" & (m_bmp.Height * newProportion - shadowvert) & "px;"
                        top = "top:" & ((h - m_bmp.Height * newProportion) / 2) & "px;"
                    Else
                        imageWidth = "width:" & (m_bmp.Width * oldProportion - shadowhori) & "px;"
                        imageHeight = "height:" & (h - shadowvert) & "px;"
                        left = "left:" & ((w - m_bmp.Width * oldProportion) / 2) & "px;"
                    End If
                    bgcolor = bgcolor & "margin:0 auto;display:block;"
            End Select

            ' rubberborder supplies "position: absolute;", which makes the top and left values
            ' position the inner image.
            str = bgcolor & imageWidth & imageHeight & rubberborder & top & left & borderstyle & rondstyle & shadowstyle & strbmsizing
            fio.WriteString("#" & userid & "Inner {" & str & "}")

        Else
            ' The & operator binds looser than -, so w - bwi - shadowhori is evaluated first. For
            ' example, 200 - 4 - 10 gives "width:186px;".
            fio.WriteString("#" & userid & "Inner {" & rubberborder & "width:" & w - bwi - shadowhori & "px;height:" & h - bwi - shadowvert & "px;" & borderstyle & rondstyle & shadowstyle & "}")

        End If
        Return True
    End Function

    ''' <summary>
    ''' For a local or UNC GIF, JPEG or PNG, it finds or makes the export copy and then shrinks that
    ''' copy to the selected diagonal. Every exception is swallowed, so a failed copy or resize
    ''' leaves the export as it was.
    ''' </summary>
    Sub ResizeImageFileForHTML()
        Dim dossier As System.IO.FileInfo

        Dim expfilename As String = ""
        Try
            If m_filename <> "" Then
                Dim utils As New LMUtilCOM9.CLMUtil()
                Dim loc As Integer = utils.GetFileLocation(m_filename)
                If (loc = GFL_LOCAL Or loc = GFL_UNC) Then
                    dossier = New System.IO.FileInfo(m_filename)
                    Dim ext As String = dossier.Extension.ToLower()

                    If ext = ".gif" Or ext = ".jpg" Or ext = ".jpeg" Or ext = ".png" Then
                        ' A file already under the web path is its own export copy. For any other
                        ' file, GetExportName supplies the target path.
                        If m_filename.IndexOf(m_kernel.WebPath) >= 0 Then
                            expfilename = m_filename
                        Else
                            Dim res As Integer
                            res = m_kernel.GetExportName(m_filename, expfilename)
                            ' Return values 0 and 1 skip the copy. Any other value creates the
                            ' target folder and copies the file when it exists and differs from
                            ' the target.
                            If res <> 0 And res <> 1 Then

                                expfilename = expfilename
                                dossier = New System.IO.FileInfo(expfilename)
                                System.IO.Directory.CreateDirectory(dossier.DirectoryName)
                                Dim copyfile As Boolean = False
                                If System.IO.File.Exists(m_filename) Then copyfile = True
                                If System.IO.File.Exists(expfilename) Then
                                    ' A target whose bytes already match is not overwritten.
                                    If RalreRel.VBHelpers.CompareBinary(m_filename, expfilename) Then copyfile = False
                                End If
                                If copyfile Then
                                    System.IO.File.Copy(m_filename, expfilename, True)
                                End If
                            End If
                        End If
                        If System.IO.File.Exists(expfilename) Then
                            If m_imgOutputSize <> IMAGE_OUTPUT_SIZE.ORIGINAL Then
                                If imgOutputSizes.ContainsKey(m_imgOutputSize) Then

                                    Dim imgOutputSize As Integer = imgOutputSizes(m_imgOutputSize)
                                    ' new bitmap, retrieve buffered data for the specified exp file (better than write down the exp file)
                                    Dim bmp As New Bitmap(expfilename)
                                    ' The diagonal rounds to an Integer. For example, 3000x2000
                                    ' gives 3606, and MEDIUM_QUALITY gives ratio 1024 / 3606 and a
                                    ' new size of 852x568. Images whose diagonal is already at or
                                    ' below the target get a ratio of 1 or more and are left
                                    ' alone.
                                    Dim originalDiag As Integer = Math.Sqrt(Math.Pow(bmp.Width, 2) + Math.Pow(bmp.Height, 2))
                                    Dim resizeRatio As Double = imgOutputSize / originalDiag
                                    If resizeRatio < 1 And resizeRatio > 0 Then
                                        Dim newWidth As Integer = bmp.Width * resizeRatio
                                        Dim newHeight As Integer = bmp.Height * resizeRatio
                                        Dim newBmp As New Bitmap(newWidth, newHeight)
                                        Dim g As Graphics
                                        Dim rec As New Rectangle(0, 0, newWidth, newHeight)
                                        g = Graphics.FromImage(newBmp)
                                        g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                                        g.DrawImage(bmp, rec, New Rectangle(0, 0, bmp.Width, bmp.Height), GraphicsUnit.Pixel)
                                        g.Dispose()
                                        ' The source Bitmap is disposed before saving over the
                                        ' same path, because GDI+ keeps a file opened with New
                                        ' Bitmap(path) locked until it is disposed; its format is
                                        ' kept so the copy stays a GIF, JPEG or PNG.
                                        Dim sourceFormat As Imaging.ImageFormat = bmp.RawFormat
                                        bmp.Dispose()
                                        newBmp.Save(expfilename, sourceFormat)
                                        newBmp.Dispose()
                                    End If
                                End If
                            End If
                        End If

                    End If

                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns the src to use in exported HTML. A local or UNC GIF, JPEG or PNG gives the
    ''' web-relative path of its export copy, and a file at another location is returned as stored.
    ''' With no file, or a local file in another format, the element is drawn into a PNG in an
    ''' "images" folder beside the current HTML file.
    ''' </summary>
    Public Function GetImageFilenameForHTML() As String
        Dim globexpfilename As String = ""
        Dim dossier As System.IO.FileInfo

        If m_filename <> "" Then
            Dim utils As New LMUtilCOM9.CLMUtil()
            Dim loc As Integer = utils.GetFileLocation(m_filename)
            If (loc = GFL_LOCAL Or loc = GFL_UNC) Then
                dossier = New System.IO.FileInfo(m_filename)
                Dim ext As String = dossier.Extension.ToLower()

                If ext = ".gif" Or ext = ".jpg" Or ext = ".jpeg" Or ext = ".png" Then
                    If m_filename.IndexOf(m_kernel.WebPath) >= 0 Then
                        globexpfilename = m_filename
                    Else
                        Dim res As Integer
                        res = m_kernel.GetExportName(m_filename, globexpfilename)
                        If res <> 0 And res <> 1 Then

                            globexpfilename = globexpfilename
                            dossier = New System.IO.FileInfo(globexpfilename)
                            System.IO.Directory.CreateDirectory(dossier.DirectoryName)
                            ' FCopyCheckDate refreshes the export copy from the source file.
                            m_kernel.FCopyCheckDate(m_filename, globexpfilename)
                        End If
                    End If
                    ' Returns a path relative to the web output, so the src points at the export
                    ' copy.
                    Return m_kernel.FileToRelatifPathWeb(globexpfilename) ' Don't add "images" down to root path
                End If

            Else
                Return m_filename
            End If
        End If
        Dim anomfile As String
        Dim anomtmp As String
        Dim savedBorderRadiusCheck As Boolean
        Dim savedShadowCheck As Boolean
        Dim savedBorderStyle As Integer
        m_kernel.GetCurrentHTMLName(anomfile)
        dossier = New System.IO.FileInfo(anomfile)
        System.IO.Directory.CreateDirectory(dossier.DirectoryName & "\images")
        ' For a page "index.html" and an object "Img1", the picture is "images\index_Img1.png",
        ' and the render goes first to "images\index_Img1tmp.png".
        anomfile = System.IO.Path.Combine(dossier.DirectoryName, "images", dossier.Name.Substring(0, dossier.Name.Length - dossier.Extension.Length) & "_" & m_objectwrp.objectname & ".png")
        anomtmp = System.IO.Path.Combine(dossier.DirectoryName, "images", dossier.Name.Substring(0, dossier.Name.Length - dossier.Extension.Length) & "_" & m_objectwrp.objectname & "tmp.png")
        globexpfilename = m_kernel.FileToRelatifPathWeb(anomfile)
        ' Shadow, rounding and border are switched off for the render, because the CSS export adds
        ' them in the browser. The Finally block restores them even when drawing fails.
        savedShadowCheck = m_shadow_check
        savedBorderRadiusCheck = m_border_radius_check
        savedBorderStyle = m_border_style
        m_shadow_check = False
        m_border_radius_check = False
        m_border_style = 0
        Try

            Dim WO, HO As Integer

            WO = m_objectwrp.w
            HO = m_objectwrp.h
            Dim bmpTempLayo As CBmp
            Dim grafTempLayo As Graphics
            bmpTempLayo = New CBmp(WO, HO, Imaging.PixelFormat.Format32bppArgb)

            grafTempLayo = bmpTempLayo.GetGraphics()

            ' Draws at the element's own size into a transparent 32-bit bitmap, with the same code
            ' path the editor uses.
            Draw(grafTempLayo, 0, 0, WO, HO)
            bmpTempLayo.Export(anomtmp, Imaging.ImageFormat.Png)
            bmpTempLayo.Clear()
            bmpTempLayo = Nothing
        Catch e As Exception
            ' A render failure returns "", so the img tag gets an empty src. The decoration
            ' settings are still restored by Finally.
            Return ""
        Finally
            m_shadow_check = savedShadowCheck
            m_border_radius_check = savedBorderRadiusCheck
            m_border_style = savedBorderStyle
        End Try
        ' The result of OptimiseFileCompare, given the final and temporary PNG paths, becomes the
        ' returned src.
        Return m_vbh.OptimiseFileCompare(m_kernel, anomfile, anomtmp)

    End Function

    ''' <summary>
    ''' Writes the opening HTML. When expand-on-click is on, the hidden popup container comes first.
    ''' Mobile mode then writes a wrapper div, an optional link from branch 0 and an img carrying
    ''' the picture's pixel size. Desktop mode places the img inside any frame markup.
    ''' ExportHTMLLayoutObjectNext writes the matching "&lt;/div&gt;".
    ''' </summary>
    Public Overrides Function ExportHTMLLayoutObjectPre(ByVal fio As KernFileIO.KernFileIO, ByVal strFrameStart As String, ByVal strFrameEnd As String, ByVal alt As String, ByVal userid As String, ByRef tab As Integer) As Boolean
        Dim filename As String
        filename = GetImageFilenameForHTML()
        If m_expandonclick = True Then
            fio.WriteString("<div id='" + userid + "PopUp'>")
            fio.WriteString("  <img id='" + userid + "PopUpInner' src='" + filename + "' alt='' />")
            fio.WriteString("</div>")
        End If
        If m_kernel.isjQueryMobileVersion() Then
            Dim prelink As String
            Dim postlink As String
            prelink = ""
            postlink = ""
            If m_kernel.isjQueryMobileVersion() Then
                Dim branch As LMHypKernelWrp9.CLMBranch
                Dim linkcontent As String
                branch = Nothing
                m_objectwrp.GetBranch(0, branch)
                ' A link from branch 0 wraps the image in an anchor whose data-transition is the
                ' branch's effect.
                If branch.IsBranchingSomewhere() Then
                    linkcontent = branch.GetLinkToForjQuery()
                    prelink = "<a href=""" & linkcontent & """ data-transition=""" & branch.jQEffect & """ >"
                    postlink = "</a>"
                End If
            End If

            Dim strfullwidth As String = ""
            ' Any nonzero flag counts as full width. Only BESTFIT, ZOOM and MAXWIDTH get a class,
            ' so STRETCH and NONE leave the div without one.
            If m_objectwrp.IsFullWidth Then
                Select Case m_imageSizing
                    Case IMAGE_SIZING.BESTFIT
                        strfullwidth = "class='img-full-width img-bestfit object-is-container'"
                    Case IMAGE_SIZING.ZOOM
                        strfullwidth = "class='img-full-width img-zoom object-is-container'"
                    Case IMAGE_SIZING.MAXWIDTH
                        strfullwidth = "class='img-full-width img-maxwidth object-is-container'"
                End Select
            End If

            fio.WriteString("<div id='" + userid + "' " + strfullwidth + ">")
            fio.WriteString("   " + prelink + "<img id='" + userid + "Inner' src='" + filename + "' " + _
                            "data-img-width='" + m_bmp.Width.ToString() + "px' " + _
                            "data-img-height='" + m_bmp.Height.ToString() + "px' alt=""" + alt + """ />" + postlink)
            Return True
        Else


            ' Count() on a String counts its characters, so any non-empty frame start takes this
            ' branch. The indentation level then grows by 2.
            If strFrameStart.Count() > 0 Then
                fio.WriteString("<div id='" + userid + "'>")
                fio.WriteString("    " + strFrameStart)
                fio.WriteString("       <img id='" + userid + "Inner' src='" + filename + "' alt=""" + alt + """ />")
                fio.WriteString("    " + strFrameEnd)
                tab += 2
            Else
                fio.WriteString("<div id='" + userid + "'>")
                fio.WriteString("   <img id='" + userid + "Inner' src='" + filename + "' alt=""" + alt + """ />")
            End If
            Return True
        End If
    End Function
    Public Overrides Function ExportHTMLLayoutObjectNext(ByVal fio As KernFileIO.KernFileIO, ByVal strFrameEnd As String, ByRef tab As Integer) As Boolean
        ' Closes the wrapper div opened in ExportHTMLLayoutObjectPre. The desktop frame end was
        ' already written there.
        fio.WriteString("</div>")
        Return True
    End Function
    ''' <summary>
    ''' On desktop, this registers the element with LMImage and resolves its tag when is.ns holds.
    ''' On mobile, it writes the base parameters as given. With expand-on-click, it defines the
    ''' &lt;name&gt;.PopUp function called by the OnClick action that ExpandPopupSyncroJavscript
    ''' maintains.
    ''' </summary>
    Public Overrides Function ExportToDHTML(ByVal fio As KernFileIO.KernFileIO, ByVal userid As String, ByVal strBaseParam As String) As Boolean

        If Not m_kernel.isjQueryMobileVersion Then
            fio.WriteString("LMObjects[objindex++] = LMImage(" & strBaseParam & ");")
            fio.WriteString("if(is.ns) " + userid + "=FindTagFromId('" + userid + "');")
        Else
            fio.WriteString(strBaseParam)
        End If

        ' The popup opens at the stored m_PopupW by m_PopupH size, the same values used in the
        ' PopUpInner CSS rule.
        If m_expandonclick = True Then fio.WriteString(ObjectName & ".PopUp=new Function(""LMImageOpenPopUp('" + userid + "'," & m_PopupW & "," & m_PopupH & ");"");")


        Return True
    End Function

    Public Overrides Function GetPresetName() As String
        Return "Img"
    End Function

    ''' <summary>
    ''' Fits the loaded picture inside the element's box with its aspect ratio and resizes the
    ''' bitmap in memory. For example, 800x600 in a 200x200 box becomes 200x150.
    ''' </summary>
    Sub ResizeBMPFormMemmory()
        Dim x As Integer = 0
        Dim y As Integer = 0
        Dim w As Integer = m_objectwrp.w
        Dim h As Integer = m_objectwrp.h
        GetBestFitRectMobile(m_bmp.Width, m_bmp.Height, w, h, x, y, w, h)
        m_bmp.BitmapResize(w, h)

    End Sub



    ''' <summary>
    ''' For a file-based picture, it loads the bitmap when inactive and refits it when its size
    ''' differs from the box. For a mask picture, it rebuilds the bitmap from the masks at box size.
    ''' </summary>
    Public Overrides Sub ReGenerate()
        If m_filename <> "" Then
            If Not m_bmp.Active Then
                m_bmp = New CBmp(m_filename)
                If m_bmp.Width <> m_objectwrp.w Or m_bmp.Height <> m_objectwrp.h Then
                    ResizeBMPFormMemmory()
                End If

            Else
                ' An active bitmap of the wrong size is reloaded from the file before resizing, so
                ' each refit starts from the full-resolution picture.
                If m_bmp.Width <> m_objectwrp.w Or m_bmp.Height <> m_objectwrp.h Then
                    m_bmp.Clear()
                    m_bmp = New CBmp(m_filename)
                    ResizeBMPFormMemmory()
                End If

            End If
        Else
            m_bmp.Clear()
            ' With no file and no masks, the bitmap stays cleared and Draw shows the placeholder.
            If UBound(m_masks) = -1 Then Exit Sub

            Dim i As Integer

            Dim alpha As Double
            Dim blue As Integer
            Dim green As Integer
            Dim red As Integer
            Dim luminosity As Integer

            For i = 0 To UBound(m_masks)
                ' Each mask's colour name is resolved through the palette into transparency and
                ' RGB before ApplyMaskColor uses them.
                m_kernel.FindColorInPalette(m_masks(i).maskcolor.name, alpha, red, green, blue, luminosity, -1)

                m_masks(i).maskcolor.transparence = alpha
                m_masks(i).maskcolor.r = red
                m_masks(i).maskcolor.g = green
                m_masks(i).maskcolor.b = blue
            Next

            m_bmp.ApplyMaskColor(m_objectwrp.w, m_objectwrp.h, m_masks, m_srcfilename)


        End If
    End Sub

    Public Overrides Function GetPropertyClass() As Object
        Return m_netcomclass
    End Function

    ''' <summary>
    ''' Returns the bare file name for an existing local file. It returns "" for no file, for a name
    ''' starting with "HTTP" in any case, and for a missing file.
    ''' </summary>
    Public Overrides Function GetInfo() As String
        If m_filename = "" Then Return ""
        If m_filename.ToUpper().StartsWith("HTTP") Then Return ""
        If System.IO.File.Exists(m_filename) = False Then Return ""
        Try
            Dim fi As New System.IO.FileInfo(m_filename)
            Return fi.Name
        Catch e As Exception
            Return m_kernel.FileToRelatifPath(m_filename)
        End Try
    End Function

    ''' <summary>
    ''' Copies the settings from another image. Arrays and class instances are assigned by
    ''' reference, so both elements then share one mask array and one CBmp. Clearing or resizing
    ''' that bitmap through one element changes the other.
    ''' </summary>
    Public Overrides Sub CopyFrom(ByVal obj As KernelManageObject.CLMManageObject)
        Dim clp As OBJImg = DirectCast(obj, OBJImg)

        m_filename = clp.m_filename
        m_keepratio = clp.m_keepratio
        m_expandonclick = clp.m_expandonclick

        m_srcfilename = clp.m_srcfilename
        m_PopupW = clp.m_PopupW
        m_PopupH = clp.m_PopupH

        m_masks = clp.m_masks

        m_border_style = clp.m_border_style
        m_border_thickness = clp.m_border_thickness
        m_border_color = clp.m_border_color

        m_border_radius_check = clp.m_border_radius_check
        m_border_radius = clp.m_border_radius
        m_shadow_check = clp.m_shadow_check
        m_shadow_hozizontal = clp.m_shadow_hozizontal
        m_shadow_vertical = clp.m_shadow_vertical
        m_shadow_blur = clp.m_shadow_blur
        m_shadowcolor = clp.m_shadowcolor
        m_imageSizing = clp.m_imageSizing

        m_bmp = clp.m_bmp
    End Sub

    ''' <summary>
    ''' Starts from the whole destination rectangle and keeps it when the ratio is unlocked, when no
    ''' picture can be loaded, or when any size is 0. Otherwise it shrinks one side to the picture's
    ''' ratio and centres it. For example, 2000x1000 into 800x800 gives 800x400 at Y 200.
    ''' </summary>
    Public Sub GetBmpBestFitRect(ByVal nDestWidth As Integer, ByVal nDestHeight As Integer, ByRef rect As Rectangle)
        rect.X = 0
        rect.Y = 0
        rect.Width = nDestWidth
        rect.Height = nDestHeight
        If m_keepratio = 0 Then Exit Sub
        ' Tries to load the picture first, so the fit can still be computed when nothing has drawn
        ' the element yet.
        If Not m_bmp.Active Then ReGenerate()
        If Not m_bmp.Active Then Exit Sub
        Dim nSrcWidth As Integer = m_bmp.Width
        Dim nSrcHeight As Integer = m_bmp.Height
        If nSrcWidth = 0 Or nSrcHeight = 0 Or _
            nDestWidth = 0 Or nDestHeight = 0 Then Exit Sub
        If nDestWidth / nSrcWidth = nDestHeight / nSrcHeight Then Exit Sub
        If nDestWidth / nSrcWidth > nDestHeight / nSrcHeight Then
            rect.Width = Int(nDestHeight * nSrcWidth / nSrcHeight + 0.5)
            rect.X = Int((nDestWidth - rect.Width) / 2)
        Else
            rect.Height = Int(nDestWidth * nSrcHeight / nSrcWidth + 0.5)
            rect.Y = Int((nDestHeight - rect.Height) / 2)
        End If
    End Sub

    ''' <summary>
    ''' On desktop with the ratio locked, it snaps a requested size to the best fit of the picture.
    ''' For example, dragging to 300x300 with a 400x200 picture gives 300x150. The position
    ''' arguments are not changed.
    ''' </summary>
    Public Overrides Sub SizeChange(ByRef xi As Integer, ByRef yi As Integer, ByRef wi As Integer, ByRef hi As Integer)
        If m_kernel.isjQueryMobileVersion Then Exit Sub
        Dim rect As Rectangle
        If m_keepratio <> 1 Then Exit Sub
        GetBmpBestFitRect(wi, hi, rect)
        If wi = rect.Width And hi = rect.Height Then Exit Sub
        wi = rect.Width
        hi = rect.Height
    End Sub

    ''' <summary>
    ''' The defaults are 240x180 on desktop and 200x150 on mobile. An element that already has a
    ''' nonzero width or height keeps its own size.
    ''' </summary>
    Public Overrides Sub GetDefaultWH(ByRef w As Integer, ByRef h As Integer)
        If Not m_kernel.isjQueryMobileVersion Then
            w = 240
            h = 180
        Else
            w = 200
            h = 150
        End If
        If m_objectwrp.w <> 0 Or m_objectwrp.h <> 0 Then
            w = m_objectwrp.w
            h = m_objectwrp.h
        End If
    End Sub

    Public Overrides Function WantLink() As Integer
        Return LinkType.OneLink
    End Function

    Public Overrides Function WantDefaultMouseEvents() As Boolean
        Return True
    End Function

    Public Overrides Function WantDefaultVisualActions() As Boolean
        Return True
    End Function
    Public Overrides Function WantDefaultControlBarActions() As Boolean
        Return False
    End Function


    ''' <summary>
    ''' On desktop, every handle is enabled and proportional resizing follows the ratio lock. On
    ''' mobile, NONE disables all handles because its size comes from the picture, and MAXWIDTH
    ''' disables the top and bottom handles because its height is derived from the width.
    ''' </summary>
    Public Overrides Sub GetAnchorFlags(ByRef bMove As Boolean, ByRef bForceProportional As Boolean, ByRef bLeft As Boolean, ByRef bTop As Boolean, ByRef bRight As Boolean, ByRef bBottom As Boolean)
        bMove = True
        bForceProportional = m_keepratio <> 0
        bLeft = True
        bRight = True
        bTop = True
        bBottom = True
        If m_kernel.isjQueryMobileVersion() Then
            bForceProportional = False
            bLeft = m_imageSizing <> IMAGE_SIZING.NONE
            bRight = m_imageSizing <> IMAGE_SIZING.NONE
            bTop = m_imageSizing <> IMAGE_SIZING.MAXWIDTH And m_imageSizing <> IMAGE_SIZING.NONE
            bBottom = m_imageSizing <> IMAGE_SIZING.MAXWIDTH And m_imageSizing <> IMAGE_SIZING.NONE
        End If
    End Sub

    Public Overrides Sub ShowTabElement(ByVal tab As System.Windows.Forms.TabPage)
        ' The panel is added to the tab before Init is called on it.
        Dim pnl As New TabImage(Me, m_objectwrp)
        pnl.BackColor = Color.FromKnownColor(KnownColor.Control)
        pnl.ForeColor = Color.FromKnownColor(KnownColor.WindowText)
        tab.Controls.Add(pnl)
        pnl.Init()
    End Sub

    Public Overrides Sub SetTabOptions(ByVal tab As Object)
        ' The tab is late-bound through Object, so Init is resolved at run time.
        tab.Init(m_objectwrp, "Img")
        tab.Visible = True
    End Sub

    Public Overrides Sub SetTabActions(ByVal tab As Object)
        Dim eventsname() As String
        Dim eventsdescription() As String
        m_objectwrp.GetEventsName(eventsname)
        m_objectwrp.GetEventsDescription(eventsdescription)
        tab.Init(m_objectwrp, "", True, True, eventsname, eventsdescription)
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
        ' With the ratio locked, the position tab also receives the width/height proportion from
        ' GetProp.
        If m_keepratio = 1 Then
            Dim prop As Double
            prop = GetProp()
            tab.InitTP(m_objectwrp, True, True, True, False, True, True, True, True, True, True, prop)

        Else

            tab.InitTP(m_objectwrp, True, True, True, False, True, True, True, True, True)
        End If
        tab.Visible = True
    End Sub

    ''' <summary>
    ''' Uses the picture's width/height ratio, or the box's ratio when no picture is loaded. For
    ''' example, 400x200 gives 2.0. Because the division is Double, a zero height gives Infinity or
    ''' NaN instead of an exception.
    ''' </summary>
    Public Function GetProp() As Double
        If m_bmp.Active Then
            Return CDbl(m_bmp.Width) / CDbl(m_bmp.Height)
        Else
            Return CDbl(m_objectwrp.w) / CDbl(m_objectwrp.h)
        End If
    End Function

    ''' <summary>
    ''' Accepts a dropped file when its lower-cased extension, dot included, exactly matches an
    ''' entry in the list. A file without an extension yields "", which matches no entry.
    ''' </summary>
    Public Overrides Function SupportFileDropped(ByVal filename As String) As Boolean
        Dim f As New System.IO.FileInfo(filename)
        Dim ext As String = f.Extension.ToLower()
        Dim strsup As String = ".bmp,.cut,.dcx,.dcm,.dds,.exr,.fits,.fit,.ftx,.hdr,.icns,.ico,.cur,.iff,.iwi,.gif,.jpg,.jpe,.jpeg,.jp2,.lbm,.lif," & _
            ".mdl,.pal,.pcd,.pcx,.pic,.png,.pbm,.pgm,.pnm,.pnm,.pix,.psd,.psp,.pxr,.raw,.rot,.sgi,.bw,.rgb,.rgba,.texture,.tga,.tif,.tpl,.utx,.wal,.vtf,.wdp,.hdp,.xpm"
        Dim strTab() As String
        strTab = strsup.Split(",")
        Dim s As String
        For Each s In strTab
            If s = ext Then Return True
        Next
        Return False

    End Function

End Class
