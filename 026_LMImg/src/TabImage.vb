Imports RalreRel
Imports KernelManageObject
Imports System.Windows.Forms
Imports LMHypKernelWrp9

Public Class TabImage
    Inherits System.Windows.Forms.UserControl

    Public m_objwrp As LMHypKernelWrp9.CLMObject
    Public m_img As OBJImg 'Reference of the object
    Public m_kernel As CLMKernel
    Public lang, slang As String
    Private m_blnInitDone As Boolean = False
    Dim OpenFile As ClassOpenFile = New ClassOpenFile


    Public Sub New(ByVal objmanage As OBJImg, ByVal obj As LMHypKernelWrp9.CLMObject)
        Dim parts() As String
        Dim applang As String

        m_img = objmanage
        m_objwrp = obj
        m_objwrp.GetKernel(m_kernel)
        m_kernel.GetAppliactionLanguage(applang)
        parts = applang.Split("-")
        lang = parts(0)
        If parts.Length > 1 Then slang = parts(1) Else slang = ""
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        Dim pp As IO.FileInfo = New IO.FileInfo(System.Windows.Forms.Application.ExecutablePath)
        butMask.Visible = True 'By default we can use mask on image
        If Not m_kernel.isjQueryMobileVersion Then
            'Add any initialization after the InitializeComponent() call.
            UcManageNameAndAlt1.Visible = False 'UCManage name and alt
        End If
        'Translate
        LMInitControls(Me.Controls, m_kernel)
    End Sub 'New


    Private Sub FillImageTab()
        'First fill the palette
        If m_blnInitDone = False Then
            'Initialize the color combo
            UcLibColorCombo1.Init(m_kernel) 'The 2 combos of color of masks 
            UcLibColorCombo2.Init(m_kernel)
            UcLibColorBorder.Init(m_kernel)
            UcLibColorCombo1.Visible = False 'Color 1 of mask: hide it, colors will be set in UpdateMaskColors
            UcLibColorCombo2.Visible = False
            UcLibColorBorder.Visible = True
        End If
        txtFilename.Text = m_img.Filename
        If m_kernel.isjQueryMobileVersion Then
            chkKeepAspect.Checked = m_img.m_imageSizing = OBJImg.IMAGE_SIZING.MAXWIDTH 'If maxWidth
        Else
            chkKeepAspect.Checked = m_img.m_keepratio
        End If
        chkExpandOnClick.Checked = m_img.m_expandonclick
        TextExpWidth.Text = m_img.m_PopupW
        TextExpHeight.Text = m_img.m_PopupH
        panBorderParamsWC.Enabled = chkExpandOnClick.Checked
        ComboBorderLineStyle.SelectedIndex = m_img.m_border_style
        TextBorderThickness.Text = m_img.m_border_thickness
        UcLibColorBorder.Couleur = m_img.m_border_color
        If m_img.m_border_style = 0 Then 'if no border then disable the colors
            PanelBorder.Enabled = False
        End If
        CheckBorderRadius.Checked = m_img.m_border_radius_check
        CheckShadow.Checked = m_img.m_shadow_check
        'if img is not a child of a button then activate "can be parent"
        If m_img.m_objectwrp.ChildCount = 0 Then
            chkCanBeParent.Enabled = True
        Else
            chkCanBeParent.Enabled = False
        End If
        chkCanBeParent.Checked = m_img.m_objectwrp.IsCanBeParent
        ComboBoxOutputSize.SelectedIndex = m_img.m_imgOutputSize
        Dim w, h As Integer
        m_img.GetDefaultWH(w, h)
        'Update Masks colors
        CanRegenerate = False
        UpdateMaskColors()
        CanRegenerate = True
    End Sub 'FillImageTab


    Private Sub UpdatePreview()
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
    End Sub 'UpdatePreview

    Public Sub Init()
        If m_blnInitDone = True Then
            Exit Sub
        End If

        OpenFile.m_kernel = m_kernel
        UcManageNameAndAlt1.Init(m_kernel, m_objwrp, m_img.GetPresetName)
        FillImageTab()

        'Not used in jmobile
        If m_kernel.isjQueryMobileVersion Then
            Panel4.Visible = False 'hide opacity shadow radius
            chkKeepAspect.Visible = True
            chkExpandOnClick.Visible = False
            panBorderParamsWC.Visible = False
            chkCanBeParent.Visible = True
        End If

        PanelOutputSize.Visible = m_kernel.isjQueryMobileVersion()

        m_blnInitDone = True
    End Sub 'Init

    Private Sub btnSelFromLib_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelFromLib.Click
        Dim frmselectimage As New FormSelectImage(m_kernel)
        If frmselectimage.ShowDialog(Application.OpenForms(0)) <> DialogResult.OK Then
            Exit Sub
        End If
        If frmselectimage.m_ImageSelect Is Nothing Then Exit Sub
        'save undo
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        Dim j As Integer, imgmask As FormSelectImage.Mask, i As Integer
        j = frmselectimage.m_ImageSelect.Masks.Count
        If j > 0 Then
            'A mask
            m_img.Filename = ""
            m_img.m_masks = Nothing
            m_img.m_srcfilename = frmselectimage.m_ImageSelect.Filename
            ReDim m_img.m_masks(j - 1)
            For i = 1 To j
                imgmask = frmselectimage.m_ImageSelect.Masks(i)

                m_img.m_masks(i - 1) = New LMUtilRes9.CMask

                m_img.m_masks(i - 1).filename = imgmask.Filename
                m_img.m_masks(i - 1).maskcolor.name = imgmask.Color

            Next
        Else
            m_img.Filename = frmselectimage.m_ImageSelect.Filename
        End If
        txtFilename.Text = m_img.Filename

        If (m_img.m_keepratio = 1) And Not m_kernel.isjQueryMobileVersion Then
            'Keep aspect ratio
            Dim ProportionnalRect As Rectangle
            m_img.GetBmpBestFitRect(m_objwrp.w, m_objwrp.h, ProportionnalRect)
            m_objwrp.w = ProportionnalRect.Width
            m_objwrp.h = ProportionnalRect.Height
            m_kernel.ReflectSizeChange(m_objwrp.objectname)
        End If
        'Change proportionnality
        Dim thistab As TabPage = GetTabPage()
        Dim tabpos As LMTabPosition = thistab.Controls.Item(0)
        tabpos.m_propWsurH = m_img.GetProp()
        'Reset params and generate image
        m_img.ReGenerate()
        FillImageTab() 'Needed to reset the src of the image in the textbox
        UpdateMaskColors()
        'change propWsurHsaved in LMtabposition because  tabpos.RadPropWsurH does not do a click
        UpdatePreview()
    End Sub 'btnSelFromLib_Click

    Private Sub UpdateSizeTabGeneral()
        Dim w, h As Integer
        m_img.GetDefaultWH(w, h)
        Dim x, y As Integer
        m_kernel.GetDefaultPosition(x, y, w, h)
        m_objwrp.x = x
        m_objwrp.y = y
        m_objwrp.w = w
        m_objwrp.h = h
        'If image ratio is kept
        Dim objw As Integer = m_objwrp.w
        Dim objh As Integer = m_objwrp.h
        Dim ProportionnalRect As Rectangle
        m_img.GetBmpBestFitRect(objw, objh, ProportionnalRect)
        If (objw <> ProportionnalRect.Width) Or (objh <> ProportionnalRect.Height) Then
            m_objwrp.w = ProportionnalRect.Width
            m_objwrp.h = ProportionnalRect.Height
        End If
        m_kernel.ReflectSizeChange(m_objwrp.objectname)
    End Sub 'UpdateSizeTabGeneral


    Private Function GetTabPage() As TabPage

        Dim mainForm As Object = Application.OpenForms(0)
        Return mainForm.m_UcElement.TabPosition
    End Function 'GetTabPage

    Public Sub butFNSelUp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butFNSelUp.Click
        Dim imageSelected As String
        imageSelected = OpenFile.GetImageFile(Me, txtFilename.Text, True)

        If imageSelected = "" Then
            Exit Sub
        End If
        If imageSelected = txtFilename.Text Then
            Exit Sub
        End If
        'Save Undo
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        txtFilename.Text = imageSelected
        m_img.Filename = txtFilename.Text
        If (m_img.m_keepratio = 1) And Not m_kernel.isjQueryMobileVersion Then
            'Keep aspect ratio
            Dim ProportionnalRect As Rectangle
            m_img.GetBmpBestFitRect(m_objwrp.w, m_objwrp.h, ProportionnalRect)
            m_objwrp.w = ProportionnalRect.Width
            m_objwrp.h = ProportionnalRect.Height
            m_kernel.ReflectSizeChange(m_objwrp.objectname)
        End If
        'Change proportionnality
        Dim tabcontrol1 As TabControl = Me.Parent.Parent
        Dim thistab As TabPage = GetTabPage()
        Dim tabpos As LMTabPosition = thistab.Controls.Item(0)
        tabpos.m_propWsurH = m_img.GetProp()
        FillImageTab() 'Needed to reset the src of the image in the textbox
        UpdateMaskColors()
        'change propWsurHsaved in LMtabposition because  tabpos.RadPropWsurH does not do a click
        UpdatePreview()
    End Sub 'butFNSelUp_Click


    Private Sub chkKeepAspect_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkKeepAspect.CheckedChanged
        If m_blnInitDone = False Then
            Exit Sub
        End If
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        If m_kernel.isjQueryMobileVersion Then
            If chkKeepAspect.Checked Then
                m_img.m_imageSizing = OBJImg.IMAGE_SIZING.MAXWIDTH
            Else
                m_img.m_imageSizing = OBJImg.IMAGE_SIZING.STRETCH
            End If
        Else
            m_img.m_keepratio = -chkKeepAspect.Checked
            If (m_img.m_keepratio = 1) Then
                'Keep aspect ratio
                Dim objw, objh As Integer
                Dim ProportionnalRect As Rectangle
                objw = m_objwrp.w
                objh = m_objwrp.h
                m_img.GetBmpBestFitRect(objw, objh, ProportionnalRect)
                If (objw <> ProportionnalRect.Width) Or (objh <> ProportionnalRect.Height) Then
                    m_objwrp.w = ProportionnalRect.Width
                    m_objwrp.h = ProportionnalRect.Height
                End If
            End If
            'Change proportionnality
            Dim tabcontrol1 As TabControl = Me.Parent.Parent
            Dim thistab As TabPage = GetTabPage()
            Dim tabpos As LMTabPosition = thistab.Controls.Item(0)
            tabpos.m_proportionnal = chkKeepAspect.Checked
            tabpos.m_propWsurH = m_img.GetProp()
        End If
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
        m_kernel.ReflectSizeChange(m_objwrp.objectname)
        If m_objwrp.floating Then m_kernel.PlaceFloatingBoxs()
    End Sub 'chkKeepAspect_CheckedChanged


    Private Sub butMask_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butMask.Click
        Dim frm As New FormMaskAdmin
        frm.Init(m_kernel)
        frm.Source = m_img.m_srcfilename
        Dim c As Integer = m_img.m_masks.Count
        For i As Integer = 0 To c - 1
            Dim filename, maskname As String
            filename = m_img.m_masks(i).filename
            maskname = m_img.m_masks(i).maskcolor.name
            frm.PushMask(maskname, filename)
        Next


        frm.ShowDialog(Application.OpenForms(0))

        If frm.DialogResult = DialogResult.OK Then
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_img.m_filename = ""
            m_img.m_srcfilename = frm.Source
            ReDim m_img.m_masks(frm.GetMaskCount() - 1)
            Dim filename, maskname As String
            Dim mask As LMUtilRes9.CMask
            For i As Integer = 0 To frm.GetMaskCount() - 1
                frm.GetMask(i, maskname, filename)
                mask = New LMUtilRes9.CMask
                mask.filename = filename
                mask.maskcolor.name = maskname
                m_img.m_masks(i) = mask
            Next
            m_img.ReGenerate()
            txtFilename.Text = m_img.Filename
            UpdatePreview()
            UpdateMaskColors()
        End If


        'Then image is changed 
        frm.Dispose()
    End Sub 'butMask_Click


    Private Sub UpdateMaskColors()

        Dim c As Integer = m_img.m_masks.Count
        Dim maskname, filename As String
        If (c = 0) Then
            UcLibColorCombo1.Visible = False
        End If
        If (c < 2) Then
            UcLibColorCombo2.Visible = False
        End If
        If c = 0 Then
            panMaskColors.Visible = False
        Else
            panMaskColors.Visible = True
        End If
        For i As Integer = 0 To c - 1
            filename = m_img.m_masks(i).filename
            maskname = m_img.m_masks(i).maskcolor.name
            Select Case i
                Case 0
                    UcLibColorCombo1.Couleur = maskname
                    UcLibColorCombo1.Visible = True
                Case 1
                    UcLibColorCombo2.Couleur = maskname
                    UcLibColorCombo2.Visible = True
            End Select
        Next
    End Sub 'UpdateMaskColors

    Private Sub UcLibColorComboR1_SettingChanged() Handles UcLibColorCombo1.SettingChanged
        If Not m_blnInitDone Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        'Regenerate image
        Dim c As Integer = m_img.m_masks.Count
        If c = 0 Then Exit Sub
        Dim maskname(c - 1), filename(c - 1) As String
        Dim mask As LMUtilRes9.CMask
        For i As Integer = 0 To c - 1
            filename(i) = m_img.m_masks(i).filename
            maskname(i) = m_img.m_masks(i).maskcolor.name
        Next
        maskname(0) = UcLibColorCombo1.Couleur
        ReDim m_img.m_masks(c - 1)
        For i As Integer = 0 To c - 1
            mask = New LMUtilRes9.CMask
            mask.filename = filename(i)
            mask.maskcolor.name = maskname(i)
            m_img.m_masks(i) = mask
        Next
        UpdateMaskColors()
        If CanRegenerate Then
            m_img.ReGenerate()
        End If

        UpdatePreview()
    End Sub 'UcLibColorComboR1_SettingChanged


    Private Sub UcLibColorComboR2_SettingChanged() Handles UcLibColorCombo2.SettingChanged
        If Not m_blnInitDone Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        'Regenerate image
        Dim c As Integer = m_img.m_masks.Count
        If c < 2 Then Exit Sub
        Dim maskname(c - 1), filename(c - 1) As String
        Dim mask As LMUtilRes9.CMask
        For i As Integer = 0 To c - 1
            filename(i) = m_img.m_masks(i).filename
            maskname(i) = m_img.m_masks(i).maskcolor.name
        Next
        maskname(1) = UcLibColorCombo2.Couleur
        ReDim m_img.m_masks(c - 1)

        For i As Integer = 0 To c - 1
            mask = New LMUtilRes9.CMask
            mask.filename = filename(i)
            mask.maskcolor.name = maskname(i)
            m_img.m_masks(i) = mask
        Next
        UpdateMaskColors()
        If CanRegenerate Then
            m_img.ReGenerate()
        End If
        UpdatePreview()
    End Sub 'UcLibColorComboR2_SettingChanged


    Private Sub UcLibColorBorder_SettingChanged() Handles UcLibColorBorder.SettingChanged 'Change the color of the border
        If Not m_blnInitDone Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        'Regenerate image
        m_img.m_border_color = UcLibColorBorder.Couleur
        If CanRegenerate Then
            m_img.ReGenerate()
        End If
        UpdatePreview()
    End Sub 'UcLibColorBorder_SettingChanged

    Dim CanRegenerate As Boolean = True
    Private Sub UcLibColorCombo1_BeginPaletteChanged() Handles UcLibColorCombo1.BeginPaletteChanged
        CanRegenerate = False
        UcLibColorCombo2.RefreshColors()
    End Sub 'UcLibColorCombo1_BeginPaletteChanged

    Private Sub UcLibColorCombo2_BeginPaletteChanged() Handles UcLibColorCombo2.BeginPaletteChanged
        CanRegenerate = False
        UcLibColorCombo1.RefreshColors()
    End Sub 'UcLibColorCombo2_BeginPaletteChanged

    Private Sub UcLibColorBorder_BeginPaletteChanged() Handles UcLibColorBorder.BeginPaletteChanged
        CanRegenerate = False
        UcLibColorBorder.RefreshColors()
    End Sub 'UcLibColorBorder_BeginPaletteChanged

    Private Sub UcLibColorCombo1_EndPaletteChanged() Handles UcLibColorCombo1.EndPaletteChanged
        CanRegenerate = True
        m_img.ReGenerate()
    End Sub 'UcLibColorCombo1_EndPaletteChanged

    Private Sub UcLibColorCombo2_EndPaletteChanged() Handles UcLibColorCombo2.EndPaletteChanged
        CanRegenerate = True
        m_img.ReGenerate()
    End Sub 'UcLibColorCombo2_EndPaletteChanged

    Private Sub UcLibColorBorder_EndPaletteChanged() Handles UcLibColorBorder.EndPaletteChanged
        CanRegenerate = True
        m_img.ReGenerate()
    End Sub 'UcLibColorBorder_EndPaletteChanged


    Private Sub butUrl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butUrl.Click
        Dim frm As New FormURL(m_kernel)
        If txtFilename.Text.IndexOf("\") = -1 Then
            'No path
            frm.txtURL.Text = txtFilename.Text
        End If
        frm.ShowDialog(Application.OpenForms(0))
        If frm.DialogResult = DialogResult.OK Then
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            Dim url As String = frm.txtURL.Text
            If url = "" Then Exit Sub
            If url = txtFilename.Text Then Exit Sub
            m_img.Filename = url
            FillImageTab()
            UpdatePreview()
        End If
    End Sub 'butUrl_Click

    Private Sub CheckBorderRadius_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBorderRadius.CheckedChanged
        If Not m_blnInitDone Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_img.m_border_radius_check = CheckBorderRadius.Checked
        UpdatePreview()
    End Sub 'CheckBorderRadius_CheckedChanged

    Private Sub CheckShadow_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckShadow.CheckedChanged
        If Not m_blnInitDone Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_img.m_shadow_check = CheckShadow.Checked
        UpdatePreview()
    End Sub 'CheckShadow_CheckedChanged

    'popup properties
    Private Sub TextExpWidth_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextExpWidth.KeyUp
        If e.KeyCode = Keys.Enter Then
            TextExpWidth_LostFocus(Nothing, Nothing)
        End If

        If (e.KeyCode = Keys.Escape) Then
            TextExpWidth.Text = m_img.m_PopupW
            TextExpWidth.SelectionStart = TextExpWidth.Text.Length
        End If
    End Sub 'TextExpWidth_KeyUp

    Private Sub TextExpWidth_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextExpWidth.LostFocus
        'apply new w value

        Try
            If m_img.m_PopupW = CInt(TextExpWidth.Text) Then Exit Sub
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_img.m_PopupW = CInt(TextExpWidth.Text)
            If chkKeepAspect.Checked Then
                Dim neww As Integer
                neww = CInt(TextExpWidth.Text)
                TextExpHeight.Text = Int((neww / m_objwrp.w) * m_objwrp.h)
                m_img.m_PopupH = CInt(TextExpHeight.Text)
            End If

        Catch
        End Try

    End Sub 'TextExpWidth_LostFocus

    Private Sub TextExpHeight_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextExpHeight.KeyUp
        If e.KeyCode = Keys.Enter Then
            TextExpHeight_LostFocus(Nothing, Nothing)
        End If

        If (e.KeyCode = Keys.Escape) Then
            TextExpHeight.Text = m_img.m_PopupH
            TextExpHeight.SelectionStart = TextExpHeight.Text.Length
        End If
    End Sub 'TextExpHeight_KeyUp

    Private Sub TextExpHeight_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextExpHeight.LostFocus
        'apply new h value

        Try
            If m_img.m_PopupH = CInt(TextExpHeight.Text) Then Exit Sub
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_img.m_PopupH = CInt(TextExpHeight.Text)
            If chkKeepAspect.Checked Then
                Dim newh As Integer
                newh = CInt(TextExpHeight.Text)
                TextExpWidth.Text = Int((newh / m_objwrp.h) * m_objwrp.w)
                m_img.m_PopupW = CInt(TextExpWidth.Text)
            End If
        Catch
        End Try


    End Sub 'TextExpHeight_LostFocus

    Private Sub chkExpandOnClick_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkExpandOnClick.CheckedChanged
        If Not m_blnInitDone Then Exit Sub

        panBorderParamsWC.Enabled = chkExpandOnClick.Checked
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_img.m_expandonclick = -chkExpandOnClick.Checked
        m_img.ExpandPopupSyncroJavscript()
        m_kernel.ReflectSizeChange(m_objwrp.objectname)
    End Sub 'chkExpandOnClick_CheckedChanged

    Private Sub ComboBorderStyle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBorderLineStyle.SelectedIndexChanged
        If Not m_blnInitDone Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_img.m_border_style = ComboBorderLineStyle.SelectedIndex
        If m_img.m_border_style = 0 Then 'if no border then disable the colors
            PanelBorder.Enabled = False
        Else
            PanelBorder.Enabled = True
        End If
        UpdatePreview()
    End Sub 'ComboBorderStyle_SelectedIndexChanged

    Private Sub TextBorderThickness_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBorderThickness.KeyUp
        If e.KeyCode = Keys.Enter Then
            TextBorderThickness_LostFocus(Nothing, Nothing)
        End If

        If (e.KeyCode = Keys.Escape) Then
            TextBorderThickness.Text = m_img.m_border_thickness
            TextBorderThickness.SelectionStart = TextBorderThickness.Text.Length
        End If
    End Sub 'TextBorderThickness_KeyUp

    Private Sub TextBorderThickness_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBorderThickness.LostFocus
        'apply new thickness value
        Try
            If m_img.m_border_thickness = CInt(TextBorderThickness.Text) Then Exit Sub
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_img.m_border_thickness = CInt(TextBorderThickness.Text)
            UpdatePreview()
        Catch

        End Try

    End Sub 'TextBorderThickness_LostFocus

    'image sizing
    Private Sub radNone_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        m_img.m_imageSizing = OBJImg.IMAGE_SIZING.NONE
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
        m_kernel.ReflectSizeChange(m_objwrp.objectname)
    End Sub 'radNone_CheckedChanged

    Private Sub radBestfit_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        m_img.m_imageSizing = OBJImg.IMAGE_SIZING.BESTFIT
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
        m_kernel.ReflectSizeChange(m_objwrp.objectname)
    End Sub 'radBestfit_CheckedChanged

    Private Sub radStretch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        m_img.m_imageSizing = OBJImg.IMAGE_SIZING.STRETCH
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
        m_kernel.ReflectSizeChange(m_objwrp.objectname)
    End Sub 'radStretch_CheckedChanged

    Private Sub radZoom_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        m_img.m_imageSizing = OBJImg.IMAGE_SIZING.ZOOM
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
        m_kernel.ReflectSizeChange(m_objwrp.objectname)
    End Sub 'radZoom_CheckedChanged


    Private Sub radMaxWidth_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        m_img.m_imageSizing = OBJImg.IMAGE_SIZING.MAXWIDTH
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
        m_kernel.ReflectSizeChange(m_objwrp.objectname)
    End Sub 'radMaxWidth_CheckedChanged


    Private Sub chkCanBeParent_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCanBeParent.CheckedChanged
        If Not m_blnInitDone Then Exit Sub
        If m_img.m_objectwrp.ChildCount = 0 Then 'if img is not a child of a button then activate "can be parent"
            m_kernel.PushUndoModifyObject(m_objwrp, False)

            m_img.m_objectwrp.IsCanBeParent = chkCanBeParent.Checked
            UpdatePreview()
        End If
    End Sub 'chkCanBeParent_CheckedChanged

    Private Sub PanelName_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelName.Paint

    End Sub 'PanelName_Paint

    Private Sub ComboBoxOutputSize_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxOutputSize.SelectedIndexChanged
        If Not m_blnInitDone Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_img.m_imgOutputSize = ComboBoxOutputSize.SelectedIndex
    End Sub 'ComboBoxOutputSize_SelectedIndexChanged
End Class
