''' <summary>
''' Element tab of the table-based form. Its form model (m_content, InitializeElements,
''' AddFormElement, ReGenerate) is the one 016's form tab edits, so that tab (TabLMFormW, with its
''' configuration popup) is shown here for this form; this tab adds the element type only this form
''' has, the separator line, at the end of the tab's element type list.
''' </summary>
Public Class TabLMSimpleForm
    Inherits UserControl

    Private m_form As OBJSimpleForm
    Private m_tab As TabLMFormW

    Public Sub New(ByVal objmanage As OBJSimpleForm, ByVal obj As LMHypKernelWrp9.CLMObject)
        MyBase.New()
        m_form = objmanage
        m_tab = New TabLMFormW(objmanage, obj)
        Me.AutoSize = True
        Me.Controls.Add(m_tab)
        AddHandler Find(Of Button)("AddButton").Click, AddressOf AddButton_Click
    End Sub

    Public Sub Init()
        m_tab.Init()
        Find(Of ComboBox)("ElementTypeComboBox").Items.Add(New System.Resources.ResourceManager("LMSimpleForm.strings", GetType(TabLMSimpleForm).Assembly).GetString("RES_SEPARATOR"))
    End Sub

    ' Runs after the form tab's own handler, which pushed the undo step and added any other type.
    Private Sub AddButton_Click(ByVal sender As Object, ByVal e As EventArgs)
        If Find(Of ComboBox)("ElementTypeComboBox").SelectedIndex <> 7 Then Exit Sub
        Dim name As String = m_form.AddFormElement(OBJSimpleForm.SeparatorType)
        Find(Of ComboBox)("FormTypeList").SelectedIndex = 3 ' a changed form is a custom form
        Dim list As ListBox = Find(Of ListBox)("ElementsListbox")
        list.SelectedIndex = list.Items.Add(name)
        m_tab.RedrawObject()
    End Sub

    Private Function Find(Of T As Control)(ByVal name As String) As T
        Return CType(m_tab.Controls.Find(name, True)(0), T)
    End Function
End Class
