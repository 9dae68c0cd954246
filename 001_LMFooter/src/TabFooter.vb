' A settings panel for a footer object that edits its two background colors, gradient style and
' overlap flag. The constructor gets the kernel from the wrapper object, reads the application
' language and prepares the controls. Init must then run once to load the footer's values into the
' controls. Each change handler pushes an undo record, writes one footer field and asks the kernel
' to refresh the object. Handlers do nothing until Init has finished.
Imports LMHypKernelWrp9
Imports RalreRel
Imports KernFileIO

Public Class TabFooter

    Public m_objwrp As CLMObject
    Public m_Footer As OBJFooter
    Public m_kernel As CLMKernel
    Public lang As String
    Public slang As String

    Public Sub New(ByVal objmanage As OBJFooter, ByVal obj As CLMObject)

        ' Cet appel est requis par le concepteur.
        m_Footer = objmanage
        m_objwrp = obj
        Dim lng(), lcountry As String
        ' GetKernel fills m_kernel through its argument, so it must run before the language lookup
        ' and LMInitControls, which both use the kernel.
        m_objwrp.GetKernel(m_kernel)
        m_kernel.GetAppliactionLanguage(lcountry)
        ' "fr-FR" gives lang "fr" and slang "FR"; without a hyphen, slang is empty.
        lng = lcountry.Split("-"c)
        lang = lng(0)
        If lng.Length > 1 Then slang = lng(1) Else slang = ""
        InitializeComponent()
        VBHelpers.LMInitControls(Me.Controls, m_kernel)

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().

    End Sub

    ''' <summary>
    ''' Stays False until FillFooterTab has loaded the controls, so events raised while the controls
    ''' are being filled are not recorded as user edits.
    ''' </summary>
    Private m_blnInitDone As Boolean = False

    Public Sub Init()
        ' Later calls return at once, so values the user has already changed are not reloaded from
        ' the footer.
        If m_blnInitDone Then Exit Sub

        UcManageNameAndAlt1.Enabled = False
        UcManageNameAndAlt1.Init(m_kernel, m_objwrp, m_Footer.GetPresetName)
        UcLibBackgroundColor1.Init(m_kernel)
        UcLibBackgroundColor2.Init(m_kernel)
        FillFooterTab()
        m_blnInitDone = True
    End Sub

    ''' <summary>
    ''' Only overlap changes use this; it also reports a size change and regenerates the footer.
    ''' </summary>
    Private Sub RedrawObject()
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
        m_kernel.ReflectSizeChange(m_objwrp.objectname)
        m_Footer.ReGenerate()
    End Sub
    Private Sub setGradientVisibility()
        ' Style 0 hides the second color picker, and any other index shows it.
        If m_Footer.m_GradientStyle = 0 Then
            UcLibBackgroundColor2.Visible = False
        Else
            UcLibBackgroundColor2.Visible = True
        End If
    End Sub
    Private Sub FillFooterTab()

        UcLibBackgroundColor1.Couleur = m_Footer.m_BackgroundColor1
        FooterGradient.Visible = True
        UcLibBackgroundColor2.Couleur = m_Footer.m_BackgroundColor2
        ' Setting SelectedIndex raises its changed event, but that handler exits early because the
        ' init flag is still False.
        cbBodyGradientStyle.SelectedIndex = m_Footer.m_GradientStyle
        setGradientVisibility()
        chkOverlap.Checked = m_Footer.m_Overlap

    End Sub

    Private Sub UcLibBodyGradientColor1_SettingChanged() Handles UcLibBackgroundColor1.SettingChanged

        If Not m_blnInitDone Then Exit Sub
        ' The undo state is saved before the field changes, so undo restores the previous color.
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_Footer.m_BackgroundColor1 = UcLibBackgroundColor1.Couleur
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
    End Sub


    Private Sub UcLibBodyGradientColor2_SettingChanged() Handles UcLibBackgroundColor2.SettingChanged
        If Not m_blnInitDone Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_Footer.m_BackgroundColor2 = UcLibBackgroundColor2.Couleur
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
    End Sub

    Private Sub cbBodyGradientStyle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbBodyGradientStyle.SelectedIndexChanged
        If Not m_blnInitDone Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        ' The list position is stored as the style value, so the order of the items sets the style
        ' numbering.
        m_Footer.m_GradientStyle = cbBodyGradientStyle.SelectedIndex
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
        setGradientVisibility()
    End Sub

    Private Sub chkOverlap_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOverlap.CheckedChanged
        If Not m_blnInitDone Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_Footer.m_Overlap = chkOverlap.Checked
        RedrawObject()

    End Sub

End Class
