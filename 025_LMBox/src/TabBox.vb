' Provides the settings panel for one box object: each control shows one field of m_box, and each
' edit is written back to that field. The constructor gets the kernel and the application
' language, and Init fills the controls once from m_box. After Init, each handler pushes an undo
' entry for the object, writes the new value into m_box, and asks the kernel to reflect the
' change. Text fields are committed on LostFocus or Enter and are restored on Escape. The shadow
' checkbox and the elevation text are kept in step through CheckControlContext, which uses the
' m_checkingControls guard.
#Region "Imports"

Imports Microsoft.VisualBasic
Imports System
Imports System.Drawing
Imports System.ComponentModel

#End Region

Partial Public Class TabBox

    ''' <summary>
    ''' Object wrapper given to the constructor; it is the target of every undo push, and its
    ''' objectname is what UpdatePreview reports to the kernel.
    ''' </summary>
    Public m_objwrp As LMHypKernelWrp9.CLMObject
    ''' <summary>
    ''' Box whose m_ fields FillBoxTab reads into the controls and the change handlers write back.
    ''' </summary>
    Public m_box As OBJBox
    ''' <summary>
    ''' Passed to GetKernel in the constructor and used right after, so that call must set it before
    ''' anything else here touches the kernel.
    ''' </summary>
    Public m_kernel As LMHypKernelWrp9.CLMKernel
    Public lang As String
    Public slang As String

    ''' <summary>
    ''' Stays False until Init has filled every control, and handlers return early while it is
    ''' False, so the change events raised by FillBoxTab neither push undo entries nor write values
    ''' back into m_box. It also makes a second Init call do nothing.
    ''' </summary>
    Private m_blnInitDone As Boolean = False

    ''' <summary>
    ''' Image file picker used by butFNSelUp_Click; Init hands it the kernel before any click can
    ''' reach it.
    ''' </summary>
    Private OpenFile As RalreRel.ClassOpenFile = New RalreRel.ClassOpenFile

    ''' <summary>
    ''' Loads string resources named "LMBox.strings" from the assembly that holds this control's
    ''' type.
    ''' </summary>
    Private ResMan As Resources.ResourceManager = New Resources.ResourceManager("LMBox.strings", Me.GetType().Assembly)

    Private KernelUtil As RalreRel.Util = New RalreRel.Util

    ''' <summary>
    ''' The order matters here: the kernel must be obtained before the language can be read, and
    ''' InitializeComponent must create the controls before LMInitControls receives them together
    ''' with the kernel.
    ''' </summary>
    Public Sub New(ByVal objmanage As OBJBox, ByVal obj As LMHypKernelWrp9.CLMObject)
        MyBase.New()

        m_box = objmanage
        m_objwrp = obj
        m_objwrp.GetKernel(m_kernel)
        m_kernel.GetAppliactionLanguage(lang)
        ' For "en-US", lang becomes "en" and slang becomes "US". Without a hyphen, slang is empty.
        Dim langParts() As String = lang.Split("-"c)
        Me.lang = langParts(0)
        If langParts.Length > 1 Then Me.slang = langParts(1) Else Me.slang = ""
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        RalreRel.VBHelpers.LMInitControls(Me.Controls, m_kernel)
    End Sub

    ''' <summary>
    ''' Repeated calls are ignored, so it can be invoked whenever the tab is shown. The colour
    ''' pickers get the kernel before FillBoxTab assigns their Couleur values, and the done flag is
    ''' set last so that nothing FillBoxTab triggers is treated as a user edit.
    ''' </summary>
    Public Sub Init()

        If (m_blnInitDone) Then Return

        Me.OpenFile.m_kernel = Me.m_kernel

        UcLibBorderColor.Init(m_kernel)
        UcLibShadowColor.Init(m_kernel)
        UcLibBodyGradientColor1.Init(m_kernel)
        UcLibBodyGradientColor2.Init(m_kernel)
        UcLibHeaderGradientColor1.Init(m_kernel)
        UcLibHeaderGradientColor2.Init(m_kernel)
        UcLibFooterGradientColor1.Init(m_kernel)
        UcLibFooterGradientColor2.Init(m_kernel)

        FillBoxTab()

        m_blnInitDone = True
    End Sub

    ''' <summary>
    ''' Copies every stored box setting into its control, converting integers to text implicitly for
    ''' the text boxes. It then applies the enabling rules that the change handlers apply later, so
    ''' the initial state matches what an edit would produce.
    ''' </summary>
    Private Sub FillBoxTab()

        cbShape.SelectedIndex = m_box.m_Shape
        txtCornerRoundness.Text = m_box.m_ShapeRoundness
        txtBorderThickness.Text = m_box.m_BorderThickness

        UcLibBorderColor.Couleur = m_box.m_BorderColor

        UcLibShadowColor.Couleur = m_box.m_ShadowColor


        UcLibBodyGradientColor1.Couleur = m_box.m_BodyGradientColor1
        UcLibBodyGradientColor2.Couleur = m_box.m_BodyGradientColor2
        txtLightAngle.Text = m_box.m_LightAngle
        txtElevation.Text = m_box.m_Elevation
        txtShadowBlur.Text = m_box.m_ShadowBlur
        cbBodyGradientStyle.SelectedIndex = m_box.m_BodyGradientStyle
        txtFilename.Text = m_box.m_BodyBGFilename


        chbHeader.Checked = m_box.m_Header
        txtHeaderHeight.Text = m_box.m_HeaderHeight
        cbHeaderGradientStyle.SelectedIndex = m_box.m_HeaderGradientStyle
        UcLibHeaderGradientColor1.Couleur = m_box.m_HeaderGradientColor1
        UcLibHeaderGradientColor2.Couleur = m_box.m_HeaderGradientColor2
        PanelHeader.Enabled = chbHeader.Checked

        chbFooter.Checked = m_box.m_Footer
        txtFooterHeight.Text = m_box.m_FooterHeight
        cbFooterGradientStyle.SelectedIndex = m_box.m_FooterGradientStyle
        UcLibFooterGradientColor1.Couleur = m_box.m_FooterGradientColor1
        UcLibFooterGradientColor2.Couleur = m_box.m_FooterGradientColor2
        PanelFooter.Enabled = chbFooter.Checked

        ' Corner roundness applies only to the square and round-rectangle shapes;
        ' cbShape_SelectedIndexChanged repeats this test, so any new rounded shape has to be added
        ' in both places.
        If cbShape.SelectedIndex = KernelManageObject.BoxShape.BoxShapeSquare Or cbShape.SelectedIndex = KernelManageObject.BoxShape.BoxShapeRoundRectangle Then
            Me.txtCornerRoundness.Enabled = True
        Else
            Me.txtCornerRoundness.Enabled = False
        End If
        LabelRoundess.Enabled = Me.txtCornerRoundness.Enabled

        ' Derives the shadow checkbox and Panel1 from the elevation text just filled, while
        ' m_checkingControls keeps chkShadow_CheckedChanged from reacting.
        CheckControlContext()

    End Sub
  
    ''' <summary>
    ''' Draws the box into the paint graphics, using the clip rectangle's position and size as the
    ''' drawing bounds.
    ''' </summary>
    Private Sub panPreview_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        If m_box Is Nothing Then Return
        m_box.Draw(e.Graphics, e.ClipRectangle.X, e.ClipRectangle.Y, e.ClipRectangle.Width, e.ClipRectangle.Height)
    End Sub
   
    ''' <summary>
    ''' Does nothing before Init completes; afterwards it tells the kernel that the object named by
    ''' objectname changed.
    ''' </summary>
    Private Sub UpdatePreview()
        If (m_blnInitDone = False) Then Return
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
    End Sub

    ''' <summary>
    ''' Enter commits by calling the LostFocus handler directly, so the value is stored without the
    ''' box losing focus. Escape discards the typed text, reloads the stored value, and moves the
    ''' caret to its end. The other numeric text boxes follow the same pattern.
    ''' </summary>
    Private Sub txtCornerRoundness_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCornerRoundness.KeyUp
        If (CInt(e.KeyCode) = Windows.Forms.Keys.Enter) Then
            txtCornerRoundness_LostFocus(Nothing, Nothing)
        End If
        If (CInt(e.KeyCode) = Windows.Forms.Keys.Escape) Then
            txtCornerRoundness.Text = m_box.m_ShapeRoundness
            txtCornerRoundness.SelectionStart = txtCornerRoundness.Text.Length
        End If
    End Sub


    ''' <summary>
    ''' The stored value is compared before anything is recorded, so retyping the same number adds
    ''' no undo entry. For example, with roundness 10, the text "10" returns at once, while "12"
    ''' pushes undo (capturing 10), stores 12 and refreshes. Text that is not numeric, such as "abc"
    ''' or an empty box, makes CType throw; the empty Catch then leaves m_box untouched while the
    ''' box keeps showing the rejected text.
    ''' </summary>
    Private Sub txtCornerRoundness_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCornerRoundness.LostFocus
        Try
            If m_box.m_ShapeRoundness = CType(txtCornerRoundness.Text, Integer) Then Return
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_box.m_ShapeRoundness = CType(txtCornerRoundness.Text, Integer)
            UpdatePreview()
        Catch
        End Try

    End Sub

    Private Sub txtBorderThickness_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBorderThickness.KeyUp
        If (CInt(e.KeyCode) = Windows.Forms.Keys.Enter) Then
            txtBorderThickness_LostFocus(Nothing, Nothing)
        End If

        If (CInt(e.KeyCode) = Windows.Forms.Keys.Escape) Then
            txtBorderThickness.Text = m_box.m_BorderThickness
            txtBorderThickness.SelectionStart = txtBorderThickness.Text.Length
        End If
    End Sub


    ''' <summary>
    ''' Same commit rule as corner roundness, applied to border thickness.
    ''' </summary>
    Private Sub txtBorderThickness_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBorderThickness.LostFocus
        Try
            If m_box.m_BorderThickness = CType(txtBorderThickness.Text, Integer) Then Return
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_box.m_BorderThickness = CType(txtBorderThickness.Text, Integer)
            UpdatePreview()
        Catch
        End Try

    End Sub

    Private Sub txtLightAngle_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLightAngle.KeyUp
        If (CInt(e.KeyCode) = Windows.Forms.Keys.Enter) Then
            txtLightAngle_LostFocus(Nothing, Nothing)
        End If

        If (CInt(e.KeyCode) = Windows.Forms.Keys.Escape) Then
            txtLightAngle.Text = m_box.m_LightAngle
            txtLightAngle.SelectionStart = txtLightAngle.Text.Length
        End If
    End Sub


    Private Sub txtLightAngle_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLightAngle.LostFocus
        Try
            If m_box.m_LightAngle = CType(txtLightAngle.Text, Integer) Then Return
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_box.m_LightAngle = CType(txtLightAngle.Text, Integer)
            UpdatePreview()
        Catch
        End Try
    End Sub

    Private Sub txtElevation_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtElevation.KeyUp
        If (CInt(e.KeyCode) = Windows.Forms.Keys.Enter) Then
            txtElevation_LostFocus(Nothing, Nothing)
        End If

        If (CInt(e.KeyCode) = Windows.Forms.Keys.Escape) Then
            txtElevation.Text = m_box.m_Elevation
            txtElevation.SelectionStart = txtElevation.Text.Length
        End If
    End Sub


    ''' <summary>
    ''' Besides storing the value, this handler re-derives the shadow checkbox, so typing 0 unchecks
    ''' it and disables Panel1, and any other number checks it. If the text is not numeric, the
    ''' exception skips that step, and the checkbox keeps its previous state.
    ''' </summary>
    Private Sub txtElevation_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtElevation.LostFocus
        Try
            If m_box.m_Elevation = CType(txtElevation.Text, Integer) Then Return
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_box.m_Elevation = CType(txtElevation.Text, Integer)
            UpdatePreview()
            CheckControlContext()

        Catch
        End Try
    End Sub

    Private Sub txtShadowBlur_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtShadowBlur.KeyUp
        If (CInt(e.KeyCode) = Windows.Forms.Keys.Enter) Then
            txtShadowBlur_LostFocus(Nothing, Nothing)
        End If

        If (CInt(e.KeyCode) = Windows.Forms.Keys.Escape) Then
            txtShadowBlur.Text = m_box.m_ShadowBlur
            txtShadowBlur.SelectionStart = txtShadowBlur.Text.Length
        End If
    End Sub


    ''' <summary>
    ''' Same commit rule, applied to shadow blur; unlike elevation, blur does not affect the shadow
    ''' checkbox.
    ''' </summary>
    Private Sub txtShadowBlur_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtShadowBlur.LostFocus
        Try
            If m_box.m_ShadowBlur = CType(txtShadowBlur.Text, Integer) Then Return
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_box.m_ShadowBlur = CType(txtShadowBlur.Text, Integer)
            UpdatePreview()
        Catch
        End Try
    End Sub

    Private Sub txtHeaderHeight_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHeaderHeight.KeyUp
        If (CInt(e.KeyCode) = Windows.Forms.Keys.Enter) Then
            txtHeaderHeight_LostFocus(Nothing, Nothing)
        End If

        If (CInt(e.KeyCode) = Windows.Forms.Keys.Escape) Then
            txtHeaderHeight.Text = m_box.m_HeaderHeight
            txtHeaderHeight.SelectionStart = txtHeaderHeight.Text.Length
        End If
    End Sub


    Private Sub txtHeaderHeight_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHeaderHeight.LostFocus
        Try
            If m_box.m_HeaderHeight = CType(txtHeaderHeight.Text, Integer) Then Return
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_box.m_HeaderHeight = CType(txtHeaderHeight.Text, Integer)
            UpdatePreview()
        Catch
        End Try
    End Sub

    Private Sub txtFooterHeight_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFooterHeight.KeyUp
        If (CInt(e.KeyCode) = Windows.Forms.Keys.Enter) Then
            txtFooterHeight_LostFocus(Nothing, Nothing)
        End If

        If (CInt(e.KeyCode) = Windows.Forms.Keys.Escape) Then
            txtFooterHeight.Text = m_box.m_FooterHeight
            txtFooterHeight.SelectionStart = txtFooterHeight.Text.Length
        End If
    End Sub


    Private Sub txtFooterHeight_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFooterHeight.LostFocus
        Try
            If m_box.m_FooterHeight = CType(txtFooterHeight.Text, Integer) Then Return
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_box.m_FooterHeight = CType(txtFooterHeight.Text, Integer)
            UpdatePreview()
        Catch
        End Try
    End Sub


    ''' <summary>
    ''' Runs only after Init, and it pushes undo without comparing against the old shape, because
    ''' the index-changed event fires only when the selection actually changes. The selected index
    ''' is stored directly as the shape value, so the list order must match the shape numbering.
    ''' </summary>
    Private Sub cbShape_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbShape.SelectedIndexChanged
        If (m_blnInitDone = False) Then Return
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_box.m_Shape = cbShape.SelectedIndex

        If cbShape.SelectedIndex = KernelManageObject.BoxShape.BoxShapeSquare Or cbShape.SelectedIndex = KernelManageObject.BoxShape.BoxShapeRoundRectangle Then
            Me.txtCornerRoundness.Enabled = True
        Else
            Me.txtCornerRoundness.Enabled = False
        End If
        LabelRoundess.Enabled = Me.txtCornerRoundness.Enabled

        UpdatePreview()
    End Sub


    ''' <summary>
    ''' The list index is stored as the gradient style, so the item order must follow the style
    ''' numbering; the header and footer lists below work the same way.
    ''' </summary>
    Private Sub cbBodyGradientStyle_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbBodyGradientStyle.SelectedIndexChanged
        If (m_blnInitDone = False) Then Return
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_box.m_BodyGradientStyle = cbBodyGradientStyle.SelectedIndex
        UpdatePreview()
    End Sub
  
    Private Sub cbHeaderGradientStyle_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbHeaderGradientStyle.SelectedIndexChanged
        If (m_blnInitDone = False) Then Return
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_box.m_HeaderGradientStyle = cbHeaderGradientStyle.SelectedIndex
        UpdatePreview()
    End Sub
 
    Private Sub cbFooterGradientStyle_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbFooterGradientStyle.SelectedIndexChanged
        If (m_blnInitDone = False) Then Return
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_box.m_FooterGradientStyle = cbFooterGradientStyle.SelectedIndex
        UpdatePreview()
    End Sub

    ''' <summary>
    ''' Enabling PanelHeader along with the flag keeps the header height, style and colours editable
    ''' only while a header is drawn; chbFooter does the same for PanelFooter.
    ''' </summary>
    Private Sub chbHeader_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbHeader.CheckedChanged
        If (m_blnInitDone = False) Then Return
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_box.m_Header = chbHeader.Checked
        PanelHeader.Enabled = chbHeader.Checked
        UpdatePreview()
    End Sub

    Private Sub chbFooter_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbFooter.CheckedChanged
        If (m_blnInitDone = False) Then Return
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_box.m_Footer = chbFooter.Checked
        PanelFooter.Enabled = chbFooter.Checked
        UpdatePreview()
    End Sub
   
    ''' <summary>
    ''' Each colour picker raises SettingChanged after its Couleur has changed, and the new colour
    ''' is read from it after the undo entry captures the old one. The seven other colour handlers
    ''' below differ only in the field they set.
    ''' </summary>
    Private Sub UcLibBorderColor_SettingChanged() Handles UcLibBorderColor.SettingChanged
        If (m_blnInitDone = False) Then Return
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_box.m_BorderColor = UcLibBorderColor.Couleur
       
        UpdatePreview()
    End Sub

    Private Sub UcLibShadowColor_SettingChanged() Handles UcLibShadowColor.SettingChanged
        If (m_blnInitDone = False) Then Return
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_box.m_ShadowColor = UcLibShadowColor.Couleur
       
        UpdatePreview()
    End Sub

    Private Sub UcLibBodyGradientColor1_SettingChanged() Handles UcLibBodyGradientColor1.SettingChanged
        If (m_blnInitDone = False) Then Return
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_box.m_BodyGradientColor1 = UcLibBodyGradientColor1.Couleur
        UpdatePreview()
    End Sub

    Private Sub UcLibBodyGradientColor2_SettingChanged() Handles UcLibBodyGradientColor2.SettingChanged
        If (m_blnInitDone = False) Then Return
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_box.m_BodyGradientColor2 = UcLibBodyGradientColor2.Couleur
        
        UpdatePreview()
    End Sub
    Private Sub UcLibHeaderGradientColor1_SettingChanged() Handles UcLibHeaderGradientColor1.SettingChanged
        If (m_blnInitDone = False) Then Return
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_box.m_HeaderGradientColor1 = UcLibHeaderGradientColor1.Couleur
        
        UpdatePreview()
    End Sub
    Private Sub UcLibHeaderGradientColor2_SettingChanged() Handles UcLibHeaderGradientColor2.SettingChanged
        If (m_blnInitDone = False) Then Return
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_box.m_HeaderGradientColor2 = UcLibHeaderGradientColor2.Couleur
  
        UpdatePreview()
    End Sub

    Private Sub UcLibFooterGradientColor1_SettingChanged() Handles UcLibFooterGradientColor1.SettingChanged
        If (m_blnInitDone = False) Then Return
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_box.m_FooterGradientColor1 = UcLibFooterGradientColor1.Couleur

        UpdatePreview()
    End Sub
    Private Sub UcLibFooterGradientColor2_SettingChanged() Handles UcLibFooterGradientColor2.SettingChanged
        If (m_blnInitDone = False) Then Return
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_box.m_FooterGradientColor2 = UcLibFooterGradientColor2.Couleur

        UpdatePreview()
    End Sub

    ''' <summary>
    ''' The current filename is passed as the dialog's starting point. An empty result, or a choice
    ''' equal to the current file, returns before any undo entry is pushed.
    ''' </summary>
    Private Sub butFNSelUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butFNSelUp.Click
        Dim filename As String
        Dim blnOpenFromEmpty As Boolean
        If m_box.m_BodyBGFilename = "" Then blnOpenFromEmpty = True
        filename = OpenFile.GetImageFile(Me, txtFilename.Text, True)
        If (filename = "") Then Return
        If (filename = txtFilename.Text) Then Return
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        txtFilename.Text = filename
        m_box.m_BodyBGFilename = txtFilename.Text
        UpdatePreview()
    End Sub

    Public Sub Finish()

    End Sub
  
    ''' <summary>
    ''' Pushes an undo entry and clears the image, even when no file was set.
    ''' </summary>
    Private Sub ButDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButDelete.Click
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        txtFilename.Text = ""
        m_box.m_BodyBGFilename = ""
        UpdatePreview()
    End Sub

    ''' <summary>
    ''' True only while CheckControlContext is setting chkShadow.Checked. chkShadow_CheckedChanged
    ''' checks it so that syncing the checkbox from the elevation is not mistaken for a user toggle,
    ''' which would overwrite elevation and blur.
    ''' </summary>
    Private m_checkingControls As Boolean = False
    ''' <summary>
    ''' TryParse leaves val at 0 when parsing fails, so an empty or non-numeric elevation counts as
    ''' no shadow. For example, "14" checks the box and enables Panel1, while "" or "0" unchecks it
    ''' and disables Panel1.
    ''' </summary>
    Private Sub CheckControlContext()
        m_checkingControls = True
        Dim val As Integer = 0
        Integer.TryParse(txtElevation.Text, val)
        If val = 0 Then
            chkShadow.Checked = False
        Else
            chkShadow.Checked = True
        End If
        Me.Panel1.Enabled = chkShadow.Checked
        m_checkingControls = False
    End Sub
    ''' <summary>
    ''' A user toggle writes preset values through the elevation and blur handlers: 0 and 0 when
    ''' unchecked, 14 and 5 when checked. Those handlers push their own undo entries whenever a
    ''' value actually changes, in addition to the one pushed here.
    ''' </summary>
    Private Sub chkShadow_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShadow.CheckedChanged
        If m_checkingControls = True Then Return

        If chkShadow.Checked = False Then
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            txtElevation.Text = "0"
            ' This handler calls CheckControlContext itself when elevation changes, and the guard
            ' set there stops this method from running again.
            txtElevation_LostFocus(Nothing, Nothing)

            txtShadowBlur.Text = "0"
            txtShadowBlur_LostFocus(Nothing, Nothing)
        Else
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            txtElevation.Text = "14"
            txtElevation_LostFocus(Nothing, Nothing)
            txtShadowBlur.Text = "5"
            txtShadowBlur_LostFocus(Nothing, Nothing)
        End If
        ' The final sync is still needed when elevation already held the target value, because the
        ' LostFocus handler then returns early without calling CheckControlContext.
        CheckControlContext()
    End Sub
End Class
