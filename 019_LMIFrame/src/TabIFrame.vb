' Windows Forms user control that edits an iframe object's source, background colour and scrolling
' mode. The constructor gets the kernel from the wrapped object, splits the application language,
' and hides the name panel unless the kernel reports the jQuery Mobile version. Init must be
' called once to fill the controls from the OBJIFrame. Until then, the change handlers ignore
' events. Each later edit pushes an undo snapshot, writes the field on the OBJIFrame, then calls
' ReflectPropertyChange with the object's name.
Imports System.Resources

Public Class TabIFrame
    Inherits System.Windows.Forms.UserControl
    Public m_objwrp As LMHypKernelWrp9.CLMObject
    Public m_IFrame As OBJIFrame
    Public m_kernel As LMHypKernelWrp9.CLMKernel
    Public lang As String
    Public slang As String
    ''' <summary>
    ''' Stays False while FillIFrameTab sets control values, so the SettingChanged and
    ''' SelectedIndexChanged events it triggers neither push undo entries nor write back to the
    ''' object.
    ''' </summary>
    Dim m_blnInitDone As Boolean = False
    Private ResMan As New System.Resources.ResourceManager("LMIFrame.strings", Me.GetType().Assembly)

    Sub New(ByVal objmanage As OBJIFrame, ByVal obj As LMHypKernelWrp9.CLMObject)
        MyBase.New()

        m_IFrame = objmanage
        m_objwrp = obj
        m_objwrp.GetKernel(m_kernel)
        Dim langParts() As String
        Dim Lang1 As String
        m_kernel.GetAppliactionLanguage(Lang1)
        ' A code like "fr-FR" gives lang "fr" and slang "FR"; without a hyphen, slang is empty.
        langParts = Lang1.Split("-"c)
        lang = langParts(0) : If langParts.Length > 1 Then slang = langParts(1) Else slang = ""

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        If Not m_kernel.isjQueryMobileVersion() Then PanelName.Visible = False
        RalreRel.VBHelpers.LMInitControls(Me.Controls, m_kernel)
    End Sub

#Region "Init"
    Public Sub Init()
        ' Later calls return at once, so the controls are filled only on the first call.
        If m_blnInitDone Then
            Exit Sub
        End If
        UcManageNameAndAlt1.Init(m_kernel, m_objwrp, m_IFrame.GetPresetName)
        FillIFrameTab()
        m_blnInitDone = True
    End Sub

    Private Sub FillIFrameTab()

        txtSrc.Text = m_IFrame.m_src

        UcLibColorBackground.Init(m_kernel)
        UcLibColorBackground.Couleur = m_IFrame.m_backgroundColor

        ' Indices 0 to 2 must follow the item order in ComboSrolling and match the mapping in its
        ' change handler. A value other than "yes", "no" or "auto" leaves the selection as it was.
        Select Case m_IFrame.m_scrolling
            Case "yes"
                ComboSrolling.SelectedIndex = 0
            Case "no"
                ComboSrolling.SelectedIndex = 1
            Case "auto"
                ComboSrolling.SelectedIndex = 2
        End Select

    End Sub
#End Region
#Region "Set Interface"
    Private Sub UcLibColorBackground_SettingChanged() Handles UcLibColorBackground.SettingChanged
        If Not m_blnInitDone Then
            Exit Sub
        End If
        'Undo/Redo 
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_IFrame.m_backgroundColor = UcLibColorBackground.Couleur
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
    End Sub

    Private Sub butPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPage.Click
        Dim fForm As RalreRel.FormPageChooser
        Dim mdiParent As System.Windows.Forms.Form
        fForm = New RalreRel.FormPageChooser(m_kernel)
        fForm.PageName = txtSrc.Text
        ' The chooser is shown modally, owned by the first form the application opened.
        mdiParent = System.Windows.Forms.Application.OpenForms(0)
        fForm.ShowDialog(mdiParent)
        ' Only OK changes txtSrc and the object; a cancelled dialog leaves both untouched.
        If fForm.DialogResult = System.Windows.Forms.DialogResult.OK Then
            txtSrc.Text = fForm.PageName
            'Undo/Redo 
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_IFrame.m_src = txtSrc.Text
            m_kernel.ReflectPropertyChange(m_objwrp.objectname)
        End If
        fForm.Dispose()

    End Sub

    Private Sub butUrl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butUrl.Click
        Dim mdiParent As System.Windows.Forms.Form
        Dim urlForm As RalreRel.FormURL
        urlForm = New RalreRel.FormURL(m_kernel)
        ' A source containing a backslash (under Linux, starting with "/") is a site page, so the
        ' URL box starts empty.
        If txtSrc.Text.IndexOf("\") = -1 And txtSrc.Text.IndexOf("/") <> 0 Then
            urlForm.txtURL.Text = txtSrc.Text
        End If
        mdiParent = System.Windows.Forms.Application.OpenForms(0)
        urlForm.ShowDialog(mdiParent)
        If urlForm.DialogResult = System.Windows.Forms.DialogResult.OK Then
            txtSrc.Text = urlForm.txtURL.Text
            'Undo/Redo 
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_IFrame.m_src = txtSrc.Text
            m_kernel.ReflectPropertyChange(m_objwrp.objectname)
        End If
        urlForm.Dispose()
    End Sub
#End Region

    Private Sub ComboSrolling_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboSrolling.SelectedIndexChanged
        If Not m_blnInitDone Then
            Exit Sub
        End If
        'Undo/Redo 
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        ' Reverses the mapping in FillIFrameTab, so index 2 stores "auto". With no selection
        ' (index -1), m_scrolling keeps its value.
        Select Case ComboSrolling.SelectedIndex
            Case 0
                m_IFrame.m_scrolling = "yes"
            Case 1
                m_IFrame.m_scrolling = "no"
            Case 2
                m_IFrame.m_scrolling = "auto"
        End Select

        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
    End Sub
End Class
