' Backs an information dialog about site optimization that has a "don't show again" checkbox. The
' flag is persisted as NePasAfficherInfoSiteOptimazation under the kernel's registry base path
' plus "Environnement" in the current user's hive. Load fills the checkbox from the registry, and
' each change writes it back immediately.
Imports Microsoft.Win32
Imports RalreRel.VBHelpers
Imports LMHypKernelWrp9

Public Class FormDYK_Optimization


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

            m_kernel.GetRegKeyBase(Skey)
            Skey = Skey & "Environnement"

            RK = Registry.CurrentUser.OpenSubKey(Skey, False)
            ' A missing value comes back as Nothing and converts to 0, so it reads as "show".
            NePasafficher = RK.GetValue("NePasAfficherInfoSiteOptimazation")
            RK.Close()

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
            ' OpenSubKey does not create the key, so when it is absent, SetValue fails silently
            ' and nothing is stored.
            RK = Registry.CurrentUser.OpenSubKey(Skey, True)

            If value = True Then
                RK.SetValue("NePasAfficherInfoSiteOptimazation", 1)
            Else
                RK.SetValue("NePasAfficherInfoSiteOptimazation", 0)
            End If
            RK.Close()

        End Set
    End Property

    Private Sub FormDYK_Optimization_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        chkDontShow.Checked = DontShow
    End Sub

    Private Sub chkDontShow_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDontShow.CheckedChanged
        DontShow = chkDontShow.Checked
    End Sub
End Class
