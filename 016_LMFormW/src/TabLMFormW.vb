''' <summary>
''' Edits a form object's JSON content from a property tab: the form type, the ordered list of form
''' elements, each element's own settings and four colors. Handlers read and write m_form.m_content,
''' most of them call PushUndo before writing, and then either call RedrawObject at once or, for
''' typed text, set changedSomething so that a Leave handler redraws when focus moves. The selected
''' row of ElementsListbox picks the element that every editing handler works on.
''' ShowCorrectEditingPanel shows the panel that matches that element's type and fills it while
''' panelInitializing is set, so the guarded change handlers ignore these programmatic updates. Init
''' fills the lists once after construction.
''' </summary>
Public Class TabLMFormW
    Inherits UserControl

    ''' <summary>
    ''' The object wrapper for this form. It is passed to the kernel for undo steps, its objectname
    ''' goes to ReflectPropertyChange, and the constructor and Init ask it for the kernel.
    ''' </summary>
    Public m_objwrp As LMHypKernelWrp9.CLMObject
    ''' <summary>
    ''' Late bound, so m_content, InitializeElements, AddFormElement and ReGenerate are resolved at
    ''' run time, and a missing member fails only when the handler that uses it runs.
    ''' </summary>
    Public m_form As Object ' OBJFormW, or 028's OBJSimpleForm (same form model, late bound)
    Public m_kernel As LMHypKernelWrp9.CLMKernel
    Public lang As String
    Public slang As String

    ''' <summary>
    ''' One flag shared by every text field. Typing handlers set it and whichever Leave handler runs
    ''' next clears it, so the redraw happens once per editing pass and not on every keystroke.
    ''' </summary>
    Public changedSomething As Boolean = False      ' validation en LEAVE
    ''' <summary>
    ''' True while ShowCorrectEditingPanel loads the chosen element into the controls. Guarded
    ''' handlers return at once while it is set, so loading a panel does not write the same values
    ''' back or push undo steps.
    ''' </summary>
    Public panelInitializing As Boolean = False

    ''' <summary>
    ''' Makes Init run only once, and keeps FormTypeList_SelectedIndexChanged inactive while
    ''' FillFormTypeComboBox selects the stored type.
    ''' </summary>
    Private m_blnInitDone As Boolean = False
    ''' <summary>
    ''' Supplies the texts for the element-type, form-type and validation lists from the
    ''' "LMFormW.strings" resources of this assembly.
    ''' </summary>
    Private m_ResMan As System.Resources.ResourceManager
    ''' <summary>
    ''' objmanage must expose m_content with a "config" object that holds the four color keys read
    ''' below. Only the color combos are set up here; the lists are filled later, by Init.
    ''' </summary>
    Public Sub New(ByVal objmanage As Object, ByVal obj As LMHypKernelWrp9.CLMObject)
        MyBase.New()

        m_ResMan = New System.Resources.ResourceManager( _
            "LMFormW.strings", _
            Me.GetType.Assembly)

        m_form = objmanage
        m_objwrp = obj
        Dim langParts() As String
        Dim appLanguage As String

        ' The application language looks like "xx-YY"; without a hyphen, slang is empty.
        m_objwrp.GetKernel(m_kernel)
        m_kernel.GetAppliactionLanguage(appLanguage)
        langParts = appLanguage.Split("-")
        ' For "en-US", langParts is {"en", "US"}, so lang is "en" and slang is "US". For "en"
        ' alone, langParts has a single item.
        lang = langParts(0)
        If langParts.Length > 1 Then slang = langParts(1) Else slang = ""

        ' InitializeComponent creates the controls, so it must run before any of them is touched
        ' below.
        Me.InitializeComponent()

        RalreRel.VBHelpers.LMInitControls(Me.Controls, m_kernel)

        FormColorCombo.Init(m_kernel)
        ' The color strings stored in config are handed to each combo unchanged. The matching
        ' SettingChanged handlers further down write the same keys back.
        FormColorCombo.Couleur = m_form.m_content("config")("color").ToString
        ' The form color combo is the only one of the four that gets HideTrans False.
        FormColorCombo.HideTrans = False

        TextColorCombo.Init(m_kernel)
        TextColorCombo.Couleur = m_form.m_content("config")("fontcolor").ToString
        TextColorCombo.HideTrans = True

        ButtonTextColorCombo.Init(m_kernel)
        ButtonTextColorCombo.Couleur = m_form.m_content("config")("submitfontcolor").ToString
        ButtonTextColorCombo.HideTrans = True

        BackgroundColorCombo.Init(m_kernel)
        BackgroundColorCombo.Couleur = m_form.m_content("config")("backgroundcolor").ToString
        BackgroundColorCombo.HideTrans = True

    End Sub
    ''' <summary>
    ''' Later calls return at once. m_blnInitDone is set only after FillFormTab, so the form-type
    ''' selection made while filling does not reach the handler that rebuilds elements.
    ''' </summary>
    Public Sub Init()
        If m_blnInitDone Then Exit Sub
        ' Fetches the kernel into m_kernel again, with the same call the constructor made.
        m_objwrp.GetKernel(m_kernel)
        Me.FillFormTab()
        Me.BringToFront()
        m_blnInitDone = True
    End Sub
    ''' <summary>
    ''' Fills the element-type, form-type, element and validation lists, in that order. Each fill
    ''' clears its control first, so calling this again reloads the lists from m_content without
    ''' adding duplicates.
    ''' </summary>
    Public Sub FillFormTab()
        FillElementTypeComboBox()
        FillFormTypeComboBox()
        FillElementsListbox()
        FillCommonValidationFields()
    End Sub

    ''' <summary>
    ''' Each entry's position is its validation code. EditTextValidation_SelectedIndexChanged stores
    ''' the selected index as a string, and FillPanelWithInfo turns it back into an index, so "2"
    ''' selects the third entry. New entries belong at the end so that stored codes keep their
    ''' meaning.
    ''' </summary>
    Private Sub FillCommonValidationFields()
        EditTextValidation.Items.Clear()
        EditTextValidation.Items.Add(m_ResMan.GetString("RES_ITEM_VALIDATION_NOVALIDATION"))
        EditTextValidation.Items.Add(m_ResMan.GetString("RES_ITEM_VALIDATION_NOTEMPTY"))
        EditTextValidation.Items.Add(m_ResMan.GetString("RES_ITEM_VALIDATION_NUMBERS"))
        EditTextValidation.Items.Add(m_ResMan.GetString("RES_ITEM_VALIDATION_LETTERS"))
        EditTextValidation.Items.Add(m_ResMan.GetString("RES_ITEM_VALIDATION_LETTERSNUMBERS"))
        EditTextValidation.Items.Add(m_ResMan.GetString("RES_ITEM_VALIDATION_EMAIL"))
        EditTextValidation.Items.Add(m_ResMan.GetString("RES_ITEM_VALIDATION_PHONE"))
    End Sub
    ''' <summary>
    ''' The entry order must match the Case numbers in AddButton_Click, which turns the selected
    ''' index into a type string; for example, index 4 becomes "switch".
    ''' </summary>
    Private Sub FillElementTypeComboBox()
        ElementTypeComboBox.Items.Clear()
        ElementTypeComboBox.Items.Add(m_ResMan.GetString("RES_TEXTBOX"))
        ElementTypeComboBox.Items.Add(m_ResMan.GetString("RES_SELECTBOX"))
        ElementTypeComboBox.Items.Add(m_ResMan.GetString("RES_RADIOBUTTON"))
        ElementTypeComboBox.Items.Add(m_ResMan.GetString("RES_CHECKBOX"))
        ElementTypeComboBox.Items.Add(m_ResMan.GetString("RES_SWITCH"))
        ElementTypeComboBox.Items.Add(m_ResMan.GetString("RES_SLIDER"))
        ElementTypeComboBox.Items.Add(m_ResMan.GetString("RES_SUBMIT"))
    End Sub
    ''' <summary>
    ''' Rebuilds the rows from each element's variableName and tries to keep the selected row. For
    ''' example, with three rows and row 2 selected, deleting one row leaves two; 2 is not below 2,
    ''' so nothing is selected. With no earlier selection, idx1 is -1, which passes the test and
    ''' leaves the list unselected.
    ''' </summary>
    Private Sub FillElementsListbox()
        Dim idx1 As Integer
        idx1 = Me.ElementsListbox.SelectedIndex
        Me.ElementsListbox.Items.Clear()
        ' With an empty elements array the list stays empty. The loop bounds are taken once, when
        ' the For starts.
        If m_form.m_content("elements").Count > 0 Then
            For i As Integer = 0 To m_form.m_content("elements").Count - 1
                Me.ElementsListbox.Items.Add(m_form.m_content("elements")(i)("variableName").ToString)
            Next
        End If
        If Me.ElementsListbox.Items.Count > idx1 Then
            ' After Clear the index is -1, so setting any other value raises
            ' ElementsListbox_SelectedIndexChanged, and the editing panel is reloaded for that
            ' row.
            Me.ElementsListbox.SelectedIndex = idx1
        End If
    End Sub
    ''' <summary>
    ''' Adds the four form types and selects the one named in config "type". A type string other
    ''' than these four leaves no selection. During Init, m_blnInitDone is still False, so this
    ''' selection rebuilds no elements.
    ''' </summary>
    Private Sub FillFormTypeComboBox()
        FormTypeList.Items.Clear()
        FormTypeList.Items.Add(m_ResMan.GetString("RES_FORMTYPE_CONTACT"))
        FormTypeList.Items.Add(m_ResMan.GetString("RES_FORMTYPE_RESERVATION"))
        FormTypeList.Items.Add(m_ResMan.GetString("RES_FORMTYPE_ORDER"))
        FormTypeList.Items.Add(m_ResMan.GetString("RES_FORMTYPE_CUSTOM"))

        Dim oldtype As String = m_form.m_content("config")("type").ToString
        If oldtype = "contactform" Then
            FormTypeList.SelectedIndex = 0
        ElseIf oldtype = "reservationform" Then
            Me.FormTypeList.SelectedIndex = 1
        ElseIf oldtype = "orderform" Then
            Me.FormTypeList.SelectedIndex = 2
        ElseIf oldtype = "customform" Then
            Me.FormTypeList.SelectedIndex = 3
        End If
    End Sub
    ''' <summary>
    ''' Acts only after Init. Indexes 0 to 2 store the type and let m_form rebuild the element list
    ''' for that type; the list, buttons and panel are then reloaded and the object is redrawn.
    ''' Index 3 only stores "customform" and returns, leaving the elements untouched. Add and Delete
    ''' reach this handler by setting index 3.
    ''' </summary>
    Private Sub FormTypeList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FormTypeList.SelectedIndexChanged
        If Not m_blnInitDone Then Exit Sub
        Select Case Me.FormTypeList.SelectedIndex
            Case 0
                PushUndo()
                m_form.m_content("config")("type") = "contactform"
                m_form.InitializeElements("contactform")
            Case 1
                PushUndo()
                m_form.m_content("config")("type") = "reservationform"
                m_form.InitializeElements("reservationform")
            Case 2
                PushUndo()
                m_form.m_content("config")("type") = "orderform"
                m_form.InitializeElements("orderform")
            Case 3
                PushUndo()
                m_form.m_content("config")("type") = "customform"
                ' Returning here skips the reload and the redraw; the callers that select index 3
                ' do both themselves.
                Exit Sub
        End Select

        FillElementsListbox()
        EnableDisableElementsListboxButtons()
        ShowCorrectEditingPanel()
        ' REDRAW
        RedrawObject()
    End Sub
    ''' <summary>
    ''' Tells the kernel that the object named by m_objwrp changed, then asks m_form to regenerate.
    ''' Edits that should show at once end here, and text edits reach it through their Leave
    ''' handler.
    ''' </summary>
    Public Sub RedrawObject()
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
        m_form.ReGenerate()
    End Sub

    ''' <summary>
    ''' Runs on a user click and also whenever code changes SelectedIndex, as FillElementsListbox
    ''' does, so the buttons and the panel follow the current row.
    ''' </summary>
    Private Sub ElementsListbox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ElementsListbox.SelectedIndexChanged
        EnableDisableElementsListboxButtons()
        ShowCorrectEditingPanel()
    End Sub
    ''' <summary>
    ''' Hides all seven panels, then shows the one whose type matches the selected element, moves it
    ''' onto PanelTextEdit's location so that every panel appears in one spot, sets the width to 340
    ''' and fills it. With no row selected, or with a type outside the seven, every panel stays
    ''' hidden.
    ''' </summary>
    Private Sub ShowCorrectEditingPanel()
        ' Set around the fill so that guarded handlers skip the programmatic text and index
        ' changes; it is reset at the end of the method.
        Me.panelInitializing = True
        Me.PanelTextEdit.Visible = False
        Me.PanelSelectBoxEdit.Visible = False
        Me.PanelRadioEdit.Visible = False
        Me.PanelCheckboxEdit.Visible = False
        Me.PanelSwitchEdit.Visible = False
        Me.PanelSliderEdit.Visible = False
        Me.PanelSubmitButtonEdit.Visible = False

        ' The row index is also the index into m_content("elements"), because FillElementsListbox
        ' adds one row per element in array order.
        If Me.ElementsListbox.SelectedIndex >= 0 Then
            Dim eltype As String
            eltype = m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("type").ToString

            If eltype = "text" Then
                Me.PanelTextEdit.Visible = True
                ' Only the width changes; the current height is kept.
                Me.Size = New Size(340, Me.Size.Height)
                FillPanelWithInfo()
            ElseIf eltype = "selectbox" Then
                Me.PanelSelectBoxEdit.Visible = True
                Me.PanelSelectBoxEdit.Location = Me.PanelTextEdit.Location
                Me.Size = New Size(340, Me.Size.Height)

                FillPanelWithInfo()

            ElseIf eltype = "radiobutton" Then
                Me.PanelRadioEdit.Visible = True
                Me.PanelRadioEdit.Location = Me.PanelTextEdit.Location
                Me.Size = New Size(340, Me.Size.Height)

                FillPanelWithInfo()

            ElseIf eltype = "checkbox" Then
                Me.PanelCheckboxEdit.Visible = True
                Me.PanelCheckboxEdit.Location = Me.PanelTextEdit.Location
                Me.Size = New Size(340, Me.Size.Height)

                FillPanelWithInfo()

            ElseIf eltype = "switch" Then
                Me.PanelSwitchEdit.Visible = True
                Me.PanelSwitchEdit.Location = Me.PanelTextEdit.Location
                Me.Size = New Size(340, Me.Size.Height)

                FillPanelWithInfo()
            ElseIf eltype = "slider" Then
                Me.PanelSliderEdit.Visible = True
                Me.PanelSliderEdit.Location = Me.PanelTextEdit.Location
                Me.Size = New Size(340, Me.Size.Height)

                FillPanelWithInfo()
            ElseIf eltype = "submit" Then
                Me.PanelSubmitButtonEdit.Visible = True
                Me.PanelSubmitButtonEdit.Location = Me.PanelTextEdit.Location
                Me.Size = New Size(340, Me.Size.Height)

                FillPanelWithInfo()
            End If
        End If
        Me.panelInitializing = False

    End Sub

    ''' <summary>
    ''' Copies the selected element's stored fields into the visible panel. Several values are
    ''' stored as digit strings and turned into indexes: multiline "1" selects the second entry of
    ''' EditTextMultiline, and a switch defaultValue of "0" selects its first choice. A row must be
    ''' selected, which ShowCorrectEditingPanel checks before calling.
    ''' </summary>
    Private Sub FillPanelWithInfo()
        ' Sélectionner le bon panneau
        Dim idx1 As Integer
        Dim eltype As String

        idx1 = Me.ElementsListbox.SelectedIndex
        eltype = m_form.m_content("elements")(idx1)("type").ToString

        If eltype = "text" Then
            Me.EditTextCaption.Text = m_form.m_content("elements")(idx1)("caption").ToString
            Me.EditTextDefaultValue.Text = m_form.m_content("elements")(idx1)("defaultValue").ToString
            Me.EditTextMultiline.SelectedIndex = Convert.ToInt32(m_form.m_content("elements")(idx1)("multiline").ToString)
            Me.EditTextValidation.SelectedIndex = Convert.ToInt32(m_form.m_content("elements")(idx1)("validation").ToString)
        ElseIf eltype = "selectbox" Then
            Me.EditSelectCaption.Text = m_form.m_content("elements")(idx1)("caption").ToString
            FillSelectOptionsFromObject()
        ElseIf eltype = "radiobutton" Then
            EditRadioCaption.Text = m_form.m_content("elements")(idx1)("caption").ToString
            FillRadioOptionsFromObject()
        ElseIf eltype = "checkbox" Then
            EditCheckboxCaption.Text = m_form.m_content("elements")(idx1)("caption").ToString
            FillCheckboxOptionsFromObject()
        ElseIf eltype = "switch" Then
            EditSwitchCaption.Text = m_form.m_content("elements")(idx1)("caption").ToString
            EditSwitchChoice1.Text = m_form.m_content("elements")(idx1)("choice1Caption").ToString
            EditSwitchChoice2.Text = m_form.m_content("elements")(idx1)("choice2Caption").ToString
            ' The two choices are loaded before the stored index is selected, because the combo is
            ' empty right after its rebuild.
            FillSwitchDefaultChoiceWithCorrectValues()
            EditSwitchDefaultChoice.SelectedIndex = Convert.ToInt32(m_form.m_content("elements")(idx1)("defaultValue").ToString)
        ElseIf eltype = "slider" Then
            EditSliderCaption.Text = m_form.m_content("elements")(idx1)("caption").ToString
            EditSliderDefaultValue.Text = m_form.m_content("elements")(idx1)("defaultValue").ToString
            ' min and max are stored as strings and converted to Int32 for the numeric controls.
            EditSliderMin.Value = Convert.ToInt32(m_form.m_content("elements")(idx1)("min").ToString)
            EditSliderMax.Value = Convert.ToInt32(m_form.m_content("elements")(idx1)("max").ToString)
        ElseIf eltype = "submit" Then
            Me.submitButtonText.Text = m_form.m_content("elements")(idx1)("caption").ToString

        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the switch's default combo from its two choice captions. Clear drops the selection,
    ''' so every caller then selects the stored defaultValue again.
    ''' </summary>
    Private Sub FillSwitchDefaultChoiceWithCorrectValues()
        Dim idx1 As Integer
        idx1 = Me.ElementsListbox.SelectedIndex
        EditSwitchDefaultChoice.Items.Clear()
        EditSwitchDefaultChoice.Items.Add(m_form.m_content("elements")(idx1)("choice1Caption").ToString)
        EditSwitchDefaultChoice.Items.Add(m_form.m_content("elements")(idx1)("choice2Caption").ToString)
    End Sub

    ''' <summary>
    ''' Up needs a row above the selection, Down needs a row below it, and Delete needs any
    ''' selection. With three rows and row 0 selected, Up is off while Down and Delete are on; with
    ''' row 2 selected, Up is on and Down is off.
    ''' </summary>
    Private Sub EnableDisableElementsListboxButtons()
        If Me.ElementsListbox.Items.Count = 0 Then
            UpButton.Enabled = False
            DownButton.Enabled = False
            DeleteButton.Enabled = False
        Else
            ' UP
            If Me.ElementsListbox.SelectedIndex <= 0 Then
                UpButton.Enabled = False
            Else
                UpButton.Enabled = True
            End If
            ' DOWN
            If (Me.ElementsListbox.SelectedIndex = -1) Or _
                (Me.ElementsListbox.SelectedIndex = (Me.ElementsListbox.Items.Count - 1)) Then
                DownButton.Enabled = False
            Else
                DownButton.Enabled = True
            End If
            ' DELETE
            If Me.ElementsListbox.SelectedIndex = -1 Then
                DeleteButton.Enabled = False
            Else
                DeleteButton.Enabled = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Builds a new array in which the element at index trades places with the one before it.
    ''' Adding 1 to pos inside the loop skips the slot already copied as part of the pair. For
    ''' example, [A, B, C] with index 2 gives [A, C, B]. With index 0 no pair matches and the order
    ''' is kept, and the Up button is disabled there. An empty list leaves everything untouched and
    ''' pushes no undo step.
    ''' </summary>
    Private Sub MoveElementUp(ByVal index As Integer)
        Dim pos As Integer
        Dim tmp_j_elements As New LitJson.JsonData
        If m_form.m_content("elements").Count = 0 Then
        Else
            For pos = 0 To m_form.m_content("elements").Count - 1
                If pos = (index - 1) Then
                    tmp_j_elements.Add(m_form.m_content("elements")(pos + 1))
                    tmp_j_elements.Add(m_form.m_content("elements")(pos))
                    pos += 1
                Else
                    tmp_j_elements.Add(m_form.m_content("elements")(pos))
                End If
            Next
            PushUndo()
            m_form.m_content("elements") = tmp_j_elements
        End If
    End Sub
    ''' <summary>
    ''' Same pair swap as MoveElementUp, but between index and index + 1. For example, [A, B, C]
    ''' with index 0 gives [B, A, C]. The index must be below the last position, because element
    ''' pos + 1 is read, and the Down button is disabled at the last row.
    ''' </summary>
    Private Sub MoveElementDown(ByVal index As Integer)
        Dim pos As Integer
        Dim tmp_j_elements As New LitJson.JsonData
        If m_form.m_content("elements").Count = 0 Then
        Else
            For pos = 0 To m_form.m_content("elements").Count - 1
                If pos = index Then
                    tmp_j_elements.Add(m_form.m_content("elements")(pos + 1))
                    tmp_j_elements.Add(m_form.m_content("elements")(pos))
                    pos += 1
                Else
                    tmp_j_elements.Add(m_form.m_content("elements")(pos))
                End If
            Next
            PushUndo()
            m_form.m_content("elements") = tmp_j_elements
        End If
    End Sub
    ''' <summary>
    ''' The steps must run in this order: the model is reordered, the list is rebuilt from it, and
    ''' then the selection moves to index - 1 so that it follows the moved element. For index 2, the
    ''' moved element is now at 1, which gets selected.
    ''' </summary>
    Private Sub UpButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpButton.Click
        Dim index As Integer
        index = Me.ElementsListbox.SelectedIndex
        MoveElementUp(index)
        FillElementsListbox()
        Me.ElementsListbox.SelectedIndex = index - 1
        EnableDisableElementsListboxButtons()
        ShowCorrectEditingPanel()
        ' REDRAW
        RedrawObject()

    End Sub
    ''' <summary>
    ''' Mirrors UpButton_Click: after the swap with the next element, the selection moves to index +
    ''' 1, the moved element's new place.
    ''' </summary>
    Private Sub DownButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DownButton.Click
        Dim index As Integer
        index = Me.ElementsListbox.SelectedIndex
        MoveElementDown(index)
        FillElementsListbox()
        Me.ElementsListbox.SelectedIndex = index + 1
        EnableDisableElementsListboxButtons()
        ShowCorrectEditingPanel()
        ' REDRAW
        RedrawObject()

    End Sub
    ''' <summary>
    ''' First switches the form type to custom, which stores "customform" through
    ''' FormTypeList_SelectedIndexChanged without touching the elements. It then rebuilds the array
    ''' without the selected element. For [A, B, C] with row 1 selected, the result is [A, C], and
    ''' row 1, now C, stays selected.
    ''' </summary>
    Private Sub DeleteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        Dim pos As Integer
        Me.FormTypeList.SelectedIndex = 3
        Dim index As Integer
        index = Me.ElementsListbox.SelectedIndex
        Dim tmp_j_elements As New LitJson.JsonData
        ' Makes tmp_j_elements an array before any Add, so removing the only element still stores
        ' an array.
        tmp_j_elements.InitArray()
        pos = 0
        For pos = 0 To m_form.m_content("elements").Count - 1
            If pos <> index Then
                tmp_j_elements.Add(m_form.m_content("elements")(pos))
            End If
        Next
        PushUndo()
        m_form.m_content("elements") = tmp_j_elements
        FillElementsListbox()
        EnableDisableElementsListboxButtons()
        ShowCorrectEditingPanel()
        ' REDRAW
        RedrawObject()
    End Sub
    ''' <summary>
    ''' The selected entry of ElementTypeComboBox picks the type string passed to AddFormElement, in
    ''' the order FillElementTypeComboBox adds them. With no entry selected, Case Else leaves before
    ''' any element is added. After an add, the form type becomes custom and the list, buttons and
    ''' panel are reloaded.
    ''' </summary>
    Private Sub AddButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddButton.Click
        m_kernel.PushUndoModifyObject(m_objwrp, False)

        Select Case Me.ElementTypeComboBox.SelectedIndex
            Case 0
                m_form.AddFormElement("text")
            Case 1
                m_form.AddFormElement("selectbox")
            Case 2
                m_form.AddFormElement("radiobutton")
            Case 3
                m_form.AddFormElement("checkbox")
            Case 4
                m_form.AddFormElement("switch")
            Case 5
                m_form.AddFormElement("slider")
            Case 6
                m_form.AddFormElement("submit")
            Case Else
                Exit Sub
        End Select


        ' SI on change, on passe en custom
        Me.FormTypeList.SelectedIndex = 3

        FillElementsListbox()
        EnableDisableElementsListboxButtons()
        ShowCorrectEditingPanel()

        ' REDRAW
        RedrawObject()

    End Sub
    ''' <summary>
    ''' Typing only sets changedSomething. The redraw waits until focus leaves the box, and the flag
    ''' is then cleared so the next field starts clean.
    ''' </summary>
    Private Sub EditTextCaption_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles EditTextCaption.Leave
        If changedSomething Then
            RedrawObject()
            changedSomething = False
        End If
    End Sub
    ''' <summary>
    ''' Wired to KeyUp, not TextChanged, so it runs on each key release but not when
    ''' FillPanelWithInfo sets the text; that is why it needs no panelInitializing check. The
    ''' caption is also copied into variableName, so the element's row text follows the caption once
    ''' FillElementsListbox rebuilds the rows.
    ''' </summary>
    Private Sub EditTextCaption_TextChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles EditTextCaption.KeyUp
        If m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("caption").ToString <> Me.EditTextCaption.Text Then
            PushUndo()
            m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("caption") = Me.EditTextCaption.Text
            changedSomething = True
        End If
        If m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("variableName").ToString <> Me.EditTextCaption.Text Then
            m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("variableName") = Me.EditTextCaption.Text
            changedSomething = True
        End If

        FillElementsListbox()

    End Sub
    ''' <summary>
    ''' The stored value is "0" or "1", the index of the chosen entry. The first test returns when
    ''' the selection already matches, so choosing the same entry again pushes no undo step.
    ''' </summary>
    Private Sub EditTextMultiline_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditTextMultiline.SelectedIndexChanged
        If panelInitializing Then Exit Sub
        If EditTextMultiline.SelectedIndex.ToString = m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("multiline").ToString Then Exit Sub
        Select Case EditTextMultiline.SelectedIndex
            Case -1
            ' Nothing changed
            Case 0
                PushUndo()
                m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("multiline") = "0"
            Case 1
                PushUndo()
                m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("multiline") = "1"
        End Select
        ' REDRAW
        RedrawObject()
    End Sub


    ''' <summary>
    ''' Stores the text only when it differs from the stored value, and leaves the redraw to
    ''' EditTextDefaultValue_Leave.
    ''' </summary>
    Private Sub EditTextDefaultValue_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditTextDefaultValue.TextChanged
        If panelInitializing Then Exit Sub
        If m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("defaultValue").ToString <> Me.EditTextDefaultValue.Text Then
            PushUndo()
            m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("defaultValue") = Me.EditTextDefaultValue.Text
            changedSomething = True
        End If
    End Sub
    Private Sub EditTextDefaultValue_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles EditTextDefaultValue.Leave
        If changedSomething Then
            RedrawObject()
            changedSomething = False
        End If
    End Sub
    '---------------
    Private Sub EditSwitchDefaultChoice_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditSwitchDefaultChoice.SelectedIndexChanged
        If panelInitializing Then Exit Sub
        If m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("defaultValue").ToString = EditSwitchDefaultChoice.SelectedIndex.ToString Then Exit Sub
        PushUndo()
        m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("defaultValue") = EditSwitchDefaultChoice.SelectedIndex.ToString
        ' REDRAW
        RedrawObject()

    End Sub
    ''' <summary>
    ''' Copies caption and variableName as the text element does, but it is driven by TextChanged,
    ''' so the panelInitializing check keeps panel loading from writing.
    ''' </summary>
    Private Sub EditSwitchCaption_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditSwitchCaption.TextChanged
        If panelInitializing Then Exit Sub
        If m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("caption").ToString <> Me.EditSwitchCaption.Text Then
            PushUndo()
            m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("caption") = Me.EditSwitchCaption.Text
            changedSomething = True
        End If
        If m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("variableName").ToString <> Me.EditSwitchCaption.Text Then
            PushUndo()
            m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("variableName") = Me.EditSwitchCaption.Text
            changedSomething = True
        End If

        FillElementsListbox()

    End Sub
    Private Sub EditSwitchCaption_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles EditSwitchCaption.Leave
        If changedSomething Then
            RedrawObject()
            changedSomething = False
        End If
    End Sub
    ''' <summary>
    ''' Renaming a choice rebuilds the default combo so that it shows the new caption, then
    ''' reselects the stored default position.
    ''' </summary>
    Private Sub EditSwitchChoice1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditSwitchChoice1.TextChanged
        If panelInitializing Then Exit Sub
        If m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("choice1Caption").ToString <> Me.EditSwitchChoice1.Text Then
            PushUndo()
            m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("choice1Caption") = Me.EditSwitchChoice1.Text
            changedSomething = True
            FillSwitchDefaultChoiceWithCorrectValues()
            Me.EditSwitchDefaultChoice.SelectedIndex = Convert.ToInt32(m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("defaultValue").ToString)
        End If
    End Sub
    Private Sub EditSwitchChoice1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles EditSwitchChoice1.Leave
        If changedSomething Then
            RedrawObject()
            changedSomething = False
        End If
    End Sub
    Private Sub EditSwitchChoice2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditSwitchChoice2.TextChanged
        If panelInitializing Then Exit Sub
        If m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("choice2Caption").ToString <> Me.EditSwitchChoice2.Text Then
            PushUndo()
            m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("choice2Caption") = Me.EditSwitchChoice2.Text
            changedSomething = True
            FillSwitchDefaultChoiceWithCorrectValues()
            Me.EditSwitchDefaultChoice.SelectedIndex = Convert.ToInt32(m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("defaultValue").ToString)
        End If
    End Sub
    Private Sub EditSwitchChoice2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles EditSwitchChoice2.Leave
        If changedSomething Then
            RedrawObject()
            changedSomething = False
        End If
    End Sub
    '------------
    Private Sub EditSliderCaption_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditSliderCaption.TextChanged
        If panelInitializing Then Exit Sub
        If m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("caption").ToString <> Me.EditSliderCaption.Text Then
            PushUndo()
            m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("caption") = Me.EditSliderCaption.Text
            changedSomething = True
        End If
        If m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("variableName").ToString <> Me.EditSliderCaption.Text Then
            PushUndo()
            m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("variableName") = Me.EditSliderCaption.Text
            changedSomething = True
        End If

        FillElementsListbox()

    End Sub
    Private Sub EditSliderCaption_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles EditSliderCaption.Leave
        If changedSomething Then
            RedrawObject()
            changedSomething = False
        End If
    End Sub
    ''' <summary>
    ''' Unlike the text fields, each value change writes and redraws at once. The value is stored in
    ''' its string form.
    ''' </summary>
    Private Sub EditSliderDefaultValue_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditSliderDefaultValue.ValueChanged
        If panelInitializing Then Exit Sub
        PushUndo()
        m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("defaultValue") = Me.EditSliderDefaultValue.Value.ToString
        ' REDRAW
        RedrawObject()
    End Sub
    ''' <summary>
    ''' Each change stores the new minimum as a string and redraws at once; the maximum handler
    ''' below does the same for "max".
    ''' </summary>
    Private Sub EditSliderMin_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditSliderMin.ValueChanged
        If panelInitializing Then Exit Sub
        PushUndo()
        m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("min") = Me.EditSliderMin.Value.ToString
        ' REDRAW
        RedrawObject()
    End Sub
    Private Sub EditSliderMax_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditSliderMax.ValueChanged
        If panelInitializing Then Exit Sub
        PushUndo()
        m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("max") = Me.EditSliderMax.Value.ToString
        ' REDRAW
        RedrawObject()
    End Sub
    '--------------- 

    Private Sub EditSelectCaption_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditSelectCaption.TextChanged
        If panelInitializing Then Exit Sub
        If m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("caption").ToString <> Me.EditSelectCaption.Text Then
            PushUndo()
            m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("caption") = Me.EditSelectCaption.Text
            changedSomething = True
        End If
        If m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("variableName").ToString <> Me.EditSelectCaption.Text Then
            PushUndo()
            m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("variableName") = Me.EditSelectCaption.Text
            changedSomething = True
        End If

        FillElementsListbox()

    End Sub
    Private Sub EditSelectCaption_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles EditSelectCaption.Leave
        If changedSomething Then
            RedrawObject()
            changedSomething = False
        End If
    End Sub
    ''' <summary>
    ''' Loads the choices into the list and the default combo, sets the up, down and delete buttons,
    ''' then lets FillSelectDefaultChoiceComboBox rebuild the default combo and select the stored
    ''' default. After Clear the list has no selection, so the buttons start disabled until a caller
    ''' reselects a row.
    ''' </summary>
    Private Sub FillSelectOptionsFromObject()
        Dim n As Integer
        n = m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("choices").Count
        EditSelectChoices.Items.Clear()
        EditSelectDefaultChoice.Items.Clear()
        Dim i As Integer
        For i = 0 To n - 1
            EditSelectChoices.Items.Add(m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("choices")(i).ToString)
            EditSelectDefaultChoice.Items.Add(m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("choices")(i).ToString)
        Next
        ManageEnableDisableSelectChoiceButtons()
        FillSelectDefaultChoiceComboBox()
    End Sub
    ''' <summary>
    ''' Does what FillSelectOptionsFromObject does, but for radio buttons, working on
    ''' EditRadioChoices and EditRadioDefaultChoice.
    ''' </summary>
    Private Sub FillRadioOptionsFromObject()
        Dim n As Integer
        n = m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("choices").Count
        EditRadioChoices.Items.Clear()
        EditRadioDefaultChoice.Items.Clear()
        Dim i As Integer
        For i = 0 To n - 1
            EditRadioChoices.Items.Add(m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("choices")(i).ToString)
            EditRadioDefaultChoice.Items.Add(m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("choices")(i).ToString)
        Next
        ManageEnableDisableRadioChoiceButtons()
        FillRadioDefaultChoiceComboBox()

    End Sub


    ''' <summary>
    ''' Same fill for checkboxes; the default selection is then taken from the defaultValue array by
    ''' FillCheckboxDefaultChoiceComboBox.
    ''' </summary>
    Private Sub FillCheckboxOptionsFromObject()
        Dim n As Integer
        n = m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("choices").Count
        EditCheckboxChoices.Items.Clear()
        EditCheckboxDefaultChoice.Items.Clear()
        Dim i As Integer
        For i = 0 To n - 1
            EditCheckboxChoices.Items.Add(m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("choices")(i).ToString)
            EditCheckboxDefaultChoice.Items.Add(m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("choices")(i).ToString)
        Next
        ManageEnableDisableCheckboxChoiceButtons()
        FillCheckboxDefaultChoiceComboBox()

    End Sub

    ''' <summary>
    ''' Delete needs any selected choice, Down needs a choice below it, and Up needs one above it.
    ''' With a single choice selected, only Delete is enabled; with three choices and the middle one
    ''' selected, all three buttons are enabled.
    ''' </summary>
    Private Sub ManageEnableDisableSelectChoiceButtons()
        If Me.EditSelectChoices.SelectedIndex = -1 Then
            Me.EditSelectDeleteButton.Enabled = False
        Else
            Me.EditSelectDeleteButton.Enabled = True
        End If
        If ((Me.EditSelectChoices.SelectedIndex <> -1) And _
            (Me.EditSelectChoices.Items.Count > 1) And _
            (Me.EditSelectChoices.SelectedIndex < Me.EditSelectChoices.Items.Count - 1)) Then
            Me.EditSelectDownButton.Enabled = True
        Else
            Me.EditSelectDownButton.Enabled = False
        End If
        If ((Me.EditSelectChoices.SelectedIndex <> -1) And _
            (Me.EditSelectChoices.Items.Count > 1) And _
            (Me.EditSelectChoices.SelectedIndex > 0)) Then
            Me.EditSelectUpButton.Enabled = True
        Else
            Me.EditSelectUpButton.Enabled = False
        End If
    End Sub
    Private Sub ManageEnableDisableRadioChoiceButtons()
        If Me.EditRadioChoices.SelectedIndex = -1 Then
            Me.EditRadioDeleteButton.Enabled = False
        Else
            Me.EditRadioDeleteButton.Enabled = True
        End If
        If ((Me.EditRadioChoices.SelectedIndex <> -1) And _
            (Me.EditRadioChoices.Items.Count > 1) And _
            (Me.EditRadioChoices.SelectedIndex < Me.EditRadioChoices.Items.Count - 1)) Then
            Me.EditRadioDownButton.Enabled = True
        Else
            Me.EditRadioDownButton.Enabled = False
        End If
        If ((Me.EditRadioChoices.SelectedIndex <> -1) And _
            (Me.EditRadioChoices.Items.Count > 1) And _
            (Me.EditRadioChoices.SelectedIndex > 0)) Then
            Me.EditRadioUpButton.Enabled = True
        Else
            Me.EditRadioUpButton.Enabled = False
        End If
    End Sub
    Private Sub ManageEnableDisableCheckboxChoiceButtons()
        If Me.EditCheckboxChoices.SelectedIndex = -1 Then
            Me.EditCheckboxDeleteButton.Enabled = False
        Else
            Me.EditCheckboxDeleteButton.Enabled = True
        End If
        If ((Me.EditCheckboxChoices.SelectedIndex <> -1) And _
            (Me.EditCheckboxChoices.Items.Count > 1) And _
            (Me.EditCheckboxChoices.SelectedIndex < Me.EditCheckboxChoices.Items.Count - 1)) Then
            Me.EditCheckboxDownButton.Enabled = True
        Else
            Me.EditCheckboxDownButton.Enabled = False
        End If
        If ((Me.EditCheckboxChoices.SelectedIndex <> -1) And _
            (Me.EditCheckboxChoices.Items.Count > 1) And _
            (Me.EditCheckboxChoices.SelectedIndex > 0)) Then
            Me.EditCheckboxUpButton.Enabled = True
        Else
            Me.EditCheckboxUpButton.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' An empty new-choice box adds nothing, but the lists are still reloaded and the object
    ''' redrawn. After a non-empty add, the box is cleared and focused for the next entry. The
    ''' selection from before the reload is restored, and -1 leaves the list unselected.
    ''' </summary>
    Private Sub EditSelectChoiceAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditSelectChoiceAdd.Click
        ' Seulement MA-J la liste si nvo element cree (check text vide)
        ' le mettre dans l'objet (append)
        Dim idx As Integer
        If EditSelectNewChoice.Text <> "" Then
            ' Appends to the element's choices array in place, so the new choice goes to the end.
            m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("choices").Add(Me.EditSelectNewChoice.Text)
            Me.EditSelectNewChoice.Text = ""
            Me.EditSelectNewChoice.Focus()
        End If

        idx = EditSelectChoices.SelectedIndex

        ' fill select options from object
        FillSelectOptionsFromObject()

        '' RESELLECT
        EditSelectChoices.SelectedIndex = idx

        ' redraw  
        RedrawObject()

    End Sub
    ''' <summary>
    ''' Keeps the choice buttons in step with the selection, including the reselection the click
    ''' handlers make after a reload.
    ''' </summary>
    Private Sub EditSelectChoices_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditSelectChoices.SelectedIndexChanged
        ManageEnableDisableSelectChoiceButtons()
    End Sub
    ''' <summary>
    ''' Rebuilds the choices without the selected one. Reselecting the same index moves the
    ''' selection to the choice that followed. Deleting the last choice leaves none selected,
    ''' because idx is then not below Count.
    ''' </summary>
    Private Sub EditSelectDeleteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditSelectDeleteButton.Click
        If Me.EditSelectChoices.SelectedIndex = -1 Then Exit Sub

        Dim i As Integer
        Dim idx As Integer
        idx = Me.EditSelectChoices.SelectedIndex
        Dim tmp_j_elements As New LitJson.JsonData
        tmp_j_elements.InitArray()
        For i = 0 To m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("choices").Count - 1
            If i <> Me.EditSelectChoices.SelectedIndex Then
                tmp_j_elements.Add(m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("choices")(i))
            End If
        Next
        PushUndo()
        m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("choices") = tmp_j_elements

        FillSelectOptionsFromObject()
        If idx < Me.EditSelectChoices.Items.Count Then
            Me.EditSelectChoices.SelectedIndex = idx
        End If

        ' REDRAW
        RedrawObject()

    End Sub
    ''' <summary>
    ''' Swaps the selected choice with the one before it, using the same pos + 1 skip as
    ''' MoveElementUp, then selects idx - 1 so that the moved choice stays selected. With [X, Y, Z]
    ''' and Z selected, the result is [X, Z, Y] with Z at index 1.
    ''' </summary>
    Private Sub EditSelectUpButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditSelectUpButton.Click
        If Me.EditSelectChoices.SelectedIndex = -1 Then Exit Sub

        Dim pos As Integer
        Dim idx As Integer
        idx = Me.EditSelectChoices.SelectedIndex
        Dim tmp_j_elements As New LitJson.JsonData
        tmp_j_elements.InitArray()
        For pos = 0 To m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("choices").Count - 1
            If pos = (Me.EditSelectChoices.SelectedIndex - 1) Then
                tmp_j_elements.Add(m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("choices")(pos + 1))
                tmp_j_elements.Add(m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("choices")(pos))
                pos += 1
            Else
                tmp_j_elements.Add(m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("choices")(pos))
            End If
        Next
        PushUndo()
        m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("choices") = tmp_j_elements

        FillSelectOptionsFromObject()
        idx = idx - 1
        ' Assigning an index of -1 or one past the end would throw, so the range test keeps such
        ' values out.
        If ((idx >= 0) And (idx < Me.EditSelectChoices.Items.Count)) Then
            Me.EditSelectChoices.SelectedIndex = idx
        End If

        ' REDRAW
        RedrawObject()

    End Sub
    ''' <summary>
    ''' After the swap, the selection moves to idx + 1, following the moved choice.
    ''' </summary>
    Private Sub EditSelectDownButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditSelectDownButton.Click
        If Me.EditSelectChoices.SelectedIndex = -1 Then Exit Sub

        Dim pos As Integer
        Dim idx As Integer
        idx = Me.EditSelectChoices.SelectedIndex
        Dim tmp_j_elements As New LitJson.JsonData
        tmp_j_elements.InitArray()
        ' Swaps the selected choice with the next one. The Down button is disabled on the last
        ' row, where pos + 1 would be past the end. The choices are stored back as strings.
        For pos = 0 To m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("choices").Count - 1
            If pos = Me.EditSelectChoices.SelectedIndex Then
                tmp_j_elements.Add(m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("choices")(pos + 1).ToString)
                tmp_j_elements.Add(m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("choices")(pos).ToString)
                pos = pos + 1
            Else
                tmp_j_elements.Add(m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("choices")(pos).ToString)
            End If
        Next
        PushUndo()
        m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("choices") = tmp_j_elements
        FillSelectOptionsFromObject()

        idx = idx + 1
        If ((idx >= 0) And (idx < Me.EditSelectChoices.Items.Count)) Then
            Me.EditSelectChoices.SelectedIndex = idx
        End If

        ' REDRAW
        RedrawObject()

    End Sub
    '---------
    Private Sub FillSelectDefaultChoiceComboBox()
        ' Rebuilds the default combo and selects the entry whose text equals defaultValue. The
        ' loop does not stop at a match, so with duplicate choices the last one wins: for [A, B,
        ' A] with default A, index 2 is selected. With no match the combo stays unselected.
        Dim i, j As Integer
        EditSelectDefaultChoice.Items.Clear()
        For j = 0 To m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("choices").Count - 1
            EditSelectDefaultChoice.Items.Add(m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("choices")(j).ToString)
        Next
        For i = 0 To EditSelectDefaultChoice.Items.Count - 1
            ' When reached from a button handler, panelInitializing is False, so this selection
            ' runs EditSelectDefaultChoice_SelectedIndexChanged, which writes the same text back
            ' and redraws.
            If EditSelectDefaultChoice.Items(i).ToString = m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("defaultValue").ToString Then
                EditSelectDefaultChoice.SelectedIndex = i
            End If

        Next
    End Sub
    '-------------
    Private Sub FillRadioDefaultChoiceComboBox()
        ' Same text match as the select box version, against EditRadioDefaultChoice.
        Dim i, j As Integer
        EditRadioDefaultChoice.Items.Clear()
        For j = 0 To m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("choices").Count - 1
            EditRadioDefaultChoice.Items.Add(m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("choices")(j).ToString)
        Next
        For i = 0 To EditRadioDefaultChoice.Items.Count - 1
            If EditRadioDefaultChoice.Items(i).ToString = m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("defaultValue").ToString Then
                EditRadioDefaultChoice.SelectedIndex = i
            End If
        Next
    End Sub
    ''' <summary>
    ''' Here defaultValue is an array of choice texts. Each choice is compared with every stored
    ''' default, and since the combo shows one selection, the last choice that matches any default
    ''' is selected: choices [Red, Green, Blue] with defaults [Red, Blue] select index 2.
    ''' </summary>
    Private Sub FillCheckboxDefaultChoiceComboBox()
        Dim i, j, k As Integer
        Dim choiceText As String
        EditCheckboxDefaultChoice.Items.Clear()
        For j = 0 To m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("choices").Count - 1
            EditCheckboxDefaultChoice.Items.Add(m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("choices")(j).ToString)
        Next
        For i = 0 To EditCheckboxDefaultChoice.Items.Count - 1
            choiceText = EditCheckboxDefaultChoice.Items(i).ToString
            For k = 0 To m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("defaultValue").Count - 1
                If choiceText = m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("defaultValue")(k).ToString Then
                    EditCheckboxDefaultChoice.SelectedIndex = i
                End If
            Next
        Next
    End Sub
    ''' <summary>
    ''' Stores the choice text itself, not its position, so FillSelectDefaultChoiceComboBox finds it
    ''' by text again even after the choices are reordered.
    ''' </summary>
    Private Sub EditSelectDefaultChoice_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditSelectDefaultChoice.SelectedIndexChanged
        If panelInitializing Then Exit Sub
        PushUndo()
        m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("defaultValue") = EditSelectDefaultChoice.Text
        ' REDRAW
        RedrawObject()
    End Sub
    ''' <summary>
    ''' Caption and variableName follow the typed text, and the redraw waits for
    ''' EditRadioCaption_Leave.
    ''' </summary>
    Private Sub EditRadioCaption_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditRadioCaption.TextChanged
        If panelInitializing Then Exit Sub
        PushUndo()
        If m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("caption").ToString <> Me.EditRadioCaption.Text Then
            m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("caption") = Me.EditRadioCaption.Text
            changedSomething = True
        End If
        If m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("variableName").ToString <> Me.EditRadioCaption.Text Then
            PushUndo()
            m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("variableName") = Me.EditRadioCaption.Text
            changedSomething = True
        End If

        FillElementsListbox()

    End Sub
    Private Sub EditRadioCaption_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles EditRadioCaption.Leave
        If changedSomething Then
            RedrawObject()
            changedSomething = False
        End If
    End Sub
    ''' <summary>
    ''' Does what EditSelectUpButton_Click does, but for radio buttons, working on EditRadioChoices
    ''' and reloading through FillRadioOptionsFromObject.
    ''' </summary>
    Private Sub EditRadioUpButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditRadioUpButton.Click
        If Me.EditRadioChoices.SelectedIndex = -1 Then Exit Sub

        Dim pos As Integer
        Dim idx As Integer
        idx = Me.EditRadioChoices.SelectedIndex
        Dim tmp_j_elements As New LitJson.JsonData
        tmp_j_elements.InitArray()
        For pos = 0 To m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("choices").Count - 1
            If pos = (Me.EditRadioChoices.SelectedIndex - 1) Then
                tmp_j_elements.Add(m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("choices")(pos + 1))
                tmp_j_elements.Add(m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("choices")(pos))
                pos += 1
            Else
                tmp_j_elements.Add(m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("choices")(pos))
            End If
        Next
        PushUndo()
        m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("choices") = tmp_j_elements

        FillRadioOptionsFromObject()
        idx = idx - 1
        If ((idx >= 0) And (idx < Me.EditRadioChoices.Items.Count)) Then
            Me.EditRadioChoices.SelectedIndex = idx
        End If

        ' REDRAW
        RedrawObject()

    End Sub
    ''' <summary>
    ''' Radio version of the select box Down handler: swaps with the next choice, stores the choices
    ''' as strings and moves the selection to idx + 1.
    ''' </summary>
    Private Sub EditRadioDownButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditRadioDownButton.Click
        If Me.EditRadioChoices.SelectedIndex = -1 Then Exit Sub

        Dim pos As Integer
        Dim idx As Integer
        idx = Me.EditRadioChoices.SelectedIndex
        Dim tmp_j_elements As New LitJson.JsonData
        tmp_j_elements.InitArray()
        For pos = 0 To m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("choices").Count - 1
            If pos = Me.EditRadioChoices.SelectedIndex Then
                tmp_j_elements.Add(m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("choices")(pos + 1).ToString)
                tmp_j_elements.Add(m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("choices")(pos).ToString)
                pos = pos + 1
            Else
                tmp_j_elements.Add(m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("choices")(pos).ToString)
            End If
        Next
        PushUndo()
        m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("choices") = tmp_j_elements
        FillRadioOptionsFromObject()

        idx = idx + 1
        If ((idx >= 0) And (idx < Me.EditRadioChoices.Items.Count)) Then
            Me.EditRadioChoices.SelectedIndex = idx
        End If

        ' REDRAW
        RedrawObject()

    End Sub
    ''' <summary>
    ''' Radio version of the choice delete; the selection moves to the choice that followed the
    ''' deleted one, if there is one.
    ''' </summary>
    Private Sub EditRadioDeleteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditRadioDeleteButton.Click
        If Me.EditRadioChoices.SelectedIndex = -1 Then Exit Sub

        Dim i As Integer
        Dim idx As Integer
        idx = Me.EditRadioChoices.SelectedIndex
        Dim tmp_j_elements As New LitJson.JsonData
        tmp_j_elements.InitArray()

        For i = 0 To m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("choices").Count - 1
            If i <> Me.EditRadioChoices.SelectedIndex Then
                tmp_j_elements.Add(m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("choices")(i))
            End If
        Next
        PushUndo()
        m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("choices") = tmp_j_elements

        FillRadioOptionsFromObject()
        If idx < Me.EditRadioChoices.Items.Count Then
            Me.EditRadioChoices.SelectedIndex = idx
        End If

        ' REDRAW
        RedrawObject()

    End Sub
    ''' <summary>
    ''' Same add-and-reselect flow as EditSelectChoiceAdd_Click, for radio choices.
    ''' </summary>
    Private Sub EditRadioChoiceAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditRadioChoiceAdd.Click

        ' Seulement MA-J la liste si nvo element cree (check text vide)
        ' le mettre dans l'objet (append)
        Dim idx As Integer
        If EditRadioNewChoice.Text <> "" Then
            m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("choices").Add(Me.EditRadioNewChoice.Text)
            Me.EditRadioNewChoice.Text = ""
            Me.EditRadioNewChoice.Focus()
        End If

        idx = EditRadioChoices.SelectedIndex

        ' fill select options from object
        FillRadioOptionsFromObject()

        ' RESELLECT
        EditRadioChoices.SelectedIndex = idx
        ' redraw  
        RedrawObject()

    End Sub
    Private Sub EditRadioChoices_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditRadioChoices.SelectedIndexChanged
        ManageEnableDisableRadioChoiceButtons()
    End Sub
    ''' <summary>
    ''' Like the select box, stores the chosen text as defaultValue, which
    ''' FillRadioDefaultChoiceComboBox matches by text.
    ''' </summary>
    Private Sub EditRadioDefaultChoice_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditRadioDefaultChoice.SelectedIndexChanged
        If panelInitializing Then Exit Sub
        PushUndo()
        m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("defaultValue") = EditRadioDefaultChoice.Text
        ' REDRAW
        RedrawObject()
    End Sub
    ''' <summary>
    ''' Caption and variableName follow the typed text; the redraw is left to
    ''' EditCheckboxCaption_Leave.
    ''' </summary>
    Private Sub EditCheckboxCaption_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditCheckboxCaption.TextChanged
        If panelInitializing Then Exit Sub
        If m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("caption").ToString <> Me.EditCheckboxCaption.Text Then
            PushUndo()
            m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("caption") = Me.EditCheckboxCaption.Text
            changedSomething = True
        End If

        If m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("variableName").ToString <> Me.EditCheckboxCaption.Text Then
            PushUndo()
            m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("variableName") = Me.EditCheckboxCaption.Text
            changedSomething = True
        End If

        FillElementsListbox()
    End Sub
    Private Sub EditCheckboxCaption_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles EditCheckboxCaption.Leave
        If changedSomething Then
            RedrawObject()
            changedSomething = False
        End If
    End Sub
    Private Sub EditCheckboxChoices_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditCheckboxChoices.SelectedIndexChanged
        ManageEnableDisableCheckboxChoiceButtons()
    End Sub
    ''' <summary>
    ''' Checkbox version of the Up swap; the selection follows the moved choice to idx - 1.
    ''' </summary>
    Private Sub EditCheckboxUpButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditCheckboxUpButton.Click
        If Me.EditCheckboxChoices.SelectedIndex = -1 Then Exit Sub

        Dim pos As Integer
        Dim idx As Integer
        idx = Me.EditCheckboxChoices.SelectedIndex
        Dim tmp_j_elements As New LitJson.JsonData
        tmp_j_elements.InitArray()
        For pos = 0 To m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("choices").Count - 1
            If pos = (Me.EditCheckboxChoices.SelectedIndex - 1) Then
                tmp_j_elements.Add(m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("choices")(pos + 1))
                tmp_j_elements.Add(m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("choices")(pos))
                pos += 1
            Else
                tmp_j_elements.Add(m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("choices")(pos))
            End If
        Next
        PushUndo()
        m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("choices") = tmp_j_elements

        FillCheckboxOptionsFromObject()
        idx = idx - 1
        If ((idx >= 0) And (idx < Me.EditCheckboxChoices.Items.Count)) Then
            Me.EditCheckboxChoices.SelectedIndex = idx
        End If

        ' REDRAW
        RedrawObject()

    End Sub
    ''' <summary>
    ''' Checkbox version of the Down swap; the choices are stored as strings and the selection moves
    ''' to idx + 1.
    ''' </summary>
    Private Sub EditCheckboxDownButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditCheckboxDownButton.Click
        If Me.EditCheckboxChoices.SelectedIndex = -1 Then Exit Sub

        Dim pos As Integer
        Dim idx As Integer
        idx = Me.EditCheckboxChoices.SelectedIndex
        Dim tmp_j_elements As New LitJson.JsonData
        tmp_j_elements.InitArray()
        For pos = 0 To m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("choices").Count - 1
            If pos = Me.EditCheckboxChoices.SelectedIndex Then
                tmp_j_elements.Add(m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("choices")(pos + 1).ToString)
                tmp_j_elements.Add(m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("choices")(pos).ToString)
                pos = pos + 1
            Else
                tmp_j_elements.Add(m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("choices")(pos).ToString)
            End If
        Next
        PushUndo()
        m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("choices") = tmp_j_elements
        FillCheckboxOptionsFromObject()

        idx = idx + 1
        If ((idx >= 0) And (idx < Me.EditCheckboxChoices.Items.Count)) Then
            Me.EditCheckboxChoices.SelectedIndex = idx
        End If

        ' REDRAW
        RedrawObject()

    End Sub
    ''' <summary>
    ''' Checkbox version of the choice delete, rebuilding the array without the selected choice.
    ''' </summary>
    Private Sub EditCheckboxDeleteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditCheckboxDeleteButton.Click
        If Me.EditCheckboxChoices.SelectedIndex = -1 Then Exit Sub

        Dim i As Integer
        Dim idx As Integer
        idx = Me.EditCheckboxChoices.SelectedIndex
        Dim tmp_j_elements As New LitJson.JsonData
        tmp_j_elements.InitArray()

        For i = 0 To m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("choices").Count - 1
            If i <> Me.EditCheckboxChoices.SelectedIndex Then
                tmp_j_elements.Add(m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("choices")(i))
            End If
        Next
        PushUndo()
        m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("choices") = tmp_j_elements

        FillCheckboxOptionsFromObject()
        If idx < Me.EditCheckboxChoices.Items.Count Then
            Me.EditCheckboxChoices.SelectedIndex = idx
        End If

        ' REDRAW
        RedrawObject()

    End Sub
    Private Sub EditCheckboxChoiceAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditCheckboxChoiceAdd.Click

        ' Seulement MA-J la liste si nvo element cree (check text vide)
        ' le mettre dans l'objet (append)
        Dim idx As Integer
        ' Empty text adds nothing; otherwise the choice is appended and the box is cleared for the
        ' next entry.
        If EditCheckboxNewChoice.Text <> "" Then
            m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("choices").Add(Me.EditCheckboxNewChoice.Text)
            Me.EditCheckboxNewChoice.Text = ""
            Me.EditCheckboxNewChoice.Focus()
        End If

        idx = EditCheckboxChoices.SelectedIndex

        ' fill select options from object
        FillCheckboxOptionsFromObject()

        '' RESELLECT
        EditCheckboxChoices.SelectedIndex = idx
        ' redraw  
        RedrawObject()

    End Sub
    ''' <summary>
    ''' Replaces defaultValue with a one-item array that holds the chosen text, the shape
    ''' FillCheckboxDefaultChoiceComboBox reads back; any earlier defaults in the array are dropped.
    ''' </summary>
    Private Sub EditCheckboxDefaultChoice_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditCheckboxDefaultChoice.SelectedIndexChanged
        If panelInitializing Then Exit Sub
        PushUndo()
        ' A fresh JsonData is assigned first, so the Add below starts from an empty value and not
        ' from the earlier list.
        m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("defaultValue") = New LitJson.JsonData
        InitArray(m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("defaultValue"))
        m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("defaultValue").Add(EditCheckboxDefaultChoice.Text)
        ' REDRAW
        RedrawObject()
    End Sub
    '------------------
    Private Sub FormColorCombo_SettingChanged() Handles FormColorCombo.SettingChanged
        ' Writes the combo's Couleur into config "color", the same key the constructor read it
        ' from.
        If panelInitializing Then Exit Sub
        PushUndo()
        m_form.m_content("config")("color") = FormColorCombo.Couleur
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
        RedrawObject()
    End Sub

    ''' <summary>
    ''' Stores the validation index as a string; the codes follow the order set in
    ''' FillCommonValidationFields.
    ''' </summary>
    Private Sub EditTextValidation_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditTextValidation.SelectedIndexChanged
        If panelInitializing Then Exit Sub
        PushUndo()
        m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("validation") = EditTextValidation.SelectedIndex.ToString
    End Sub

    ''' <summary>
    ''' Opens ConfigPopup modally with this tab's kernel, form and object. ShowDialog returns only
    ''' once the popup closes, and a form shown that way is not disposed by closing, so Dispose is
    ''' called here.
    ''' </summary>
    Private Sub ConfigureFormButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConfigureFormButton.Click
        Dim popup As ConfigPopup
        popup = New ConfigPopup(m_kernel, m_form, m_objwrp)
        popup.ShowDialog()
        popup.Dispose()
    End Sub

    ''' <summary>
    ''' The one place that records an undo step for m_objwrp through the kernel; handlers call it
    ''' before they write to m_content.
    ''' </summary>
    Private Sub PushUndo()
        m_kernel.PushUndoModifyObject(m_objwrp, False)
    End Sub

    ''' <summary>
    ''' Submit elements keep their variableName; only the caption follows this box, and the redraw
    ''' is left to submitButtonText_Leave.
    ''' </summary>
    Private Sub submitButtonText_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles submitButtonText.TextChanged
        If panelInitializing Then Exit Sub
        PushUndo()
        If m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("caption").ToString <> Me.submitButtonText.Text Then
            m_form.m_content("elements")(Me.ElementsListbox.SelectedIndex)("caption") = Me.submitButtonText.Text
            changedSomething = True
        End If


        FillElementsListbox()

    End Sub

    Private Sub submitButtonText_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles submitButtonText.Leave
        If changedSomething Then
            RedrawObject()
            changedSomething = False
        End If
    End Sub

    Private Sub TextColorCombo_SettingChanged() Handles TextColorCombo.SettingChanged
        ' Writes config "fontcolor", the key the constructor loaded into TextColorCombo.
        If panelInitializing Then Exit Sub
        PushUndo()
        m_form.m_content("config")("fontcolor") = TextColorCombo.Couleur
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
        RedrawObject()
    End Sub

    Private Sub BackgroundColorCombo_SettingChanged() Handles BackgroundColorCombo.SettingChanged
        ' Writes config "backgroundcolor", the key the constructor loaded into
        ' BackgroundColorCombo.
        If panelInitializing Then Exit Sub
        PushUndo()
        m_form.m_content("config")("backgroundcolor") = BackgroundColorCombo.Couleur
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
        RedrawObject()
    End Sub

    Private Sub ButtonTextColorCombo_SettingChanged() Handles ButtonTextColorCombo.SettingChanged
        ' Writes config "submitfontcolor", the key the constructor loaded into
        ' ButtonTextColorCombo.
        If panelInitializing Then Exit Sub
        PushUndo()
        m_form.m_content("config")("submitfontcolor") = ButtonTextColorCombo.Couleur
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
        RedrawObject()
    End Sub
End Class
