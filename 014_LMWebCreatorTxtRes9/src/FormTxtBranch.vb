' Dialog for editing one text branch through an action tab and a branch tab. The constructor sets
' the thread cultures, splits the language code, stores the passed objects, fetches the kernel and
' adds a factory-made branch tab to TabLink. Filling both tabs waits for the first activation. OK
' or Enter records whether anything was done and commits the action tab, while Escape cancels.
Imports RalreRel
Imports LMHypTxtWRP9
Imports LMHypKernelWrp9

Public Class FormTxtBranch
#Region "Variables"
    Private KernelUtil As New Util
    Public m_txtbranch As CLMTxtBranch
    Public m_branch As CLMBranch
    Public m_currentname As String
    Public m_kernel As CLMKernel
    Public m_txt As CLMTxt
    Public m_lang As String
    Public m_slang As String
    Public m_IsDoingSometing As Boolean

    Private ResMan As New System.Resources.ResourceManager("LMWebCreatorTxtRes9.strings", Me.GetType.Assembly)
    Private m_blnInitDone As Boolean = False

#End Region

    Public Sub New(ByVal txt As CLMTxt, ByVal txtbranch As CLMTxtBranch, ByVal curname As String, ByVal branch As CLMBranch, ByVal lang As String)
        MyBase.New()
        ' Both cultures are set before InitializeComponent so localized resources load in the
        ' requested language; an invalid name makes CultureInfo throw.
        System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(lang)

        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(lang)

        InitializeComponent()
        ' "zh-TW" gives m_lang "zh" and m_slang "TW"; without a hyphen, m_slang is empty.
        Dim lang2() As String = lang.Split("-"c)
        m_lang = lang2(0)
        If lang2.Length > 1 Then m_slang = lang2(1) Else m_slang = ""

        m_txt = txt
        m_txtbranch = txtbranch
        m_currentname = curname
        m_branch = branch
        m_txt.GetKernel(m_kernel)

        VBHelpers.LMInitControls(Me.Controls, m_kernel)
        ' The branch tab comes from a factory bound to the kernel, so its layout, tooltip and
        ' parent are applied by hand from the FormBranch resources.
        LmTabBranch1 = (New LMFactoryTabBranch).CreateLMTabBranch(m_kernel)

        Dim ResourceManager As New System.ComponentModel.ComponentResourceManager(GetType(FormBranch))

        LmTabBranch1.AccessibleDescription = Nothing
        LmTabBranch1.AccessibleName = Nothing
        ResourceManager.ApplyResources(LmTabBranch1, "LmTabBranch1")
        LmTabBranch1.BackgroundImage = Nothing
        LmTabBranch1.Name = "LmTabBranch1"
        Me.ToolTip1.SetToolTip(LmTabBranch1, ResourceManager.GetString("LmTabBranch1.ToolTip"))

        TabLink.Controls.Add(LmTabBranch1)
    End Sub

#Region "Events"

    Private Sub ButOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButOk.Click
        ' Defaults to True; only a branch with an empty LinkTo lets the action tab decide, and
        ' ModifyDialog maps this flag to 1 or 0.
        m_IsDoingSometing = True
        If m_branch.LinkTo = "" Then m_IsDoingSometing = LmTabAction.IsDoingSometing
        LmTabAction.OK()
        Me.Close()
    End Sub
#End Region

    Private Sub FillActionTab()
        Dim descs() As String, events() As String
        m_txtbranch.GetEventsName(events)
        m_txtbranch.GetEventsDescription(descs)
        LmTabAction.SetTabActionData(m_lang, m_slang, m_kernel, m_txt, m_branch.BranchName, True, True, events, descs)
        m_txt.ObjectName = m_currentname
        LmTabAction.ActivateForm()
    End Sub

    Private Sub FillBranchTab()
        LmTabBranch1.SetKernel(m_kernel)
        LmTabBranch1.SetBranch(m_branch)

    End Sub

#Region "Activación del form"

    Protected Overrides Sub OnActivated(ByVal e As System.EventArgs)
        ' Activated fires each time the form regains focus, so this flag limits tab filling to the
        ' first time.
        If m_blnInitDone Then Return
        ' Replaces the kernel taken from the text in the constructor with the branch's kernel
        ' before the tabs use it.
        m_branch.GetKernel(m_kernel)
        FillActionTab()

        FillBranchTab()

        m_blnInitDone = True
    End Sub
#End Region

#Region "Teclas"
    Protected Overrides Function ProcessDialogKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If keyData = Keys.Escape Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
            Return True
        ElseIf keyData = Keys.Enter Then
            ' Setting OK first makes ShowDialog report OK, then the OK button's path runs.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            ButOk_Click(Nothing, Nothing)
            Me.Close()
            Return True
        End If
        ' Any other key keeps the default dialog handling.
        Return MyBase.ProcessDialogKey(keyData)
    End Function
#End Region
End Class
