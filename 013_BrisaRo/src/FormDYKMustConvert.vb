Imports Microsoft.Win32

''' <summary>
''' Notice shown before a video is converted to Flash video (OBJFlv.ConvertToVideoFlash): OK
''' converts, Cancel keeps the file. The "don't show again" choice is kept per user under
''' HKEY_CURRENT_USER, as the program's other notices (FormDYK_*).
''' </summary>
Public Class FormDYKMustConvert
    Inherits System.Windows.Forms.Form

    Private m_kernel As LMHypKernelWrp9.CLMKernel
    Friend WithEvents chkDontShow As New CheckBox With {.Location = New Point(12, 76), .Size = New Size(300, 20), .Text = "Do not show this message again"}

    Public Sub New(ByVal kern As LMHypKernelWrp9.CLMKernel)
        MyBase.New()
        m_kernel = kern
        Text = "Video conversion"
        ClientSize = New Size(380, 140)
        FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
        MaximizeBox = False : MinimizeBox = False : ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        Dim butOK As New Button With {.Location = New Point(196, 104), .Size = New Size(82, 26), .Text = "Convert", .DialogResult = Windows.Forms.DialogResult.OK}
        Dim butCancel As New Button With {.Location = New Point(286, 104), .Size = New Size(82, 26), .Text = "Cancel", .DialogResult = Windows.Forms.DialogResult.Cancel}
        Controls.Add(New Label With {.Location = New Point(12, 12), .Size = New Size(356, 56),
                     .Text = "This video has to be converted to Flash video (.flv) to be played by the Flash player. The converted copy is put in the project's Videos folder."})
        Controls.AddRange(New Control() {chkDontShow, butOK, butCancel})
        AcceptButton = butOK : CancelButton = butCancel
        RalreRel.VBHelpers.LMInitControls(Me.Controls, m_kernel)
    End Sub

    ' A missing key or value reads as 0: the notice is shown.
    Public Property DontShow() As Boolean
        Get
            On Error Resume Next
            Dim skey As String = ""
            Dim value As Integer = 0
            m_kernel.GetRegKeyBase(skey)
            value = Registry.CurrentUser.OpenSubKey(skey & "Environnement", False).GetValue("NePasAfficherInfoMustConvert", 0)
            Return value <> 0
        End Get
        Set(ByVal value As Boolean)
            On Error Resume Next
            Dim skey As String = ""
            m_kernel.GetRegKeyBase(skey)
            Registry.CurrentUser.CreateSubKey(skey & "Environnement").SetValue("NePasAfficherInfoMustConvert", If(value, 1, 0))
        End Set
    End Property

    Private Sub FormDYKMustConvert_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        chkDontShow.Checked = DontShow
    End Sub

    Private Sub chkDontShow_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkDontShow.CheckedChanged
        DontShow = chkDontShow.Checked
    End Sub
End Class
