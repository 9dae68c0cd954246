' Provides a settings tab that edits a header object's two background colors, gradient style and
' overlap flag. The constructor gets the kernel from the wrapped object, splits the application
' language and initializes the controls. Init fills the controls from the header, then sets the
' done flag. Until that flag is set, the change handlers ignore events. Each handler pushes an
' undo entry, writes the header field and notifies the kernel.
Imports LMHypKernelWrp9.gObjTypesCOM
Imports LMHypKernelWrp9

Public Class TabHeader
    Public m_objwrp As LMHypKernelWrp9.CLMObject
    Public m_Header As OBJHeader
    Public m_kernel As LMHypKernelWrp9.CLMKernel

    Public lang, slang As String

    Public Sub New(ByVal objmanage As OBJHeader, ByVal obj As CLMObject)
        ' Cet appel est requis par le Concepteur Windows Form.
        m_Header = objmanage
        m_objwrp = obj
        ' m_kernel is set through this call and must be filled before the language lookup and
        ' control initialization below use it.
        m_objwrp.GetKernel(m_kernel)
        Dim appLanguage As String
        m_kernel.GetAppliactionLanguage(appLanguage)
        ' A value such as "fr-FR" gives lang "fr" and slang "FR"; without a hyphen slang is empty.
        Dim lng() As String = appLanguage.Split("-"c)
        lang = lng(0)
        If lng.Length > 1 Then slang = lng(1) Else slang = ""

        InitializeComponent()
        RalreRel.VBHelpers.LMInitControls(Me.Controls, m_kernel)
        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().

    End Sub

    ''' <summary>
    ''' While false, the control events raised by FillHeaderTab return early, so filling adds no
    ''' undo entries and writes nothing back. It also keeps Init from running twice.
    ''' </summary>
    Private m_blnInitDone As Boolean = False
    Public Sub Init()
        If m_blnInitDone = True Then Exit Sub
        UcManageNameAndAlt1.Enabled = False
        UcManageNameAndAlt1.Init(m_kernel, m_objwrp, m_Header.GetPresetName)

        UcLibBackgroundColor1.Init(m_kernel)
        UcLibBackgroundColor2.Init(m_kernel)

        FillHeaderTab()

        m_blnInitDone = True
    End Sub


    ''' <summary>
    ''' Reports both a property change and a size change, then regenerates the header. The color and
    ''' style handlers report only a property change.
    ''' </summary>
    Private Sub RedrawObject()
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
        m_kernel.ReflectSizeChange(m_objwrp.objectname)
        m_Header.ReGenerate()
    End Sub


    ''' <summary>
    ''' Style index 0 hides the second color picker; any other index, such as 1, shows it.
    ''' </summary>
    Private Sub setGradientVisibility()
        If m_Header.m_GradientStyle = 0 Then
            Me.UcLibBackgroundColor2.Visible = False
        Else
            Me.UcLibBackgroundColor2.Visible = True
        End If
    End Sub
    Private Sub FillHeaderTab()
        UcLibBackgroundColor1.Couleur = m_Header.m_BackgroundColor1

        HeaderGradient.Visible = True
        UcLibBackgroundColor2.Couleur = m_Header.m_BackgroundColor2
        ' The style is stored as the combo box's selected index, so the item order must match the
        ' header's style values.
        cbBodyGradientStyle.SelectedIndex = m_Header.m_GradientStyle

        setGradientVisibility()

        chkOverlap.Checked = m_Header.m_Overlap

    End Sub

    Private Sub UcLibBodyGradientColor1_SettingChanged() Handles UcLibBackgroundColor1.SettingChanged
        If (m_blnInitDone = False) Then Exit Sub
        ' The undo entry is pushed before the header field is overwritten.
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_Header.m_BackgroundColor1 = UcLibBackgroundColor1.Couleur

        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
    End Sub


    Private Sub UcLibBodyGradientColor2_SettingChanged() Handles UcLibBackgroundColor2.SettingChanged
        If (m_blnInitDone = False) Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_Header.m_BackgroundColor2 = UcLibBackgroundColor2.Couleur

        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
    End Sub


    Private Sub cbBodyGradientStyle_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbBodyGradientStyle.SelectedIndexChanged
        If (m_blnInitDone = False) Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_Header.m_GradientStyle = cbBodyGradientStyle.SelectedIndex


        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
        ' Visibility is checked again after storing the new style, so the second color picker
        ' appears or hides at once.
        setGradientVisibility()
    End Sub

    Private Sub chkHasOwnHeight_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkOverlap.CheckedChanged
        If (m_blnInitDone = False) Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_Header.m_Overlap = chkOverlap.Checked
        RedrawObject()
    End Sub

End Class
