''' <summary>
''' Edits the "config" entry of a form object's content for one of three submission technologies:
''' DATAFORM, post to a URL or script, or a JavaScript call. The constructor fills the technology
''' list, stacks the three panels at one spot, selects the stored technology and then loads that
''' technology's fields, with m_init set so the selection-change handler stays idle meanwhile. OK
''' records an undo snapshot of m_objwrp before UpdateFormObject writes the widgets back into
''' m_form.m_content. Cancel closes without writing anything.
''' </summary>
Public Class ConfigPopup

    Private m_kernel As LMHypKernelWrp9.CLMKernel 'Chaque fenêtre a besoin du noyau pour fonctionner
    ''' <summary>
    ''' Declared as Object, so every m_form.m_content access in this class is late bound and
    ''' resolved at run time.
    ''' </summary>
    Private m_form As Object 'OBJFormW or 028's OBJSimpleForm; also we need our form object to update it
    Public m_objwrp As LMHypKernelWrp9.CLMObject 'we need the under OBJwrp for undo/redo purpose

    Private m_init As Boolean = True 'at first, used as a crude mutex to avoid multiple calls
    Private m_ResMan As System.Resources.ResourceManager = New System.Resources.ResourceManager("LMFormW.strings", Me.GetType().Assembly)


    Public Sub New(ByVal kernel As LMHypKernelWrp9.CLMKernel, ByVal form As Object, ByVal objwrp As LMHypKernelWrp9.CLMObject)
        ' Cet appel est requis par le concepteur.
        InitializeComponent()
        Me.Size = New System.Drawing.Size(290, 290)

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        'prepare data that the window needs
        m_kernel = kernel
        m_form = form
        m_objwrp = objwrp

        ' The order matters: the list must exist before an index can be selected, and the index
        ' must be set before FillElementsCorrectly chooses which fields to load.
        FillEditTechnologyItems()
        RepositionPanels()
        SelectCorrectTechnologyItem()
        FillElementsCorrectly()
        ' From here on, EditTechnology_SelectedIndexChanged swaps panels whenever the user picks
        ' another technology.
        m_init = False 'end of init
    End Sub

    Private Sub FillElementsCorrectly()

        ' Only the selected technology's fields are loaded; the other panels keep whatever the
        ' designer gave them.
        Select Case EditTechnology.SelectedIndex
            Case 0
                SerialNumber.Text = m_form.m_content("config")("validation")("serialNumber").ToString
                ActivationEmail.Text = m_form.m_content("config")("validation")("email").ToString
                ToEmail.Text = m_form.m_content("config")("to").ToString
                Subject.Text = m_form.m_content("config")("subject").ToString
            Case 1
                EditUrl.Text = m_form.m_content("config")("action").ToString
            Case 2
                EditJsCode.Text = m_form.m_content("config")("action").ToString
        End Select
    End Sub

    Private Sub RepositionPanels()

        ' All three panels share PanelDataform's position, so the visible one is chosen only by
        ' EnsureCorrectEditingPanelIsShown.
        PanelEmail.Location = PanelDataform.Location
        PanelJs.Location = PanelDataform.Location
    End Sub
    Private Sub FillEditTechnologyItems()
        EditTechnology.Items.Clear()
        EditTechnology.Items.Add("DATAFORM")
        EditTechnology.Items.Add("Post to URL/Script")
        EditTechnology.Items.Add("Call a Javascript Function")
    End Sub
    Private Sub SelectCorrectTechnologyItem()
        ' Any value other than "dataform", "url" or "js" leaves SelectedIndex unchanged, so no
        ' panel is shown, no fields are loaded and OK writes nothing.
        Dim ttype As String = m_form.m_content("config")("technologytype").ToString
        Select Case ttype
            Case "dataform"
                EditTechnology.SelectedIndex = 0
                ' Called directly because m_init still blocks the SelectedIndexChanged handler
                ' during construction.
                EnsureCorrectEditingPanelIsShown()
            Case "url"
                EditTechnology.SelectedIndex = 1
                EnsureCorrectEditingPanelIsShown()
            Case "js"
                EditTechnology.SelectedIndex = 2
                EnsureCorrectEditingPanelIsShown()
        End Select
    End Sub

    Private Sub CancelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelButton.Click
        Me.Close()
    End Sub

    Private Sub OkButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkButton.Click
        'made modifications - push function
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        UpdateFormObject() 'modify m_Form.m_content to conform to widgets
        Me.Close() 'all done...
    End Sub

    Private Sub UpdateFormObject()

        Select Case EditTechnology.SelectedIndex
            Case 0
                m_form.m_content("config")("technologytype") = "dataform"
                ' Choosing DATAFORM clears "action". Choosing url or js rewrites only
                ' "technologytype" and "action", so stored DATAFORM fields stay as they were.
                m_form.m_content("config")("action") = ""
                m_form.m_content("config")("validation")("serialNumber") = SerialNumber.Text
                m_form.m_content("config")("validation")("email") = ActivationEmail.Text
                m_form.m_content("config")("to") = ToEmail.Text
                m_form.m_content("config")("subject") = Subject.Text
            Case 1
                m_form.m_content("config")("technologytype") = "url"
                m_form.m_content("config")("action") = EditUrl.Text
            Case 2
                m_form.m_content("config")("technologytype") = "js"
                m_form.m_content("config")("action") = EditJsCode.Text
        End Select

    End Sub
    Private Sub EditTechnology_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles EditTechnology.SelectedIndexChanged
        'avoid cycles while initing
        If m_init Then
            Exit Sub
        End If

        EnsureCorrectEditingPanelIsShown()
    End Sub


    Private Sub EnsureCorrectEditingPanelIsShown()
        ' All three panels are hidden first, so exactly one is visible for indexes 0 to 2 and none
        ' for any other index.
        PanelDataform.Visible = False
        PanelEmail.Visible = False
        PanelJs.Visible = False

        Select Case EditTechnology.SelectedIndex
            Case 0 'DATAFORM
                PanelDataform.Visible = True
            Case 1 'Post to URL/Script
                PanelEmail.Visible = True
            Case 2 ' Call a Javascript Function
                PanelJs.Visible = True
        End Select
    End Sub

End Class
