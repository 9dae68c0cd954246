' Lets the user edit a panel's first background colour, second gradient colour and gradient style,
' writing each change straight into the OBJPanel fields. Init must run before edits take effect.
' It loads the child controls from the panel and only then sets the flag every change handler
' checks, so values loaded during filling are not written back. Each handler then pushes an undo
' entry, stores the value and asks the kernel to reflect the change.
Imports LMHypKernelWrp9
Imports RalreRel
Imports KernelManageObject

Public Class TabPanel
    Inherits UserControl

    Public m_objwrp As CLMObject
    Public m_panel As OBJPanel
    Public m_kernel As CLMKernel
    Public lang As String
    Public slang As String

#Region " Windows Form Designer generated code "

    Public Sub New(ByVal objmanage As OBJPanel, ByVal obj As CLMObject)
        MyBase.New()
        m_panel = objmanage
        m_objwrp = obj

        Dim aLang() As String
        Dim strLang As String
        m_objwrp.GetKernel(m_kernel)
        m_kernel.GetAppliactionLanguage(strLang)
        ' SL=[VERSION ULTIMATE ONLY]
        aLang = strLang.Split("-"c)
        ' "fr-FR" gives lang "fr" and slang "FR"; without a hyphen, slang is empty.
        lang = aLang(0)
        If aLang.Length > 1 Then slang = aLang(1) Else slang = ""
        ' SL=[VERSION ULTIMATE ONLY]

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' The name control stays visible only in the jQuery Mobile version.
        If Not m_kernel.isjQueryMobileVersion() Then
            PanelName.Visible = False
        End If

        ' SL=[VERSION ULTIMATE ONLY]
        VBHelpers.LMInitControls(Controls, m_kernel)
        ' SL=[VERSION ULTIMATE ONLY]
        ' Add any initialization after the InitializeComponent() call
    End Sub

#End Region

    Dim m_blnInitDone As Boolean = False

    Sub Init()
        ' Repeated calls return at once, so child controls are initialised and filled only once.
        If m_blnInitDone Then Exit Sub

        UcManageNameAndAlt1.Init(m_kernel, m_objwrp, m_panel.GetPresetName())
        UcLibBackgroundColor1.Init(m_kernel)
        ' SL=[VERSION ULTIMATE ONLY]
        UcLibBackgroundColor2.Init(m_kernel)
        ' SL=[VERSION ULTIMATE ONLY]

        FillPanelTab()
        ' Set after FillPanelTab, because assigning Couleur and SelectedIndex there can fire the
        ' handlers, which must exit while this is still false.
        m_blnInitDone = True
    End Sub

#Region "User Interface"

    ' SL=[VERSION ULTIMATE ONLY]
    Private Sub setGradientVisibility()
        ' Style 0 shows only the first colour, and any other index also shows the second.
        If m_panel.m_GradientStyle = 0 Then
            UcLibBackgroundColor2.Visible = False
        Else
            UcLibBackgroundColor2.Visible = True
        End If
    End Sub

    ' SL=[VERSION ULTIMATE ONLY]

    Private Sub FillPanelTab()
        UcLibBackgroundColor1.Couleur = m_panel.m_BackgroundColor1
        ' SL=[VERSION ULTIMATE ONLY]
        If m_kernel.isjQueryMobileVersion() Then
            PanelGradient.Visible = True
            UcLibBackgroundColor2.Couleur = m_panel.m_BackgroundColor2
            ' The stored style is used directly as the list index, so it must lie within the combo
            ' box's item range.
            cbBodyGradientStyle.SelectedIndex = m_panel.m_GradientStyle
            setGradientVisibility()
        End If
        ' SL=[VERSION ULTIMATE ONLY]

    End Sub

    Private Sub UcLibBodyGradientColor1_SettingChanged() Handles UcLibBackgroundColor1.SettingChanged
        If Not m_blnInitDone Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_panel.m_BackgroundColor1 = UcLibBackgroundColor1.Couleur
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
    End Sub

    Private Sub UcLibBodyGradientColor2_SettingChanged() Handles UcLibBackgroundColor2.SettingChanged
        If Not m_blnInitDone Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_panel.m_BackgroundColor2 = UcLibBackgroundColor2.Couleur
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
    End Sub

    Private Sub cbBodyGradientStyle_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbBodyGradientStyle.SelectedIndexChanged
        If Not m_blnInitDone Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        ' The index becomes the style number, so the item order in the combo box defines the style
        ' values.
        m_panel.m_GradientStyle = cbBodyGradientStyle.SelectedIndex
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
        ' SL[VERSION ULTIMATE ONLY]
        setGradientVisibility()
        ' SL[VERSION ULTIMATE ONLY]
    End Sub

#End Region

End Class
