''' <summary>
''' Hosts a property tab that edits a jQuery button object, mirroring its stored draw parameters in
''' the controls and writing user edits back. The constructor fetches the kernel and the application
''' language, and Init loads the controls from the object once. Each change handler pushes an undo
''' snapshot through the kernel before altering the object, then redraws either the object (after
''' telling the kernel a property changed) or only the browser page. Until Init finishes, the
''' handlers for the settings controls ignore their events, so filling the controls records no undo
''' and triggers no redraw.
''' </summary>
Public Class TabjQButton


    Public m_objwrp As LMHypKernelWrp9.CLMObject
    Public m_jQButton As OBJjQButton
    Public m_kernel As LMHypKernelWrp9.CLMKernel
    Public lang As String
    Public slang As String


    Private m_blnInitDone As Boolean = False
    Dim ResMan As New System.Resources.ResourceManager("LMjQButton.strings", _
                                                       Me.GetType.Assembly)

    Public Sub New(ByVal objmanage As OBJjQButton _
                 , ByVal obj As LMHypKernelWrp9.CLMObject)

        m_jQButton = objmanage
        m_objwrp = obj
        Dim strarray() As String
        Dim strLanguage As String
        m_objwrp.GetKernel(m_kernel)
        m_kernel.GetAppliactionLanguage(strLanguage)
        ' Splits the language tag on the hyphen into a primary part and an optional subtag:
        ' "it-IT" gives lang "it" and slang "IT", while "en" leaves slang empty.
        strarray = strLanguage.Split("-"c)
        lang = strarray(0)
        If strarray.Length > 1 Then slang = strarray(1) Else slang = ""

        InitializeComponent()
        RalreRel.VBHelpers.LMInitControls(Me.Controls, m_kernel)


    End Sub


    Public Sub Init()
        If m_blnInitDone Then Exit Sub
        ' Init runs its body at most once per tab instance; later calls return at the guard above.
        UcManageNameAndAlt1.Init(m_kernel _
                               , m_objwrp _
                               , m_jQButton.GetPresetName)
        ' The controls are filled before the flag is set, so the CheckedChanged and selection
        ' events raised while loading see m_blnInitDone False and exit without pushing undo or
        ' writing back.
        FilljQButtonTab()
        m_blnInitDone = True

    End Sub

    ' ricarica la pagina nel browser
    Private Sub RedrawPage()
        m_jQButton.ReLoadInBrowser()
    End Sub
    ''' <summary>
    ''' Unlike RedrawPage, this first notifies the kernel through ReflectPropertyChange for this
    ''' object's name, then reloads the page in the browser.
    ''' </summary>
    Private Sub RedrawObject()
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
        m_jQButton.ReLoadInBrowser()
    End Sub

    Private Sub FilljQButtonTab()

        txtRaised.Text = m_jQButton.m_jQueryDrawParameter.m_label
        UcStyleCSS1.Init(m_kernel _
                        , m_jQButton.m_jQueryDrawParameter.m_data_theme)
        ' The checkbox shows the inverse of the inline flag, and CheckInline_CheckedChanged
        ' inverts it back when storing, so checked means not inline.
        CheckInline.Checked = Not m_jQButton.m_jQueryDrawParameter.m_data_inline
        CheckRoundedCorners.Checked = m_jQButton.m_jQueryDrawParameter.m_data_roundedcorners
        CheckShadow.Checked = m_jQButton.m_jQueryDrawParameter.m_data_shadow
        CheckDisabled.Checked = m_jQButton.m_disabled

        UCjQueryIcon.Init()
        UCjQueryIcon.SelectIcon(m_jQButton.m_jQueryDrawParameter.m_data_icon)
        UCjQueryIconPos.Init()
        UCjQueryIconPos.SelectIconPosition(m_jQButton.m_jQueryDrawParameter.m_data_iconpos)
        CheckMini.Checked = m_jQButton.m_jQueryDrawParameter.m_data_mini
        CheckIconShadow.Checked = m_jQButton.m_jQueryDrawParameter.m_data_iconshadow


    End Sub


    Private Sub txtRaised_KeyUp(ByVal sender As Object _
                               , ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRaised.KeyUp

        ' Enter commits the text by running the LostFocus handler directly, and Escape discards
        ' the edit by restoring the stored label with the caret at the end.
        If e.KeyCode = Keys.Enter Then
            txtRaised_LostFocus(Nothing, Nothing)
        End If
        If e.KeyCode = Keys.Escape Then
            txtRaised.Text = m_jQButton.m_jQueryDrawParameter.m_label
            txtRaised.SelectionStart = txtRaised.Text.Length
        End If

    End Sub
    Private Sub txtRaised_GotFocus(ByVal sender As Object _
                                  , ByVal e As System.EventArgs) Handles txtRaised.GotFocus

        ' On entering the box, the text is refreshed from the stored label.
        txtRaised.Text = m_jQButton.m_jQueryDrawParameter.m_label

    End Sub
    Private Sub txtRaised_LostFocus(ByVal sender As Object _
                                  , ByVal e As System.EventArgs) Handles txtRaised.LostFocus
        Try
            ' When the text matches the stored label, nothing is done, so no undo entry or redraw
            ' is produced.
            If m_jQButton.m_jQueryDrawParameter.m_label = txtRaised.Text Then Exit Sub
            ' The undo snapshot is pushed before the label is overwritten, so it holds the
            ' previous value.
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_jQButton.m_jQueryDrawParameter.m_label = txtRaised.Text
            RedrawObject()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub UcStyleCSS1_SelectionChanged(ByVal value As String) Handles UcStyleCSS1.SelectionChanged
        ' cambiato il colore dello sfondo

        If Not m_blnInitDone Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_jQButton.m_jQueryDrawParameter.m_data_theme = value
        RedrawObject()
    End Sub

    Private Sub CheckInline_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckInline.CheckedChanged
        If Not m_blnInitDone Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        ' The inverse of the checkbox is stored, matching the inversion used when the tab is
        ' filled.
        m_jQButton.m_jQueryDrawParameter.m_data_inline = Not CheckInline.Checked
        ' Inline, shadow and mini changes only reload the page and do not call
        ' ReflectPropertyChange.
        RedrawPage()

    End Sub

    Private Sub CheckRoundedCorners_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckRoundedCorners.CheckedChanged
        If Not m_blnInitDone Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_jQButton.m_jQueryDrawParameter.m_data_roundedcorners = CheckRoundedCorners.Checked
        RedrawObject()

    End Sub

    Private Sub CheckShadow_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckShadow.CheckedChanged
        If Not m_blnInitDone Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_jQButton.m_jQueryDrawParameter.m_data_shadow = CheckShadow.Checked
        RedrawPage()

    End Sub
    Private Sub CheckDisabled_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckDisabled.CheckedChanged
        If Not m_blnInitDone Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_jQButton.m_disabled = CheckDisabled.Checked
        RedrawObject()

    End Sub


    Private Sub UCjQueryIcon_IconChanged(value As String) Handles UCjQueryIcon.IconChanged
        If Not m_blnInitDone Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_jQButton.m_jQueryDrawParameter.m_data_icon = value
        ' The icon field is cleared together with the icon name, so no previously held icon object
        ' remains after the change.
        m_jQButton.m_Icon = Nothing
        RedrawObject()
    End Sub

    Private Sub CjQueryIconPos_IconPositionChanged(value As String) Handles UCjQueryIconPos.IconPositionChanged
        If Not m_blnInitDone Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_jQButton.m_jQueryDrawParameter.m_data_iconpos = value
        RedrawObject()
    End Sub


    Private Sub CheckMini_CheckedChanged(sender As Object, e As EventArgs) Handles CheckMini.CheckedChanged
        If Not m_blnInitDone Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_jQButton.m_jQueryDrawParameter.m_data_mini = CheckMini.Checked
        RedrawPage()

    End Sub

    Private Sub CheckIconShadow_CheckedChanged(sender As Object, e As EventArgs) Handles CheckIconShadow.CheckedChanged
        If Not m_blnInitDone Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_jQButton.m_jQueryDrawParameter.m_data_iconshadow = CheckIconShadow.Checked
        RedrawObject()

    End Sub

    ''' <summary>
    ''' Pairs a display text with a separate value; ToString returns the text, which is what list
    ''' controls show for the item.
    ''' </summary>
    Public Class cItem

        Public text As String
        Public value As String

        Public Overrides Function ToString() As String
            Return text

        End Function

        Public Sub New(ByVal t As String, ByVal v As String)
            text = t
            value = v
        End Sub
    End Class



End Class
