Imports System.Collections.Generic
Imports System.Globalization
Imports System.Text
Imports System.Resources
Imports System.Windows.Forms


Imports RalreRel
Imports LitJson
Imports System.Reflection

Imports KernelManageObject
Imports KernManage
Imports LMHypKernelWrp9
Imports KernFileIO
Imports LMHypAppWRP9
Public Class OBJSimpleForm
	Inherits CLMManageObject

	''' <summary>
	''' Element type codes, written to each element's "type" key by AddFormElement and matched by
	''' BuildFormElementsHTML; an element whose type matches none of them produces no HTML.
	''' GetNewVariableNameFor also capitalises them to form default names such as "Text1".
	''' </summary>
	Public Const TextType As String = "text"
	Public Const SelectboxType As String = "selectbox"
	Public Const RadiobuttonType As String = "radiobutton"
	Public Const CheckboxType As String = "checkbox"
	Public Const SwitchType As String = "switch"
	Public Const SliderType As String = "slider"
	Public Const SubmitType As String = "submit"
	Public Const SeparatorType As String = "separator"

	''' <summary>
	''' Values of config "technologytype"; BuildHTMLString chooses the opening form tag from them,
	''' and only dataform adds the hidden lm* fields.
	''' </summary>
	Public Const TechnologyDataform As String = "dataform"
	Public Const TechnologyEmail As String = "email"
	Public Const TechnologyUrl As String = "url"
	Public Const TechnologyJS As String = "js"

	''' <summary>
	''' Values for config "orientation"; InitializeContent sets the horizontal one.
	''' </summary>
	Public Const HorizontalOrientation As String = "horizontal"
	Public Const VerticalOrientation As String = "vertical"


	''' <summary>
	''' The resource manager reads the "LMSimpleForm.strings" resources embedded in the assembly of
	''' the runtime type; captions, event descriptions and the thumbnail all come from it, so it
	''' must exist before Init or AddFormElement runs.
	''' </summary>
	Sub New()
		m_ResMan = New ResourceManager("LMSimpleForm.strings", Me.GetType().Assembly)
	End Sub


    ''' <summary>
    ''' Appends two events and two actions to the lists the object wrapper already reports, then
    ''' writes each list back whole. The action names "FSubmit();" and "FReset();" match the
    ''' functions ExportToDHTML attaches to the exported element.
    ''' </summary>
    Private Sub AddEventsActions()
        Dim eventsName As String()
        Dim eventsDescription As String()
        m_objectwrp.GetEventsName(eventsName)
        m_objectwrp.GetEventsDescription(eventsDescription)
        Dim nCount = eventsName.Count
        ' ReDim to nCount + 1 gives indices 0..nCount+1, exactly two new slots; with 5 existing
        ' events, slots 5 and 6 are filled below. Preserve keeps the existing names and
        ' descriptions.
        ReDim Preserve eventsName(nCount + 1), eventsDescription(nCount + 1)


        eventsName(nCount) = "OnSubmit"
        eventsDescription(nCount) = m_ResMan.GetString("RES_EVENT_ONSUBMIT")
        eventsName(nCount + 1) = "OnReset"
        eventsDescription(nCount + 1) = m_ResMan.GetString("RES_EVENT_ONRESET")
        m_objectwrp.SetEventsNameDescription(eventsName, eventsDescription)
        ' Clearing both arrays lets the same variables serve again as ByRef targets for the action
        ' lists.
        eventsName = Nothing
        eventsDescription = Nothing

        m_objectwrp.GetActionsName(eventsName)
        m_objectwrp.GetActionsDescription(eventsDescription)
        nCount = eventsName.Count
        ReDim Preserve eventsName(nCount + 1), eventsDescription(nCount + 1)
        eventsName(nCount) = "FSubmit();"
        eventsDescription(nCount) = m_ResMan.GetString("RES_ACTION_SUBMIT")
        eventsName(nCount + 1) = "FReset();"
        eventsDescription(nCount + 1) = m_ResMan.GetString("RES_ACTION_RESET")

        m_objectwrp.SetActionsNameDescription(eventsName, eventsDescription)

    End Sub

	''' <summary>
	''' Order matters: the wrapper reference is stored first because m_objectwrp, GetKernel and
	''' everything after read through it, and the kernel must be fetched before CManagejQuery is
	''' built from it. Content is reset last, so Init always starts from the default contact form.
	''' </summary>
	Overrides Sub Init(ByVal objet As Object)
		m_privateobjectwrp = objet
        m_objectwrp.GetKernel(m_kernel)
        m_kernelmanage = New CKernelManage
		m_netcomclass = New FormPropertyClass(m_objectwrp, Me)
        m_CManagejQuery = New CManagejQuery(m_kernel)

        ' floating is set to 1 here and back to 0 further down, so it ends at 0; margins and
        ' paddings are 3 above and below and 0 at the sides.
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
		IsVirtual = True

        ' IsFullWidth 0 also drives GetAnchorFlags, which anchors left and right only in that
        ' case.
        m_objectwrp.IsFullWidth = 0
        m_objectwrp.autoheight = False
        m_objectwrp.floating = 0

        InitializeContent()
	End Sub

	''' <summary>
	''' Rebuilds m_content from scratch with default settings and the three-field contact form,
	''' discarding any previous elements and config. Colours are kept as strings and resolved
	''' through the kernel palette in BuildCSSString.
	''' </summary>
	Public Sub InitializeContent()
		m_content = New jsondata
		m_content("config") = New jsondata
		m_content("config")("type") = "contactform"
		m_content("config")("technologytype") = TechnologyDataform
		m_content("config")("to") = ""
		m_content("config")("subject") = ""
		m_content("config")("color") = "GlobalColor2"
        m_content("config")("fontcolor") = "ARGB:FF000000"
        m_content("config")("submitfontcolor") = "ARGB:FF000000"
        m_content("config")("backgroundcolor") = "ARGB:88FFFFFF"
        m_content("config")("redirectTo") = ""
        ' The two validation values are not placed in the HTML; ExportDHTMLOtherScriptPre encodes
        ' them into script variables together with "to" and the licence serial.
        m_content("config")("validation") = New JsonData
        m_content("config")("validation")("serialNumber") = ""
        m_content("config")("validation")(TechnologyEmail) = ""
        m_content("config")("action") = ""
        m_content("config")("from") = "DATAFORM@mailrelay.example"
		m_content("config")("orientation") = HorizontalOrientation
		m_content("elements") = New jsondata
		' InitArray makes "elements" a JSON array, so Count is 0 before the first Add.
		m_content("elements").InitArray

		InitializeElements("contactform")
	End Sub

	''' <summary>
	''' Appends one element of the given type with defaults and returns its generated variable name.
	''' The name is chosen before the element is added, so it differs from every existing one. An
	''' unknown type still adds an element holding only "variableName", which BuildFormElementsHTML
	''' then skips.
	''' </summary>
	Public Function AddFormElement(ByVal fieldtype As String) As String
		Dim variableName As String = GetNewVariableNameFor(fieldtype)
		Dim element As JsonData = New JsonData
		element("variableName") = variableName
		Select Case fieldtype
			Case TextType
				element("type") = TextType
				element("caption") = variableName
				element("defaultValue") = ""
				' multiline and validation are stored as strings, "0"/"1" and "0".."6", and
				' BuildFormElementsHTML compares them as strings.
				element("multiline") = "0"
				element("validation") = "0"
			Case SelectboxType
				element("type") = SelectboxType
				element("caption") = variableName
				element("defaultValue") = ""
				element("choices") = New JsonData
				element("choices").InitArray
				element("choices").Add("Option 1")
				element("choices").Add("Option 2")
				element("choices").Add("Option 3")
				element("choices").Add("Option 4")
			Case RadiobuttonType
				element("type") = RadiobuttonType
				element("caption") = variableName
				element("defaultValue") = ""
				element("choices") = New JsonData
				element("choices").InitArray
				element("choices").Add("Option 1")
				element("choices").Add("Option 2")
				element("choices").Add("Option 3")
				element("choices").Add("Option 4")
			Case CheckboxType
				element("type") = CheckboxType
				element("caption") = variableName
				' The checkbox default is an array because several choices can be checked;
				' BuildFormElementsHTML tests each choice against it with ValueExistsInJsonData.
				element("defaultValue") = New JsonData
				element("defaultValue").InitArray
				element("choices") = New JsonData
				element("choices").InitArray
				element("choices").Add("Option 1")
				element("choices").Add("Option 2")
				element("choices").Add("Option 3")
				element("choices").Add("Option 4")
			Case SwitchType
				element("type") = SwitchType
				element("caption") = variableName
				' BuildFormElementsHTML selects the first switch option only for defaultValue "0";
				' this "1" selects the second.
				element("defaultValue") = "1"
				element("choice1Caption") = "Yes"
				element("choice2Caption") = "No"
			Case SliderType
				element("type") = SliderType
				element("caption") = variableName
				' Slider values are strings; min and max go into the range input attributes as
				' they are.
				element("defaultValue") = "50"
				element("min") = "0"
				element("max") = "100"
			Case SubmitType
				element("type") = SubmitType
				' Submit and separator captions come from resources, so they follow the UI
				' language at the moment the element is created.
				element("caption") = m_ResMan.GetString("RES_FFIELDNAME_SUBMIT")
			Case SeparatorType
				element("type") = SeparatorType
				element("caption") = m_ResMan.GetString("RES_SEPARATOR")
        End Select
		m_content("elements").Add(element)

		Return variableName
	End Function

	''' <summary>
	''' Capitalises the first character of the type and appends the lowest counter, from 1, not
	''' already used as a variableName. Example: with "Text1" and "Text2" present, "text" gives
	''' "Text3". The type must be non-empty because First throws on an empty string, and names are
	''' compared exactly, so "text1" would not block "Text1".
	''' </summary>
	Public Function GetNewVariableNameFor(ByVal fieldtype As String) As String
		fieldtype = fieldtype.First.ToString.ToUpper + fieldtype.Substring(1)
		Dim anotherElementExists As Boolean = True
		Dim count As Integer = 1
		Dim elementname As String
		Do While anotherElementExists
			elementname = fieldtype + count.ToString
			If Not ContainsVariableName(elementname) Then
				anotherElementExists = False
			End If
			' count also increases on the exit pass; the returned name was built before that step.
			count += 1
		Loop
		Return elementname
	End Function

	''' <summary>
	''' Linear scan comparing each element's "variableName" string exactly. The Try covers an
	''' "elements" node that is not yet an array, such as the fresh JsonData left by
	''' RemoveAllElements, whose Count throws; it is then treated as empty.
	''' </summary>
	Public Function ContainsVariableName(ByVal variableName As String) As Boolean
		Dim count As Integer
		Try
			count = m_content("elements").Count
		Catch ex As Exception
			count = 0
		End Try
		If count > 0 Then
			For i As Integer = 0 To count - 1
				If m_content("elements")(i)("variableName").ToString = variableName Then
					Return True
				End If
			Next
		End If
		Return False
	End Function

	''' <summary>
	''' Replaces all elements with a preset. Each preset relies on AddFormElement appending to a
	''' just-cleared list, so the fixed indices 0, 1 and 2 address the elements just added, and
	''' their generated names such as "Text1" are overwritten with localized ones. Any other type
	''' string gives one text field and a submit button.
	''' </summary>
	Public Sub InitializeElements(ByVal type As String)
		RemoveAllElements()
		Select Case type
			Case "contactform"
				AddFormElement(TextType)
				m_content("elements")(0)("variableName") = m_ResMan.GetString("RES_FFIELDNAME_NAME")
				m_content("elements")(0)("caption") = m_ResMan.GetString("RES_FFIELDNAME_NAME")
				AddFormElement(TextType)
				m_content("elements")(1)("variableName") = m_ResMan.GetString("RES_FFIELDNAME_EMAIL")
				m_content("elements")(1)("caption") = m_ResMan.GetString("RES_FFIELDNAME_EMAIL")
				AddFormElement(TextType)
				m_content("elements")(2)("variableName") = m_ResMan.GetString("RES_FFIELDNAME_MESSAGE")
				m_content("elements")(2)("caption") = m_ResMan.GetString("RES_FFIELDNAME_MESSAGE")
				' Only the message field becomes a textarea; the other text fields keep multiline
				' "0".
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
				' The default four "Option n" choices are replaced by a new node that the first
				' Add turns into an array of four product names. defaultValue stays "", so none is
				' preselected.
				m_content("elements")(2)("choices") = New JsonData()
				m_content("elements")(2)("choices").Add(m_ResMan.GetString("RES_FFIELDNAME_PRODUCT") + " 1")
				m_content("elements")(2)("choices").Add(m_ResMan.GetString("RES_FFIELDNAME_PRODUCT") + " 2")
				m_content("elements")(2)("choices").Add(m_ResMan.GetString("RES_FFIELDNAME_PRODUCT") + " 3")
				m_content("elements")(2)("choices").Add(m_ResMan.GetString("RES_FFIELDNAME_PRODUCT") + " 4")
				AddFormElement(SubmitType)
			Case Else
				AddFormElement(TextType)
				AddFormElement(SubmitType)
		End Select
	End Sub


	''' <summary>
	''' Leaves "elements" as an untyped JsonData; it becomes an array on the first Add, and
	''' ContainsVariableName copes with the state in between.
	''' </summary>
	Public Sub RemoveAllElements()
		m_content("elements") = New jsondata
	End Sub


	''' <summary>
	''' Returns "" before Init has stored the wrapper. The name serves as HTML id, CSS selector
	''' prefix, label id prefix and JavaScript variable prefix in every export.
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

	''' <summary>
	''' Typed view of the object passed to Init; DirectCast throws if that object is not a
	''' CLMObject.
	''' </summary>
	Public ReadOnly Property m_objectwrp() As CLMObject
		Get
			Return DirectCast(m_privateobjectwrp, CLMObject)
		End Get
	End Property


	'custom class,function,sub
    Private m_kernel As LMHypKernelWrp9.CLMKernel
    Private m_kernelmanage As KernManage.CKernelManage
    Public m_netcomclass As FormPropertyClass
    Public m_CManagejQuery As CManagejQuery
    ''' <summary>
    ''' The whole form definition, a "config" object and an "elements" array; it is the only state
    ''' Save writes and Load and CopyFrom replace.
    ''' </summary>
    Public m_content As JsonData
	''' <summary>
	''' False while CalculateSize lets the kernel re-lay out, so Draw and ReGenerate return early
	''' during that time.
	''' </summary>
	Private m_doDraw As Boolean = True
	Private m_bitmap As Bitmap = Nothing
	Public m_Icon As Bitmap
	Private m_ResMan As System.Resources.ResourceManager

	''' <summary>
	''' The current submitfontcolor is read before loading, so m_content must already exist (Init
	''' builds it); otherwise the outer Catch returns False. If the loaded JSON has no readable
	''' submitfontcolor, the value from before loading is put back, so BuildCSSString finds that
	''' key. When reading or parsing the stored string fails, m_content stays as it was and False is
	''' returned.
	''' </summary>
	Overrides Function Load(ByVal fio As KernFileIO.KernFileIO) As Boolean
		Try
			Dim cacheColors As String = m_content("config")("submitfontcolor").ToString
			Dim cache As String = ""
			fio.LoadStringW(cache)
			m_content = JsonMapper.ToObject(cache)
			Try
				m_content("config")("submitfontcolor") = m_content("config")("submitfontcolor").ToString
			Catch ex As Exception
				m_content("config")("submitfontcolor") = cacheColors
			End Try

		Catch
			Return False
		End Try

		Return True
	End Function

	''' <summary>
	''' Fixed marker text for this object type.
	''' </summary>
	Public Overrides Function SetPageMarkerTag() As String
		Return "SIMPLEFORM {"
	End Function

	''' <summary>
	''' Writes the whole content tree as one JSON string, the format Load parses back; always
	''' returns True.
	''' </summary>
	Overrides Function Save(ByVal fio As KernFileIO.KernFileIO) As Boolean
		' JsonMapper.ToJson(m_content) gives the JSON kept from its last call, without the changes made inside it since
		Dim writer As New JsonWriter
		m_content.ToJson(writer)
		fio.WriteString(writer.ToString)
		Return True
	End Function

	''' <summary>
	''' Disposes the cached bitmap and clears the field, so Draw, OnActivated and ReGenerate see
	''' Nothing and Dispose is not repeated.
	''' </summary>
	Public Sub ZapBitmap()
		If m_bitmap IsNot Nothing Then
			m_bitmap.Dispose()
			m_bitmap = Nothing
		End If
	End Sub

	''' <summary>
	''' Regenerating here only drops the cached bitmap.
	''' </summary>
	Public Sub GenerateImage()
		ZapBitmap()
	End Sub

	''' <summary>
	''' Builds the form markup: an outer div with the object name as id, an optional style wrapper,
	''' then a table holding the form tag, hidden dataform fields and one row per element. rgbString
	''' is a CSS declaration list without its closing semicolon, which is added here; "" means no
	''' wrapper, and ExportHTMLLayoutObjectPre passes "".
	''' </summary>
	Public Function BuildHTMLString(ByVal rgbString As String) As String
		Dim str As String = ""
        str += "<div id='" + ObjectName + "' class='element-container'><div class='subcontainer'>"
        ' With no elements the placeholder paragraph replaces the markup built so far and is
        ' returned alone, with no form or wrapper.
        If m_content("elements").Count = 0 Then
            str = "<p>Your form will appear here after you have added some elements to it.</p>"
            Return str
        End If
        ' The style wrapper goes around the opening divs and is closed after them at the end,
        ' keeping the nesting balanced.
        If rgbString <> "" Then str = "<div style='" + rgbString + ";'>" + str
		str += "<table>"
		' User-entered action text is HTML-escaped because it sits inside single-quoted
		' attributes; the js technology puts the same text in both jscode and action.
		Select Case m_content("config")("technologytype").ToString
			Case TechnologyDataform
                str += "<form technology='dataform' method=post id='" + ObjectName + "' name='" + ObjectName + "' class='action-on-element-container' action='http://www.mailrelay.example/services/form2email2.asp' >" + vbLf
			Case TechnologyEmail
                str += "<form technology='email' method=post id='" + ObjectName + "' name='" + ObjectName + "' enctype='text/plain' action='" + EscapeHtml(m_content("config")("action").ToString) + "' >" + vbLf
			Case TechnologyUrl
                str += "<form technology='url' method=post id='" + ObjectName + "' name='" + ObjectName + "' enctype='multipart/form-data' action='" + EscapeHtml(m_content("config")("action").ToString) + "' >" + vbLf
			Case TechnologyJS
                str += "<form jscode='" + EscapeHtml(m_content("config")("action").ToString) + "' technology='js' method=post id='" + ObjectName + "' name='" + ObjectName + "' enctype='multipart/form-data' action='" + EscapeHtml(m_content("config")("action").ToString) + "' >" + vbLf
        End Select
        ' Hidden lm* fields are sent with a dataform submission; from, subject and redirect
        ' address come from config, the others are fixed.
        If m_content("config")("technologytype").ToString = TechnologyDataform Then
            str += "<input type='hidden' name='lmcheck' value='0'>" + vbLf
            str += "<input type='hidden' name='lmserialwc' value=''>" + vbLf
            str += "<input type='hidden' name='lmto' value=''>" + vbLf
            str += "<input type='hidden' name='lmfrom' value='" + EscapeHtml(m_content("config")("from").ToString) + "'>" + vbLf
            str += "<input type='hidden' name='lmsubject' value='" + EscapeHtml(m_content("config")("subject").ToString) + "'>" + vbLf
            str += "<input type='hidden' name='lmadr' value='" + EscapeHtml(m_content("config")("redirectTo").ToString) + "'>" + vbLf
            str += "<input type='hidden' name='lmserial' value=''>" + vbLf
            str += "<input type='hidden' name='lmserialemail' value=''>" + vbLf
        End If
		' Tags are closed in the reverse order of their opening above.
		str += BuildFormElementsHTML()
		str += "</form>" + vbLf
		str += "</table>"
        If rgbString <> "" Then str += "</div>"
        str += "</div></div>"
		Return str
	End Function

	''' <summary>
	''' Maps an element's validation code to the class list read by the jQuery validationEngine that
	''' ExportDHTMLOtherScriptNext attaches. "0" and any unknown code give no rule; "5", for
	''' example, makes the field required and checked as an email address.
	''' </summary>
	Public Function GetValidationClassString(ByVal validationNumber As String) As String
		Select Case validationNumber
			Case "0"
				Return ""
			Case "1"
				Return "validate[required]"
			Case "2"
				Return "validate[required,custom[onlyNumberSp]]"
			Case "3"
				Return "validate[required,custom[onlyLetterSp]]"
			Case "4"
				Return "validate[required,custom[onlyLetterNumber]]"
			Case "5"
				Return "validate[required,custom[email]]"
			Case "6"
				Return "validate[required,custom[phone]]"
			Case Else
				Return ""
		End Select
	End Function

	''' <summary>
	''' Emits one table row per element in list order. Labels and inputs for text and select rows
	''' are linked by the id ObjectName + "_Label_" + index, e.g. "Form1_Label_2" for the third
	''' element. Captions, names, values and choices pass through EscapeHtml before entering the
	''' markup.
	''' </summary>
	Public Function BuildFormElementsHTML() As String
		Dim str As String = ""
		Dim labelidstring As String = ObjectName + "_Label_"
		Dim eleclass As String
		Dim elem As JsonData
		For i As Integer = 0 To m_content("elements").Count - 1
			elem = m_content("elements")(i)
			eleclass = ""
			Select Case elem("type").ToString
				Case TextType
					If elem("multiline").ToString = "0" Then
						eleclass += " form-element text-singleline-element"
                        ' The validation code appears both as a "validation-n" class and, through
                        ' GetValidationClassString, as the rule class.
                        eleclass += " validation-" + elem("validation").ToString
                        str += "<tr><td><label class='form-text-label' for='" + labelidstring + i.ToString + "'>" + EscapeHtml(elem("caption").ToString) + "</label></td><td><input id='" + labelidstring + i.ToString + "' class='" + eleclass.Trim + " " + GetValidationClassString(elem("validation").ToString) + "' data-theme='" + ObjectName + "' type='text' name='" + EscapeHtml(elem("variableName").ToString) + "' value='" + EscapeHtml(elem("defaultValue").ToString) + "' /></td></tr>"
					Else
                        eleclass += " form-element text-multiline-element"
                        eleclass += " validation-" + elem("validation").ToString
                        str += "<tr><td><label class='form-text-label' for='" + labelidstring + i.ToString + "'>" + EscapeHtml(elem("caption").ToString) + "</label></td><td><textarea id='" + labelidstring + i.ToString + "' class='" + eleclass.Trim + " " + GetValidationClassString(elem("validation").ToString) + "' data-theme='" + ObjectName + "' name='" + EscapeHtml(elem("variableName").ToString) + "'>" + EscapeHtml(elem("defaultValue").ToString) + "</textarea></td></tr>"
					End If
				Case SelectboxType
					eleclass += " form-element selectbox-element"
					str += "<tr><td><label class='form-text-label' for='" + labelidstring + i.ToString + "'>" + EscapeHtml(elem("caption").ToString) + "</label></td><td><select id='" + labelidstring + i.ToString + "' class='" + eleclass.Trim + "' data-theme='" + ObjectName + "' name='" + EscapeHtml(elem("variableName").ToString) + "' id='" + EscapeHtml(elem("variableName").ToString) + "'>"
					' An empty choice list still gets one blank option.
					If elem("choices").Count = 0 Then
                        str += "<option value=''></option>"
					Else
						For iOptions As Integer = 0 To elem("choices").Count - 1
							' An option is selected when its text equals defaultValue exactly, so
							' every duplicate of that text is marked.
							If elem("defaultValue").ToString = elem("choices")(iOptions).ToString Then
								str += "<option data-theme='" + ObjectName + "' value='" + EscapeHtml(elem("choices")(iOptions).ToString) + "' selected=""selected"">" + EscapeHtml(elem("choices")(iOptions).ToString) + "</option>"
							Else
								str += "<option data-theme='" + ObjectName + "' value='" + EscapeHtml(elem("choices")(iOptions).ToString) + "'>" + EscapeHtml(elem("choices")(iOptions).ToString) + "</option>"
							End If
						Next
					End If
                    str += "</select></td></tr>"
				Case RadiobuttonType
					eleclass += " form-element radio-element"
                    str += "<tr><td><span class='form-text-label'>" + EscapeHtml(elem("caption").ToString) + "</span></td><td>"
                    ' All radio inputs share the variable name, so one value is submitted; ids add
                    ' "-" and the option index, which the labels' for attributes repeat.
                    For iOptions As Integer = 0 To elem("choices").Count - 1
                        If elem("defaultValue").ToString = elem("choices")(iOptions).ToString Then
                            str += "<input data-theme='" + ObjectName + "' type=""radio"" name=""" + EscapeHtml(elem("variableName").ToString) + """ id=""" + EscapeHtml(elem("variableName").ToString) + "-" + iOptions.ToString + """ value=""" + EscapeHtml(elem("choices")(iOptions).ToString) + """ checked=""checked""/>" + vbLf
                        Else
                            str += "<input data-theme='" + ObjectName + "' type=""radio"" name=""" + EscapeHtml(elem("variableName").ToString) + """ id=""" + EscapeHtml(elem("variableName").ToString) + "-" + iOptions.ToString + """ value=""" + EscapeHtml(elem("choices")(iOptions).ToString) + """/>" + vbLf
                        End If
                        str += "<label class='form-text-label' for=""" + EscapeHtml(elem("variableName").ToString) + "-" + iOptions.ToString + """>" + EscapeHtml(elem("choices")(iOptions).ToString) + "</label>" + vbLf
                    Next
                    str += "</td></tr>" + vbLf
				Case CheckboxType
					eleclass += " form-element checkbox-element"
                    str += "<tr><td><span class='form-text-label'>" + EscapeHtml(elem("caption").ToString) + "</span></td><td>"
                    ' The "[]" suffix submits the checked boxes as a list under one name; a box
                    ' starts checked when its text is in the defaultValue array.
                    For iOptions As Integer = 0 To elem("choices").Count - 1
                        If ValueExistsInJsonData(elem("choices")(iOptions).ToString, elem("defaultValue")) Then
                            str += "<input data-theme='" + ObjectName + "' type=""checkbox"" name=""" + EscapeHtml(elem("variableName").ToString) + "[]"" id=""" + EscapeHtml(elem("variableName").ToString) + "-" + iOptions.ToString + """ value=""" + EscapeHtml(elem("choices")(iOptions).ToString) + """ checked=""checked""/>" + vbLf
                        Else
                            str += "<input data-theme='" + ObjectName + "' type=""checkbox"" name=""" + EscapeHtml(elem("variableName").ToString) + "[]"" id=""" + EscapeHtml(elem("variableName").ToString) + "-" + iOptions.ToString + """ value=""" + EscapeHtml(elem("choices")(iOptions).ToString) + """/>" + vbLf
                        End If
                        str += "<label class='form-text-label' for=""" + EscapeHtml(elem("variableName").ToString) + "-" + iOptions.ToString + """>" + EscapeHtml(elem("choices")(iOptions).ToString) + "</label>" + vbLf
                    Next
                    str += "</td></tr>" + vbLf
                Case SwitchType
					eleclass += " form-element switch-element"
                    ' Switch option values are "1" and "2"; defaultValue "0" marks option 1
                    ' selected, anything else marks option 2.
                    If elem("defaultValue").ToString = "0" Then
                        str += "<tr><td><label for='" + EscapeHtml(elem("variableName").ToString) + "' class='form-text-label'>" + EscapeHtml(elem("caption").ToString) + "</label></td><td><select class='" + eleclass.Trim + "' data-theme='" + ObjectName + "' name='" + EscapeHtml(elem("variableName").ToString) + "' id='" + EscapeHtml(elem("variableName").ToString) + "' data-role='slider'><option value='1' selected='selected'>" + EscapeHtml(elem("choice1Caption").ToString) + "</option><option value='2'>" + EscapeHtml(elem("choice2Caption").ToString) + "</option></select></td></tr>"
                    Else
                        str += "<tr><td><label for='" + EscapeHtml(elem("variableName").ToString) + "' class='form-text-label'>" + EscapeHtml(elem("caption").ToString) + "</label></td><td><select class='" + eleclass.Trim + "' data-theme='" + ObjectName + "' name='" + EscapeHtml(elem("variableName").ToString) + "' id='" + EscapeHtml(elem("variableName").ToString) + "' data-role='slider'><option value='1'>" + EscapeHtml(elem("choice1Caption").ToString) + "</option><option value='2' selected='selected'>" + EscapeHtml(elem("choice2Caption").ToString) + "</option></select></td></tr>"
                    End If
				Case SliderType
					eleclass += " form-element slider-element"
                    str += "<tr><td><p style='margin-top: 0px; padding-top: 0px;' class='form-text-label'>" + EscapeHtml(elem("caption").ToString) + "</p></td><td><input class='" + eleclass.Trim + "' data-theme='" + ObjectName + "' type='range' value='" + EscapeHtml(elem("defaultValue").ToString) + "' min='" + elem("min").ToString + "' max='" + elem("max").ToString + "' name='" + EscapeHtml(elem("variableName").ToString) + "' /></td></tr>"
				Case SubmitType
					eleclass += " form-element submit-element"
                    ' The submit button spans both columns; its colours come from the
                    ' input[type=submit] rules in BuildCSSString.
                    str += "<tr><td colspan=""2"" style=""text-align: center;""><input class='" + eleclass.Trim + "' type='submit' data-theme='" + ObjectName + "' value='" + EscapeHtml(elem("caption").ToString) + "' /></td></tr>"
                Case SeparatorType
                    str += "<tr><td colspan='2'><hr /></td></tr>"
			End Select
		Next
		Return str
	End Function

	''' <summary>
	''' True when any item equals value as a string; a node with Count 0 gives False without
	''' indexing.
	''' </summary>
	Private Function ValueExistsInJsonData(ByVal value As String, ByVal jsondata As JsonData) As Boolean
		If jsondata.Count > 0 Then
			For i As Integer = 0 To jsondata.Count - 1
				If jsondata(i).ToString = value Then
					Return True
				End If
			Next
		End If
		Return False
	End Function

	''' <summary>
	''' Builds the stylesheet, scoping rules by "#" + ObjectName except the general p/body rules and
	''' the validation popup rules. Each config colour string is resolved through the kernel palette
	''' into an opacity c1, RGB parts and a luminosity; the rules use the RGB and, for the container
	''' background, the opacity. The final literal block styles the validation error popups.
	''' </summary>
	Public Function BuildCSSString() As String
		Dim css As String = ""

        ' Background main color
        Dim colstr As String = m_content("config")("color").ToString
		Dim c1 As Double, r, g, b, luminosity As Integer
		' The lookup fills c1, r, g, b and luminosity by reference; the later steps read only
		' these outputs.
		m_kernel.FindColorInPalette(colstr, c1, r, g, b, luminosity, -1)
        colstr = m_content("config")("color").ToString
        m_kernel.FindColorInPalette(colstr, c1, r, g, b, luminosity, -1)
        Dim rgb As String = "rgb(" + CStr(r) + ", " + CStr(g) + ", " + CStr(b) + ")"
        css += "#" + ObjectName + " input[type=submit]{background: " + rgb + ";}" + vbLf


        Dim originalcolor As System.Drawing.Color = System.Drawing.Color.FromArgb(r, g, b)
        ' Luminosity is shifted by 10 each way and clamped to 0..100; e.g. 95 gives 100 and 85,
        ' while 5 gives 15 and 0. The two shifted colours, with the original hue and saturation,
        ' become the start and end of the legacy gradient filter.
        Dim luminanceplus As Integer = Math.Min(luminosity + 10, 100)
        Dim luminanceminus As Integer = Math.Max(luminosity - 10, 0)
        Dim pstroke As System.Drawing.Color = HSL.ToRGB(originalcolor.GetHue() / 360F, originalcolor.GetSaturation(), luminanceplus / 100D)
        Dim mstroke As System.Drawing.Color = HSL.ToRGB(originalcolor.GetHue() / 360F, originalcolor.GetSaturation(), luminanceminus / 100D)
        Dim srgb As String = "rgba(" + CStr(r) + ", " + CStr(g) + ", " + CStr(b) + "," + c1.ToString("N3", System.Globalization.CultureInfo.InvariantCulture) + ")"
        Dim prgb As String = "rgba(" + CStr(pstroke.R) + ", " + CStr(pstroke.G) + ", " + CStr(pstroke.B) + ", " + c1.ToString("N3", System.Globalization.CultureInfo.InvariantCulture) + ")"
        Dim mrgb As String = "rgba(" + CStr(mstroke.R) + ", " + CStr(mstroke.G) + ", " + CStr(mstroke.B) + ", " + c1.ToString("N3", System.Globalization.CultureInfo.InvariantCulture) + ")"
        ' The 0..1 opacity is scaled to an alpha byte; c1 = 0.5 gives Convert.ToInt32(127.5) =
        ' 128, since Convert rounds halves to even, so hextcol starts "#80". c1 is also printed
        ' with three decimals in the invariant culture, "0.500", so a comma decimal separator
        ' never reaches the CSS.
        Dim c11 As System.Drawing.Color = Drawing.Color.FromArgb(Convert.ToInt32(c1 * 255), pstroke.R, pstroke.G, pstroke.B)
        Dim c22 As System.Drawing.Color = Drawing.Color.FromArgb(Convert.ToInt32(c1 * 255), mstroke.R, mstroke.G, mstroke.B)

        ' The legacy filter takes #AARRGGBB, alpha first, which is why A is formatted before R, G
        ' and B.
        Dim hextcol As String = String.Format("#{0:X2}{1:X2}{2:X2}{3:X2}", c11.A, c11.R, c11.G, c11.B)
        Dim hexccol As String = String.Format("#{0:X2}{1:X2}{2:X2}{3:X2}", c22.A, c22.R, c22.G, c22.B)
        Dim selectedStyle As String = "background-color: " + srgb + "; background-image: none; filter:progid:DXImageTransform.Microsoft.gradient(startColorstr='" & hextcol & "',endColorstr='" & hexccol & "', GradientType=0); -ms-filter:progid:DXImageTransform.Microsoft.gradient(startColorstr='" & hextcol & "',endColorstr='" & hexccol & "', GradientType=0);"

        css += "p {margin:0px; padding:0px; line-height:100%}" + vbLf
        css += "body {-webkit-text-size-adjust:100%;}" + vbLf
        css += "div.ui-input-text.ui-body-" + ObjectName + "{background: #f9f9f9;} " + vbLf
        css += "textarea.ui-input-text.ui-body-" + ObjectName + "{background: #f9f9f9;} " + vbLf
        css += ".ui-btn-up-" + ObjectName + "{" + selectedStyle + ";}" + vbLf
        css += "#" + ObjectName + "{text-align: left;}" + vbLf

		' The labels take the plain rgb of the font colour.
		colstr = m_content("config")("fontcolor").ToString
		m_kernel.FindColorInPalette(colstr, c1, r, g, b, luminosity, -1)
        originalcolor = System.Drawing.Color.FromArgb(r, g, b)
        luminanceplus = Math.Min(luminosity + 10, 100)
        luminanceminus = Math.Max(luminosity - 10, 0)
        pstroke = HSL.ToRGB(originalcolor.GetHue() / 360F, originalcolor.GetSaturation(), luminanceplus / 100D)
        mstroke = HSL.ToRGB(originalcolor.GetHue() / 360F, originalcolor.GetSaturation(), luminanceminus / 100D)
        rgb = "rgb(" + CStr(r) + ", " + CStr(g) + ", " + CStr(b) + ")"
        css += "#" + ObjectName + " .form-text-label{color: " + rgb + "; font-weight: bold;}" + vbLf

        ' The submit text colour uses the key that Load makes sure exists.
        colstr = m_content("config")("submitfontcolor").ToString
        m_kernel.FindColorInPalette(colstr, c1, r, g, b, luminosity, -1)
        rgb = "rgb(" + CStr(r) + ", " + CStr(g) + ", " + CStr(b) + ")"
        colstr = rgb
        css += "#" + ObjectName + " input[type=submit]{color: " + colstr + ";}" + vbLf

        ' Background color
        colstr = m_content("config")("backgroundcolor").ToString
        m_kernel.FindColorInPalette(colstr, c1, r, g, b, luminosity, -1)
        ' A background with opacity 0 emits no container background rule, leaving it transparent.
        If c1 > 0 Then
            originalcolor = System.Drawing.Color.FromArgb(r, g, b)
            luminanceplus = Math.Min(luminosity + 10, 100)
            luminanceminus = Math.Max(luminosity - 10, 0)
            pstroke = HSL.ToRGB(originalcolor.GetHue() / 360F, originalcolor.GetSaturation(), luminanceplus / 100D)
            mstroke = HSL.ToRGB(originalcolor.GetHue() / 360F, originalcolor.GetSaturation(), luminanceminus / 100D)
            srgb = "rgba(" + CStr(r) + ", " + CStr(g) + ", " + CStr(b) + "," + c1.ToString("N3", System.Globalization.CultureInfo.InvariantCulture) + ")"
            prgb = "rgba(" + CStr(pstroke.R) + ", " + CStr(pstroke.G) + ", " + CStr(pstroke.B) + ", " + c1.ToString("N3", System.Globalization.CultureInfo.InvariantCulture) + ")"
            mrgb = "rgba(" + CStr(mstroke.R) + ", " + CStr(mstroke.G) + ", " + CStr(mstroke.B) + ", " + c1.ToString("N3", System.Globalization.CultureInfo.InvariantCulture) + ")"
            c11 = Drawing.Color.FromArgb(Convert.ToInt32(c1 * 255), pstroke.R, pstroke.G, pstroke.B)
            c22 = Drawing.Color.FromArgb(Convert.ToInt32(c1 * 255), mstroke.R, mstroke.G, mstroke.B)

            hextcol = String.Format("#{0:X2}{1:X2}{2:X2}{3:X2}", c11.A, c11.R, c11.G, c11.B)
            hexccol = String.Format("#{0:X2}{1:X2}{2:X2}{3:X2}", c22.A, c22.R, c22.G, c22.B)
            selectedStyle = "background-color: " + srgb + "; background-image: none; filter:progid:DXImageTransform.Microsoft.gradient(startColorstr='" & hextcol & "',endColorstr='" & hexccol & "', GradientType=0); -ms-filter:progid:DXImageTransform.Microsoft.gradient(startColorstr='" & hextcol & "',endColorstr='" & hexccol & "', GradientType=0);"

            rgb = "rgba(" + CStr(r) + ", " + CStr(g) + ", " + CStr(b) + ", " + c1.ToString("N3", System.Globalization.CultureInfo.InvariantCulture) + ")"
            css += "#" + ObjectName + "{" + selectedStyle + "}" + vbLf
            css += "#" + ObjectName + " .subcontainer{position: relative;}" + vbLf
        End If


        ' Shared look of inputs, textareas and selects; fixed colours and sizes, not taken from
        ' config.
        css += "#" + ObjectName + " input:focus, #" + ObjectName + " textarea:focus, #" + ObjectName + " select:focus{background: #F5F3C1;}" + vbLf
        css += "#" + ObjectName + " input, #" + ObjectName + " textarea, #" + ObjectName + " select{padding: 3px; border: 1px solid grey; border-radius: 5px;}" + vbLf
        css += "#" + ObjectName + " input, #" + ObjectName + " textarea, #" + ObjectName + " select{box-shadow: rgba(0,0,0,0.1) 0px 0px 8px; -moz-box-shadow: rgba(0,0,0,0.1) 0px 0px 8px; -webkit-box-shadow: rgba(0,0,0,0.1) 0px 0px 8px; }" + vbLf
        css += "#" + ObjectName + " input[type=text], #" + ObjectName + " textarea{width: 98%;}" + vbLf
        css += "#" + ObjectName + " select{width: 100%;}" + vbLf
        css += "#" + ObjectName + " table{width: 100%;}" + vbLf
        css += "#" + ObjectName + " {padding: 1%; border-radius: 10px; overflow: visible;}" + vbLf
        css += ".formError{z-index:990}.formError .formErrorContent{z-index:991}.formError .formErrorArrow{z-index:996}.ui-dialog .formError{z-index:5000}.ui-dialog .formError .formErrorContent{z-index:5001}.ui-dialog .formError .formErrorArrow{z-index:5006}.inputContainer{position:relative;float:left}.formError{position:absolute;top:300px;left:300px;display:block;cursor:pointer;text-align:left}.formError.inline{position:relative;top:0;left:0;display:inline-block}.ajaxSubmit{padding:20px;background:#55ea55;border:1px solid #999;display:none}.formError .formErrorContent{width:100%;background:#ee0101;position:relative;color:#fff;min-width:120px;font-size:11px;border:2px solid #ddd;box-shadow:0 0 6px #000;-moz-box-shadow:0 0 6px #000;-webkit-box-shadow:0 0 6px #000;-o-box-shadow:0 0 6px #000;padding:4px 10px;border-radius:6px;-moz-border-radius:6px;-webkit-border-radius:6px;-o-border-radius:6px}.formError.inline .formErrorContent{box-shadow:none;-moz-box-shadow:none;-webkit-box-shadow:none;-o-box-shadow:none;border:none;border-radius:0;-moz-border-radius:0;-webkit-border-radius:0;-o-border-radius:0}.greenPopup .formErrorContent{background:#33be40}.blackPopup .formErrorContent{background:#393939;color:#FFF}.formError .formErrorArrow{width:15px;margin:-2px 0 0 13px;position:relative}body.rtl .formError .formErrorArrow,body[dir=rtl] .formError .formErrorArrow{margin:-2px 13px 0 0}.formError .formErrorArrowBottom{box-shadow:none;-moz-box-shadow:none;-webkit-box-shadow:none;-o-box-shadow:none;margin:0 0 0 12px;top:2px}.formError .formErrorArrow div{border-left:2px solid #ddd;border-right:2px solid #ddd;box-shadow:0 2px 3px #444;-moz-box-shadow:0 2px 3px #444;-webkit-box-shadow:0 2px 3px #444;-o-box-shadow:0 2px 3px #444;height:1px;background:#ee0101;margin:0 auto;line-height:0;font-size:0;display:block}.formError .formErrorArrowBottom div{box-shadow:none;-moz-box-shadow:none;-webkit-box-shadow:none;-o-box-shadow:none}.greenPopup .formErrorArrow div{background:#33be40}.blackPopup .formErrorArrow div{background:#393939;color:#FFF}.formError .formErrorArrow .line10{width:13px;border:none}.formError .formErrorArrow .line9{width:11px;border:none}.formError .formErrorArrow .line8{width:11px}.formError .formErrorArrow .line7{width:9px}.formError .formErrorArrow .line6{width:7px}.formError .formErrorArrow .line5{width:5px}.formError .formErrorArrow .line4{width:3px}.formError .formErrorArrow .line3{width:1px;border-left:2px solid #ddd;border-right:2px solid #ddd;border-bottom:0 solid #ddd}.formError .formErrorArrow .line2{width:3px;border:none;background:#ddd}.formError .formErrorArrow .line1{width:1px;border:none;background:#ddd}"

		Return css
	End Function

	''' <summary>
	''' Copies the bitmap height to the wrapper only when it differs, then asks the kernel to
	''' reflect the change and re-place floating boxes. m_doDraw is off during those calls, so Draw
	''' and ReGenerate do not regenerate while the kernel re-lays out; without a bitmap nothing
	''' happens.
	''' </summary>
	Sub CalculateSize()
		If m_bitmap Is Nothing Then Exit Sub
		If m_bitmap.Height = m_objectwrp.h Then Exit Sub
		m_objectwrp.h = m_bitmap.Height
		m_doDraw = False
		m_kernel.ReflectSizeChange(ObjectName)
		m_kernel.PlaceFloatingBoxs()
		m_doDraw = True
	End Sub

	''' <summary>
	''' Draws nothing itself; it only regenerates when the cached bitmap is missing, and does
	''' nothing while m_doDraw is False.
	''' </summary>
	Overrides Sub Draw(ByVal graf As Graphics, ByVal xi As Integer, ByVal yi As Integer, _
		 ByVal wi As Integer, ByVal hi As Integer)
		If Not m_doDraw Then Exit Sub
		If m_bitmap Is Nothing Then
			GenerateImage()
		End If
	End Sub

	''' <summary>
	''' A cached bitmap is scaled into the best-fit rectangle for the object's size inside wi by hi;
	''' otherwise the resource thumbnail is stretched over the whole area with magenta made
	''' transparent.
	''' </summary>
	Overrides Sub DrawThumbnail(ByVal graf As Graphics, ByVal wi As Integer, ByVal hi As Integer)
        If m_bitmap IsNot Nothing Then
            Dim ht, wt, xt, yt As Integer
            VBHelpers.GetBestFitRect(m_objectwrp.w, m_objectwrp.h, wi, hi, xt, yt, wt, ht)
            graf.DrawImage(m_bitmap, xt, yt, wt, ht)
        Else
            Dim bmp As Bitmap = DirectCast(m_ResMan.GetObject("ImageThumbnail"), Bitmap)
            bmp.MakeTransparent(Color.Magenta)
            graf.DrawImage(bmp, 0, 0, wi, hi)
        End If
    End Sub

    ''' <summary>
    ''' Turns each UTF-16 character into four lower-case hex digits, zero-padded, so the output is
    ''' four times the input length. Example: "A" (code 65) gives "0041"; an empty string gives "".
    ''' </summary>
    Public Function StrToHex(str As String) As String
        ' 本函数把传演过来的字符串转为HEX字符串返回
        Dim hexstr As String = ""
        Dim strLen As Integer = str.Length
        For i As Integer = 1 To strLen
            Dim ch As String = Mid(str, i, 1)
            Dim hexPart As String = Hex(AscW(ch)).ToLower
            If hexPart.Length = 1 Then
                hexPart = "000" + hexPart
            ElseIf hexPart.Length = 2 Then
                hexPart = "00" + hexPart
            ElseIf hexPart.Length = 3 Then
                hexPart = "0" + hexPart
            End If
            hexstr += hexPart
        Next
        Return hexstr
    End Function

    ''' <summary>
    ''' XORs each character with one character of the key, cycling through the key by position; the
    ''' result has the input's length, and applying it twice with the same key restores the input.
    ''' </summary>
    Public Function EnDecrypStr(ByVal sSecret As String) As String
        Dim tAsc As Integer
        Dim tIdx As Integer
        Dim tLen As Integer
        Dim bp As String
        Dim MIKY As String
        Dim LOCK As Integer
        Dim bs As String
        ' 本函数用一个密匾对字符串进行异或加密。
        ' 参数：
        ' sSecret - 要被加密的字符串
        bp = sSecret
        ' 密匾
        MIKY = "XOR_KEY_PLACEHOLDER"
        bs = ""
        tLen = MIKY.Length
        For tIdx = 1 To bp.Length
            tAsc = (tIdx Mod tLen)
            ' The key index is position Mod key length, except that remainder 0 becomes the key
            ' length: a True comparison is -1 in VB, so - tLen * -1 adds tLen. With a key of
            ' length 4, positions 1..4 use key characters 1..4 and position 5 uses character 1
            ' again.
            LOCK = Asc(Mid(MIKY, (tIdx Mod tLen) - tLen * ((tIdx Mod tLen) = 0), 1))
            bs = bs + ChrW(Asc(Mid(bp, tIdx, 1)) Xor LOCK)
        Next
        Return bs
    End Function


	''' <summary>
	''' Writes four JavaScript variables, ObjectName + "v1" to "v4", for the serial number setting,
	''' the email validation setting, the "to" address and the licence serial. Each value is
	''' hex-encoded, XORed, then hex-encoded again, so every original character ends as 16 hex
	''' digits: "A" gives "0041", still four characters after the XOR, and those give 16 digits.
	''' Always returns True.
	''' </summary>
	Overrides Function ExportDHTMLOtherScriptPre(fio As KernFileIO.KernFileIO, zindex As Integer, fiojs As KernFileIO.KernFileIO) As Boolean
		Dim hexstr As String = StrToHex(m_content("config")("validation")("serialNumber").ToString)
		hexstr = EnDecrypStr(hexstr)
		hexstr = StrToHex(hexstr)
		fiojs.WriteString("var " + ObjectName + "v1=""" + hexstr + """")

		hexstr = StrToHex(m_content("config")("validation")(TechnologyEmail).ToString)
		hexstr = EnDecrypStr(hexstr)
		hexstr = StrToHex(hexstr)
		fiojs.WriteString("var " + ObjectName + "v2=""" + hexstr + """")

		hexstr = StrToHex(m_content("config")("to").ToString)
		hexstr = EnDecrypStr(hexstr)
		hexstr = StrToHex(hexstr)
		fiojs.WriteString("var " + ObjectName + "v3=""" + hexstr + """")

		' The licence's IsValid is called before its serial number is read; its result does not
		' change what is written.
		Dim lic As LMHypAppWRP9.CLMLicence = VBHelpers.GetLicence(m_kernel)
		lic.IsValid(0)
		hexstr = StrToHex(lic.GetSerialNumber())
		hexstr = EnDecrypStr(hexstr)
		hexstr = StrToHex(hexstr)
		fiojs.WriteString("var " + ObjectName + "v4=""" + hexstr + """")

		Return True
	End Function

	''' <summary>
	''' Writes the CSS passed in, after updateStrCSSObj, followed by this form's own rules;
	''' usedClasses starts empty on each export.
	''' </summary>
	Overrides Function ExportCSSObject(fio As KernFileIO.KernFileIO, strCSSObj As String, strCSSFrame As String, userid As String, ByVal zindex As Integer, visible As Boolean, x As Integer, y As Integer, w As Integer, h As Integer) As Boolean
		Dim usedClasses As Dictionary(Of String, String) = New Dictionary(Of String, String)

		strCSSObj = updateStrCSSObj(strCSSObj, usedClasses)


		fio.WriteString(strCSSObj + BuildCSSString())

		Return True
	End Function

	''' <summary>
	''' The layout HTML is the form markup without a style wrapper; the frame and alt arguments are
	''' not used here.
	''' </summary>
	Public Overrides Function ExportHTMLLayoutObjectPre(fio As KernFileIO.KernFileIO, strFrameStart As String, strFrameEnd As String, alt As String, userid As String, ByRef tab As Integer) As Boolean

		fio.WriteString(BuildHTMLString(""))

		Return True
	End Function

	''' <summary>
	''' Attaches FSubmit and FReset, the names registered as actions in AddEventsActions, to the
	''' element with the object's id; each triggers the matching jQuery event on that element.
	''' </summary>
	Public Overrides Function ExportToDHTML(fio As KernFileIO.KernFileIO, userid As String, strBaseParam As String) As Boolean

		fio.WriteString("document.getElementById('" + ObjectName + "').FSubmit = function(){$(this).trigger('submit');};")
        fio.WriteString("document.getElementById('" + ObjectName + "').FReset = function(){$(this).trigger('reset');};")


		Return True
    End Function

	''' <summary>
	''' The resources are initialised before InitFormValidation, then the validation engine is
	''' attached to the element with the object's id so the validate[...] classes from
	''' GetValidationClassString take effect. A language variable must exist in the page script.
	''' </summary>
	Overrides Function ExportDHTMLOtherScriptNext(fio As KernFileIO.KernFileIO, zindex As Integer, fiojs As KernFileIO.KernFileIO) As Boolean
        fiojs.WriteString("InitFormValidationResources(language);")
        fiojs.WriteString("InitFormValidation();")
        fiojs.WriteString("jQuery18(""#" + ObjectName + """).validationEngine({autoPositionUpdate:true,autoHidePrompt:true});")
        Return True
    End Function
#Region "Relation with Kernel"

	Overrides Function GetPresetName() As String
		Return "Form"
	End Function

	Overrides Function GetPropertyClass() As Object
		Return m_netcomclass
	End Function

	Overrides Function GetInfo() As String

		Return ObjectName

	End Function

    ''' <summary>
    ''' Creates the editor panel, adds it to the tab and only then calls Init, so the control is
    ''' already placed when Init runs.
    ''' </summary>
    Overrides Sub ShowTabElement(tab As Windows.Forms.TabPage)

        Dim tabelem As TabLMSimpleForm

        tabelem = New TabLMSimpleForm(Me, m_objectwrp)


        tabelem.BackColor = Color.FromKnownColor(KnownColor.Control)
        tabelem.ForeColor = Color.FromKnownColor(KnownColor.WindowText)

        tab.Controls.Add(tabelem)

        tabelem.Init()

    End Sub

	Overrides Sub SetTabOptions(tab As Object)

	End Sub

    ''' <summary>
    ''' Deep copy by JSON round trip: the source tree is written out and parsed back, so the two
    ''' objects share no nodes. Only m_content is copied, and the argument must be an OBJSimpleForm
    ''' or DirectCast throws.
    ''' </summary>
    Overrides Sub CopyFrom(obj As CLMManageObject)
        Dim jstr As String
        Dim source As OBJSimpleForm = DirectCast(obj, OBJSimpleForm)

        Dim writer As New JsonWriter ' fresh JSON, as in Save
        source.m_content.ToJson(writer)
        jstr = writer.ToString
        m_content = JsonMapper.ToObject(jstr)
    End Sub

    ''' <summary>
    ''' Default size for a newly placed form, 250 by 250.
    ''' </summary>
    Overrides Sub GetDefaultWH(ByRef w As Integer, ByRef h As Integer)
        w = 250
        h = 250
    End Sub


    Public Overrides Function WantLink() As Integer
        Return LinkType.NoLink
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

    ''' <summary>
    ''' The object moves with its container and anchors top and bottom; left and right anchoring are
    ''' on only when IsFullWidth is 0.
    ''' </summary>
    Public Overrides Sub GetAnchorFlags(ByRef bMove As Boolean, ByRef bForceProportional As Boolean, ByRef bLeft As Boolean, ByRef bTop As Boolean, ByRef bRight As Boolean, ByRef bBottom As Boolean)
        bMove = True
        bForceProportional = False
        bLeft = (m_objectwrp.IsFullWidth = 0)
        bTop = True
        bRight = (m_objectwrp.IsFullWidth = 0)
        bBottom = True
    End Sub

    Public Overrides Sub SetTabPosition(tab As Object)
    End Sub

	''' <summary>
	''' Ignored while CalculateSize has m_doDraw off.
	''' </summary>
	Public Overrides Sub ReGenerate()
		If Not m_doDraw Then Exit Sub
		GenerateImage()
	End Sub

	''' <summary>
	''' "&amp;" is replaced first so the entities added by later replacements are not escaped again;
	''' "&lt;a&gt;" becomes "&amp;lt;a&amp;gt;", not "&amp;amp;lt;a&amp;amp;gt;". Both quote kinds
	''' are escaped because the markup uses both for attributes.
	''' </summary>
	Private Function EscapeHtml(ByVal str As String) As String
		Return str.Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;").Replace("""", "&quot;").Replace("'", "&#39;")
	End Function

    ''' <summary>
    ''' Regenerates only when no bitmap is cached.
    ''' </summary>
    Overrides Sub OnActivated()
        If m_bitmap Is Nothing Then
            GenerateImage()
        End If
    End Sub


    ''' <summary>
    ''' tab is late-bound, so the object passed must expose a Visible property.
    ''' </summary>
    Overrides Sub SetTabActions(tab As Object)
        '   handled by the form directly
        tab.Visible = False

    End Sub

#End Region

End Class

#Region "Property Page"
#End Region
