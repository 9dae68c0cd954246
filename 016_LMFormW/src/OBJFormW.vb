Imports System.IO
Imports LitJson
Imports KernFileIO
Imports KernelManageObject
Imports RalreRel


''' <summary>
''' Form object that keeps its whole setup in m_content as JSON, renders it to HTML and CSS for
''' export, and draws itself in the editor from a captured web-page bitmap.
''' </summary>
Public Class OBJFormW
    Inherits CLMManageObject

    ''' <summary>
    ''' Kernel taken from the object wrapper in Init; it supplies the temp folder, palette colours,
    ''' licence and size reflow used by the rendering code.
    ''' </summary>
    Private m_kernel As LMHypKernelWrp9.CLMKernel
    Private m_kernelmanage As KernManage.CKernelManage
    ''' <summary>
    ''' Property class built in Init from the wrapper and this object, and handed out by
    ''' GetPropertyClass.
    ''' </summary>
    Public m_netcomclass As FormPropertyClass
    ''' <summary>
    ''' Built in Init with the kernel; GenerateImage uses it for the top and bottom of the measuring
    ''' page.
    ''' </summary>
    Public m_CManagejQuery As CManagejQuery

    ''' <summary>
    ''' Form model with two parts: "config" (technology, colours, addresses, validation) and
    ''' "elements" (an array of field objects, each with a "type" and a "variableName").
    ''' </summary>
    Public m_content As JsonData
    ''' <summary>
    ''' Gate for Draw and ReGenerate: it is False while the kernel reflows sizes, so a redraw during
    ''' that time returns at once instead of rebuilding the bitmap.
    ''' </summary>
    Private m_doDraw As Boolean = True
    ''' <summary>
    ''' Cached render of the form. Draw and OnActivated rebuild it when it is Nothing, and ZapBitmap
    ''' releases it.
    ''' </summary>
    Private m_bitmap As Bitmap = Nothing
    Public m_Icon As Bitmap

    ''' <summary>
    ''' These values are stored in each element's "type"; GetNewVariableNameFor also capitalises
    ''' them into default names such as "Text1".
    ''' </summary>
    Public Const TextType As String = "text"
    Public Const SelectboxType As String = "selectbox"
    Public Const RadiobuttonType As String = "radiobutton"
    Public Const CheckboxType As String = "checkbox"
    Public Const SwitchType As String = "switch"
    Public Const SliderType As String = "slider"
    Public Const SubmitType As String = "submit"

    ''' <summary>
    ''' Values for config("technologytype"); BuildHTMLString picks the form tag's method, enctype
    ''' and action from them.
    ''' </summary>
    Public Const TechnologyDataform = "dataform"
    Public Const TechnologyEmail = "email"
    Public Const TechnologyUrl = "url"
    Public Const TechnologyJS = "js"

    ''' <summary>
    ''' Localised captions and event texts come from the "LMFormW.strings" resources of this
    ''' assembly.
    ''' </summary>
    Dim m_ResMan As System.Resources.ResourceManager = New System.Resources.ResourceManager("LMFormW.strings", Me.GetType().Assembly)

    ''' <summary>
    ''' Appends the OnSubmit/OnReset events and the FSubmit();/FReset(); actions to the lists the
    ''' wrapper already holds; Init calls it once.
    ''' </summary>
    Private Sub AddEventsActions()

        'NOTE THAT WE MUST NOT MODIFY THE EVENTS ARRAYS WE GET FROM THE KERNEL FOR 2 REASONS:
        '1) WE LATER CALL SetEventsName AND SetEventsDescription WITH THESE VALUES
        '2) IF TWO LMObject USE THE SAME ARRAYS AND ONE graph DELETES, THE OTHER LOSES IT ALSO.


        Dim ev() As String
        Dim evdescrip() As String

        ' EVENTS
        ' ======
        Dim i As Integer

        ' Each name array and its description array are extended in step, so index k in one always
        ' matches index k in the other.
        m_objectwrp.GetEventsName(ev)
        m_objectwrp.GetEventsDescription(evdescrip)

        ' With 3 existing events (indexes 0..2), i is 3; ReDim to upper bound 4 gives 5 slots, and
        ' the two new entries go into 3 and 4.
        i = ev.Count
        ' ReDim Preserve copies into a new array, so the array returned by the kernel is left as
        ' it was, as the note above requires.
        ReDim Preserve ev(i + 1)
        ReDim Preserve evdescrip(i + 1)

        ev(i) = "OnSubmit"
        evdescrip(i) = m_ResMan.GetString("RES_EVENT_ONSUBMIT")

        ev(i + 1) = "OnReset"
        evdescrip(i + 1) = m_ResMan.GetString("RES_EVENT_ONRESET")

        m_objectwrp.SetEventsNameDescription(ev, evdescrip)

        ' Cleared so the action lists below are fetched into fresh variables rather than reusing
        ' the event arrays.
        ev = Nothing
        evdescrip = Nothing
        ' ======


        ' ACTIONS
        ' ======

        m_objectwrp.GetActionsName(ev)
        m_objectwrp.GetActionsDescription(evdescrip)

        i = ev.Count
        ReDim Preserve ev(i + 1)
        ReDim Preserve evdescrip(i + 1)

        ' These action strings are the names ExportToDHTML later attaches as functions on the
        ' exported form element.
        ev(i) = "FSubmit();"
        evdescrip(i) = m_ResMan.GetString("RES_ACTION_SUBMIT")

        ev(i + 1) = "FReset();"
        evdescrip(i + 1) = m_ResMan.GetString("RES_ACTION_RESET")


        m_objectwrp.SetActionsNameDescription(ev, evdescrip)
        ' ======


    End Sub

    ''' <summary>
    ''' Order matters: the wrapper must be stored first because m_objectwrp reads it, and the kernel
    ''' must be fetched before CManagejQuery is built with it.
    ''' </summary>
    Public Overrides Sub Init(ByVal objet As Object)

        m_privateobjectwrp = objet

        m_objectwrp.GetKernel(m_kernel)     ' we keep the kernel:

        m_kernelmanage = New KernManage.CKernelManage

        '1)on remplit par nos premieres valeurs
        m_netcomclass = New FormPropertyClass(m_objectwrp, Me)

        m_CManagejQuery = New CManagejQuery(m_kernel)

        ' Floating layout with 3-pixel vertical margins and padding and no horizontal ones.
        m_objectwrp.floating = 1

        m_objectwrp.margin_top = 3
        m_objectwrp.margin_bottom = 3
        m_objectwrp.margin_left = 0
        m_objectwrp.margin_right = 0

        m_objectwrp.padding_top = 3
        m_objectwrp.padding_bottom = 3
        m_objectwrp.padding_left = 0
        m_objectwrp.padding_right = 0

        AddEventsActions()

        ' IsFullWidth -1 is not 0, so GetAnchorFlags reports neither left nor right anchoring for
        ' this object.
        Me.IsVirtual = True
        m_objectwrp.IsFullWidth = -1

        ' initialize the content
        InitializeContent()

    End Sub

    ''' <summary>
    ''' Replaces any previous model with default settings and the contact-form fields; Init calls
    ''' it, so a new object always starts as a contact form.
    ''' </summary>
    Public Sub InitializeContent()
        m_content = New JsonData()

        m_content("config") = New JsonData()
        ' Palette names such as "GlobalColor2" are resolved later through FindColorInPalette in
        ' BuildCSSString.
        m_content("config")("type") = "contactform"
        m_content("config")("technologytype") = TechnologyDataform
        m_content("config")("to") = ""
        m_content("config")("subject") = ""
        m_content("config")("color") = "GlobalColor2"
        m_content("config")("fontcolor") = "GlobalRollover"
        m_content("config")("submitfontcolor") = "GlobalRollover"
        m_content("config")("backgroundcolor") = "GlobalColor1"
        m_content("config")("redirectTo") = ""
        ' Holds the two values that ExportDHTMLOtherScriptPre encodes into the v1 and v2 script
        ' variables.
        m_content("config")("validation") = New JsonData()
        m_content("config")("validation")("serialNumber") = ""
        m_content("config")("validation")(TechnologyEmail) = ""
        m_content("config")("action") = ""
        m_content("config")("from") = "DATAFORM@mailer.example"


        ' InitArray makes "elements" an empty JSON array, so Count is 0 before InitializeElements
        ' fills it.
        m_content("elements") = New JsonData()
        m_content("elements").InitArray()

        InitializeElements("contactform")

    End Sub

    ''' <summary>
    ''' Builds a new element with type-specific defaults, appends it at the end of "elements" and
    ''' returns its generated name. The name is chosen before the append, so the new element does
    ''' not count itself as a clash.
    ''' </summary>
    Public Function AddFormElement(fieldtype As String) As String
        Dim variableName As String = GetNewVariableNameFor(fieldtype)
        Dim element As New JsonData()
        element("variableName") = variableName

        Select Case (fieldtype)
            Case TextType
                element("type") = TextType
                element("caption") = variableName
                element("defaultValue") = ""
                ' Text flags are stored as the strings "0"/"1"; BuildFormElementsHTML compares
                ' multiline against "0".
                element("multiline") = "0"
                element("validation") = "0"

            Case SelectboxType
                element("type") = SelectboxType
                element("caption") = variableName
                element("defaultValue") = ""

                element("choices") = New JsonData()
                element("choices").InitArray()

                element("choices").Add("Option 1")
                element("choices").Add("Option 2")
                element("choices").Add("Option 3")
                element("choices").Add("Option 4")

            Case RadiobuttonType
                element("type") = RadiobuttonType
                element("caption") = variableName
                element("defaultValue") = ""

                element("choices") = New JsonData()
                element("choices").InitArray()

                element("choices").Add("Option 1")
                element("choices").Add("Option 2")
                element("choices").Add("Option 3")
                element("choices").Add("Option 4")

            Case CheckboxType
                element("type") = CheckboxType
                element("caption") = variableName
                ' Checkbox defaults are an array of the choices that start checked;
                ' ValueExistsInJsonData searches it when rendering.
                element("defaultValue") = New JsonData()
                element("defaultValue").InitArray()

                element("choices") = New JsonData()
                element("choices").InitArray()

                element("choices").Add("Option 1")
                element("choices").Add("Option 2")
                element("choices").Add("Option 3")
                element("choices").Add("Option 4")

            Case SwitchType
                element("type") = SwitchType
                element("caption") = variableName
                ' Switch default is the string "1"; BuildFormElementsHTML selects the first option
                ' only for "0".
                element("defaultValue") = "1"

                element("choice1Caption") = "Yes"
                element("choice2Caption") = "No"

            Case SliderType
                element("type") = SliderType
                element("caption") = variableName
                element("defaultValue") = "50"

                element("min") = "0"
                element("max") = "100"

            ' A submit element gets only a type, a caption and a generated name; it has no
            ' defaultValue or choices.
            Case SubmitType
                element("type") = SubmitType
                element("caption") = m_ResMan.GetString("RES_FFIELDNAME_SUBMIT")

        End Select

        ' Any fieldtype not listed above still gets appended, with only its variableName set.
        m_content("elements").Add(element)

        Return variableName

    End Function

    ''' <summary>
    ''' Finds the first free name of the form &lt;Type&gt;&lt;n&gt; with n counting up from 1. For
    ''' example, with "Text1" taken and "Text2" free, "text" gives "Text2".
    ''' </summary>
    Public Function GetNewVariableNameFor(fieldtype As String) As String

        ' Capitalises only the first character; fieldtype must be non-empty because First() throws
        ' on an empty string.
        fieldtype = fieldtype.First().ToString().ToUpper() + fieldtype.Substring(1)

        Dim counter As Integer = 1
        Dim newVariableName As String
        Dim shouldSearch As Boolean = True

        While (shouldSearch)
            newVariableName = fieldtype + counter.ToString()
            If (ContainsVariableName(newVariableName) = False) Then
                shouldSearch = False
            End If
            ' The counter moves on even on the last pass, but the name returned is the one built
            ' before that increment.
            counter = counter + 1
        End While

        Return newVariableName

    End Function

    ''' <summary>
    ''' Exact, case-sensitive search of the element names; AddFormElement relies on it to keep
    ''' generated names unique.
    ''' </summary>
    Public Function ContainsVariableName(variableName As String) As Boolean

        Dim length As Integer

        ' If "elements" cannot be counted (for example, it is missing or not yet a collection),
        ' the search treats the list as empty and reports no match.
        Try
            length = m_content("elements").Count
        Catch ex As Exception
            length = 0
        End Try

        If (length > 0) Then
            For i = 0 To length - 1
                If (m_content("elements")(i)("variableName").ToString() = variableName) Then
                    Return True
                End If
            Next
        End If

        Return False

    End Function

    ''' <summary>
    ''' Rebuilds "elements" from a preset. Each AddFormElement appends at the next index, so the
    ''' fixed indexes 0..2 below address the elements just added.
    ''' </summary>
    Public Sub InitializeElements(type As String)
        ' Clearing first is what makes the hard-coded indexes valid; without it the presets would
        ' rename older elements.
        RemoveAllElements()

        Select Case (type)

            Case "contactform"

                ' The generated name is replaced right away, so the next text field is again named
                ' "Text1" before it is renamed too.
                AddFormElement(TextType)
                m_content("elements")(0)("variableName") = m_ResMan.GetString("RES_FFIELDNAME_NAME")
                m_content("elements")(0)("caption") = m_ResMan.GetString("RES_FFIELDNAME_NAME")

                AddFormElement(TextType)
                m_content("elements")(1)("variableName") = m_ResMan.GetString("RES_FFIELDNAME_EMAIL")
                m_content("elements")(1)("caption") = m_ResMan.GetString("RES_FFIELDNAME_EMAIL")

                AddFormElement(TextType)
                m_content("elements")(2)("variableName") = m_ResMan.GetString("RES_FFIELDNAME_MESSAGE")
                m_content("elements")(2)("caption") = m_ResMan.GetString("RES_FFIELDNAME_MESSAGE")
                m_content("elements")(2)("multiline") = "1"

                AddFormElement(SubmitType)

            Case "reservationform"

                AddFormElement(TextType)
                m_content("elements")(0)("variableName") = m_ResMan.GetString("RES_FFIELDNAME_NAME")
                m_content("elements")(0)("caption") = m_ResMan.GetString("RES_FFIELDNAME_NAME")

                AddFormElement(TextType)
                m_content("elements")(1)("variableName") = m_ResMan.GetString("RES_FFIELDNAME_PHONE")
                m_content("elements")(1)("caption") = m_ResMan.GetString("RES_FFIELDNAME_PHONE")

                AddFormElement(TextType)
                m_content("elements")(2)("variableName") = m_ResMan.GetString("RES_FFIELDNAME_DATE")
                m_content("elements")(2)("caption") = m_ResMan.GetString("RES_FFIELDNAME_DATE")

                AddFormElement(SubmitType)

            Case "orderform"

                AddFormElement(TextType)
                m_content("elements")(0)("variableName") = m_ResMan.GetString("RES_FFIELDNAME_NAME")
                m_content("elements")(0)("caption") = m_ResMan.GetString("RES_FFIELDNAME_NAME")

                AddFormElement(TextType)
                m_content("elements")(1)("variableName") = m_ResMan.GetString("RES_FFIELDNAME_EMAIL")
                m_content("elements")(1)("caption") = m_ResMan.GetString("RES_FFIELDNAME_EMAIL")

                AddFormElement(SelectboxType)
                m_content("elements")(2)("variableName") = m_ResMan.GetString("RES_FFIELDNAME_PRODUCT")
                m_content("elements")(2)("caption") = m_ResMan.GetString("RES_FFIELDNAME_PRODUCT")
                ' The default "Option 1".."Option 4" list is replaced by "<product> 1" to
                ' "<product> 4", built from the localised product caption.
                m_content("elements")(2)("choices") = New JsonData()
                m_content("elements")(2)("choices").Add(m_ResMan.GetString("RES_FFIELDNAME_PRODUCT") + " 1")
                m_content("elements")(2)("choices").Add(m_ResMan.GetString("RES_FFIELDNAME_PRODUCT") + " 2")
                m_content("elements")(2)("choices").Add(m_ResMan.GetString("RES_FFIELDNAME_PRODUCT") + " 3")
                m_content("elements")(2)("choices").Add(m_ResMan.GetString("RES_FFIELDNAME_PRODUCT") + " 4")

                AddFormElement(SubmitType)

            ' Unknown preset names get one text field and a submit button.
            Case Else
                AddFormElement(TextType)
                AddFormElement(SubmitType)
        End Select
    End Sub

    ''' <summary>
    ''' The new JsonData is not yet an array; ContainsVariableName tolerates this, and the later
    ''' Adds populate it.
    ''' </summary>
    Public Sub RemoveAllElements()
        m_content("elements") = New JsonData()
    End Sub

    Public Overrides ReadOnly Property ObjectName As String
        Get
            ' Empty name until Init has stored the wrapper.
            If (m_objectwrp Is Nothing) Then
                Return ""
            Else
                Return m_objectwrp.objectname
            End If
        End Get
    End Property

    ''' <summary>
    ''' Typed view of the base-class field m_privateobjectwrp, which Init sets.
    ''' </summary>
    Public ReadOnly Property m_objectwrp As LMHypKernelWrp9.CLMObject
        Get
            Return m_privateobjectwrp
        End Get
    End Property


    ' Load is called when the object is imported from a file or object pasted from the clipboard
    Public Overrides Function Load(fio As KernFileIO.KernFileIO) As Boolean

        ' Any exception in the block gives False. The previous m_content may already be replaced
        ' if the failure comes after parsing.
        Dim jsonstring As String

        Try

            ' Kept so that a loaded file without a usable submitfontcolor falls back to the colour
            ' that was set before loading.
            Dim submitfontcolor As String = m_content("config")("submitfontcolor").ToString

            jsonstring = ""
            fio.LoadStringW(jsonstring)
            m_content = JsonMapper.ToObject(jsonstring)

            ' convert from numeric to color name
            Try
                ' ToString turns a numeric JSON value into its string form, so BuildCSSString
                ' always receives text for this key.
                m_content("config")("submitfontcolor") = m_content("config")("submitfontcolor").ToString()
            Catch ex As Exception
                m_content("config")("submitfontcolor") = submitfontcolor
            End Try

        Catch
            Return False
        End Try
        Return True

    End Function

    ' page marker tag is used to export the file for VA
    Public Overrides Function SetPageMarkerTag() As String
        ' Every form exports under the same marker string.
        Return "FORMW {"
    End Function

    ' Save is called when the object is exported into a file
    Public Overrides Function Save(fio As KernFileIO.KernFileIO) As Boolean
        ' JsonMapper.ToJson(m_content) gives the JSON kept from its last call, without the changes made inside it since
        Dim writer As New JsonWriter
        ' Serialises the JSON model with a new JsonWriter and writes it as one string, which Load
        ' reads back with LoadStringW. It always reports success.
        m_content.ToJson(writer)
        fio.WriteString(writer.ToString)

        Return True
    End Function

    ' zap image created with generate image
    Public Sub ZapBitmap()
        ' Only disposes when a bitmap exists, so calling it twice is harmless; afterwards Draw or
        ' OnActivated will rebuild the image.
        If (m_bitmap IsNot Nothing) Then
            m_bitmap.Dispose()
            m_bitmap = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Renders the form off-screen to a bitmap. It writes a temporary HTML page with three coloured
    ''' copies of the form, captures it at the object's width, and lets CalculateSize take the
    ''' height from the capture.
    ''' </summary>
    Public Sub GenerateImage()
        ZapBitmap()


        Dim objwrp As LMHypKernelWrp9.CLMObject = Nothing
        ' The parent object is passed to BuildTopHTMLPageString to build the page head.
        objwrp = m_objectwrp.GetParentObject()

        ' use version of CSS classes and HTML that colors red border, green border, blue border
        ' and take measurements for red=top, green=(middle with red and blue, and blue = bottom)
        ' this results in the height of the record, because the regions have same bg color result
        ' in the height of the record
        Dim strTempDir As String = m_kernel.SetupjQTempDir()

        Dim strHTMLFILE As String = ""
        m_kernel.GetCurrentHTMLName(strHTMLFILE)

        Dim htmlFile As FileInfo = New FileInfo(strHTMLFILE)

        ' For a current page "index.html" and object "Form1", the file is "index_Form1_draw.html"
        ' in the jQuery temp folder; the extension is cut by length.
        Dim strTempFile As String = strTempDir + htmlFile.Name.Substring(0, htmlFile.Name.Length - htmlFile.Extension.Length) + "_" + ObjectName + "_draw.html"

        Dim strTopPage As String = m_CManagejQuery.BuildTopHTMLPageString(objwrp)

        Dim strCSS As String
        strTopPage = strTopPage + "<style type=""text/css""> " + vbCr + vbLf
        strCSS = BuildCSSString()

        ' Each copy replaces every occurrence of the object name, so ids, theme classes and
        ' "_Container" rules become, for example, "Form1_red", "Form1_red_Container",
        ' "ui-btn-up-Form1_red". They match between CSS and HTML and don't clash across copies.
        strTopPage = strTopPage + strCSS.Replace(ObjectName, ObjectName + "_red") + vbCr + vbLf
        strTopPage = strTopPage + strCSS.Replace(ObjectName, ObjectName + "_green") + vbCr + vbLf
        strTopPage = strTopPage + strCSS.Replace(ObjectName, ObjectName + "_blue") + vbCr + vbLf
        strTopPage = strTopPage + "</style>"

        ' The rgb argument wraps each copy in a div with a solid red, green or blue background.
        strTopPage = strTopPage + BuildHTMLString("background-color: rgb(255,0,0);").Replace(ObjectName, ObjectName + "_red") + vbCr + vbLf
        strTopPage = strTopPage + BuildHTMLString("background-color: rgb(0,255,0);").Replace(ObjectName, ObjectName + "_green") + vbCr + vbLf
        strTopPage = strTopPage + BuildHTMLString("background-color: rgb(0,0,255);").Replace(ObjectName, ObjectName + "_blue") + vbCr + vbLf


        ' add in the JS that takes the measurement
        strTopPage = strTopPage + "<script type='text/javascript'>" + vbCr + vbLf
        strTopPage = strTopPage + "  $(function() {" + vbCr + vbLf
        ' Each copy's height is rounded up to a whole pixel, for example 120.4 to 121, so the
        ' copies stack on integer boundaries.
        strTopPage = strTopPage + "    $('#" + ObjectName + "_red').height(Math.ceil($('#" + ObjectName + "_red').height()));" + vbCr + vbLf
        strTopPage = strTopPage + "    $('#" + ObjectName + "_green').height(Math.ceil($('#" + ObjectName + "_green').height()));" + vbCr + vbLf
        strTopPage = strTopPage + "    $('#" + ObjectName + "_blue').height(Math.ceil($('#" + ObjectName + "_blue').height()));" + vbCr + vbLf
        strTopPage = strTopPage + "  });" + vbCr + vbLf
        strTopPage = strTopPage + "</script>" + vbCr + vbLf

        strTopPage = strTopPage + m_CManagejQuery.BuildBottomHTMLPageString()
        IO.File.WriteAllText(strTempFile, strTopPage)

        Dim strURL As String = "file:///" + strTempFile.Replace("\", "/")

        ' HACK: Filling bad data into form end date box
        ' Need to move ReflectSizeChange into Initial Create
        If (m_objectwrp.w <= 0) Then
            m_doDraw = False
            m_kernel.ReflectSizeChange(ObjectName)
            m_kernel.PlaceFloatingBoxs()
            m_doDraw = True
        End If

        ' it seems this object never calculated proper size on creation and
        ' used Initial Create.  I added ReflectSizeChange into InitialCreate but it seems to not 
        ' ever get called. 

        Dim iWidth As Integer

        iWidth = m_objectwrp.w

        Dim snap As New LMSnap.LMSnap
        ' Captures at the object's current width; the bitmap height then reflects how tall the
        ' form lays out at that width.
        m_bitmap = snap.CapureWebPage(strURL, iWidth, True, 1)

        ' from the bmp, measure the region to size the record
        CalculateSize()

    End Sub

    ' Returns the HTML string for the current object and mode
    Public Function BuildHTMLString(rgbString As String) As String
        ' Builds the form markup. A non-empty rgbString adds a coloured outer div; GenerateImage
        ' uses that for measuring, while the export passes "" to leave it out.
        Dim s As String

        s = ""
        s = s + "<div id='" + ObjectName + "_Container'" + " class='element-container'><div class='subcontainer'>"

        ' With no elements the result is only a placeholder paragraph: no container, no form tag
        ' and no colour wrapper.
        If (m_content("elements").Count = 0) Then
            s = "<p>Your form will appear here after you have added some elements to it.</p>"
            Return s
        End If

        If (rgbString <> "") Then
            ' The colour div goes in front of the container start, so three divs are open in total
            ' and three closing tags follow below.
            s = "<div style='" & rgbString & ";'>" & s
        End If

        ' Each technology gives the form tag its id and name as ObjectName, which ExportToDHTML
        ' looks up by id. The email, url and js variants take their action from config("action"),
        ' HTML-escaped.
        Select Case m_content("config")("technologytype").ToString()
            Case TechnologyDataform
                s = s + "<form " & "technology='dataform' " & "method=post " & "id='" + ObjectName + "' " & "name='" + ObjectName + "' class='action-on-element-container' " & "action='http://www.forms.example/services/form2email2.asp' >" + vbLf
            Case TechnologyEmail
                s = s + "<form " & "technology='email' " & "method=post " & "id='" + ObjectName + "' " & "name='" + ObjectName + "' " & "enctype='text/plain' " & "action='" + EscapeHtml(m_content("config")("action").ToString()) + "' >" + vbLf
            Case TechnologyUrl
                s = s + "<form " & "technology='url' " & "method=post " & "id='" + ObjectName + "' " & "name='" + ObjectName + "' " & "enctype='multipart/form-data' " & "action='" + EscapeHtml(m_content("config")("action").ToString()) + "' >" + vbLf
            Case TechnologyJS
                s = s + "<form " & "jscode='" + EscapeHtml(m_content("config")("action").ToString()) + "' " & "technology='js' " & "method=post " & "id='" + ObjectName + "' " & "name='" + ObjectName + "' " & "enctype='multipart/form-data' " & "action='" + EscapeHtml(m_content("config")("action").ToString()) + "' >" + vbLf
        End Select

        ' Only dataform forms get these hidden fields. lmfrom, lmsubject and lmadr carry config
        ' from, subject and redirectTo; the rest are written empty.
        If (m_content("config")("technologytype").ToString() = TechnologyDataform) Then
            s = s + "<input type='hidden' name='lmcheck' value='0'>" + vbLf
            s = s + "<input type='hidden' name='lmserialwc' value=''>" + vbLf
            s = s + "<input type='hidden' name='lmto' value=''>" + vbLf
            s = s + "<input type='hidden' name='lmfrom' value='" + EscapeHtml(m_content("config")("from").ToString()) + "'>" + vbLf
            s = s + "<input type='hidden' name='lmsubject' value='" + EscapeHtml(m_content("config")("subject").ToString()) + "'>" + vbLf
            s = s + "<input type='hidden' name='lmadr' value='" + EscapeHtml(m_content("config")("redirectTo").ToString()) + "'>" + vbLf
            s = s + "<input type='hidden' name='lmserial' value=''>" + vbLf
            s = s + "<input type='hidden' name='lmserialemail' value=''>" + vbLf
        End If

        s = s + BuildFormElementsHTML()
        s = s + "</form>" + vbLf

        If (rgbString <> "") Then
            s = s + "</div>"
        End If

        s = s + "</div></div>"

        Return s

    End Function

    Public Function BuildFormElementsHTML() As String
        Dim result As String = ""
        Dim element As JsonData
        Dim class_ As String

        ' Elements render in array order. Each one gets the "form-element" class plus a type
        ' class, and data-theme set to ObjectName to match the ".ui-btn-up-<name>" rule in
        ' BuildCSSString.
        For i = 0 To m_content("elements").Count - 1
            element = m_content("elements")(i)
            class_ = ""

            Select Case element("type").ToString()

                Case TextType

                    ' Any multiline value other than "0" produces a textarea.
                    If (element("multiline").ToString() = "0") Then
                        class_ = class_ + " form-element text-singleline-element"
                        ' The validation value becomes a class, so "0" yields "validation-0".
                        class_ = class_ + " validation-" + EscapeHtml(element("validation").ToString())
                        result = result + "<p style='margin-top: 0px; padding-top: 0px;' class='form-text-label'>" + EscapeHtml(element("caption").ToString()) + "</p>" + "<input class='" + class_.Trim() + "' data-theme='" + ObjectName + "' type='text' name='" + EscapeHtml(element("variableName").ToString()) + "' value='" + EscapeHtml(element("defaultValue").ToString()) + "' />"
                    Else
                        class_ = class_ + " form-element text-multiline-element"
                        class_ = class_ + " validation-" + EscapeHtml(element("validation").ToString())
                        result = result + "<p style='margin-top: 0px; padding-top: 0px;' class='form-text-label'>" + EscapeHtml(element("caption").ToString()) + "</p>" + "<textarea class='" + class_.Trim() + "' data-theme='" + ObjectName + "' name='" + EscapeHtml(element("variableName").ToString()) + "'>" + EscapeHtml(element("defaultValue").ToString()) + "</textarea>"
                    End If

                Case SelectboxType
                    class_ = class_ + " form-element selectbox-element"

                    result = result + "<label for='" + EscapeHtml(element("variableName").ToString()) + "' class='form-text-label'>" + EscapeHtml(element("caption").ToString()) + "</label>"
                    result = result + "<select class='" + class_.Trim() + "' data-theme='" + ObjectName +
                          "' name='" + EscapeHtml(element("variableName").ToString()) + "' id='" + EscapeHtml(element("variableName").ToString()) + "'>"

                    ' An empty choice list still renders one blank option, so the select is never
                    ' empty.
                    If (element("choices").Count = 0) Then
                        result = result + "<option value=''></option>"
                    Else
                        For j = 0 To element("choices").Count - 1

                            ' The default is selected by exact string match with a choice; if none
                            ' matches, no option carries a selected attribute.
                            If (element("defaultValue").ToString() = element("choices")(j).ToString()) Then
                                result = result + "<option data-theme='" + ObjectName + "' value='" + EscapeHtml(element("choices")(j).ToString()) + "' selected=""selected"">" + EscapeHtml(element("choices")(j).ToString()) + "</option>"
                            Else
                                result = result + "<option data-theme='" + ObjectName + "' value='" + EscapeHtml(element("choices")(j).ToString()) + "'>" + EscapeHtml(element("choices")(j).ToString()) + "</option>"
                            End If

                        Next
                    End If
                    result = result + "</select>"

                Case RadiobuttonType
                    Dim j As Integer
                    class_ = class_ + " form-element radio-element"
                    result = result + "<p data-theme='" + ObjectName + "' style='margin-top: 0px; padding-top: 0px;' class='form-text-label'>" + EscapeHtml(element("caption").ToString()) + "</p>"
                    result = result + "<div data-theme='" + ObjectName + "' data-role=""fieldcontain"">" & vbLf
                    result = result + "<fieldset class='" + class_.Trim() + "' data-theme='" + ObjectName + "' data-role=""controlgroup"">" & vbLf

                    For j = 0 To element("choices").Count - 1
                        If (element("defaultValue").ToString() = element("choices")(j).ToString()) Then
                            ' Radio ids are <name>-<index>, for example "Text1-0" and "Text1-1",
                            ' and each label's for attribute points at the same id.
                            result = result + "<input data-theme='" + ObjectName + "' type=""radio"" name=""" + EscapeHtml(element("variableName").ToString()) + """ id=""" + EscapeHtml(element("variableName").ToString()) + "-" + j.ToString() + """ value=""" + EscapeHtml(element("choices")(j).ToString()) + """ checked=""checked""/>" & vbLf
                        Else
                            result = result + "<input data-theme='" + ObjectName + "' type=""radio"" name=""" + EscapeHtml(element("variableName").ToString()) + """ id=""" + EscapeHtml(element("variableName").ToString()) + "-" + j.ToString() + """ value=""" + EscapeHtml(element("choices")(j).ToString()) + """/>" & vbLf
                        End If
                        result = result + "<label for=""" + EscapeHtml(element("variableName").ToString()) + "-" + j.ToString() + """>" + EscapeHtml(element("choices")(j).ToString()) + "</label>" & vbLf
                    Next

                    result = result + "</fieldset>" & vbLf
                    result = result + "</div>" & vbLf

                Case CheckboxType
                    Dim j As Integer
                    class_ = class_ + " form-element checkbox-element"
                    result = result + "<p style='margin-top: 0px; padding-top: 0px;' class='form-text-label'>" + EscapeHtml(element("caption").ToString()) + "</p>"
                    result = result + "<div data-theme='" + ObjectName + "' data-role=""fieldcontain"">" & vbLf
                    result = result + "<fieldset class='" + class_.Trim() + "' data-theme='" + ObjectName + "' data-role=""controlgroup"">" & vbLf

                    For j = 0 To element("choices").Count - 1
                        If (ValueExistsInJsonData(element("choices")(j).ToString(), element("defaultValue"))) Then
                            ' Checkbox names end in "[]", so every checked box is submitted under
                            ' the same name, with one value per box.
                            result = result + "<input data-theme='" + ObjectName + "' type=""checkbox"" name=""" + EscapeHtml(element("variableName").ToString()) + "[]"" id=""" + EscapeHtml(element("variableName").ToString()) + "-" + j.ToString() + """ value=""" + EscapeHtml(element("choices")(j).ToString()) + """ checked=""checked""/>" & vbLf
                        Else
                            result = result + "<input data-theme='" + ObjectName + "' type=""checkbox"" name=""" + EscapeHtml(element("variableName").ToString()) + "[]"" id=""" + EscapeHtml(element("variableName").ToString()) + "-" + j.ToString() + """ value=""" + EscapeHtml(element("choices")(j).ToString()) + """/>" & vbLf
                        End If
                        result = result + "<label for=""" + EscapeHtml(element("variableName").ToString()) + "-" + j.ToString() + """>" + EscapeHtml(element("choices")(j).ToString()) + "</label>" & vbLf
                    Next

                    result = result + "</fieldset>" & vbLf
                    result = result + "</div>" & vbLf

                Case SwitchType
                    class_ = class_ + " form-element switch-element"
                    ' "0" marks the option with value 1 as selected. Any other value, including
                    ' the "1" that AddFormElement sets, marks the option with value 2.
                    If (element("defaultValue").ToString() = "0") Then
                        result = result + "<label for='" + EscapeHtml(element("variableName").ToString()) + "' class='form-text-label'>" + EscapeHtml(element("caption").ToString()) + "</label>" +
                              "<select class='" + class_.Trim() + "' data-theme='" + ObjectName + "' name='" + EscapeHtml(element("variableName").ToString()) + "' id='" + EscapeHtml(element("variableName").ToString()) + "' data-role='slider'>" +
                              "<option value='1' selected='selected'>" + EscapeHtml(element("choice1Caption").ToString()) + "</option>" +
                              "<option value='2'>" + EscapeHtml(element("choice2Caption").ToString()) + "</option>" +
                              "</select>"
                    Else
                        result = result + "<label for='" + EscapeHtml(element("variableName").ToString()) + "' class='form-text-label'>" + EscapeHtml(element("caption").ToString()) + "</label>" +
                              "<select class='" + class_.Trim() + "' data-theme='" + ObjectName + "' name='" + EscapeHtml(element("variableName").ToString()) + "' id='" + EscapeHtml(element("variableName").ToString()) + "' data-role='slider'>" +
                              "<option value='1'>" + EscapeHtml(element("choice1Caption").ToString()) + "</option>" +
                              "<option value='2' selected='selected'>" + EscapeHtml(element("choice2Caption").ToString()) + "</option>" +
                              "</select>"
                    End If

                Case SliderType
                    class_ = class_ + " form-element slider-element"
                    ' The slider writes defaultValue, min and max as given; they are stored as
                    ' strings such as "50", "0" and "100".
                    result = result + "<p style='margin-top: 0px; padding-top: 0px;' class='form-text-label'>" + EscapeHtml(element("caption").ToString()) + "</p>" + "<input class='" + class_.Trim() + "' data-theme='" + ObjectName + "' type='range' value='" + EscapeHtml(element("defaultValue").ToString()) + "' min='" + EscapeHtml(element("min").ToString()) + "' max='" + EscapeHtml(element("max").ToString()) + "' name='" + EscapeHtml(element("variableName").ToString()) + "' />"

                Case SubmitType
                    class_ = class_ + " form-element submit-element"
                    result = result + "<input class='" + class_.Trim() + "' type='submit' data-theme='" + ObjectName + "' value='" + EscapeHtml(element("caption").ToString()) + "' />"

            End Select
        Next
        Return result
    End Function

    ''' <summary>
    ''' Linear scan comparing each entry's string form with value; an empty array gives False.
    ''' </summary>
    Private Function ValueExistsInJsonData(value As String, jsondata As JsonData) As Boolean

        If (jsondata.Count > 0) Then
            For i = 0 To jsondata.Count - 1
                If (jsondata(i).ToString() = value) Then
                    Return True
                End If
            Next
        End If

        Return False

    End Function

    ''' <summary>
    ''' Builds the form's CSS from four palette entries in config (color, fontcolor,
    ''' submitfontcolor, backgroundcolor), each resolved through FindColorInPalette into alpha, r,
    ''' g, b and a lightness l.
    ''' </summary>
    Public Function BuildCSSString() As String

        Dim strCSS As String

        ' For 2 lines of text, these have to have the same color, we can just take the top row
        ' For button we take the background color of the middle row and the bottom line, meaning the button has two lines
        ' We will take the text color from the first row, and the line color from the second row.

        Dim mycolor As System.Drawing.Color
        Dim alpha As Double
        Dim r As Integer
        Dim g As Integer
        Dim b As Integer

        Dim l As Integer

        Dim colorstring As String

        colorstring = m_content("config")("color").ToString()
        ' The -1 argument is passed unchanged to the kernel lookup, and the result comes back
        ' through the ByRef outputs.
        m_kernel.FindColorInPalette(colorstring, alpha, r, g, b, l, -1)

        ' get the color as base
        mycolor = Drawing.Color.FromArgb(r, g, b)

        ' create the two variations (Darker, Lightened)
        Dim highcolor As Integer = Math.Min(l + 10, 100)
        Dim lowcolor As Integer = Math.Max(l - 10, 0)

        ' now, use two different colors for the gradient
        Dim mycolor2 As Drawing.Color = HSL.ToRGB(mycolor.GetHue() / 360.0F, mycolor.GetSaturation(), highcolor / 100.0)
        Dim mycolor3 As Drawing.Color = HSL.ToRGB(mycolor.GetHue() / 360.0F, mycolor.GetSaturation(), lowcolor / 100.0)

        ' The invariant culture with "N3" keeps a dot as decimal separator, so alpha 1 becomes
        ' "1.000" on any system locale.
        Dim strFrom As String = "rgba(" & r & ", " & g & ", " & b & "," & alpha.ToString("N3", System.Globalization.CultureInfo.InvariantCulture) & ")"
        Dim strTo As String = "rgba(" & mycolor2.R & ", " & mycolor2.G & ", " & mycolor2.B & ", " & alpha.ToString("N3", System.Globalization.CultureInfo.InvariantCulture) & ")"
        Dim strTo2 As String = "rgba(" & mycolor3.R & ", " & mycolor3.G & ", " & mycolor3.B & ", " & alpha.ToString("N3", System.Globalization.CultureInfo.InvariantCulture) & ")"

        ' IE Does not support linear-gradients. Use fallback with microsoft gradient filters
        ' See http://caniuse.com/css-gradients 
        ' 2010 color notation and hex...
        Dim gradientFrom, gradientTo As String

        ' Alpha 0..1 is scaled to a 0..255 byte for the #AARRGGBB form; alpha 1 gives FF, so a
        ' lighter colour (100, 150, 200) becomes #FF6496C8.
        Dim gradientFromColor As System.Drawing.Color = System.Drawing.Color.FromArgb(alpha * 255, mycolor2.R, mycolor2.G, mycolor2.B)
        Dim gradientToColor As System.Drawing.Color = System.Drawing.Color.FromArgb(alpha * 255, mycolor3.R, mycolor3.G, mycolor3.B)

        gradientFrom = String.Format("#{0:X2}{1:X2}{2:X2}{3:X2}", gradientFromColor.A, gradientFromColor.R, gradientFromColor.G, gradientFromColor.B)
        gradientTo = String.Format("#{0:X2}{1:X2}{2:X2}{3:X2}", gradientToColor.A, gradientToColor.R, gradientToColor.G, gradientToColor.B)

        ' IE should use gradient property: filter:progid:DXImageTransform.Microsoft.gradient(startColorstr=#00FFFF,endColorstr=#FFFFFF); /* IE */
        ' Multiple background should be considered in the future
        Dim background As String = "background-color: " + strFrom + "; background-image: none; filter:progid:DXImageTransform.Microsoft.gradient(startColorstr='" + gradientFrom + "',endColorstr='" + gradientTo + "', GradientType=0); -ms-filter:progid:DXImageTransform.Microsoft.gradient(startColorstr='" + gradientFrom + "',endColorstr='" + gradientTo + "', GradientType=0);"

        strCSS = ""

        strCSS = strCSS + "p {margin:0px; padding:0px; line-height:100%}" + vbLf
        strCSS = strCSS + "body {-webkit-text-size-adjust:100%;}" + vbLf

        ' Only the themed text inputs and textareas get the fixed light background; the colour
        ' settings don't change it.
        strCSS = strCSS + "div.ui-input-text.ui-body-" & ObjectName & "{background: #f9f9f9;} " + vbLf
        strCSS = strCSS + "textarea.ui-input-text.ui-body-" & ObjectName & "{background: #f9f9f9;} " + vbLf
        strCSS = strCSS + ".ui-btn-up-" + ObjectName + "{" + background + ";}" + vbLf
        strCSS = strCSS + "#" + ObjectName + "{text-align: left;}" + vbLf

        ' LABEL COLOR
        colorstring = m_content("config")("fontcolor").ToString()
        m_kernel.FindColorInPalette(colorstring, alpha, r, g, b, l, -1)

        ' get the color as base
        mycolor = Drawing.Color.FromArgb(r, g, b)

        ' create the two variations (Darker, Lightened)
        highcolor = Math.Min(l + 10, 100)
        lowcolor = Math.Max(l - 10, 0)

        ' now, use two different colors for the gradient
        mycolor2 = HSL.ToRGB(mycolor.GetHue() / 360.0F, mycolor.GetSaturation(), highcolor / 100.0)
        mycolor3 = HSL.ToRGB(mycolor.GetHue() / 360.0F, mycolor.GetSaturation(), lowcolor / 100.0)

        Dim strColorTextLabel As String = "rgb(" & r & ", " & g & ", " & b & ")"
        ' Only the palette r, g, b are used for the label colour; alpha and the lighter and darker
        ' shades play no part in this rule.
        strCSS = strCSS + "#" + ObjectName + " .form-text-label{color: " + strColorTextLabel + "; font-weight: bold;}" + vbLf


        ' BUTTON TEXT COLOR
        Dim submitstring As String = m_content("config")("submitfontcolor").ToString()
        m_kernel.FindColorInPalette(submitstring, alpha, r, g, b, l, -1)
        submitstring = "rgb(" & r & ", " & g & ", " & b & ")"
        ' A second ".ui-btn-up-" rule adds the text colour on top of the background rule above.
        strCSS = strCSS + ".ui-btn-up-" + ObjectName + "{color: " + submitstring + "; font-weight: bold;}" + vbLf


        ' BACKGROUND COLOR
        colorstring = m_content("config")("backgroundcolor").ToString()
        m_kernel.FindColorInPalette(colorstring, alpha, r, g, b, l, -1)

        ' A fully transparent background colour (alpha 0) emits no container rule, which also
        ' drops the 2% side margins of the subcontainer.
        If (alpha > 0) Then

            ' get the color as base
            mycolor = Drawing.Color.FromArgb(r, g, b)

            ' create the two variations (Darker, Lightened)
            highcolor = Math.Min(l + 10, 100)
            lowcolor = Math.Max(l - 10, 0)

            ' now, use two different colors for the gradient
            mycolor2 = HSL.ToRGB(mycolor.GetHue() / 360.0F, mycolor.GetSaturation(), highcolor / 100.0)
            mycolor3 = HSL.ToRGB(mycolor.GetHue() / 360.0F, mycolor.GetSaturation(), lowcolor / 100.0)

            Dim strBackgroundColor As String = "rgba(" & r & ", " & g & ", " & b & ", " & alpha.ToString("N3", System.Globalization.CultureInfo.InvariantCulture) & ")"

            strCSS = strCSS + "#" + ObjectName + "_Container{background: " + strBackgroundColor + ";}" + vbLf
            strCSS = strCSS + "#" + ObjectName + "_Container .subcontainer{margin-right: 2%; margin-left: 2%; position: relative;}" + vbLf
        End If

        Return strCSS

    End Function

    ' from the bmp, measure the region to size the record
    Public Sub CalculateSize()
        ' Without a capture there is nothing to measure, so the height is left as is.
        If m_bitmap Is Nothing Then
            Return
        End If

        ' if control height has changed adjust frame
        If m_bitmap.Height <> m_objectwrp.h Then

            m_objectwrp.h = m_bitmap.Height

            ' Drawing is suspended around the kernel calls so any redraw they cause returns early
            ' instead of regenerating the bitmap.
            m_doDraw = False
            m_kernel.ReflectSizeChange(ObjectName)       ' force scroll bars
            m_kernel.PlaceFloatingBoxs()
            m_doDraw = True
        End If

    End Sub

    ''' <summary>
    ''' Draws the cached bitmap unscaled at (xi, yi); wi and hi are not used. It builds the bitmap
    ''' on first use, and does nothing while m_doDraw is False.
    ''' </summary>
    Public Overrides Sub Draw(ByVal graf As System.Drawing.Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer)
        If m_doDraw = False Then
            Return
        End If

        If m_bitmap Is Nothing Then
            GenerateImage()
        End If

        graf.DrawImage(m_bitmap, xi, yi)

    End Sub

    Public Overrides Sub DrawThumbnail(graf As Graphics, wi As Integer, hi As Integer)

        Dim hei As Integer
        Dim wid As Integer
        Dim x As Integer
        Dim y As Integer

        ' Scales the capture into wi×hi while keeping the object's w:h ratio; GetBestFitRect
        ' returns the offset and size to use.
        If Me.m_bitmap IsNot Nothing Then
            ' get the aspect ration locked
            VBHelpers.GetBestFitRect(m_objectwrp.w, m_objectwrp.h, wi, hi, x, y, wid, hei)

            graf.DrawImage(m_bitmap, x, y, wid, hei)
        Else
            ' With no capture yet, the resource thumbnail is drawn instead, with magenta treated
            ' as transparent and the image stretched to the whole area.
            Dim thumbnail As Bitmap = CType(m_ResMan.GetObject("ImageThumbnail"), Bitmap)
            thumbnail.MakeTransparent(System.Drawing.Color.Magenta)
            graf.DrawImage(thumbnail, 0, 0, wi, hi)
        End If

    End Sub

    '将字符串转换成十六进制，字符的ASCII码组成
    Public Function StrToHex(ByVal str As String) As String
        Dim s As String
        Dim s1 As String
        Dim ch As String
        Dim i As Integer
        Dim L As Integer
        s = ""
        s1 = ""
        L = str.Length
        For i = 1 To L
            ch = Mid(str, i, 1)
            s1 = Hex(AscW(ch)).ToLower()

            If (s1.Length = 1) Then
                s1 = "000" + s1
            ElseIf (s1.Length = 2) Then
                s1 = "00" + s1
            ElseIf (s1.Length = 3) Then
                s1 = "0" + s1
            End If

            s = s & s1
        Next
        StrToHex = s
    End Function

    '加密解密
    Public Function EnDecrypStr(ByVal sSecret As String) As String
        Dim bytDig As Integer
        Dim sDig As String
        Dim i, E, j As Integer

        Dim sArgs As String = sSecret
        sDig = "$%¢£²¼|*°«¢@%)-¾?" '加密字符表
        EnDecrypStr = ""

        E = sDig.Length

        For i = 1 To sArgs.Length
            j = i Mod E
            ' The index cycles 1..E: CInt(True) is -1 in VB. For E = 4, i = 4 gives 0 - 4×(-1) =
            ' 4, and i = 5 gives 1.
            bytDig = Asc(Mid(sDig, i Mod E - E * CInt(i Mod E = 0), 1))
            EnDecrypStr = EnDecrypStr & ChrW(Asc(Mid(sArgs, i, 1)) Xor bytDig)
        Next
    End Function

    ''' <summary>
    ''' Writes four script variables named &lt;ObjectName&gt;v1..v4 (for example "Form1v1") to the
    ''' JS file. Each value is hex-encoded, XORed, then hex-encoded again.
    ''' </summary>
    Public Overrides Function ExportDHTMLOtherScriptPre(ByVal fio As KernFileIO.KernFileIO, ByVal zindex As Integer, fiojs As KernFileIO.KernFileIO) As Boolean

        Dim str As String

        ' Since each pass of StrToHex quadruples the length, a 2-character input gives 8 digits,
        ' then 8 XORed characters, then 32 hex digits; an empty input gives "".
        str = StrToHex(m_content("config")("validation")("serialNumber").ToString)
        str = EnDecrypStr(str)
        str = StrToHex(str)
        fiojs.WriteString("var " & ObjectName & "v1=""" & str & """")

        str = StrToHex(m_content("config")("validation")(TechnologyEmail).ToString)
        str = EnDecrypStr(str)
        str = StrToHex(str)
        fiojs.WriteString("var " & ObjectName & "v2=""" & str & """")

        str = StrToHex(m_content("config")("to").ToString)
        str = EnDecrypStr(str)
        str = StrToHex(str)
        fiojs.WriteString("var " & ObjectName & "v3=""" & str & """")

        ' The licence is checked with IsValid(0) before its serial number is read for v4.
        Dim lic As LMHypAppWRP9.CLMLicence = VBHelpers.GetLicence(m_kernel)
        lic.IsValid(0)
        str = StrToHex(lic.GetSerialNumber)
        str = EnDecrypStr(str)
        str = StrToHex(str)
        fiojs.WriteString("var " & ObjectName & "v4=""" & str & """")


        Return True


    End Function

    ''' <summary>
    ''' The object's own CSS is passed on with height forced to "auto", and the form's generated CSS
    ''' is appended after it.
    ''' </summary>
    Public Overrides Function ExportCSSObject(ByVal fio As KernFileIO.KernFileIO, strCSSObj As String, strCSSFrame As String, userid As String, zindex As Integer, visible As Boolean, x As Integer, y As Integer, w As Integer, h As Integer) As Boolean

        Dim d = New Dictionary(Of String, String)
        d.Add("height", "auto")
        strCSSObj = updateStrCSSObj(strCSSObj, d)

        fio.WriteString(strCSSObj + BuildCSSString())

        Return True
    End Function

    Public Overrides Function ExportHTMLLayoutObjectPre(ByVal fio As KernFileIO.KernFileIO, ByVal strFrameStart As String, ByVal strFrameEnd As String, ByVal alt As String, ByVal userid As String, ByRef tab As Integer) As Boolean

        ' Passing "" leaves out the coloured measuring wrapper that GenerateImage adds.
        fio.WriteString(BuildHTMLString(""))

        Return True
    End Function

    Public Overrides Function ExportToDHTML(ByVal fio As KernFileIO.KernFileIO, userid As String, strBaseParam As String) As Boolean

        ' The id used here is the form's id from BuildHTMLString. FSubmit and FReset match the
        ' action names registered in AddEventsActions, and they trigger the form's submit and
        ' reset events through jQuery.
        fio.WriteString("validatejQueryMobileForm('#" & ObjectName & "');")
        fio.WriteString("document.getElementById('" & ObjectName & "').FSubmit = function(){$(this).trigger('submit');};")
        fio.WriteString("document.getElementById('" & ObjectName & "').FReset = function(){$(this).trigger('reset');};")

        Return True
    End Function

    Public Overrides Function ExportDHTMLOtherScriptNext(ByVal fio As KernFileIO.KernFileIO, ByVal zindex As Integer, ByVal fiojs As KernFileIO.KernFileIO) As Boolean
        Return True
    End Function

    Public Overrides Function GetPresetName() As String
        Return "Form"
    End Function

    Public Overrides Function GetPropertyClass() As Object
        Return m_netcomclass
    End Function

    Public Overrides Function GetInfo() As String
        Return ObjectName
    End Function

    ' front end function that is called when the OBJECT is an activable object
    ' it is a call back when the tab is double clicked
    ' the object will create its own graphixc elements for its properties 
    ' ex: it could add a property editor double grid on the right, and draw
    ' a new tool bar
    Public Overrides Sub ShowTabElement(tab As System.Windows.Forms.TabPage)
        ' The tab control gets this object and its wrapper, and Init runs only after the control
        ' has been added to the tab page.
        Dim tabMenu As TabLMFormW = New TabLMFormW(Me, m_objectwrp)

        tabMenu.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        tabMenu.ForeColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.WindowText)

        tab.Controls.Add(tabMenu)
        tabMenu.Init()
    End Sub

    Public Overrides Sub SetTabOptions(tabMenu As Object)
    End Sub

    ''' <summary>
    ''' Deep copy through a JSON round trip, so the two objects never share JsonData nodes. obj must
    ''' be an OBJFormW for the conversion to succeed.
    ''' </summary>
    Public Overrides Sub CopyFrom(obj As KernelManageObject.CLMManageObject)
        Dim other As OBJFormW = obj
        Dim writer As New JsonWriter ' fresh JSON, as in Save
        other.m_content.ToJson(writer)
        m_content = JsonMapper.ToObject(writer.ToString)
    End Sub

    Public Overrides Sub GetDefaultWH(ByRef w As Integer, ByRef h As Integer)
        ' A 0×0 default is handled in GenerateImage, which asks the kernel to reflow when the
        ' width is 0 or less.
        w = 0
        h = 0
    End Sub

    Public Overrides Function WantLink() As Integer
        Return LMHypKernelWrp9.LinkType.NoLink
    End Function

    Public Overrides Function WantDefaultMouseEvents() As Boolean
        Return False
    End Function

    Public Overrides Function WantDefaultVisualActions() As Boolean
        Return False
    End Function

    Public Overrides Function WantDefaultControlBarActions() As Boolean
        Return False
    End Function

    ' IMPORTANT !!! FOR RECORD TO WORK, DOCONTAINERBEHAVIOR MUST RETURN TRUE AND THIS FUNCTION TO BE SET
    ' LIKE THIS
    ' THIS WILL RESIZE THE LINK IF THE USER RESIZES THE RECORD
    Public Overrides Sub GetAnchorFlags(ByRef bMove As Boolean, ByRef bForceProportional As Boolean, ByRef bLeft As Boolean, ByRef bTop As Boolean, ByRef bRight As Boolean, ByRef bBottom As Boolean)

        bMove = True
        bForceProportional = False

        ' Horizontal anchoring applies only when IsFullWidth is exactly 0; the -1 set in Init
        ' turns it off.
        bLeft = m_objectwrp.IsFullWidth = 0
        bTop = False
        bRight = m_objectwrp.IsFullWidth = 0
        bBottom = False

    End Sub

    'x2.0 : don't implement, don't support the tab with new MetaEditor
    Public Overrides Sub SetTabPosition(tab As Object)
    End Sub

    ''' <summary>
    ''' Called on property changes and may run several times per edit; each run rebuilds the whole
    ''' image.
    ''' </summary>
    Public Overrides Sub ReGenerate()
        If m_doDraw = False Then
            Return
        End If

        ' The property editor event triggers when the ComboBox value has changed
        ' beware with fonction triggering several time for each change
        GenerateImage()
    End Sub

    Private Function EscapeHtml(ByVal str As String) As String
        ' The ampersand is replaced first so the entities added by the later replacements are not
        ' escaped twice. For example, a<"b" becomes a&lt;&quot;b&quot;.
        Return str.Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;").Replace(Chr(34), "&quot;").Replace(Chr(39), "&#39;")
    End Function

    Public Overrides Sub OnActivated()
        ' Builds the image only if none is cached, so activating again reuses the existing
        ' capture.
        If (m_bitmap Is Nothing) Then
            GenerateImage()
        End If
    End Sub

    Public Overrides Sub SetTabActions(tab As Object)
        ' tab is typed Object, so Visible is set through late binding.
        tab.Visible = False
    End Sub


End Class
