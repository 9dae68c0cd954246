''' <summary>
''' Heading (LMLabel) tab of the element panel: the heading level H1 to H6, the heading's text and a
''' preview in the font the page gives that level (the kernel's Hn setting, or the default when none).
''' </summary>
Public Class TabLabel
    Public m_objwrp As LMHypKernelWrp9.CLMObject
    Public m_Label As OBJLabel
    Public m_kernel As LMHypKernelWrp9.CLMKernel
    Dim m_blnInitDone As Boolean = False

    Public Sub New(ByVal objmanage As OBJLabel, ByVal obj As LMHypKernelWrp9.CLMObject)
        m_Label = objmanage
        m_objwrp = obj
        m_objwrp.GetKernel(m_kernel)

        InitializeComponent()
        ' The name box is offered on the mobile layout only, as in the other tabs.
        If Not m_kernel.isjQueryMobileVersion() Then PanelName.Visible = False
        RalreRel.VBHelpers.LMInitControls(Me.Controls, m_kernel)
    End Sub

    ''' <summary>
    ''' Runs once; the flag is set after the controls are filled, so filling them pushes no undo step.
    ''' </summary>
    Public Sub Init()
        If m_blnInitDone Then Exit Sub
        UcManageNameAndAlt1.Init(m_kernel, m_objwrp, m_Label.GetPresetName)
        ' Levels outside 1 to 6 leave the list without selection.
        If m_Label.m_heading >= 1 And m_Label.m_heading <= 6 Then ComboHeading.SelectedIndex = m_Label.m_heading - 1
        txtText.Text = m_Label.m_text
        ShowPreview()
        m_blnInitDone = True
    End Sub

    Private Sub ShowPreview()
        Dim lf As LMUtilRes9.CLogFont = m_Label.GetCurrentFont()
        lblPreview.Font = lf.CreateFont
        lblPreview.ForeColor = lf.col
        lblPreview.Text = m_Label.m_text
    End Sub

    Private Sub ComboHeading_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboHeading.SelectedIndexChanged
        If Not m_blnInitDone Then Exit Sub
        If m_Label.m_heading = ComboHeading.SelectedIndex + 1 Then Exit Sub
        'Undo/Redo
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_Label.m_heading = ComboHeading.SelectedIndex + 1
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
        ShowPreview()
    End Sub

    ''' <summary>Enter commits the text as leaving the box does; Escape gives back the stored text.</summary>
    Private Sub txtText_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtText.KeyUp
        If e.KeyCode = Keys.Enter Then txtText_LostFocus(Nothing, Nothing)
        If e.KeyCode = Keys.Escape Then
            txtText.Text = m_Label.m_text
            txtText.SelectionStart = txtText.Text.Length
        End If
    End Sub

    ''' <summary>
    ''' An unchanged text adds no undo step; the step is pushed before the text changes, so undo
    ''' gives back the old text.
    ''' </summary>
    Private Sub txtText_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtText.LostFocus
        If Not m_blnInitDone OrElse m_Label.m_text = txtText.Text Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_Label.m_text = txtText.Text
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
        ShowPreview()
    End Sub
End Class
