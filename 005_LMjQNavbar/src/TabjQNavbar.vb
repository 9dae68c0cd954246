' Builds the editing tab for a navigation bar object. The constructor reads the application
' language and translates the controls. Init runs its body once and connects the item editor, icon
' pickers and two colour editors to the bar's stored values. Selecting an item fills the
' properties panel, which stays disabled until an item is selected. Most edit handlers follow one
' order: record an undo step for the object, write the new value into the bar or the selected
' item, push the item list back into the editor, then report the change to the kernel and
' regenerate the bar.
Imports LMHypKernelWrp9
Imports RalreRel
Imports LMUtilRes9


Public Class TabjQNavbar

    Public m_objwrp As LMHypKernelWrp9.CLMObject
	Public m_jQNavbar As OBJjQNavbar
    Public m_kernel As LMHypKernelWrp9.CLMKernel 'pointeur vers le kernel
    Public lang As String
    Public slang As String
    ''' <summary>
    ''' Set at the end of Init. Init exits early once it is set. The icon position and active-state
    ''' handlers ignore events until then, so filling controls during setup records no undo steps.
    ''' </summary>
    Dim m_blnInitDone As Boolean = False
    Dim ResMan As New System.Resources.ResourceManager("LMjQNavbar.strings", Me.GetType.Assembly)

    ''' <summary>
    ''' Declared WithEvents and pointed at panScroller in Init, so that panel's SizeChanged event
    ''' reaches m_panel_SizeChanged.
    ''' </summary>
    Private WithEvents m_panel As Panel


    Public Sub New(ByVal objmanage As OBJjQNavbar, ByVal obj As LMHypKernelWrp9.CLMObject)

        Dim langParts() As String

        m_jQNavbar = objmanage
        m_objwrp = obj


        ' The kernel must be fetched first, because the language lookup and LMInitControls below
        ' both use it.
        m_objwrp.GetKernel(m_kernel)
        Dim appLanguage As String
        m_kernel.GetAppliactionLanguage(appLanguage)
        ' For example "fr-FR" gives lang "fr" and slang "FR". With no dash, slang is empty.
        langParts = appLanguage.Split(New Char() {CChar("-")})
        lang = langParts(0)
        If langParts.Length > 1 Then slang = langParts(1) Else slang = ""


        InitializeComponent()

        'Initialisation des traductions

        VBHelpers.LMInitControls(Me.Controls, m_kernel)

        ' Add any initialization after the InitializeComponent() call.
        panProps.Enabled = False

    End Sub

    Public Sub Init()
        If (m_blnInitDone) Then Exit Sub
        'init la page specifique
        Try

            ' Failures in the name/alt setup or the icon position fill are swallowed, so the rest
            ' of Init still runs.
            UcManageNameAndAlt1.Init(m_kernel, m_objwrp, m_jQNavbar.GetPresetName)
            FilljQNavbarTab()
        Catch
        End Try

        m_panel = panScroller
        UcItemEditor1.Init(m_jQNavbar, panScroller)

        UCjQueryIcon1.Init()

        ' Calls the resize handler directly, so the scrollbars are adjusted once before any real
        ' resize happens.
        m_panel_SizeChanged(Nothing, Nothing)

        UCStyleCSS1.Init(m_kernel)
        UCStyleCSS2.Init(m_kernel)
        UCStyleCSS1.HideTrans = False
        UCStyleCSS2.HideTrans = False

        ' Loads the stored normal and active colours into the two style editors. Later edits come
        ' back through their SettingChanged handlers.
        UCStyleCSS1.Couleur = m_jQNavbar.m_ColorNormal
        UCStyleCSS2.Couleur = m_jQNavbar.m_ColorActive

        m_blnInitDone = True
    End Sub

    Private Sub RedrawPage()
        m_jQNavbar.ReGenerate()
    End Sub

    ''' <summary>
    ''' Reports the property change to the kernel for this object's name, then regenerates the bar.
    ''' </summary>
    Private Sub RedrawObject()
        Me.m_kernel.ReflectPropertyChange(Me.m_objwrp.objectname)
        RedrawPage()
    End Sub


    Private Sub FilljQNavbarTab()
        UCjQueryIconPos.Init()
        UCjQueryIconPos.SelectIconPosition(m_jQNavbar.m_iconpos)
    End Sub

    Private Sub m_panel_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_panel.SizeChanged
        Try
            ' The scroll position is saved before ReajustScrollbars and restored after it, so the
            ' view keeps its place.
            Dim pt As System.Drawing.Point = panScroller.AutoScrollPosition
            UcItemEditor1.ReajustScrollbars()
            panScroller.AutoScrollPosition = pt
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' A null item means nothing is selected and disables the property panel. In both cases the
    ''' tree is refreshed from its root.
    ''' </summary>
    Private Sub UcItemEditor1_SelectionChanged(ByRef newitem As jQNavItem) Handles UcItemEditor1.SelectionChanged
        If (newitem IsNot Nothing) Then
            FillItemPanel(newitem)
        Else
            panProps.Enabled = False
        End If
        UcItemEditor1.RefreshTree(UCItemEditor.MIstruct.root)
    End Sub

    Private Sub UcItemEditor1_NeedsRefresh() Handles UcItemEditor1.NeedsRefresh
        Me.m_kernel.ReflectPropertyChange(Me.m_objwrp.objectname)
        RedrawPage()
    End Sub

    '---------------------------------

    Private Sub CjQueryIconPos_IconPositionChanged(ByVal value As String) Handles UCjQueryIconPos.IconPositionChanged
        ' Ignored until Init finishes, because FilljQNavbarTab selects the stored position during
        ' setup.
        If (Not m_blnInitDone) Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_jQNavbar.m_iconpos = value
        RedrawObject()
    End Sub


    Private Sub FillItemPanel(ByRef item As jQNavItem)
        txtCaption.Text = item.m_caption
        txtCaption.SelectAll()
        txtCaption.Focus()

        CheckActive.Checked = item.m_active

        UCjQueryIcon1.SelectIcon(item.m_data_icon)


        RefreshTextLinkInPanel(item.m_branch, txtLink)

        panProps.Enabled = True

    End Sub

    Private Sub txtCaption_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCaption.KeyDown
        If (UcItemEditor1.mis_edit Is Nothing) Then Exit Sub
        ' Enter commits the caption at once by calling the focus-lost handler. The key press is
        ' suppressed so the text box does not also receive it.
        If (e.KeyCode = Keys.Enter) Then
            e.SuppressKeyPress = True
            txtCaption_LostFocus(Nothing, Nothing)
        End If
    End Sub

    Private Sub txtCaption_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCaption.LostFocus

        If (UcItemEditor1.mis_edit Is Nothing) Then Exit Sub
        ' An unchanged caption returns early, so simply leaving the text box records no undo step.
        If (UcItemEditor1.mis_edit.m_jQNavItem.m_caption = txtCaption.Text) Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        UcItemEditor1.mis_edit.m_jQNavItem.m_caption = txtCaption.Text
        UcItemEditor1.CommitItemsToListLisview()
        UcItemEditor1.RefreshTree(UCItemEditor.MIstruct.root)

        RedrawObject()
    End Sub

    Private Sub CheckActive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckActive.CheckedChanged
        If Not m_blnInitDone Then Exit Sub
        If (UcItemEditor1.mis_edit.m_jQNavItem.m_active = CheckActive.Checked) Then Exit Sub

        m_kernel.PushUndoModifyObject(m_objwrp, False)
        If (CheckActive.Checked) Then
            ' Checking the box hands off to the editor's activeSelectedItem. Unchecking only
            ' clears this item's own flag.
            UcItemEditor1.activeSelectedItem()
        Else
            UcItemEditor1.mis_edit.m_jQNavItem.m_active = False
        End If

        UcItemEditor1.CommitItemsToListLisview()
        UcItemEditor1.RefreshTree(UCItemEditor.MIstruct.root)

        RedrawObject()
    End Sub

    Private Sub ComboIcon_SelectedIndexChanged(ByVal value As String) Handles UCjQueryIcon1.IconChanged
        If (UcItemEditor1.mis_edit Is Nothing) Then Exit Sub

        ' Returns when the picker reports the icon the item already has, which happens when
        ' FillItemPanel selects it.
        If (UcItemEditor1.mis_edit.m_jQNavItem.m_data_icon = value) Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        UcItemEditor1.mis_edit.m_jQNavItem.m_data_icon = value
        UcItemEditor1.CommitItemsToListLisview()
        UcItemEditor1.RefreshTree(UCItemEditor.MIstruct.root)

        RedrawObject()
    End Sub


    ''' <summary>
    ''' Shows a readable form of the branch's link target. The checks run in sequence, and a later
    ''' match overwrites an earlier one. For example, a gadget link with GadgetID 5 shows "GADGET :
    ''' " plus the name paired with id 5 in the kernel's list. A link "page.pag" with parameter
    ''' "#anchor_top" shows "page.pag#anchor_top". Anything unmatched falls back to LinkTo.
    ''' </summary>
    Private Sub RefreshTextLinkInPanel(ByVal b As CLMBranch, ByVal tb As TextBox)

        tb.Text = ""
        If (b Is Nothing) Then Exit Sub
        If (b.LinkTo = "") Then Exit Sub

        If UCase(Mid(b.LinkTo, 1, 6)) = "MAILTO" Then tb.Text = b.LinkTo
        If UCase(Mid(b.LinkTo, 1, 4)) = "TEL:" Then tb.Text = b.LinkTo
        If UCase(Mid(b.LinkTo, 1, 8)) = "#ANCHOR_" Then tb.Text = b.LinkTo
        If UCase(Mid(b.LinkTo, 1, 11)) = "JAVASCRIPT:" Then tb.Text = b.LinkTo
        If (InStr(b.LinkTo, "://", CompareMethod.Text) <> 0) Then tb.Text = b.LinkTo

        If UCase(Strings.Right(b.LinkTo, 3)) = "PAG" Then tb.Text = b.LinkTo
        If UCase(Strings.Right(b.LinkTo, 3)) = "EXE" Then tb.Text = b.LinkTo
        If UCase(Strings.Right(b.LinkTo, 3)) = "COM" Then tb.Text = b.LinkTo


        If UCase(Mid(b.LinkTo, 1, 6)) = "GADGET" And b.GadgetID > 0 Then
            Dim agadgetname() As String
            Dim agadgetid() As Int32
            Dim i As Int32
            Dim tt As String

            m_kernel.GetListGadget(agadgetid, agadgetname)
            ' If no id matches, tt stays Nothing and only the "GADGET : " prefix is shown. If
            ' several match, the last name wins.
            For i = 0 To UBound(agadgetid)
                If (agadgetid(i) = b.GadgetID) Then
                    tt = agadgetname(i)
                End If
            Next
            tb.Text = "GADGET : " & tt
        End If

        Dim linkbis As String = b.LinkTo
        linkbis = linkbis.ToLower()
        ' The link is compared in lower case and the parameter in upper case, so both checks
        ' ignore case.
        If (UCase(Mid(b.Parameter, 1, 8)) = "#ANCHOR_") And (linkbis.EndsWith(".pag") = True) Then
            tb.Text = b.LinkTo & b.Parameter
        End If

        If (tb.Text = "") Then
            'on sait pas aÅ“ponctuation cest un lien externe
            tb.Text = b.LinkTo
        End If

    End Sub

    Private Sub butLink_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butLink.Click
        If (UcItemEditor1.mis_edit Is Nothing) Then Exit Sub
        Dim appLanguage As String
        m_kernel.GetAppliactionLanguage(appLanguage)
        Dim b As New CLMBranch
        ' The dialog edits a copy of the item's branch. The item changes, with an undo step, only
        ' when the dialog returns OK.
        UcItemEditor1.mis_edit.m_jQNavItem.m_branch.CopyTo(b)
        Dim fo As New FormBranch(appLanguage, m_kernel)
        fo.SetKernelBranch(m_kernel, b)
        ' The first open form in the application is used as the owner of the modal dialog.
        Dim p As Form = Application.OpenForms(0)
        If (fo.ShowDialog(p) = DialogResult.OK) Then
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            b.CopyTo(UcItemEditor1.mis_edit.m_jQNavItem.m_branch)
            UcItemEditor1.CommitItemsToListLisview()
            RefreshTextLinkInPanel(b, txtLink)
        End If
        fo.Dispose()
        fo = Nothing

    End Sub

    Private Sub butLinkDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butLinkDelete.Click
        If (UcItemEditor1.mis_edit Is Nothing) Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        ' Only LinkTo is cleared. Because LinkTo is then empty, the refresh below leaves the text
        ' box blank.
        UcItemEditor1.mis_edit.m_jQNavItem.m_branch.LinkTo = ""
        UcItemEditor1.CommitItemsToListLisview()
        RefreshTextLinkInPanel(UcItemEditor1.mis_edit.m_jQNavItem.m_branch, txtLink)
    End Sub

    ''' <summary>
    ''' The undo step is pushed before the normal colour is replaced, so undo restores the previous
    ''' colour.
    ''' </summary>
    Private Sub UCStyleCSS1_SettingChanged() Handles UCStyleCSS1.SettingChanged
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_jQNavbar.m_ColorNormal = UCStyleCSS1.Couleur
        RedrawObject()
    End Sub

    Private Sub UCStyleCSS2_SettingChanged() Handles UCStyleCSS2.SettingChanged
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_jQNavbar.m_ColorActive = UCStyleCSS2.Couleur
        RedrawObject()
    End Sub

    Private Sub UCStyleCSS1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UCStyleCSS1.Load

    End Sub

    Private Sub ButPrjH1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButPrjH1.Click
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        Dim ttlogfont As New CLogFont("", 0, 0)
        ' The newly built CLogFont is replaced at once by the bar's normal font. After the chooser
        ' has run on its font string, the value is stored back and the bar is regenerated.
        ttlogfont = m_jQNavbar.m_textFontNormal

        Dim chooseFontForm As New FormChooseFont(Me.m_kernel)
        chooseFontForm.ChooseFontStr(ttlogfont.fontcolorStr)
        chooseFontForm.Dispose()
        m_jQNavbar.m_textFontNormal = ttlogfont

        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
        m_jQNavbar.ReGenerate()
    End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        Dim ttlogfont As New CLogFont("", 0, 0)
        ' Same flow as the normal-font button, applied to the active font.
        ttlogfont = m_jQNavbar.m_textFontActive

        Dim chooseFontForm As New FormChooseFont(Me.m_kernel)
        chooseFontForm.ChooseFontStr(ttlogfont.fontcolorStr)
        chooseFontForm.Dispose()
        m_jQNavbar.m_textFontActive = ttlogfont

        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
        m_jQNavbar.ReGenerate()
    End Sub
End Class
