' Shows a tip window whose "don't show" checkbox is kept in the current user's registry. The
' kernel passed to the constructor supplies the registry base path. The DontShow property reads
' and writes the value NePasAfficherInfoCentering under that base plus "Environnement". On load
' the checkbox is filled from the property, and each later change of the checkbox writes straight
' back through it.
Imports System
Imports Microsoft
Imports Microsoft.Win32

Public Class FormDYK_Centering
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

    Dim m_kernel As LMHypKernelWrp9.CLMKernel

    Public Sub New(ByRef kern As LMHypKernelWrp9.CLMKernel)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' The kernel is stored before LMInitControls runs, because that call is handed m_kernel
        ' along with the controls.
        m_kernel = kern


        'Add any initialization after the InitializeComponent() call
        RalreRel.VBHelpers.LMInitControls(Me.Controls, m_kernel)

    End Sub

#End Region


#Region "DPI scaling tip"

    Private m_ResMan As System.Resources.ResourceManager = New System.Resources.ResourceManager("DrareVex.strings", Me.GetType().Assembly)

#End Region

    Public Property DontShow() As Boolean
        Get
            ' Failures are skipped, such as a missing subkey leaving key as Nothing; floatnb then
            ' stays 0, so the property reads False.
            On Error Resume Next
            Dim key As RegistryKey
            Dim kbase As String
            Dim lisenceinfo As String
            Dim floatnb As Integer = 0

            m_kernel.GetRegKeyBase(kbase)

            kbase = kbase & "Environnement"


            key = Registry.CurrentUser.OpenSubKey(kbase, False)
            floatnb = key.GetValue("NePasAfficherInfoCentering")
            key.Close()


            m_kernel.GetAppliactionLanguage(lisenceinfo)
            ' Any nonzero stored value counts as checked; for example, 1 gives True.
            If floatnb = 0 Then
                DontShow = False
            Else
                DontShow = True
            End If
        End Get
        Set(ByVal value As Boolean)
            ' Errors are ignored here too, so if the subkey cannot be opened for writing, nothing
            ' is stored and no error reaches the checkbox handler.
            On Error Resume Next

            Dim key As RegistryKey
            Dim kbase As String

            m_kernel.GetRegKeyBase(kbase)

            kbase = kbase & "Environnement"


            key = Registry.CurrentUser.OpenSubKey(kbase, True)
            If value = True Then
                key.SetValue("NePasAfficherInfoCentering", 1)
            Else
                key.SetValue("NePasAfficherInfoCentering", 0)
            End If
            key.Close()
        End Set
    End Property

    Private Sub FormDYK_DPICentering_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        ' When the stored value differs from the designer state, setting Checked fires
        ' CheckedChanged, which writes the same value back.
        Me.chkDontShow.Checked = DontShow


    End Sub

    Private Sub chkDontShow_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDontShow.CheckedChanged

        DontShow = Me.chkDontShow.Checked

    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)

        ' The link target comes from the RES_URL_DPI_SCALING string in the DrareVex.strings
        ' resources.
        VBHelpers.FireURL(m_ResMan.GetString("RES_URL_DPI_SCALING"))

    End Sub

End Class
