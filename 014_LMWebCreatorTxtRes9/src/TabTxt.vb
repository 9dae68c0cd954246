' A WinForms user control for editing a text object's display settings: background colour,
' marquee, bold, italic, underline and text colour. The constructor sets the thread culture,
' builds the controls, takes the kernel from the text object and splits the language code. Init
' must run once to load the object's values into the controls. Until it has run, the checkbox and
' background handlers return at once. Each edit pushes an undo snapshot, changes the object, then
' calls ReflectPropertyChange with the object's name.
Imports System.ComponentModel


Public Class TabTxt
    Inherits System.Windows.Forms.UserControl
    Private KernelUtil As New RalreRel.Util

    Public m_txt As LMHypTxtWRP9.CLMTxt
    Public m_kernel As LMHypKernelWrp9.CLMKernel
    Public lang As String
    Public slang As String
    Dim ResMan As New System.Resources.ResourceManager("LMWebCreatorTxtRes9.strings", Me.GetType().Assembly)
    Private m_blnInitDone As Boolean = False


    Public Sub New(ByRef texte As LMHypTxtWRP9.CLMTxt, ByVal lang As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(lang)
        ' Both cultures are set before InitializeComponent so resources loaded there resolve for
        ' lang; the setting applies to the whole thread and stays after construction.
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(lang)
        InitializeComponent()
        m_txt = texte
        m_txt.GetKernel(m_kernel)
        Dim langParts() As String
        ' "fr-FR" gives lang "fr" and slang "FR"; without a hyphen, slang is empty.
        langParts = lang.Split("-"c)
        Me.lang = langParts(0)
        If langParts.Length > 1 Then slang = langParts(1) Else slang = ""

        ' The name panel stays visible only when the kernel reports the jQuery Mobile version.
        If (m_kernel.isjQueryMobileVersion() = False) Then
            PanelName.Visible = False
        End If


        RalreRel.VBHelpers.LMInitControls(Me.Controls, m_kernel)


    End Sub

    Private Sub FillTxtTab()

        ' Runs while m_blnInitDone is still False, so the CheckedChanged events these assignments
        ' raise exit early and record no undo.
        UcLibBackgroundColor.Couleur = m_txt.BgColorStr
        CheckMarquee.Checked = m_txt.marquee
        CheckBold.Checked = m_txt.hyperbold
        CheckItalic.Checked = m_txt.hyperitalic
        CheckUnderline.Checked = m_txt.hyperunderline
    End Sub

    Public Sub Init()
        ' Repeated calls return here, so controls are filled and child controls initialised only
        ' once.
        If m_blnInitDone = True Then Exit Sub
        UcLibBackgroundColor.Init(m_kernel)
        m_txt.GetKernel(m_kernel)
        UcManageNameAndAlt1.Init(m_kernel, CType(m_txt, LMHypKernelWrp9.CLMObject), "Text")
        FillTxtTab()
        ' Set only after FillTxtTab, so later user changes are the first to reach the object.
        m_blnInitDone = True
    End Sub

    Private Sub CheckMarquee_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckMarquee.CheckedChanged
        If m_blnInitDone = False Then Exit Sub
        ' The snapshot is taken before the property changes so undo restores the previous value.
        m_kernel.PushUndoModifyObject(m_txt, False)
        m_txt.marquee = CheckMarquee.Checked
        m_kernel.ReflectPropertyChange(m_txt.ObjectName)
    End Sub

    Private Sub CheckBold_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBold.CheckedChanged
        If m_blnInitDone = False Then Exit Sub
        m_kernel.PushUndoModifyObject(m_txt, False)
        m_txt.hyperbold = CheckBold.Checked
        m_kernel.ReflectPropertyChange(m_txt.ObjectName)
    End Sub

    Private Sub CheckItalic_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckItalic.CheckedChanged
        If m_blnInitDone = False Then Exit Sub
        m_kernel.PushUndoModifyObject(m_txt, False)
        m_txt.hyperitalic = CheckItalic.Checked
        m_kernel.ReflectPropertyChange(m_txt.ObjectName)
    End Sub

    Private Sub CheckUnderline_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckUnderline.CheckedChanged
        If m_blnInitDone = False Then Exit Sub
        m_kernel.PushUndoModifyObject(m_txt, False)
        m_txt.hyperunderline = CheckUnderline.Checked
        m_kernel.ReflectPropertyChange(m_txt.ObjectName)
    End Sub

    Private Sub ButChooseTextColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButChooseTextColor.Click
        Dim rr, gg, bb As Integer

        ' The object's current colour becomes the dialog's start value, e.g. 255,0,0 opens on red.
        m_txt.GetHyperColor(rr, gg, bb)
        Dim mCurrentRgb As Color = Nothing
        mCurrentRgb = Color.FromArgb(rr, gg, bb)
        Dim p_oParent As Form = Application.OpenForms(0)
        ' ChooseColor returns False on cancel; the object is then left unchanged and no undo entry
        ' is pushed. This handler has no Init check.
        If (KernelUtil.ChooseColor(m_kernel, p_oParent, mCurrentRgb, mCurrentRgb)) = False Then Exit Sub
        m_kernel.PushUndoModifyObject(m_txt, False)
        m_txt.SetHyperColor(mCurrentRgb.R, mCurrentRgb.G, mCurrentRgb.B)
        m_kernel.ReflectPropertyChange(m_txt.ObjectName)
    End Sub

    Private Sub UcLibBodyGradientColor1_SettingChanged() Handles UcLibBackgroundColor.SettingChanged
        If m_blnInitDone = False Then
            Exit Sub
        End If
        m_kernel.PushUndoModifyObject(m_txt, False)
        m_txt.BgColorStr = UcLibBackgroundColor.Couleur
        m_kernel.ReflectPropertyChange(m_txt.ObjectName)
    End Sub

End Class
