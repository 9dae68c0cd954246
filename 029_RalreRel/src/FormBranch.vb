' Shows a dialog around a branch tab control. The control is built from a factory with the given
' kernel and laid out from this form's resources. Callers then pass a kernel and a branch through
' SetKernelBranch. Escape closes the dialog with Cancel, and Enter closes it with OK.
Imports System.Globalization
Imports System.Threading
Imports RalreRel.VBHelpers
Imports LMUtilRes9
Imports LMUtilRes9.VBHelpers

Public Class FormBranch

    Dim m_kernel As LMHypKernelWrp9.CLMKernel

    Public Sub New(ByVal lang As String, ByRef kern As LMHypKernelWrp9.CLMKernel)
        ' The culture is set before InitializeComponent so that resource lookups in it use this
        ' culture.
        If lang = "cht-TW" Then
            lang = "zh-TW"
        End If
        Thread.CurrentThread.CurrentCulture = New CultureInfo(lang)
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(lang)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_kernel = kern

        Call LMInitControls(Me.Controls, m_kernel)
        ' The factory creates the tab control, not the designer, so its layout is applied from
        ' resources before it is added.
        Me.LmTabBranch1 = New LMFactoryTabBranch().CreateLMTabBranch(m_kernel)

        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormBranch))
        Me.LmTabBranch1.AccessibleDescription = Nothing
        Me.LmTabBranch1.AccessibleName = Nothing
        resources.ApplyResources(Me.LmTabBranch1, "LmTabBranch1")
        Me.LmTabBranch1.BackgroundImage = Nothing
        Me.LmTabBranch1.Name = "LmTabBranch1"
        Me.Controls.Add(Me.LmTabBranch1)
    End Sub

    Public Sub SetKernelBranch(ByVal kernel As LMHypKernelWrp9.CLMKernel, ByVal branch As LMHypKernelWrp9.CLMBranch)
        ' The kernel is forwarded before the branch.
        Me.LmTabBranch1.SetKernel(kernel)

        Me.LmTabBranch1.SetBranch(branch)
    End Sub

    ''' <summary>
    ''' Setting DialogResult on a modal form closes it. Returning True consumes the key.
    ''' </summary>
    Protected Overrides Function ProcessDialogKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If keyData = Keys.Escape Then
            'sends a cancel message
            DialogResult = DialogResult.Cancel
            Return True
        ElseIf keyData = Keys.Enter Then
            'sends an OK message
            DialogResult = DialogResult.OK
            Return True
        Else
            Return MyBase.ProcessDialogKey(keyData)
        End If
    End Function
End Class
