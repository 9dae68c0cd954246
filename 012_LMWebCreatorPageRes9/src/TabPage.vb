' A WinForms settings panel that edits one page object through its wrapper and that page's kernel:
' the title, the web resource language, the background colour or gradient, the background image or
' colour masks, and right-click blocking. The constructor sets the thread culture, fetches the
' kernel and splits the language code. Init must then run once to copy the page's values into the
' controls. Until it finishes, the change handlers do nothing. Most editing handlers push an undo
' snapshot before writing to the page, then ask the kernel to regenerate, reflect the change or
' repaint.
Imports RalreRel.VBHelpers
Imports RalreRel

Public Class TabPage
    ''' <summary>
    ''' Stays False until Init completes. Handlers return early while it is False, so the control
    ''' values Init assigns do not record undo steps or write back to the page; it also makes Init
    ''' run at most once.
    ''' </summary>
    Private m_blnInitDone As Boolean = False
    Public m_objwrp As LMHypPageWRP9.CLMPage = Nothing
    ''' <summary>
    ''' Filled by reference through GetKernel on the page, not passed in by the caller.
    ''' </summary>
    Public m_kernel As LMHypKernelWrp9.CLMKernel = Nothing
    Public lang As String
    Public slang As String
    Public param As String

    Private OpenFile As New ClassOpenFile()
    ''' <summary>
    ''' Looks up language display names for LangItem; lookups follow the CurrentUICulture set in the
    ''' constructor.
    ''' </summary>
    Private ResMan As System.Resources.ResourceManager = New System.Resources.ResourceManager("LMWebCreatorPageRes9.strings", Me.GetType().Assembly)
    Public Sub New(ByVal pg As LMHypPageWRP9.CLMPage, ByVal lang As String)
        MyBase.New()
        ' Set before InitializeComponent so localized form resources load in this culture. An
        ' unrecognized culture name throws here.
        Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(lang)
        Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(lang)
        InitializeComponent()
        Dim langLoc As String()
        Dim Fi As System.IO.FileInfo = New System.IO.FileInfo(System.Windows.Forms.Application.ExecutablePath)
        Me.butMask.Visible = True
        m_objwrp = pg
        ' Must run before the kernel is used below.
        m_objwrp.GetKernel(m_kernel)

        ' For example, "fr-FR" gives lang "fr" and slang "FR"; without a hyphen, slang is empty.
        langLoc = lang.Split("-")
        ' The parameter named lang shadows the field, so Me is required to write the field.
        Me.lang = langLoc(0)
        If langLoc.Length > 1 Then Me.slang = langLoc(1) Else Me.slang = ""
        m_kernel.isjQueryMobileVersion()
        LMInitControls(Me.Controls, m_kernel)
    End Sub


    ''' <summary>
    ''' A combo item holding a language code. ComboBox displays its ToString result, which is the
    ''' localized language name.
    ''' </summary>
    Public Class LangItem
        Public m_lang As String
        Private m_ctrl As TabPage
        Public Sub New(ByVal ctrl As TabPage, ByVal lang As String)
            m_lang = lang
            m_ctrl = ctrl
        End Sub
        Public Overrides Function ToString() As String
            Select Case m_lang
                Case "nl"
                    Return m_ctrl.ResMan.GetString("RES_DUTCH")
                Case "en"
                    Return m_ctrl.ResMan.GetString("RES_ENGLISH")
                Case "fr"
                    Return m_ctrl.ResMan.GetString("RES_FRENCH")
                Case "de"
                    Return m_ctrl.ResMan.GetString("RES_GERMAN")
                Case "es"
                    Return m_ctrl.ResMan.GetString("RES_SPANISH")
                Case "vi"
                    Return m_ctrl.ResMan.GetString("RES_VIETNAMESE")
                ' Any unlisted code is displayed with the French name. Init never adds a "vi"
                ' item, so that case is only reached by other callers.
                Case Else
                    Return m_ctrl.ResMan.GetString("RES_FRENCH")
            End Select
        End Function
    End Class

    Public Sub Init()
        If m_blnInitDone Then Return

        ' Fetches the kernel again, so Init works from the page's current kernel.
        m_objwrp.GetKernel(m_kernel)

        UcLibBGColor.Init(m_kernel)
        UcLibBGColor2.Init(m_kernel)
        ' In jQuery Mobile mode, both colour pickers hide their transparency option.
        If m_kernel.isjQueryMobileVersion Then
            UcLibBGColor.HideTrans = True
            UcLibBGColor2.HideTrans = True
        End If

        OpenFile.m_kernel = m_kernel

        UcLibColorCombo1.Init(m_kernel)
        UcLibColorCombo2.Init(m_kernel)

        UpdateMaskColors()

        txtFilename.Text = m_objwrp.Filename
        TextTitle.Text = m_objwrp.CaptionTitle

        ComboWebResLang.Items.Add(New LangItem(Me, "nl"))
        ComboWebResLang.Items.Add(New LangItem(Me, "en"))
        ComboWebResLang.Items.Add(New LangItem(Me, "fr"))
        ComboWebResLang.Items.Add(New LangItem(Me, "de"))
        ComboWebResLang.Items.Add(New LangItem(Me, "es"))

        Dim j As Integer
        Dim objLangItem As LangItem
        ' Selects the item whose code matches the page's WebResLang. If none matches, nothing is
        ' selected. The SelectedIndexChanged this fires is ignored because Init is not yet done.
        For j = 0 To ComboWebResLang.Items.Count - 1
            objLangItem = ComboWebResLang.Items(j)
            If (objLangItem.m_lang = m_objwrp.WebResLang) Then
                ComboWebResLang.SelectedIndex = j
            End If
        Next

        UcLibBGColor.Couleur = m_objwrp.BGColor
        UcLibBGColor2.Couleur = m_objwrp.BGColor2
        ' GradientStyle is used directly as the list index, so it must lie within the combo's item
        ' range.
        cbBodyGradientStyle.SelectedIndex = m_objwrp.GradientStyle

        Dim nmask As Integer
        Dim bIsImageFile As Boolean = False


        bIsImageFile = False
        m_objwrp.GetNMasks(nmask)
        ' Integer Or Boolean turns True into -1, so the test is nonzero when either part holds.
        ' For example, 2 masks and no file give 2 Or 0 = 2, which is True. No masks and "x.png"
        ' give 0 Or -1 = -1, which is also True.
        If nmask Or (m_objwrp.BackgroundFile <> "") Then
            bIsImageFile = True
        End If

        ' The gradient panel is shown only in jQuery Mobile mode.
        PanelGradient.Visible = If(Not m_kernel Is Nothing AndAlso m_kernel.isjQueryMobileVersion, True, False)

        If Not bIsImageFile Then
            RadioColor.Checked = True
            UcLibBGColor.Enabled = True
            PanelGrpBkFile.Enabled = False
            PanelGradient.Enabled = True
            ' The second colour only matters for a gradient, so it is enabled just for a nonzero
            ' style.
            UcLibBGColor2.Enabled = (m_objwrp.GradientStyle <> 0)
        Else
            RadioBkFilename.Checked = True
            UcLibBGColor.Enabled = False
            LmBackgroundFile.Text = m_objwrp.BackgroundFile
            PanelGradient.Enabled = False
            UcLibBGColor2.Enabled = False
        End If

        chkBlockRightClick.Checked = m_objwrp.BlockRightClick


        If param = "TEMPLATECOLORS" Then
        End If

        ' Set last, so every control change made above was ignored by the handlers.
        m_blnInitDone = True
    End Sub
    Public Sub Finish()
    End Sub

    Private Sub btnSelFromLib_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelFromLib.Click
        Dim maskCount As Object
        Dim iMask As Object
        Dim LibImage As FormSelectImage.LibImage
        Dim mask As FormSelectImage.Mask

        Dim objUtil As New Util
        ' True only when the user picked an image; LibImage is filled by reference.
        If objUtil.GetImageTileFromLibrairie(Me, m_kernel, LibImage) Then
            m_kernel.PushUndoModifyObject(m_objwrp, False)

            maskCount = LibImage.Masks.Count
            ' A library image with masks replaces the background file and the whole mask list. The
            ' Masks collection is read from index 1 up to its count.
            If maskCount Then
                ' c'est une image
                m_objwrp.BackgroundFile = ""
                m_objwrp.ClearMasks()
                m_objwrp.SetMaskSource(LibImage.Filename)
                For iMask = 1 To maskCount
                    mask = LibImage.Masks(iMask)
                    m_objwrp.AddMask(mask.Filename, mask.Color)
                Next
                ' Run after the mask list is rebuilt. The text box below then shows whatever
                ' BackgroundFile the page holds afterwards.
                m_objwrp.ReGenerate()
            Else
                m_objwrp.BackgroundFile = LibImage.Filename
            End If

            LmBackgroundFile.Text = m_objwrp.BackgroundFile
            m_kernel.RegenerateObjects()
        End If
        objUtil = Nothing
        ' Runs whether or not an image was chosen, so the mask combos always match the page.
        UpdateMaskColors()
    End Sub

    Private Sub butFNSelUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butFNSelUp.Click
        Dim sFile As String = OpenFile.GetImageFile(Me, LmBackgroundFile.Text, True)
        ' An empty result means the dialog was cancelled, and the page is left untouched.
        If sFile = "" Then Return
        LmBackgroundFile.Text = sFile

        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_objwrp.BackgroundFile = LmBackgroundFile.Text
        m_kernel.RegenerateObjects()
    End Sub

    Private Sub RadioColor_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioColor.CheckedChanged
        If Not m_blnInitDone Then Return
        UcLibBGColor.Enabled = RadioColor.Checked
        If RadioColor.Checked Then
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            ' Clearing the other radio fires its CheckedChanged with Checked False. That call only
            ' disables the file panel and refreshes the mask combos.
            RadioBkFilename.Checked = False
            PanelGradient.Enabled = True
            UcLibBGColor2.Enabled = (m_objwrp.GradientStyle <> 0)
            ' Colour mode drops both the background file and all masks.
            m_objwrp.BackgroundFile = ""
            m_objwrp.ClearMasks()
            m_kernel.RegenerateObjects()
        End If
        UpdateMaskColors()
    End Sub

    Private Sub RadioBkFilename_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioBkFilename.CheckedChanged
        If Not m_blnInitDone Then Return
        PanelGrpBkFile.Enabled = RadioBkFilename.Checked
        If RadioBkFilename.Checked Then
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            RadioColor.Checked = False
            PanelGradient.Enabled = False
            ' Reapplies the file still shown in the text box.
            m_objwrp.BackgroundFile = LmBackgroundFile.Text
            ' Setting index 0 fires cbBodyGradientStyle_SelectedIndexChanged. That pushes a second
            ' undo step and writes GradientStyle 0 to the page.
            cbBodyGradientStyle.SelectedIndex = 0
            m_kernel.RegenerateObjects()
        End If
        UpdateMaskColors()
    End Sub

    Private Sub chkBlockRightClick_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBlockRightClick.CheckedChanged
        If Not m_blnInitDone Then Return
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_objwrp.BlockRightClick = chkBlockRightClick.Checked
    End Sub

    Private Sub butMask_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butMask.Click
        Dim iMaskCount As Integer
        Dim i As Integer
        Dim frmAdmin As New FormMaskAdmin()
        frmAdmin.Init(m_kernel)
        m_objwrp.GetMaskSource(frmAdmin.Source)
        m_objwrp.GetNMasks(iMaskCount)
        For i = 0 To iMaskCount - 1
            Dim object1 As String, object2 As String
            ' Page GetMask returns the file and then the colour, so object2 is the file and
            ' object1 the colour. PushMask takes the colour first.
            m_objwrp.GetMask(i, object2, object1)
            frmAdmin.PushMask(object1, object2)
        Next
        ' The dialog is owned by the application's first open form.
        frmAdmin.ShowDialog(System.Windows.Forms.Application.OpenForms(0))
        If frmAdmin.DialogResult = System.Windows.Forms.DialogResult.OK Then
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_objwrp.SetMaskSource(frmAdmin.Source)
            ' On OK, the source and the entire mask list are replaced with the dialog's contents,
            ' in the dialog's order.
            m_objwrp.ClearMasks()

            For i = 0 To frmAdmin.GetMaskCount - 1
                Dim objectColor As String
                Dim objectFile As String

                frmAdmin.GetMask(i, objectColor, objectFile)

                m_objwrp.AddMask(objectFile, objectColor)
            Next

            m_objwrp.ReGenerate()
            LmBackgroundFile.Text = m_objwrp.BackgroundFile
            UpdateMaskColors()
            m_kernel.RegenerateObjects()
        End If
        ' Disposed on both OK and cancel.
        frmAdmin.Dispose()
    End Sub

    ''' <summary>
    ''' Shows the colours of the first two masks in the two combos and hides a combo whose mask does
    ''' not exist. Masks past the second get no combo. For example, with one mask, combo 1 shows
    ''' mask 0's colour and combo 2 is hidden.
    ''' </summary>
    Private Sub UpdateMaskColors()
        Dim sMaskFile As String
        Dim sMaskColor As String
        Dim i As Integer
        Dim nmask As Integer
        m_objwrp.GetNMasks(nmask)
        If nmask = 0 Then
            UcLibColorCombo1.Visible = False
        End If
        If nmask < 2 Then
            UcLibColorCombo2.Visible = False
        End If

        For i = 0 To nmask - 1
            m_objwrp.GetMask(i, sMaskFile, sMaskColor)
            Select Case i
                Case 0
                    UcLibColorCombo1.Couleur = sMaskColor
                    UcLibColorCombo1.Visible = True
                Case 1
                    UcLibColorCombo2.Couleur = sMaskColor
                    UcLibColorCombo2.Visible = True
            End Select
        Next i
    End Sub

    Private Sub UcLibColorComboR1_SettingChanged() Handles UcLibColorCombo1.SettingChanged
        If Not m_blnInitDone Then Return
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        Dim nmask As Integer
        m_objwrp.GetNMasks(nmask)
        If nmask = 0 Then
            Return
        End If

        ' VB array bounds are upper indexes, so each array holds nmask entries.
        Dim sMaskColor(nmask - 1) As String
        Dim sMaskFile(nmask - 1) As String
        Dim i As Integer
        ' All file and colour pairs are read, only colour 0 is replaced, and the list is re-added
        ' in the same order, so every other mask is unchanged.
        For i = 0 To nmask - 1
            m_objwrp.GetMask(i, sMaskFile(i), sMaskColor(i))
        Next
        sMaskColor(0) = UcLibColorCombo1.Couleur
        m_objwrp.ClearMasks()
        For i = 0 To nmask - 1
            m_objwrp.AddMask(sMaskFile(i), sMaskColor(i))
        Next
        UpdateMaskColors()
        m_kernel.RegenerateObjects()

    End Sub
    Private Sub UcLibColorComboR2_SettingChanged() Handles UcLibColorCombo2.SettingChanged
        If Not m_blnInitDone Then Return
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        Dim nmask As Integer
        m_objwrp.GetNMasks(nmask)
        ' Combo 2 edits mask index 1, so at least two masks are needed.
        If nmask < 2 Then
            Return
        End If

        Dim sMaskColor(nmask - 1) As String
        Dim sMaskFile(nmask - 1) As String
        Dim i As Integer
        For i = 0 To nmask - 1
            m_objwrp.GetMask(i, sMaskFile(i), sMaskColor(i))
        Next
        ' Only the second mask's colour changes; the rest are written back as read.
        sMaskColor(1) = UcLibColorCombo2.Couleur
        m_objwrp.ClearMasks()
        For i = 0 To nmask - 1
            m_objwrp.AddMask(sMaskFile(i), sMaskColor(i))
        Next
        UpdateMaskColors()
        m_kernel.RegenerateObjects()

    End Sub

    Private Sub UcLibColorCombo1_PaletteChanged() Handles UcLibColorCombo1.BeginPaletteChanged
        ' Keeps the two mask combos on the same palette when either one changes it.
        UcLibColorCombo2.RefreshColors()
    End Sub
    Private Sub UcLibColorCombo2_PaletteChanged() Handles UcLibColorCombo2.BeginPaletteChanged
        UcLibColorCombo1.RefreshColors()
    End Sub
    Private Sub UcLibColorBGColor_SettingChanged() Handles UcLibBGColor.SettingChanged
        If Not m_blnInitDone Then Return
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        ' The colour is written immediately on each setting change, not on focus loss.
        m_objwrp.BGColor = UcLibBGColor.Couleur
        m_kernel.RegenerateObjects()
    End Sub

    Private Sub UcLibColorBGColor2_SettingChanged() Handles UcLibBGColor2.SettingChanged
        If Not m_blnInitDone Then Return
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_objwrp.BGColor2 = UcLibBGColor2.Couleur
        m_kernel.RegenerateObjects()
    End Sub

    Private Sub TextTitle_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextTitle.KeyUp
        ' Enter commits the title. Escape restores the saved title and moves the caret to the end.
        If e.KeyCode = Keys.Enter Then TextTitle_LostFocus(Nothing, Nothing)
        If e.KeyCode = Keys.Escape Then
            TextTitle.Text = m_objwrp.CaptionTitle
            TextTitle.SelectionStart = TextTitle.Text.Length
        End If

    End Sub
    ''' <summary>
    ''' Also called by TextTitle_KeyUp with Nothing arguments when Enter is pressed. Any exception
    ''' during the commit is swallowed, leaving the text box as typed.
    ''' </summary>
    Private Sub TextTitle_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextTitle.LostFocus
        If Not m_blnInitDone Then Return
        Try
            ' An unchanged title returns here, so merely leaving the box records no undo step.
            If (m_objwrp.CaptionTitle = TextTitle.Text) Then Return
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_objwrp.CaptionTitle = TextTitle.Text
            ' A title change raises the page-changed event instead of regenerating objects.
            m_kernel.RaiseEventPageChanged()
        Catch
        End Try
    End Sub

    Private Sub ComboWebResLang_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboWebResLang.SelectedIndexChanged
        If Not m_blnInitDone Then Return
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        ' Items are always LangItem, so the selection converts to it.
        Dim objLangItem As LangItem = ComboWebResLang.SelectedItem
        m_objwrp.WebResLang = objLangItem.m_lang
        ' A language change only repaints the window.
        m_kernel.InvalidateWindow()
    End Sub

    Private Sub cbBodyGradientStyle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbBodyGradientStyle.SelectedIndexChanged
        If Not m_blnInitDone Then Return
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_objwrp.GradientStyle = cbBodyGradientStyle.SelectedIndex
        ' Style 0 leaves the second colour unused, so its picker is disabled.
        UcLibBGColor2.Enabled = (m_objwrp.GradientStyle <> 0)
        ' The kernel is told which object changed, by its ObjectName.
        m_kernel.ReflectPropertyChange(m_objwrp.ObjectName)
    End Sub
End Class
