' Renders a jQuery Mobile button that holds a Font Awesome icon or an image and an optional label,
' both as exported HTML and CSS and as a preview bitmap in the editor. BuildHTMLString and
' BuildCSSString produce the markup and styles. The export methods write them out directly.
' GenerateImage instead writes a temporary page with three recoloured copies of the button, has
' LMSnap capture that page into m_bitmap, and then CalculateSize fits the wrapper's h and w to the
' capture and triggers relayout. Load and Save store the settings as a fixed sequence of strings,
' so both must keep the same order. The size tables filled in Init must exist before any sizing or
' CSS method runs.
Imports System.Drawing
Imports System.Resources
Imports System.Collections.Generic
Imports System.Globalization

Imports KernelManageObject
Imports KernFileIO
Imports LMHypKernelWrp9
Imports LMSnap
Imports System.Runtime.InteropServices
Imports LMUtilRes9
Imports RalreRel

Public Class OBJjQIconButton
    Inherits CLMManageObject

    ''' <summary>
    ''' Kernel obtained from the wrapper in Init. It supplies palette lookups, path conversion, temp
    ''' directories and relayout.
    ''' </summary>
    Private m_kernel As CLMKernel
    Public m_netcomclass As jQIconButtonPropertyClass
    ''' <summary>
    ''' Localised strings and the fallback thumbnail bitmap are read from this assembly's
    ''' "LMjQIconButton.strings" resource.
    ''' </summary>
    Private m_ResMan As System.Resources.ResourceManager = New System.Resources.ResourceManager("LMjQIconButton.strings", Me.GetType().Assembly)
    Public m_vbh As New RalreRel.VBHelpers
    ''' <summary>
    ''' Holds the label and the jQuery Mobile data-* options that BuildHTMLString turns into
    ''' attributes and that Load, Save and CopyFrom carry.
    ''' </summary>
    Public m_jQueryDrawParameter As New RalreRel.CjQueryDrawParameter
    Public m_CManagejQuery As CManagejQuery
    Public m_disabled As Boolean = False

    ''' <summary>
    ''' Cleared by CalculateSize while the kernel relays out the page, so that Draw returns at once
    ''' instead of drawing or starting another capture.
    ''' </summary>
    Private m_doDraw As Boolean = True

    Private Const GFL_LOCAL As Integer = &H1
    Private Const GFL_UNC As Integer = &H4

    ''' <summary>
    ''' Cached preview capture. It stays Nothing until GenerateImage runs and is disposed by
    ''' ZapBitmap and ReGenerate.
    ''' </summary>
    Dim m_bitmap As Bitmap = Nothing
    Public m_Icon As Bitmap
    ''' <summary>
    ''' The three tables below are keyed only by the named sizes. Looking up CUSTOM or AUTO would
    ''' throw KeyNotFoundException, so every lookup first checks for those two values.
    ''' </summary>
    Private buttonWidths As Dictionary(Of ButtonSize, Integer) = New Dictionary(Of ButtonSize, Integer)
    Private buttonHeights As Dictionary(Of ButtonSize, Integer) = New Dictionary(Of ButtonSize, Integer)
    Private iconImgWidths As Dictionary(Of IconSize, Integer) = New Dictionary(Of IconSize, Integer)
    ''' <summary>
    ''' Name of a palette entry, not a colour value. FindColorInPalette resolves it to channels when
    ''' CSS is built.
    ''' </summary>
    Public m_Color As String = "GlobalColor2"
    Public m_textFont As CLogFont = New CLogFont("Arial", -11, 400)
    Public m_iconColor As String = "GlobalRollover"
    Public m_iconClassName As String = "fa-user"

    Public m_textPos As TextPosition = TextPosition.INSIDE_BOTTOM
    Public m_iconType As IconType = IconType.ICON
    Public m_iconImgSrc As String = ""
    ''' <summary>
    ''' Declared as Integer but holds an IconSize value. It is written into CSS class names such as
    ''' "fa-3x" and used to look up iconImgWidths.
    ''' </summary>
    Public m_iconSize As Integer = IconSize.NORMAL
    ''' <summary>
    ''' Declared as Integer but holds a ButtonSize value. Save writes it through ToString, so the
    ''' number is stored rather than the enum name.
    ''' </summary>
    Public m_buttonSize As Integer = ButtonSize.NORMAL

    ''' <summary>
    ''' Sets where the label goes. INSIDE_* values place it inside the anchor, before or after the
    ''' icon. OUTSIDE_* values place it outside the anchor but inside the container spans. NONE
    ''' leaves it out entirely.
    ''' </summary>
    Enum TextPosition
        NONE
        INSIDE_BOTTOM
        INSIDE_TOP
        OUTSIDE_BOTTOM
        OUTSIDE_TOP
    End Enum

    Enum IconType
        NONE
        ICON
        IMAGE
    End Enum

    ''' <summary>
    ''' The numbers matter: they become the "fa-Nx" and "img-size-fa-Nx" class suffixes and the keys
    ''' of iconImgWidths.
    ''' </summary>
    Enum IconSize
        VERY_SMALL = 1
        SMALL = 2
        NORMAL = 3
        BIG = 4
        VERY_BIG = 5
    End Enum

    ''' <summary>
    ''' CUSTOM and AUTO come first, so the named sizes are 2 to 6. setButtonSize subtracts one to
    ''' get the matching IconSize, for example NORMAL 4 becomes IconSize.NORMAL 3.
    ''' </summary>
    Enum ButtonSize
        CUSTOM
        AUTO
        VERY_SMALL
        SMALL
        NORMAL
        BIG
        VERY_BIG
    End Enum

    ''' <summary>
    ''' Wires the object to its wrapper and kernel, sets the layout defaults, fills the size tables,
    ''' and picks a black or white label colour that contrasts with the button's palette colour.
    ''' </summary>
    Public Overrides Sub Init(ByVal objet As Object)

        Dim red, green, blue, light As Integer
        Dim alpha As Double

        ' m_objectwrp reads this field back through a cast, so it must be assigned before any
        ' m_objectwrp use below.
        m_privateobjectwrp = objet

        m_objectwrp.GetKernel(m_kernel)
        m_netcomclass = New jQIconButtonPropertyClass(m_objectwrp, Me)
        m_CManagejQuery = New CManagejQuery(m_kernel)

        SupportsApparition = True
        SupportsFrame = True


        m_objectwrp.IsCanBeParent = False

        m_objectwrp.floating = 1

        m_objectwrp.margin_top = 10
        m_objectwrp.margin_bottom = 10
        m_objectwrp.margin_left = 10
        m_objectwrp.margin_right = 10
        m_objectwrp.IsFullWidth = False

        ' The buttons are square: each named size has the same value in both tables, for example
        ' NORMAL is 86 by 86.
        buttonWidths.Add(ButtonSize.VERY_SMALL, 44)
        buttonWidths.Add(ButtonSize.SMALL, 60)
        buttonWidths.Add(ButtonSize.NORMAL, 86)
        buttonWidths.Add(ButtonSize.BIG, 140)
        buttonWidths.Add(ButtonSize.VERY_BIG, 220)

        buttonHeights.Add(ButtonSize.VERY_SMALL, 44)
        buttonHeights.Add(ButtonSize.SMALL, 60)
        buttonHeights.Add(ButtonSize.NORMAL, 86)
        buttonHeights.Add(ButtonSize.BIG, 140)
        buttonHeights.Add(ButtonSize.VERY_BIG, 220)

        ' Highest pixel value for an image icon in each IconSize, used as max-width and max-height
        ' in BuildCSSString. For example, BIG gives 64px.
        iconImgWidths.Add(IconSize.VERY_SMALL, 16)
        iconImgWidths.Add(IconSize.SMALL, 32)
        iconImgWidths.Add(IconSize.NORMAL, 48)
        iconImgWidths.Add(IconSize.BIG, 64)
        iconImgWidths.Add(IconSize.VERY_BIG, 80)

        Try
            ' Reads the channels of the m_Color palette entry into the local variables.
            m_kernel.FindColorInPalette(m_Color, alpha, red, green, blue, light, -1)
            ' The label is black when at least two channels exceed 127, otherwise white. For
            ' example, (200, 200, 50) gives black and (200, 50, 50) gives white. If the palette
            ' lookup throws, the default font colour is kept.
            If (red > 127 And green > 127) Or (green > 127 And blue > 127) Or (blue > 127 And red > 127) Then
                m_textFont.col = Color.FromArgb(255, 0, 0, 0)
            Else
                m_textFont.col = Color.FromArgb(255, 255, 255, 255)
            End If

        Catch ex As Exception

        End Try

    End Sub

    Public Overrides Sub Destroy()

    End Sub

    Public Overrides ReadOnly Property ObjectName() As String
        Get
            ' Guards against a call made before Init has stored the wrapper.
            If m_objectwrp Is Nothing Then
                Return ""
            Else
                Return m_objectwrp.objectname
            End If

        End Get
    End Property

    Public ReadOnly Property m_objectwrp() As CLMObject
        Get
            Return CType(m_privateobjectwrp, CLMObject)
        End Get
    End Property

    ''' <summary>
    ''' Builds the preview lazily the first time the object becomes active.
    ''' </summary>
    Public Overrides Sub OnActivated()

        If (m_bitmap Is Nothing) Then
            GenerateImage()
        End If

    End Sub

    ''' <summary>
    ''' With a label, returns the text div holding the label, or holding nothing when emptyText is
    ''' set. Without a label, returns the placeholder empty-div regardless of emptyText.
    ''' GenerateImage depends on these two forms to protect the label text during renaming.
    ''' </summary>
    Public Function getTextHTMLValue(Optional emptyText As Boolean = False)
        Dim label = m_jQueryDrawParameter.m_label

        Dim emptyDiv = "<div class='empty-div'></div>"

        If m_jQueryDrawParameter.m_label <> "" Then
            If emptyText Then
                label = ""
            End If
            emptyDiv = "<div class='ui-btn-text icon-button-text'>" & label & "</div>"
        End If

        Return emptyDiv
    End Function

    ''' <summary>
    ''' Builds the button markup: an anchor carrying the jQuery Mobile attributes and the icon,
    ''' wrapped in two container spans named after ObjectName. When rgbString is not empty,
    ''' everything is also wrapped in an "_pan" div with that inline style. isWeb only affects how
    ''' the image path is resolved.
    ''' </summary>
    Public Function BuildHTMLString(rgbString As String, isWeb As Boolean) As String
        Dim objectruleClass As String = ""

        Dim aString As String = "id='" + ObjectName + "' class='action-on-element-container' "

        aString = aString + "data-role=""button"" "

        aString = aString + "data-theme=""" + ObjectName + """ "

        ' If Icon is None, don't include attributes
        If Not m_jQueryDrawParameter.m_data_icon = "None" Then
            ' icon style
            aString += "data-icon=""" + m_jQueryDrawParameter.m_data_icon + """ "
            aString += "data-iconpos=""" + m_jQueryDrawParameter.m_data_iconpos + """ "
            If Not m_jQueryDrawParameter.m_data_iconshadow Then
                aString += "data-iconshadow=""false"" "
            End If
        End If

        ' is inline
        If m_objectwrp.IsFullWidth = 0 Then
            aString += "data-inline=""true"" "
        End If
        ' if mini
        If m_jQueryDrawParameter.m_data_mini Then
            aString += "data-mini=""true"" "
        End If

        If Not m_jQueryDrawParameter.m_data_shadow Then
            aString += "data-shadow=""false"" "
        End If

        ' if rounded
        If Not m_jQueryDrawParameter.m_data_roundedcorners Then
            aString += "data-corners=""false"" "
        End If

        If m_disabled Then
            aString += "data-disabled=""true"" "
        End If

        objectruleClass = "class = """
        If m_textFont.lfItalic = 1 Then
            objectruleClass = objectruleClass + " text-italic "
        End If
        If m_textFont.lfUnderline = 1 Then
            objectruleClass = objectruleClass + " text-underline "
        End If


        Dim objectwrpBranch As CLMBranch = Nothing
        m_objectwrp.GetBranch(0, objectwrpBranch)

        ' A link and transition are added only when branch 0 points somewhere and the button is
        ' enabled, so a disabled button never navigates.
        If objectwrpBranch.IsBranchingSomewhere AndAlso Not (m_disabled) Then
            Dim link As String
            link = objectwrpBranch.GetLinkToForjQuery()
            aString += " href=""" + link + """ data-transition=""" + objectwrpBranch.jQEffect + """ "
            objectruleClass = objectruleClass + " link-enabled "
        End If

        objectruleClass = objectruleClass + """"
        aString = aString + objectruleClass

        Dim imgTagHTML As String = "<div>"
        ' An IMAGE type with no source falls through both branches and leaves an empty div, so the
        ' markup layout stays the same.
        If (m_iconType = IconType.IMAGE AndAlso m_iconImgSrc <> "") Then
            imgTagHTML += "<img class='img-size-fa-" & m_iconSize & "x' src='" & GetImageFilenameForHTML(isWeb) & "'>"
        ElseIf (m_iconType = IconType.ICON) Then
            imgTagHTML += "<i class='fa " & m_iconClassName & " fa-" & m_iconSize & "x'></i>"
        End If
        imgTagHTML += "</div>"

        Dim textHTML = getTextHTMLValue()

        Dim htmlString As String = "<a " & aString & ">"

        ' INSIDE_TOP and INSIDE_BOTTOM put the label before or after the icon div inside the
        ' anchor. The OUTSIDE cases are handled after the containers are built.
        If m_textPos = TextPosition.INSIDE_TOP Then
            htmlString += textHTML
        End If

        htmlString += imgTagHTML

        If m_textPos = TextPosition.INSIDE_BOTTOM Then
            htmlString += textHTML
        End If

        htmlString += "</a>"

        Dim bgColorStyle As String = ""

        If m_jQueryDrawParameter.m_data_roundedcorners Then
            bgColorStyle = "ui-btn-corner-all"
        End If

        Dim table As String = "<span id='" & ObjectName & "_Container' class=' element-container " & bgColorStyle & "'> " &
                              "<span id='" & ObjectName & "_Container_table'>"

        Dim tableEnd As String = "</span></span>"

        ' Only GenerateImage passes a colour here. Exports pass "", so exported markup has no
        ' "_pan" wrapper.
        If rgbString <> "" Then
            table = "<div id='" & ObjectName & "_pan' style='overflow: hidden; " & rgbString & "'>" & table
            tableEnd += "</div>"
        End If


        ' NONE and both INSIDE positions reach the last branch, so the label is never added twice.
        If m_textPos = TextPosition.OUTSIDE_TOP Then
            htmlString = table + textHTML + htmlString + tableEnd
        ElseIf m_textPos = TextPosition.OUTSIDE_BOTTOM Then
            htmlString = table + htmlString + textHTML + tableEnd
        Else
            htmlString = table + htmlString + tableEnd
        End If

        Return htmlString

    End Function

    ''' <summary>
    ''' Reads fields in exactly the order Save writes them. Any exception, such as a flags line with
    ''' fewer than six entries or an unknown enum name, makes Load return False. Fields read before
    ''' the failure keep their new values.
    ''' </summary>
    Public Overrides Function Load(ByVal fio As KernFileIO.KernFileIO) As Boolean

        Load = False
        Dim fieldText As String = ""
        Try

            fio.LoadStringW(m_jQueryDrawParameter.m_label)
            ' Save writes "NULL" for an empty label, so the text is turned back into "" here.
            If m_jQueryDrawParameter.m_label = "NULL" Then
                m_jQueryDrawParameter.m_label = ""
            End If

            fio.LoadStringW(m_jQueryDrawParameter.m_data_icon)
            fio.LoadStringW(m_jQueryDrawParameter.m_data_iconpos)
            fio.LoadStringW(m_Color)

            fio.LoadStringW(fieldText)
            ' The flags line holds space-separated numbers. For example, "0 1 0 1 1 0 " gives mini
            ' False, iconshadow True, shadow False, rounded corners True and disabled False. The
            ' trailing space adds an empty seventh element, which is never read.
            Dim data() As String = fieldText.Split(" ")
            Dim size As Boolean = CBool(data(0))
            m_jQueryDrawParameter.m_data_mini = CBool(data(1))
            m_jQueryDrawParameter.m_data_iconshadow = CBool(data(2))
            m_jQueryDrawParameter.m_data_shadow = CBool(data(3))
            m_jQueryDrawParameter.m_data_roundedcorners = CBool(data(4))
            m_disabled = CBool(data(5))

            fio.LoadStringW(m_textFont.fontcolorStr)

            fio.LoadStringW(m_iconColor)
            fio.LoadStringW(m_iconClassName)
            If (m_iconClassName = "NULL") Then
                m_iconClassName = ""
            End If

            fio.LoadStringW(fieldText)
            m_textPos = [Enum].Parse(GetType(TextPosition), fieldText)

            ' "True" and "False" map to IMAGE and ICON. Any other text is parsed as an IconType
            ' name.
            fio.LoadStringW(fieldText)
            If (fieldText = "True") Then
                m_iconType = IconType.IMAGE
            ElseIf (fieldText = "False") Then
                m_iconType = IconType.ICON
            Else
                m_iconType = [Enum].Parse(GetType(IconType), fieldText)
            End If

            fio.LoadStringW(m_iconImgSrc)
            If m_iconImgSrc = "NULL" Then
                m_iconImgSrc = ""
            Else
                ' Save stores the path relative to the project. Here it is made absolute again and
                ' checked, so a missing file is reported without failing the load.
                m_iconImgSrc = m_kernel.FileToAbsolutePath(m_iconImgSrc)
                m_kernel.CheckFile(m_iconImgSrc, -1, 0, m_kernel.GetCurrentPageFilename, ObjectName, "IMAGE:Load - filename not found")
            End If


            fio.LoadStringW(fieldText)
            ' The text is converted implicitly to Integer, so non-numeric text throws and fails
            ' the load.
            m_iconSize = fieldText

            fio.LoadStringW(fieldText)
            m_buttonSize = [Enum].Parse(GetType(ButtonSize), fieldText)
        Catch
            Return False
        End Try

        Load = True

    End Function

    Public Overrides Function SetPageMarkerTag() As String

        SetPageMarkerTag = "jQButton {"

    End Function

    ''' <summary>
    ''' Writes every field as a string, in the fixed order Load expects, and turns empty values into
    ''' "NULL".
    ''' </summary>
    Public Overrides Function Save(ByVal fio As KernFileIO.KernFileIO) As Boolean

        If (m_jQueryDrawParameter.m_label Is Nothing) Then
            fio.WriteString("NULL")
        Else
            If m_jQueryDrawParameter.m_label = "" Then

                fio.WriteString("NULL")
            Else
                fio.WriteString(m_jQueryDrawParameter.m_label)
            End If
        End If
        fio.WriteString(m_jQueryDrawParameter.m_data_icon)
        fio.WriteString(m_jQueryDrawParameter.m_data_iconpos)

        If m_Color Is Nothing Then
            fio.WriteString("NULL")
        Else
            fio.WriteString(m_Color)
        End If

        ' -CInt(True) is 1 and -CInt(False) is 0, so the flags come out as "0 1 0 1 1 0 " for
        ' example. The leading 0 is the first field, which Load reads but does not apply.
        fio.WriteString("0 " & -CInt(m_jQueryDrawParameter.m_data_mini) & " " & -CInt(m_jQueryDrawParameter.m_data_iconshadow) & " " & -CInt(m_jQueryDrawParameter.m_data_shadow) & " " & -CInt(m_jQueryDrawParameter.m_data_roundedcorners) & " " & -CInt(m_disabled) & " ")

        fio.WriteString(m_textFont.fontcolorStr)

        fio.WriteString(m_iconColor)
        fio.WriteString(m_iconClassName)
        fio.WriteString(m_textPos.ToString())
        fio.WriteString(m_iconType.ToString())

        If (m_iconImgSrc = "") Then
            fio.WriteString("NULL")
        Else
            fio.WriteString(m_kernel.FileToRelatifPath(m_iconImgSrc))
        End If

        fio.WriteString(m_iconSize)
        fio.WriteString(m_buttonSize.ToString())


        Return True

    End Function

    ''' <summary>
    ''' Disposes the cached capture so that the next Draw or OnActivated builds a new one.
    ''' </summary>
    Public Sub ZapBitmap()
        If (Not m_bitmap Is Nothing) Then
            m_bitmap.Dispose()
            m_bitmap = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Captures the button's current appearance into m_bitmap and then resizes the wrapper to
    ''' match. The page it builds holds three copies of the button with their CSS, each with a red,
    ''' green or blue pan background, and the copies differ only in that colour and their ids.
    ''' </summary>
    Public Sub GenerateImage()
        Dim baseCSS, plainHTML, filename, html As String

        ZapBitmap()
        Dim all_w, padx1, padx2, pady1, pady2 As Integer
        Dim objectwrpParent As CLMObject = Nothing
        Dim fi As IO.FileInfo
        Dim duplicatedPartOfHTML1, tmp_filename As String
        Dim full_w As Boolean
        Dim imageSnap As LMSnap.LMSnap


        objectwrpParent = m_objectwrp.GetParentObject
        Dim wanted_h As Integer

        Dim tmpdir = m_kernel.SetupjQTempDir()

        Dim baseHTML As String = ""
        m_kernel.GetCurrentHTMLName(baseHTML)
        fi = New IO.FileInfo(baseHTML)

        ' The temporary file is named after the current page and this object, for example
        ' "index_Button1_draw.html", so several buttons can each keep their own file.
        tmp_filename = tmpdir + fi.Name.Substring(0, fi.Name.Length - fi.Extension.Length) + "_" + ObjectName + "_draw.html"

        ' Shifts the page background by the object's x and y so that the area behind the captured
        ' button lines up with its position on the page.
        duplicatedPartOfHTML1 = "body{background-position-x: -" & m_objectwrp.x & "px !important; background-position-y: -" & m_objectwrp.y & "px !important;} "

        plainHTML = m_CManagejQuery.BuildTopHTMLPageString(objectwrpParent) & "<style type=""text/css"">" + " " + duplicatedPartOfHTML1 + vbCrLf
        baseCSS = BuildCSSString()
        ' Each copy gets its own rules by renaming every ObjectName occurrence in the CSS, for
        ' example "#Button1" becomes "#Button1_red".
        plainHTML += baseCSS.Replace(ObjectName, ObjectName + "_red") + vbCrLf
        plainHTML += baseCSS.Replace(ObjectName, ObjectName + "_green") + vbCrLf
        plainHTML += baseCSS.Replace(ObjectName, ObjectName + "_blue") + vbCrLf
        plainHTML += "</style>"

        html = BuildHTMLString("background-color: rgb(255,0,0);", False)

        ' The label div is swapped for its empty form before renaming and restored afterwards.
        ' This way a label that contains ObjectName is not changed, while the ids and classes
        ' still get the colour suffix.
        html = html.Replace(getTextHTMLValue(), getTextHTMLValue(True))
        html = html.Replace(ObjectName, ObjectName + "_red")
        html = html.Replace(getTextHTMLValue(True), getTextHTMLValue())

        Dim htmlGreen As String = BuildHTMLString("background-color: rgb(0,255,0);", False)

        htmlGreen = htmlGreen.Replace(getTextHTMLValue(), getTextHTMLValue(True))
        htmlGreen = htmlGreen.Replace(ObjectName, ObjectName + "_green")
        htmlGreen = htmlGreen.Replace(getTextHTMLValue(True), getTextHTMLValue())

        Dim htmlBlue As String = BuildHTMLString("background-color: rgb(0,0,255);", False)

        htmlBlue = htmlBlue.Replace(getTextHTMLValue(), getTextHTMLValue(True))
        htmlBlue = htmlBlue.Replace(ObjectName, ObjectName + "_blue")
        htmlBlue = htmlBlue.Replace(getTextHTMLValue(True), getTextHTMLValue())

        plainHTML += html + vbCrLf
        plainHTML += htmlGreen + vbCrLf
        plainHTML += htmlBlue + vbCrLf

        plainHTML += "<script type='text/javascript'>" + vbCrLf

        plainHTML += "  $(function() {" + vbCrLf
        ' Rounds each pan's height up to a whole pixel once the page loads, so the capture does
        ' not meet a fractional height.
        plainHTML += "    $('#" + ObjectName + "_red_pan').height(Math.ceil($('#" + ObjectName + "_red_pan').height()));" + vbCrLf
        plainHTML += "    $('#" + ObjectName + "_green_pan').height(Math.ceil($('#" + ObjectName + "_green_pan').height()));" + vbCrLf
        plainHTML += "    $('#" + ObjectName + "_blue_pan').height(Math.ceil($('#" + ObjectName + "_blue_pan').height()));" + vbCrLf
        plainHTML += "  });" + vbCrLf
        plainHTML += "</script>" + vbCrLf

        plainHTML += m_CManagejQuery.BuildBottomHTMLPageString()

        IO.File.WriteAllText(tmp_filename, plainHTML)
        filename = "file:///" & tmp_filename.Replace("\", "/")

        padx1 = 0
        pady1 = 0
        padx2 = 0
        pady2 = 0
        ' Without a parent, the capture uses 320 pixels. With a parent, it uses the parent's w
        ' reduced by the pady1 and pady2 values returned by GetPadding.
        all_w = 320
        If (Not objectwrpParent Is Nothing) Then
            objectwrpParent.GetPadding(padx1, pady1, padx2, pady2)
            all_w = objectwrpParent.w - pady1 - pady2
        End If

        ' Snap
        imageSnap = New LMSnap.LMSnap
        full_w = True
        If m_objectwrp.IsFullWidth = 0 Then
            full_w = False
        End If
        ' AUTO passes 1. CUSTOM passes the wrapper's current h. Named sizes pass their entry in
        ' buttonHeights, for example 140 for BIG.
        wanted_h = 1
        If m_buttonSize = ButtonSize.CUSTOM Then
            wanted_h = m_objectwrp.h
        ElseIf m_buttonSize <> ButtonSize.AUTO Then
            wanted_h = buttonHeights(m_buttonSize)
        End If
        m_bitmap = imageSnap.CapureWebPage(filename, all_w, full_w, wanted_h)

        CalculateSize()
    End Sub

    ''' <summary>
    ''' Draws the cached capture unscaled at the given position, building it first if needed. It
    ''' does nothing while CalculateSize has m_doDraw cleared.
    ''' </summary>
    Public Overrides Sub Draw(ByVal graf As System.Drawing.Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer)

        If Not m_doDraw Then
            Return
        End If

        If (m_bitmap Is Nothing) Then
            GenerateImage()
        End If

        graf.DrawImage(m_bitmap, xi, yi)

    End Sub

    Public Overrides Sub DrawThumbnail(ByVal graf As System.Drawing.Graphics, ByVal wi As Integer, ByVal hi As Integer)

        Dim x, y, width, height As Integer
        If Not (m_bitmap Is Nothing) Then
            ' Scales the capture to fit the thumbnail box, in proportion to the wrapper's w and h.
            VBHelpers.GetBestFitRect(m_objectwrp.w, m_objectwrp.h, wi, hi, x, y, width, height)
            graf.DrawImage(m_bitmap, x, y, width, height)
        Else
            ' Without a capture, the resource thumbnail is stretched over the whole box, with
            ' magenta drawn transparent.
            Dim myBitmap As Bitmap = m_ResMan.GetObject("ImageThumbnail")
            myBitmap.MakeTransparent(Color.Magenta)
            graf.DrawImage(myBitmap, 0, 0, wi, hi)
        End If

    End Sub

    ''' <summary>
    ''' Writes the frame CSS, moved onto the "_Container" span, followed by this button's own rules.
    ''' </summary>
    Public Overrides Function ExportCSSObject(ByVal fio As KernFileIO.KernFileIO, _
                                              ByVal strCSSObj As String, _
                                              ByVal strCSSFrame As String, _
                                              ByVal userid As String, ByVal zindex As Integer, _
                                              ByVal visible As Boolean, ByVal x As Integer, _
                                              ByVal y As Integer, ByVal w As Integer, _
                                              ByVal h As Integer) As Boolean
        ' Full-width buttons pass the frame's own width value to BuildCSSString. All other buttons
        ' pass "100%".
        Dim full_w As String = "100%"
        If Not m_objectwrp.IsFullWidth = 0 Then
            full_w = getCSSValFromStrCSSObj(strCSSObj, "width")
        End If

        Dim dic As Dictionary(Of String, String) = New Dictionary(Of String, String)

        ' Both keys go to updateStrCSSObj with Nothing values, so the frame CSS loses its height
        ' and width before it is written.
        dic.Add("height", Nothing)
        dic.Add("width", Nothing)

        strCSSObj = updateStrCSSObj(strCSSObj, dic)

        ' Each "{" gets "_Container" before it, so a selector such as "#Button1" becomes
        ' "#Button1_Container".
        strCSSObj = strCSSObj.Replace("{", "_Container{")
        fio.WriteString(strCSSObj & BuildCSSString(full_w))

        Return True
    End Function

    ''' <summary>
    ''' Builds every CSS rule for the button: gradient backgrounds for the normal and pressed
    ''' states, label font and colour, icon colour or image size, and the container's width, height
    ''' and table layout for vertical centring. fullWidthVal is used only when the wrapper is full
    ''' width.
    ''' </summary>
    Public Function BuildCSSString(Optional ByVal fullWidthVal As String = "100%") As String
        Dim css As String = ""

        Dim iconAlpha As Double
        Dim iconRed, iconGreen, iconBlue, iconLight As Integer

        Dim tmpColor, hoverColor, inactiveColor, shadedColor As Color

        Dim inactiveLightColor, hoverLightColor As Color

        Dim inactiveHexStartColor As String
        Dim hoverHexStartColor As String

        Dim rgbaColor As String

        Dim rgbaInactiveColor, inactiveRgbaColorLight As String
        Dim rgbaHoverColor, hoverRgbaColorLight As String
        Dim gradientString, fontColorString, fontWeightString, fontFamilyString, fontSizeString, widthString, textColorStyle As String

        Dim captionColor, iconColor As Color

        Dim hue_a, hue_l, padding As Integer
        Dim hovred, hovgreen, hovblue, hovlight As Integer
        Dim hoverAlpha As Double

        Dim inablue, inagreen, inared, inalight As Integer
        Dim inaalpha As Double
        Dim inactiveColorLight, hoverColorLight As Color
        Dim inactiveRgbaStringLight, hoverRgbaStringLight As String

        ' Selector covering the inner element in the up, down, hover and active states. All of
        ' them share the normal gradient.
        Dim hoverString As String = ".ui-btn-up-" & ObjectName & " .ui-btn-inner, .ui-btn-down-" & ObjectName & " .ui-btn-inner, .ui-btn-hover-" & ObjectName & " .ui-btn-inner, #" & ObjectName & ".ui-btn-active .ui-btn-inner"

        fontColorString = "#" & ObjectName & "_Container .ui-btn-text.icon-button-text"

        gradientString = ""

        fontWeightString = ""

        textColorStyle = ""

        fontFamilyString = ""
        fontSizeString = ""
        widthString = ""


        m_kernel.FindColorInPalette(m_Color, inaalpha, inared, inagreen, inablue, inalight, -1)
        tmpColor = Color.FromArgb(inared, inagreen, inablue)

        ' The gradient runs between lightness values 10 points above and 10 points below the
        ' palette entry's, clamped to 0 to 100. For example, lightness 95 gives 100 at the top and
        ' 85 at the bottom.
        hue_a = Math.Min(inalight + 10, 100)
        hue_l = Math.Max(inalight - 10, 0)

        ' HSL.ToRGB receives hue, saturation and lightness as fractions from 0 to 1, so the hue in
        ' degrees is divided by 360 and the lightness by 100.
        inactiveLightColor = HSL.ToRGB(tmpColor.GetHue / 360, tmpColor.GetSaturation, hue_a / 100)
        hoverLightColor = HSL.ToRGB(tmpColor.GetHue / 360, tmpColor.GetSaturation, hue_l / 100)

        inactiveColor = Color.FromArgb(CInt(inaalpha * 255), inactiveLightColor.R, inactiveLightColor.G, inactiveLightColor.B)
        hoverColor = Color.FromArgb(CInt(inaalpha * 255), hoverLightColor.R, hoverLightColor.G, hoverLightColor.B)

        ' The filter syntax takes hex colours with alpha first (#AARRGGBB). For example, alpha 0.5
        ' and red 200 give "#80C8...".
        inactiveHexStartColor = String.Format("#{0:X2}{1:X2}{2:X2}{3:X2}", inactiveColor.A, inactiveColor.R, inactiveColor.G, inactiveColor.B)
        hoverHexStartColor = String.Format("#{0:X2}{1:X2}{2:X2}{3:X2}", hoverColor.A, hoverColor.R, hoverColor.G, hoverColor.B)

        captionColor = m_textFont.col

        ' Alpha is formatted with the invariant culture and three decimals, for example "0.500",
        ' so a comma-decimal system culture cannot break the CSS.
        rgbaColor = "rgba(" & inared & ", " & inagreen & ", " & inablue & ", " & inaalpha.ToString("N3", CultureInfo.InvariantCulture) & ")"
        rgbaInactiveColor = "rgba(" & inactiveLightColor.R & ", " & inactiveLightColor.G & ", " & inactiveLightColor.B & ", " & inaalpha.ToString("N3", CultureInfo.InvariantCulture) & ")"
        rgbaHoverColor = "rgba(" & hoverLightColor.R & ", " & hoverLightColor.G & ", " & hoverLightColor.B & ", " & inaalpha.ToString("N3", CultureInfo.InvariantCulture) & ")"

        gradientString = "background-color: " + rgbaColor + "; background-image: none; filter:progid:DXImageTransform.Microsoft.gradient(startColorstr='" & inactiveHexStartColor & "',endColorstr='" & hoverHexStartColor & "', GradientType=0); -ms-filter:progid:DXImageTransform.Microsoft.gradient(startColorstr='" & inactiveHexStartColor & "',endColorstr='" & hoverHexStartColor & "', GradientType=0);"

        inactiveRgbaColorLight = "background-image: -ms-linear-gradient(top, " & rgbaInactiveColor & " 0%, " & rgbaHoverColor & " 100%);background-image: -moz-linear-gradient(top, " & rgbaInactiveColor & " 0%, " & rgbaHoverColor & " 100%);background-image: -o-linear-gradient(top, " & rgbaInactiveColor & " 0%, " & rgbaHoverColor & " 100%);background-image: -webkit-gradient(linear, left top, left bottom, color-stop(0, " & rgbaInactiveColor & "), color-stop(1, " & rgbaHoverColor & "));background-image: -webkit-linear-gradient(top, " & rgbaInactiveColor & " 0%, " & rgbaHoverColor & " 100%);background-image: linear-gradient(to bottom, " & rgbaInactiveColor & " 0%, " & rgbaHoverColor & " 100%);"

        m_kernel.FindColorInPalette("GlobalRollover", hoverAlpha, hovred, hovgreen, hovblue, hovlight, -1)

        ' The rollover entry's alpha and lightness are replaced by the main colour's, so only its
        ' channels reach rgbaColor below.
        hoverAlpha = inaalpha
        hovlight = inalight

        ' The pressed gradient uses the main colour darkened to 75% per channel, for example (200,
        ' 100, 40) becomes (150, 75, 30), with the same ±10 lightness range.
        shadedColor = Color.FromArgb(CInt(inared * 0.75), CInt(inagreen * 0.75), CInt(inablue * 0.75))

        hue_a = Math.Min(hovlight + 10, 100)
        hue_l = Math.Max(hovlight - 10, 0)

        hoverColorLight = HSL.ToRGB(shadedColor.GetHue / 360, shadedColor.GetSaturation, hue_a / 100)
        inactiveColorLight = HSL.ToRGB(shadedColor.GetHue / 360, shadedColor.GetSaturation, hue_l / 100)

        inactiveColor = Color.FromArgb(CInt(hoverAlpha * 255), inactiveLightColor.R, inactiveLightColor.G, inactiveLightColor.B)
        hoverColor = Color.FromArgb(CInt(hoverAlpha * 255), hoverLightColor.R, hoverLightColor.G, hoverLightColor.B)

        inactiveHexStartColor = String.Format("#{0:X2}{1:X2}{2:X2}{3:X2}", inactiveColor.A, inactiveColor.R, inactiveColor.G, inactiveColor.B)
        hoverHexStartColor = String.Format("#{0:X2}{1:X2}{2:X2}{3:X2}", hoverColor.A, hoverColor.R, hoverColor.G, hoverColor.B)

        rgbaColor = "rgba(" & hovred & ", " & hovgreen & ", " & hovblue & ", " & hoverAlpha.ToString("N3", CultureInfo.InvariantCulture) & ")"
        hoverRgbaStringLight = "rgba(" & hoverColorLight.R & ", " & hoverColorLight.G & ", " & hoverColorLight.B & ", " & hoverAlpha.ToString("N3", CultureInfo.InvariantCulture) & ")"
        inactiveRgbaStringLight = "rgba(" & inactiveColorLight.R & ", " & inactiveColorLight.G & ", " & inactiveColorLight.B & ", " & hoverAlpha.ToString("N3", CultureInfo.InvariantCulture) & ")"

        hoverRgbaColorLight = "background-color: " & rgbaColor & "; background-image: -ms-linear-gradient(top, " & hoverRgbaStringLight & " 0%, " & inactiveRgbaStringLight & " 100%);background-image: -moz-linear-gradient(top, " & hoverRgbaStringLight & " 0%, " & inactiveRgbaStringLight & " 100%);background-image: -o-linear-gradient(top, " & hoverRgbaStringLight & " 0%, " & inactiveRgbaStringLight & " 100%);background-image: -webkit-gradient(linear, left top, left bottom, color-stop(0, " & hoverRgbaStringLight & "), color-stop(1, " & inactiveRgbaStringLight & "));background-image: -webkit-linear-gradient(top, " & hoverRgbaStringLight & " 0%, " & inactiveRgbaStringLight & " 100%);background-image: linear-gradient(to bottom, " & hoverRgbaStringLight & " 0%, " & inactiveRgbaStringLight & " 100%);background-image: none; filter:progid:DXImageTransform.Microsoft.gradient(startColorstr=" & inactiveHexStartColor & ",endColorstr=" & hoverHexStartColor & ", GradientType=0); -ms-filter:progid:DXImageTransform.Microsoft.gradient(startColorstr=" & inactiveHexStartColor & ",endColorstr=" & hoverHexStartColor & ", GradientType=0);"

        textColorStyle = "color: rgb(" & captionColor.R & ", " & captionColor.G & ", " & captionColor.B & "); text-shadow: 0 0px;"

        fontWeightString = "font-weight: " & m_textFont.lfWeight & ";"

        ' Tildes in the stored face name are shown as spaces, so "Times~New~Roman" becomes "Times
        ' New Roman".
        fontFamilyString = "font-family: """ & m_textFont.lfFaceName.Replace("~", " ") & """;"

        ' The font is created only to read its size and is disposed at once.
        Using textFont As Font = m_textFont.CreateFont
            fontSizeString = "font-size: " & textFont.Size & "px !important;"
        End Using

        padding = 0
        ' Only AUTO buttons get 10px of inner padding. Fixed-size buttons get no padding and a
        ' fixed width equal to the wrapper's w.
        If m_buttonSize = ButtonSize.AUTO Then
            padding = 10
        End If
        If Not m_buttonSize = ButtonSize.AUTO Then
            widthString = "width: " & (m_objectwrp.w - 2 * padding) & "px; overflow: hidden; margin: auto;"
        End If

        ' The down-state rules come after the shared normal rule, so a pressed button shows the
        ' darker gradient.
        css = (hoverString & "{" & gradientString & vbCrLf & inactiveRgbaColorLight & "}" & vbCrLf & fontColorString & "{" & textColorStyle & vbCrLf & fontWeightString & vbCrLf & fontFamilyString & vbCrLf & fontSizeString & vbCrLf & widthString + vbCrLf + " text-align: center;} .ui-btn-down-" & ObjectName & "{" & hoverRgbaColorLight & "}")

        css = css & ".ui-btn-down-" & ObjectName + " .ui-btn-inner{" & gradientString & vbCrLf & hoverRgbaColorLight & "}"

        css = css & "#" & ObjectName & " .ui-btn-inner{padding: " & padding & "px; }"

        ' Set icon color
        If m_iconType = IconType.ICON Then
            m_kernel.FindColorInPalette(m_iconColor, iconAlpha, iconRed, iconGreen, iconBlue, iconLight, -1)
            iconColor = Color.FromArgb(iconRed, iconGreen, iconBlue)
            ' The comma replacement keeps the opacity in CSS decimal form when CStr uses the
            ' system culture. For example, alpha 0.5 gives "opacity: 0.5" and "alpha(opacity=50)".
            css = css & "#" & ObjectName & " i.fa{color: rgb(" & iconColor.R & ", " & iconColor.G & ", " & iconColor.B & "); opacity: " & CStr(iconAlpha).Replace(",", ".") & "; filter: alpha(opacity=" & CStr(iconAlpha * 100).Replace(",", ".") & ")}"
        End If

        Dim height As String = ""
        ' CUSTOM and AUTO fill their container, while named sizes take their table height, for
        ' example 86px for NORMAL.
        If m_buttonSize = ButtonSize.CUSTOM Or m_buttonSize = ButtonSize.AUTO Then
            height = "100%"
        Else
            height = buttonHeights(m_buttonSize) & "px"
        End If

        ' Set correct display and width/height
        css = css & "#" & ObjectName & "_Container {display: inline-block; position: relative;}"
        css = css & "#" & ObjectName & "{width: 100% !important; height: " & height & ";}"

        If m_iconType = IconType.IMAGE Then
            ' Set image size
            css = css & "#" & ObjectName & " .ui-btn-inner > .ui-btn-text > div {font-size: 0px;}"
            ' The image is limited to a square of the iconImgWidths size, for example 48 by 48
            ' pixels for IconSize.NORMAL 3.
            css = css & "#" & ObjectName & " .ui-btn-inner > .ui-btn-text > div > img {max-width: " & iconImgWidths(CType(m_iconSize, IconSize)) & "px; max-height: " & iconImgWidths(CType(m_iconSize, IconSize)) & "px;}"
        End If

        If Not m_buttonSize = ButtonSize.AUTO Then
            Dim Container_width, Container_height As String
            Container_width = m_objectwrp.w & "px"
            ' Full width replaces the wrapper's w in pixels with fullWidthVal. Only CUSTOM also
            ' fixes the container height, taken from the wrapper's h.
            If m_objectwrp.IsFullWidth = TRUE_ Then
                Container_width = fullWidthVal
            End If
            Dim w, h As Integer
            Container_height = ""
            If m_buttonSize = ButtonSize.CUSTOM Then
                Container_height = "height: " & m_objectwrp.h & "px;"
                w = m_objectwrp.w - (2 * padding)
                h = m_objectwrp.h - (2 * padding)
            Else
                w = buttonWidths(m_buttonSize) - (2 * padding)
                h = buttonHeights(m_buttonSize) - (2 * padding)
            End If
            css = css & "#" & ObjectName & "_Container{table-layout: fixed; width:" & Container_width & "; " & Container_height & "}"

            ' Set table-cell for vertical-align "middle" behaviour
            css = css & "#" & ObjectName & "_Container_table{display: table; width:100%; height:100%;}"
            css = css & "#" & ObjectName & "{display: table-row;}"
            css = css & "#" & ObjectName & " .ui-btn-inner{display: table-cell; vertical-align: middle;}"
        ElseIf m_objectwrp.IsFullWidth = TRUE_ Then
            css = css & "#" & ObjectName & "_Container {width: " & fullWidthVal & ";}"
        End If

        css = css & "#" & ObjectName & " .ui-btn-inner {border-top: 0px !important;}"


        Return css
    End Function


    ''' <summary>
    ''' Writes the button markup for the exported page, with no "_pan" wrapper and with image paths
    ''' resolved for the web.
    ''' </summary>
    Public Overrides Function ExportHTMLLayoutObjectPre(ByVal fio As KernFileIO.KernFileIO, _
                                                        ByVal strFrameStart As String, _
                                                        ByVal strFrameEnd As String, _
                                                        ByVal alt As String, _
                                                        ByVal userid As String, _
                                                        ByRef tab As Integer) As Boolean

        fio.WriteString(BuildHTMLString("", True))
        Return True

    End Function

    ''' <summary>
    ''' Writes strBaseParam unchanged, with no content of its own.
    ''' </summary>
    Public Overrides Function ExportToDHTML(ByVal fio As KernFileIO.KernFileIO, _
                                            ByVal userid As String, _
                                            ByVal strBaseParam As String) As Boolean

        fio.WriteString(strBaseParam)
        Return True

    End Function

    Public Overrides Function GetPresetName() As String

        GetPresetName = m_ResMan.GetString("RES_ABRVNAME")

    End Function


    Public Overrides Function GetPropertyClass() As Object
        GetPropertyClass = m_netcomclass
    End Function


    Public Overrides Sub GetAnchorFlags(ByRef bMove As Boolean, _
                                        ByRef bForceProportional As Boolean, _
                                        ByRef bLeft As Boolean, _
                                        ByRef bTop As Boolean, _
                                        ByRef bRight As Boolean, _
                                        ByRef bBottom As Boolean)
        bMove = True

        bForceProportional = False

        ' Resize handles are enabled only for CUSTOM, since the named sizes and AUTO fix the
        ' dimensions themselves.
        Dim resizeHowEnabled As Boolean = m_buttonSize = ButtonSize.CUSTOM
        bLeft = resizeHowEnabled
        bTop = resizeHowEnabled
        bRight = resizeHowEnabled
        bBottom = resizeHowEnabled


    End Sub

    ''' <summary>
    ''' Adds the property tab to the page before calling its Init.
    ''' </summary>
    Public Overrides Sub ShowTabElement(ByVal tab As System.Windows.Forms.TabPage)
        Dim TabElem As New TabjQIconButton(Me, m_objectwrp)

        TabElem.BackColor = Color.FromKnownColor(KnownColor.Control)
        TabElem.ForeColor = Color.FromKnownColor(KnownColor.WindowText)
        tab.Controls.Add(TabElem)
        TabElem.Init()
    End Sub


    Public Overrides Sub SetTabOptions(ByVal tab As Object)

        tab.Init(m_objectwrp, m_ResMan.GetString("RES_ABRVNAME"))
        tab.Visible = True

    End Sub


    Public Overrides Sub SetTabActions(ByVal tab As Object)

        Dim eventnames As String() = Nothing
        Dim eventcomments As String() = Nothing

        m_objectwrp.GetEventsName(eventnames)
        m_objectwrp.GetEventsDescription(eventcomments)
        tab.Init(m_objectwrp, "", True, True, eventnames, eventcomments)
        tab.Visible = True

    End Sub

    ''' <summary>
    ''' Copies the persisted settings from another button of the same class; the cast throws for any
    ''' other type. The capture is not copied, so this object builds its own when it is next drawn.
    ''' </summary>
    Public Overrides Sub CopyFrom(ByVal obj As CLMManageObject)
        Dim objjQIconButton As OBJjQIconButton

        objjQIconButton = CType(obj, OBJjQIconButton)
        '---
        m_jQueryDrawParameter.m_label = objjQIconButton.m_jQueryDrawParameter.m_label
        m_jQueryDrawParameter.m_data_icon = objjQIconButton.m_jQueryDrawParameter.m_data_icon
        m_jQueryDrawParameter.m_data_iconpos = objjQIconButton.m_jQueryDrawParameter.m_data_iconpos
        m_jQueryDrawParameter.m_data_mini = objjQIconButton.m_jQueryDrawParameter.m_data_mini
        m_jQueryDrawParameter.m_data_iconshadow = objjQIconButton.m_jQueryDrawParameter.m_data_iconshadow
        m_jQueryDrawParameter.m_data_shadow = objjQIconButton.m_jQueryDrawParameter.m_data_shadow
        m_jQueryDrawParameter.m_data_roundedcorners = objjQIconButton.m_jQueryDrawParameter.m_data_roundedcorners

        m_disabled = objjQIconButton.m_disabled
        m_Color = objjQIconButton.m_Color
        m_textFont.fontcolorStr = objjQIconButton.m_textFont.fontcolorStr
        m_iconColor = objjQIconButton.m_iconColor

        m_iconClassName = objjQIconButton.m_iconClassName
        m_textPos = objjQIconButton.m_textPos
        m_iconType = objjQIconButton.m_iconType
        m_iconImgSrc = objjQIconButton.m_iconImgSrc
        m_iconSize = objjQIconButton.m_iconSize
        m_buttonSize = objjQIconButton.m_buttonSize
    End Sub

    ''' <summary>
    ''' AUTO returns 0 by 0 and leaves sizing to the capture. CUSTOM starts at the NORMAL entry, 86
    ''' by 86. Named sizes return their table entries.
    ''' </summary>
    Public Overrides Sub GetDefaultWH(ByRef w As Integer, _
                                      ByRef h As Integer)
        Dim wanted_w As Integer
        Dim wanted_h As Integer
        Dim screenwidth As Integer
        Dim screenheight As Integer

        m_kernel.GetWH(screenwidth, screenheight)

        If m_buttonSize = ButtonSize.AUTO Then
            w = 0
            h = 0
            Return
        End If

        wanted_w = buttonWidths(ButtonSize.NORMAL)
        wanted_h = buttonHeights(ButtonSize.NORMAL)

        If (m_buttonSize <> ButtonSize.CUSTOM AndAlso m_buttonSize <> ButtonSize.AUTO) Then
            wanted_w = buttonWidths(m_buttonSize)
            wanted_h = buttonHeights(m_buttonSize)
        End If

        w = wanted_w
        h = wanted_h
    End Sub
    Public Overrides Function WantLink() As Integer
        WantLink = LinkType.OneLink
    End Function
    Public Overrides Function WantDefaultMouseEvents() As Boolean

        WantDefaultMouseEvents = True

    End Function

    Public Overrides Function WantDefaultVisualActions() As Boolean

        WantDefaultVisualActions = True

    End Function

    Public Overrides Function WantDefaultControlBarActions() As Boolean

        WantDefaultControlBarActions = False

    End Function

    Public Overrides Function GetTabLink(ByVal tab As Object) As Object

        GetTabLink = tab

    End Function

    Public Overrides Sub SetTabPosition(ByVal tab As Object)
        tab.InitTP(m_objectwrp, False, False, True, False, False, False, False, False, False)
        tab.Visible = True

    End Sub
    ''' <summary>
    ''' Fits the wrapper to the capture. AUTO follows both dimensions and CUSTOM follows neither. If
    ''' nothing changed, it returns before asking the kernel to relay out.
    ''' </summary>
    Public Sub CalculateSize()
        If (m_bitmap Is Nothing) Then
            Return
        End If

        If (m_buttonSize = ButtonSize.AUTO) Then
            ' Unless the button is full width, 4 pixels are added for the 2-pixel borders. For
            ' example, a 120 by 40 capture gives w 124 and h 40.
            Dim padding = 2 * 2 ' active & hover mode has 2 pixel of border
            If (m_objectwrp.IsFullWidth) Then
                padding = 0
            End If
            If (((m_bitmap.Width + padding) = m_objectwrp.w) And (m_bitmap.Height = m_objectwrp.h)) Then
                Return
            End If
            m_objectwrp.h = m_bitmap.Height
            m_objectwrp.w = m_bitmap.Width + padding
        ElseIf Not (m_buttonSize = ButtonSize.CUSTOM) Then
            ' Named sizes only take the capture's h and keep their table value for w.
            If (m_objectwrp.h = m_bitmap.Height) Then
                Return
            End If
            m_objectwrp.h = m_bitmap.Height
        End If

        ' A CUSTOM button skips both branches above but still reaches this relayout. Drawing is
        ' blocked while the kernel reflects the change and places floating boxes.
        m_doDraw = False
        m_kernel.ReflectSizeChange(ObjectName)
        m_kernel.PlaceFloatingBoxs()
        m_doDraw = True
    End Sub
    ''' <summary>
    ''' Always discards the cached capture and builds a new one straight away, for use after a
    ''' property change.
    ''' </summary>
    Public Overrides Sub ReGenerate()
        If (Not m_bitmap Is Nothing) Then
            m_bitmap.Dispose()
            m_bitmap = Nothing
        End If
        GenerateImage()
    End Sub
    ''' <summary>
    ''' Applies the wrapper's default dimensions and relays out floating boxes. Any exception stops
    ''' it silently, leaving whatever was already assigned.
    ''' </summary>
    Public Sub SetIsAutoSizing()
        Dim nameobj As String = m_objectwrp.objectname

        Try
            Dim defaultWidth, defaultHeight As Integer
            m_objectwrp.GetDefaultWH(defaultWidth, defaultHeight)

            m_objectwrp.w = defaultWidth
            m_objectwrp.h = defaultHeight

            If m_objectwrp.floating Then
                m_kernel.PlaceFloatingBoxs()
            End If
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Copies the icon image into the project's IMAGES area before saving.
    ''' </summary>
    Public Overrides Sub PreSave()
        m_kernel.ImportFileToProject(m_iconImgSrc, "IMAGES")
    End Sub

    ''' <summary>
    ''' Returns the src used for an image icon. Remote sources, and any source when isWeb is False,
    ''' are returned as they are. Local GIF, JPEG and PNG files are given a web-relative export
    ''' path. Images whose extension is not in that list continue to the PNG conversion below.
    ''' </summary>
    Public Function GetImageFilenameForHTML(Optional isWeb As Boolean = True) As String
        Dim imgbase, fname, imgtempname As String
        Dim ext As String


        Dim fi As IO.FileInfo
        imgbase = ""
        If m_iconImgSrc <> "" Then

            Dim util As LMUtilCOM9.CLMUtil = New LMUtilCOM9.CLMUtilClass
            Dim location As Integer

            location = util.GetFileLocation(m_iconImgSrc)

            ' And binds tighter than Or, so this reads: (neither local nor UNC) or not for the
            ' web.
            If (location <> GFL_LOCAL And location <> GFL_UNC Or Not isWeb) Then
                GetImageFilenameForHTML = m_iconImgSrc
                Return GetImageFilenameForHTML
            End If

            fi = New IO.FileInfo(m_iconImgSrc)

            ext = fi.Extension.ToLower
            If ext = ".gif" Or ext = ".jpg" _
                Or ext = ".jpeg" Or ext = ".png" Then

                ' A file already under the web path is used in place. Other files get an export
                ' name from the kernel, and when the returned code is neither 0 nor 1 they are
                ' copied there, after creating the target directory.
                If m_iconImgSrc.IndexOf(m_kernel.WebPath) >= 0 Then
                    imgbase = m_iconImgSrc
                Else
                    Dim code As Integer
                    code = m_kernel.GetExportName(m_iconImgSrc, imgbase)
                    If Not (code = 0 Or code = 1) Then
                        ' Must "Export" image
                        fname = imgbase
                        fi = New IO.FileInfo(fname)
                        IO.Directory.CreateDirectory(fi.DirectoryName)
                        m_kernel.FCopyCheckDate(m_iconImgSrc, fname)
                    End If
                End If

                GetImageFilenameForHTML = m_kernel.FileToRelatifPathWeb(imgbase)
                Return GetImageFilenameForHTML
            End If
        End If

        m_kernel.GetCurrentHTMLName(fname)
        fi = New IO.FileInfo(fname)
        IO.Directory.CreateDirectory(fi.DirectoryName + "\images")
        ' The converted image goes in an "images" folder beside the current page, named for
        ' example "index_Button1.png". It is first written to a "tmp" file, and
        ' OptimiseFileCompare decides which file is returned.
        fname = IO.Path.Combine(fi.DirectoryName, "images", fi.Name.Substring(0, fi.Name.Length - fi.Extension.Length) + "_" + Me.m_objectwrp.objectname + ".png")
        imgtempname = IO.Path.Combine(fi.DirectoryName, "images", fi.Name.Substring(0, fi.Name.Length - fi.Extension.Length) + "_" + Me.m_objectwrp.objectname + "tmp.png")
        imgbase = m_kernel.FileToRelatifPathWeb(fname)
        ' The picture is converted to the PNG the page refers to.
        Dim bmp As New CBmp(m_iconImgSrc)
        bmp.Export(imgtempname, Imaging.ImageFormat.Png)
        bmp.Clear()
        GetImageFilenameForHTML = m_vbh.OptimiseFileCompare(m_kernel, fname, imgtempname)

    End Function


    ''' <summary>
    ''' Named sizes also set w and h from the tables and pick the matching IconSize. For example,
    ''' BIG 5 gives 140 by 140 and IconSize 4. CUSTOM keeps the current dimensions and icon size.
    ''' </summary>
    Public Sub setButtonSize(ByVal buttonSize As ButtonSize)
        m_buttonSize = buttonSize

        If m_buttonSize = ButtonSize.AUTO Then
            SetIsAutoSizing()
        ElseIf Not m_buttonSize = ButtonSize.CUSTOM Then
            m_objectwrp.w = buttonWidths(buttonSize)
            m_objectwrp.h = buttonHeights(buttonSize)
            setIconSize(buttonSize - 1)
        End If
    End Sub
    Public Sub setIconSize(ByVal iconSize As IconSize)
        m_iconSize = iconSize
    End Sub


End Class
