' Shows a new-project tip whose "don't show again" checkbox is kept per user in the registry.
' DontShow reads and writes NePasAfficherInfoNewProject under the kernel's base key plus
' "Environnement". The load handler copies the stored flag into the checkbox, and each toggle
' writes it straight back.
Imports LMHypKernelWrp9
Imports Microsoft.Win32

Public Class FormDYK_NewProject
  Inherits System.Windows.Forms.Form
  Private m_kernel As CLMKernel

  Public Sub New(ByRef kern As CLMKernel)
    MyBase.New()

    'This call is required by the Windows Form Designer.
    InitializeComponent()
    ' m_kernel must be set here before DontShow is used, because both accessors build the key path
    ' from it.
    m_kernel = kern
    VBHelpers.LMInitControls(Me.Controls, m_kernel)
  End Sub

  Public Property DontShow() As Boolean
    Get
      ' Errors are skipped, so a missing key or value leaves iDontShow at 0 and the result is
      ' False; any nonzero stored value means True.
      On Error Resume Next
      Dim iDontShow As Integer = 0
      Dim sKeyBase As String
      m_kernel.GetRegKeyBase(sKeyBase)
      sKeyBase &= "Environnement"
      Dim Key As RegistryKey
      Key = Registry.CurrentUser.OpenSubKey(sKeyBase, False)
      iDontShow = Key.GetValue("NePasAfficherInfoNewProject")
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
      ' Stored as 1 or 0 to match the getter's zero test.
      If Value = True Then
        Key.SetValue("NePasAfficherInfoNewProject", 1)
      Else
        Key.SetValue("NePasAfficherInfoNewProject", 0)
      End If
      Key.Close()
    End Set
  End Property

  Private Sub FormDYK_NewProject_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    ' If this changes Checked, CheckedChanged fires and writes the same value back through the
    ' setter.
    chkDontShow.Checked = Me.DontShow
  End Sub

  Private Sub chkDontShow_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDontShow.CheckedChanged
    Me.DontShow = chkDontShow.Checked
  End Sub
End Class
