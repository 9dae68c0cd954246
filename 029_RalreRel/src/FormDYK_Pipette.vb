' Shows a pipette tip with an image and a "don't show again" checkbox kept per user in the
' registry. DontShow reads and writes NePasAfficherSaviezVousPipette under the kernel's base key
' plus "Environnement". The load handler shows the image, then copies the stored flag into the
' checkbox, and each toggle writes it straight back.
Imports LMHypKernelWrp9
Imports Microsoft.Win32

Public Class FormDYK_Pipette
    Inherits System.Windows.Forms.Form
    Private m_kernel As CLMKernel

    Public Sub New(ByRef kern As CLMKernel)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        m_kernel = kern
        VBHelpers.LMInitControls(Me.Controls, m_kernel)
    End Sub

    Public Property DontShow() As Boolean
        Get
            ' Errors are skipped; iDontShow starts at 0, so a missing key or value yields False.
            On Error Resume Next
            Dim iDontShow As Integer
            Dim Key As RegistryKey
            Dim sKeyBase As String
            m_kernel.GetRegKeyBase(sKeyBase)
            ' With no base path the getter reports True without reading the registry, so the
            ' checkbox loads checked.
            If sKeyBase = "" Then
                Return True
            End If
            sKeyBase = sKeyBase & "Environnement"
            Key = Registry.CurrentUser.OpenSubKey(sKeyBase, False)
            iDontShow = Key.GetValue("NePasAfficherSaviezVousPipette")
            Key.Close()
            If iDontShow = 0 Then
                DontShow = False
            Else
                DontShow = True
            End If
        End Get
        Set(ByVal Value As Boolean)
            On Error Resume Next
            Dim Key As RegistryKey
            Dim sKeyBase As String
            m_kernel.GetRegKeyBase(sKeyBase)
            sKeyBase &= "Environnement"
            Key = Registry.CurrentUser.OpenSubKey(sKeyBase, True)
            ' Writes 1 or 0, matching the getter's zero-versus-nonzero test.
            If Value = True Then
                Key.SetValue("NePasAfficherSaviezVousPipette", 1)
            Else
                Key.SetValue("NePasAfficherSaviezVousPipette", 0)
            End If
            Key.Close()
        End Set
    End Property

    Private Sub FormDYK_Pipette_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Takes the first ImageList1 entry, so the list must hold at least one image.
        PictureBox1.Image = ImageList1.Images(0)
        ' If this changes Checked, CheckedChanged fires and writes the value back through the
        ' setter.
        chkDontShow.Checked = Me.DontShow
    End Sub

    Private Sub chkDontShow_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDontShow.CheckedChanged
        Me.DontShow = chkDontShow.Checked
    End Sub
End Class
