' Property tab for a line object: it copies the fields of an OBJLine into combo boxes, text boxes,
' color pickers and a shadow checkbox, and writes user edits back. The constructor gets the kernel
' and the application language and builds the controls. Init must then be called to set up the
' color pickers and the name control and to load the fields through FillLineTab. Every edit pushes
' an undo record for the wrapped object, changes the OBJLine field, then has the kernel reflect
' the change by object name. m_blnInitDone is shared by Init and the selection, color and checkbox
' handlers, which ignore events raised while the tab is still loading.
Imports LMHypKernelWrp9
Imports RalreRel
Imports System.Resources


Public Class TabLine
    Public m_objwrp As CLMObject
    Public m_line As OBJLine
    Public m_kernel As CLMKernel
    Public lang As String
    Public slang As String
    Dim m_blnInitDone As Boolean = False
    ''' <summary>
    ''' Reads localized strings from the "LMLine.strings" resources embedded in this class's
    ''' assembly.
    ''' </summary>
    Private ResMan As ResourceManager = New ResourceManager("LMLine.strings", Me.GetType().Assembly)
    Private KernelUtil As New Util

    Public Sub New(ByVal objmanage As OBJLine, ByVal obj As CLMObject)
        m_line = objmanage
        m_objwrp = obj
        Dim langParts As String()
        Dim appLanguage As String

        ' m_kernel is filled through the GetKernel argument and must be set before the language
        ' and version queries below.
        m_objwrp.GetKernel(m_kernel)
        m_kernel.GetAppliactionLanguage(appLanguage)
        ' The language is expected as two parts joined by "-", for example "fr-FR" gives "fr" and
        ' "FR"; without a hyphen langParts(1) throws.
        langParts = appLanguage.Split(New Char() {"-"c})
        lang = langParts(0)
        slang = langParts(1)

        InitializeComponent()
        ' The name panel is shown only in the jQuery Mobile version.
        If m_kernel.isjQueryMobileVersion() = False Then
            PanelName.Visible = False
        End If

        Debug.Print("start init tabline")
        VBHelpers.LMInitControls(Controls, m_kernel)
    End Sub

    Public Sub Init()
        ' Guards against a second call, which would re-run the control initializations and reload
        ' the fields.
        If m_blnInitDone = True Then Return
        Debug.Print("start init tablineemap")
        UcLibShadowColor.Init(m_kernel)
        UcLibGradientColor1.Init(m_kernel)
        UcLibGradientColor2.Init(m_kernel)
        UcManageNameAndAlt1.Init(m_kernel, m_objwrp, m_line.GetPresetName())

        ' Runs before the flag is set, so the selection, color and checkbox handlers return early
        ' for these assignments and push no undo records.
        FillLineTab()
        m_blnInitDone = True
    End Sub

    Private Sub FillLineTab()

        ' Stored values are used directly as list indices, so each value must match the position
        ' of its item in the combo box.
        cbDashStyle.SelectedIndex = m_line.m_DashStyle
        cbDashCap.SelectedIndex = m_line.m_DashCap
        cbStartCap.SelectedIndex = m_line.m_StartCap
        cbEndCap.SelectedIndex = m_line.m_EndCap
        txtThickness.Text = m_line.m_Thickness
        UcLibShadowColor.Couleur = m_line.m_ShadowColor
        UcLibGradientColor1.Couleur = m_line.m_GradientColor1
        UcLibGradientColor2.Couleur = m_line.m_GradientColor2
        txtLightAngle.Text = m_line.m_LightAngle
        txtElevation.Text = m_line.m_Elevation
        txtShadowBlur.Text = m_line.m_ShadowBlur

        ' Shadow counts as enabled when any of the three values is nonzero; for example angle 0,
        ' elevation 0 and blur 3 gives a checked box.
        CheckBoxEnableShadow.Checked = (m_line.m_LightAngle <> 0) Or _
                                     (m_line.m_Elevation <> 0) Or _
                                     (m_line.m_ShadowBlur <> 0)


    End Sub

    Private Sub txtThickness_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtThickness.KeyUp
        'KeyDown does not work on hand pc or emulator(bug on keeping key down) so we use keyup
        If (e.KeyCode = Keys.Enter) Then
            ' Enter commits the value through the lost-focus handler, which does not use its
            ' arguments.
            txtThickness_LostFocus(Nothing, Nothing)
        End If
        If (e.KeyCode = Keys.Escape) Then
            ' Escape discards the typed text by reloading the stored value, with the caret placed
            ' at the end.
            txtThickness.Text = m_line.m_Thickness
            txtThickness.SelectionStart = txtThickness.Text.Length
        End If
    End Sub

    Private Sub txtThickness_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtThickness.LostFocus
        Try
            ' An equal value returns before an undo record is pushed. Non-numeric or empty text
            ' makes CInt throw, and the empty Catch leaves the model and undo stack unchanged
            ' while the text box keeps what was typed.
            If m_line.m_Thickness = CInt(txtThickness.Text) Then Return
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            ' The text is converted implicitly to the field's type; CInt above has already shown
            ' it parses.
            m_line.m_Thickness = txtThickness.Text
            m_kernel.ReflectPropertyChange(m_objwrp.objectname)
        Catch
        End Try
    End Sub

    Private Sub txtLightAngle_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLightAngle.KeyUp
        'KeyDown does not work on hand pc or emulator(bug on keeping key down) so we use keyup
        If (e.KeyCode = Keys.Enter) Then
            ' Enter commits the angle the same way as the thickness field.
            txtLightAngle_LostFocus(Nothing, Nothing)
        End If
        If (e.KeyCode = Keys.Escape) Then
            txtLightAngle.Text = m_line.m_LightAngle
            txtLightAngle.SelectionStart = txtLightAngle.Text.Length
        End If
    End Sub

    Private Sub txtLightAngle_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLightAngle.LostFocus
        Try
            ' Same check and silent handling of unparsable text as for thickness.
            If m_line.m_LightAngle = CInt(txtLightAngle.Text) Then Return
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_line.m_LightAngle = txtLightAngle.Text
            m_kernel.ReflectPropertyChange(m_objwrp.objectname)
        Catch
        End Try
    End Sub

    Private Sub txtElevation_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtElevation.KeyUp
        'KeyDown does not work on hand pc or emulator(bug on keeping key down) so we use keyup
        If (e.KeyCode = Keys.Enter) Then
            txtElevation_LostFocus(Nothing, Nothing)
        End If
        If (e.KeyCode = Keys.Escape) Then
            txtElevation.Text = m_line.m_Elevation
            txtElevation.SelectionStart = txtElevation.Text.Length
        End If
    End Sub

    Private Sub txtElevation_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtElevation.LostFocus
        Try
            ' Same check and silent handling of unparsable text as for thickness.
            If m_line.m_Elevation = CInt(txtElevation.Text) Then Return
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_line.m_Elevation = txtElevation.Text
            m_kernel.ReflectPropertyChange(m_objwrp.objectname)
        Catch
        End Try
    End Sub

    Private Sub txtShadowBlur_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtShadowBlur.KeyUp
        'KeyDown does not work on hand pc or emulator(bug on keeping key down) so we use keyup
        If (e.KeyCode = Keys.Enter) Then
            txtShadowBlur_LostFocus(Nothing, Nothing)
        End If
        If (e.KeyCode = Keys.Escape) Then
            txtShadowBlur.Text = m_line.m_ShadowBlur
            txtShadowBlur.SelectionStart = txtShadowBlur.Text.Length
        End If
    End Sub

    Private Sub txtShadowBlur_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtShadowBlur.LostFocus
        Try
            ' Same check and silent handling of unparsable text as for thickness.
            If m_line.m_ShadowBlur = CInt(txtShadowBlur.Text) Then Return
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_line.m_ShadowBlur = txtShadowBlur.Text
            m_kernel.ReflectPropertyChange(m_objwrp.objectname)
        Catch
        End Try
    End Sub

    Private Sub cbDashStyle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbDashStyle.SelectedIndexChanged
        If m_blnInitDone = False Then
            Exit Sub
        End If

        ' The undo record is pushed before the field is changed, so it is taken while the object
        ' still holds the old value.
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_line.m_DashStyle = cbDashStyle.SelectedIndex
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
    End Sub

    Private Sub cbDashCap_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbDashCap.SelectedIndexChanged
        If m_blnInitDone = False Then
            Exit Sub
        End If

        ' Same undo, assign, reflect order as the dash style handler.
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_line.m_DashCap = cbDashCap.SelectedIndex
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
    End Sub

    Private Sub cbStartCap_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbStartCap.SelectedIndexChanged
        If m_blnInitDone = False Then
            Exit Sub
        End If

        ' Same undo, assign, reflect order as the dash style handler.
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_line.m_StartCap = cbStartCap.SelectedIndex
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
    End Sub

    Private Sub cbEndCap_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbEndCap.SelectedIndexChanged
        If m_blnInitDone = False Then
            Exit Sub
        End If

        ' Same undo, assign, reflect order as the dash style handler.
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_line.m_EndCap = cbEndCap.SelectedIndex
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
    End Sub

    Private Sub UcLibShadowColor_SettingChanged() Handles UcLibShadowColor.SettingChanged
        If m_blnInitDone = False Then
            Exit Sub
        End If

        m_kernel.PushUndoModifyObject(m_objwrp, False)
        ' Couleur is copied from the picker into the model only after the undo record exists.
        m_line.m_ShadowColor = UcLibShadowColor.Couleur
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
    End Sub

    Private Sub UcLibGradientColor1_SettingChanged() Handles UcLibGradientColor1.SettingChanged
        If m_blnInitDone = False Then
            Exit Sub
        End If

        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_line.m_GradientColor1 = UcLibGradientColor1.Couleur
        ' In the jQuery Mobile version both gradient colors are kept equal, so the line is drawn
        ' with one color.
        If (m_kernel.isjQueryMobileVersion()) Then
            m_line.m_GradientColor2 = m_line.m_GradientColor1
        End If
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)

    End Sub

    Private Sub UcLibGradientColor2_SettingChanged() Handles UcLibGradientColor2.SettingChanged
        If m_blnInitDone = False Then
            Exit Sub
        End If

        m_kernel.PushUndoModifyObject(m_objwrp, False)
        ' Changes only the second gradient color; the first is left as it is.
        m_line.m_GradientColor2 = UcLibGradientColor2.Couleur
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
    End Sub

    Private Sub CheckBoxEnableShadow_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxEnableShadow.CheckedChanged
        If m_blnInitDone = False Then
            Exit Sub
        End If

        m_kernel.PushUndoModifyObject(m_objwrp, False)
        ' Shows the angle, elevation and blur fields only while shadow is enabled.
        PanelShadowSettings.Visible = CheckBoxEnableShadow.Checked
        ' when disabling shadow, setting angle to zero will disable the shadow
        If CheckBoxEnableShadow.Checked Then
            ' Enabling restores the line's default shadow values rather than the values in use
            ' before it was disabled.
            m_line.m_LightAngle = m_line.m_defaultLightAngle
            m_line.m_Elevation = m_line.m_defaultElevation
            m_line.m_ShadowBlur = m_line.m_defaultShadowBlur
        Else
            m_line.m_LightAngle = 0
            m_line.m_Elevation = 0
            m_line.m_ShadowBlur = 0
        End If
        ' Reloads the controls so the text boxes show the new shadow values. Since the flag is
        ' already set, any selection change this causes would run its handler.
        FillLineTab()
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)

    End Sub
End Class
