' Backs an information dialog about piracy that has a "don't show again" checkbox. The flag is
' persisted as NePasAfficherInfoPiratage under the kernel's registry base path plus
' "Environnement" in the current user's hive. Load fills the checkbox from the registry, and each
' change writes it back.
Imports Microsoft.Win32
Imports RalreRel.VBHelpers
Imports LMHypKernelWrp9

Public Class FormDYK_Piratage

    Private m_kernel As CLMKernel
    Public Sub New(ByRef kern As CLMKernel)
        MyBase.New()
        InitializeComponent()
        ' called to initialize class members 
        m_kernel = kern
        'initialize custome controls
        LMInitControls(Me.Controls, m_kernel)
    End Sub

    Public Property DontShow() As Boolean
        Get
            On Error Resume Next

            Dim RK As RegistryKey

            Dim Skey As String

            Dim NePasafficher As Integer = 0

            Dim mylanguage As String

            m_kernel.GetRegKeyBase(Skey)
            Skey = Skey & "Environnement"

            ' A missing key or value leaves NePasafficher at 0, so the getter returns False.
            RK = Registry.CurrentUser.OpenSubKey(Skey, False)
            NePasafficher = RK.GetValue("NePasAfficherInfoPiratage")
            RK.Close()
            m_kernel.GetAppliactionLanguage(mylanguage)


            If NePasafficher = 0 Then
                Return (False)
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            On Error Resume Next

            Dim RK As RegistryKey
            Dim Skey As String
            m_kernel.GetRegKeyBase(Skey)
            Skey = Skey & "Environnement"
            ' The key is opened writable but not created, so a missing key leaves the setting
            ' unsaved.
            RK = Registry.CurrentUser.OpenSubKey(Skey, True)

            If value = True Then
                RK.SetValue("NePasAfficherInfoPiratage", 1)
            Else
                RK.SetValue("NePasAfficherInfoPiratage", 0)
            End If
            RK.Close()

        End Set
    End Property

    Private Sub FormDYK_Piratage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        chkDontShow.Checked = DontShow
    End Sub

    Private Sub chkDontShow_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDontShow.CheckedChanged
        DontShow = chkDontShow.Checked
    End Sub
End Class
