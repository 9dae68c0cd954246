Imports Microsoft.Win32
Imports LMHypPageWRP9
''' <summary>
''' Page de propriétés des metatags.
''' </summary>
Public Class FormMetatags

    Private m_blnInitDone As Boolean = False
    Private m_loadingReg As Boolean = False
    Public lang As String
    Public slang As String
    Public m_project As LMHypAppWRP9.CLMProject
    Public m_page As LMHypPageWRP9.CLMPage = Nothing
    Public m_kernel As LMHypKernelWrp9.CLMKernel
    Public m_ResMan As System.Resources.ResourceManager = New System.Resources.ResourceManager("DrareVex.strings", Me.GetType.Assembly)


    Public Sub New(ByVal proj As LMHypAppWRP9.CLMProject, ByVal pag As LMHypPageWRP9.CLMPage)

        ' Affectation du projet.
        m_page = pag
        m_project = proj

        ' The kernel must be set before LoadWindowState, which does nothing without it.
        proj.GetKernel(m_kernel)

        ' Cet appel est nécessaire au concepteur.
        InitializeComponent()

        ' This runs after InitializeComponent so that the StartPosition and Location applied from
        ' resources do not overwrite the saved values.
        LoadWindowState()
    End Sub

    ''' <summary>
    ''' Initialisation des données localisée.
    ''' </summary>
    Protected Overrides Sub OnActivated(ByVal e As System.EventArgs)

        ' Validation.
        If m_blnInitDone Then Exit Sub

        ' Initialisation à partir du projet.
        TxtPrjMetagtags.Text = m_project.MetaTags()
        ' Activated fires each time the dialog regains focus, for example after a generator dialog
        ' closes. The flag above limits this load to the first activation so edits in progress are
        ' not overwritten.
        chkUseProjectMetatags.Checked = (m_page.UseProjectMeta())
        ButPageMetaGenerator.Enabled = Not (m_page.UseProjectMeta())
        Label2.Enabled = Not (m_page.UseProjectMeta())
        TxtPageMetagtags.ReadOnly = m_page.UseProjectMeta()

        If TxtPageMetagtags.ReadOnly = True Then
            TxtPageMetagtags.BackColor = System.Drawing.SystemColors.Control
        Else
            TxtPageMetagtags.BackColor = System.Drawing.SystemColors.Window
            TxtPageMetagtags.Text = m_page.Metatags()
        End If

        ' Init ok.
        m_blnInitDone = True

    End Sub

    ''' <summary>
    ''' Validation d'un metatag.
    ''' </summary>
    Private Function ValidateMetatags(ByRef txtMetaTags As String) As Boolean
        '
        ' Remplacements.
        '
        If txtMetaTags.Contains("META KEYWORDS") Then txtMetaTags = Replace(txtMetaTags, "<META KEYWORDS=", "<META NAME=""KEYWORDS"" CONTENT=")
        ' Old forms are rewritten before the charset check. For example, <META KEYWORDS="a,b">
        ' becomes <META NAME="KEYWORDS" CONTENT="a,b">. Only the exact uppercase spelling is
        ' matched.
        If txtMetaTags.Contains("META DESCRIPTION") Then txtMetaTags = Replace(txtMetaTags, "<META DESCRIPTION=", "<META NAME=""DESCRIPTION"" CONTENT=")
        ' Pas de balise de charset autorisé.
        If txtMetaTags.ToUpper.Contains("CHARSET") Then
            ' The test is case-insensitive and matches "charset" anywhere in the text, not only
            ' inside a meta tag.
            MsgBox(m_ResMan.GetString("RES_META_CHARSET"), MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, m_ResMan.GetString("RES_ERROR"))
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Form closing event.
    ''' </summary>
    Private Sub FormMetatags_FormClosing(ByVal sender As Object, _
         ByVal e As System.Windows.Forms.FormClosingEventArgs) _
         Handles Me.FormClosing
        ' Every close but OK goes through the cancel path, including the title-bar close button, so
        ' the window state is saved however the dialog is closed; OK has saved it already.
        If Me.DialogResult <> Windows.Forms.DialogResult.OK Then ButCancel_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' bouton Ok, validation.
    ''' </summary>
    Private Sub ButOK_Click(ByVal sender As System.Object, _
                ByVal e As System.EventArgs) Handles ButOK.Click
        ' Validation
        If Not (ValidateMetatags(TxtPrjMetagtags.Text)) Then
            ' The text box was passed ByRef as a property, so the rewritten text is copied back
            ' into it even when validation fails. The whole text is then selected so the user can
            ' see what to correct.
            TxtPrjMetagtags.SelectionStart = 0
            TxtPrjMetagtags.SelectionLength = TxtPrjMetagtags.Text.Length
            TxtPrjMetagtags.Focus()
            Exit Sub
        End If
        If (chkUseProjectMetatags.Checked = False) Then
            ' Page text is only checked when it will be stored. When the project tags are used,
            ' the page text is saved as empty.
            If Not (ValidateMetatags(TxtPageMetagtags.Text)) Then
                TxtPageMetagtags.SelectionStart = 0
                TxtPageMetagtags.SelectionLength = TxtPageMetagtags.Text.Length
                TxtPageMetagtags.Focus()
                Exit Sub
            End If
        End If
        '
        ' Action undo/redo
        '
        m_kernel.UndoPropertyMarkBegin(False) ' optionnel: pour regrouper les undo de propriétés
        ' The undo entries are pushed before any value is assigned below, so they capture the old
        ' project and page state. The begin and end marks group them into one undo step.
        m_project.PushUndo() ' pour le undo des objets de tous type sauf begin/end transaction moteur
        m_kernel.PushUndoModifyObject(m_page, False)
        m_kernel.UndoPropertyMarkEnd(False) ' optionnel: pour regrouper les undo de propriétés
        '
        ' Validation.
        '
        m_project.MetaTags = TxtPrjMetagtags.Text
        m_kernel.SetGlobalMetaTags(TxtPrjMetagtags.Text)
        m_page.UseProjectMeta = (chkUseProjectMetatags.Checked)
        If chkUseProjectMetatags.Checked Then
            m_page.Metatags = ""
        Else
            m_page.Metatags = TxtPageMetagtags.Text
        End If
        ' Sauvegarde des propriétés.
        SaveWindowState()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Bouton annuter.
    ''' </summary>
    Private Sub ButCancel_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles ButCancel.Click
        ' Sauvegarde des propriétés.
        SaveWindowState()
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Click sur le bouton de generation du project metatag.
    ''' </summary>
    Private Sub ButPrjMetaGenerator_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButPrjMetaGenerator.Click
        If Not (m_blnInitDone) Then Exit Sub ' car MainForm déclenche à l'intialisation
        Dim frm As RalreRel.FormMetaGenerator
        frm = New RalreRel.FormMetaGenerator(m_kernel)
        frm.ShowDialog(Me)
        If frm.blnOkPressed Then
            TxtPrjMetagtags.Text = frm.generatedtexte
        End If
        frm.Dispose()

    End Sub

    ''' <summary>
    ''' Check pour tiliser les project metatags.
    ''' </summary>
    Private Sub chkUseProjectMetatags_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUseProjectMetatags.CheckedChanged
        ' Setting Checked in OnActivated raises this event before init is done. Without this
        ' guard, the page text would be cleared or replaced while the dialog loads.
        If Not (m_blnInitDone) Then Exit Sub
        If chkUseProjectMetatags.Checked Then
            TxtPageMetagtags.Text = ""
        Else
            ' Unchecking seeds the page text with the current project text, as a starting point
            ' for editing.
            TxtPageMetagtags.Text = TxtPrjMetagtags.Text
        End If
        ButPageMetaGenerator.Enabled = Not (chkUseProjectMetatags.Checked)
        Label2.Enabled = Not (chkUseProjectMetatags.Checked)
        TxtPageMetagtags.ReadOnly = chkUseProjectMetatags.Checked

        If TxtPageMetagtags.ReadOnly = True Then
            TxtPageMetagtags.BackColor = System.Drawing.SystemColors.Control
        Else
            TxtPageMetagtags.BackColor = System.Drawing.SystemColors.Window
        End If
    End Sub

    ''' <summary>
    ''' Click sur le bouton de generation du page metatag.
    ''' </summary>
    Private Sub ButPageMetaGenerator_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButPageMetaGenerator.Click
        Dim frm As RalreRel.FormMetaGenerator
        frm = New RalreRel.FormMetaGenerator(m_kernel)
        frm.ShowDialog(Me)
        If frm.blnOkPressed Then
            TxtPageMetagtags.Text = frm.generatedtexte
        End If
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Enregistre les propriétés du formulaire.
    ''' </summary>
    Public Function SaveWindowState()
        If m_kernel Is Nothing Then Exit Function
        If m_loadingReg Then Exit Function
        Dim state As Microsoft.Win32.RegistryKey
        Dim strKey As String
        m_kernel.GetRegKeyBase(strKey)
        strKey = strKey & "Environnement\FormMetatag"
        state = Registry.CurrentUser.OpenSubKey(strKey, True)
        ' Création de la clef.
        If state Is Nothing Then
            state = Registry.CurrentUser.CreateSubKey(strKey)
            If state Is Nothing Then Exit Function
        End If
        ' Enregistrement des propriétés.
        state.SetValue("StartPosition", CInt(FormStartPosition.Manual))
        ' Size and position are written only in the Normal state, so a minimized or maximized size
        ' never becomes the saved bounds.
        state.SetValue("WindowState", CInt(Me.WindowState))
        ' Enregistre sur disque les propriétés si elles ont changées.
        If Me.WindowState() = FormWindowState.Normal Then
            ' Enregistre sur disque les propriétés si elles ont changées.
            state.SetValue("Width", Me.Width)
            state.SetValue("Height", Me.Height)
            state.SetValue("X", Me.Location.X)
            state.SetValue("Y", Me.Location.Y)
        End If
        state.Close()
    End Function
    ''' <summary>
    ''' Charge les propriétés du formulaire.
    ''' </summary>
    Public Function LoadWindowState()
        If m_kernel Is Nothing Then Exit Function
        m_loadingReg = True
        Dim state As Microsoft.Win32.RegistryKey
        Dim strKey As String
        m_kernel.GetRegKeyBase(strKey)
        strKey = strKey & "Environnement\FormMetatag"
        state = Registry.CurrentUser.OpenSubKey(strKey, True)
        ' Init des propriétes par défaut.
        If (state Is Nothing) Then
            ' On first use there is no key, so the dialog is centred on its parent. The key is
            ' created here so later saves can open it.
            Me.StartPosition = FormStartPosition.CenterParent
            state = Registry.CurrentUser.CreateSubKey(strKey)
            If state Is Nothing Then
                m_loadingReg = False
                Exit Function
            End If
        End If
        Me.StartPosition = CInt(state.GetValue("StartPosition", FormStartPosition.CenterParent))
        ' If X or Y is missing from the key, the current location is kept.
        Me.Location = New Point(CInt(state.GetValue("X", Location.X)), CInt(state.GetValue("Y", Location.Y)))
        Me.WindowState = CInt(state.GetValue("WindowState", FormWindowState.Normal))
        state.Close()
        m_loadingReg = False
    End Function

End Class
