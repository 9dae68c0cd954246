' Backs an information dialog about display DPI scaling that has a per-user "don't show again"
' checkbox. The flag is stored as NePasAfficherInfoDPIScaling under the kernel's registry base
' path plus "Environnement" in the current user's hive. Load copies the stored flag into the
' checkbox, and each later change is written straight back. The link label opens a URL taken from
' the string resources.
Imports Microsoft.Win32
Imports RalreRel.VBHelpers
Imports LMHypKernelWrp9

Public Class FormDYK_DPIScaling

    Private m_kernel As CLMKernel
    ''' <summary>
    ''' Reads localized strings from the "DrareVex.strings" resources embedded in this form's
    ''' assembly.
    ''' </summary>
    Private m_ResMan As New Resources.ResourceManager( _
               "DrareVex.strings", _
              Me.GetType().Assembly)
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

            ' If the key is missing, OpenSubKey gives Nothing and the next lines fail and are
            ' skipped under Resume Next. The flag stays 0, so the getter returns False.
            RK = Registry.CurrentUser.OpenSubKey(Skey, False)
            NePasafficher = RK.GetValue("NePasAfficherInfoDPIScaling")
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
            RK = Registry.CurrentUser.OpenSubKey(Skey, True)

            If value = True Then
                RK.SetValue("NePasAfficherInfoDPIScaling", 1)
            Else
                RK.SetValue("NePasAfficherInfoDPIScaling", 0)
            End If
            RK.Close()

        End Set
    End Property

    Private Sub FormDYK_DPIScaling_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' If this changes the checkbox, CheckedChanged fires and writes the same value back to the
        ' registry.
        chkDontShow.Checked = DontShow
    End Sub

    Private Sub chkDontShow_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDontShow.CheckedChanged
        DontShow = chkDontShow.Checked
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        FireURL(m_ResMan.GetString("RES_URL_DPI_SCALING"))
    End Sub

End Class
