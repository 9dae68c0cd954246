''' <summary>
''' Requests a free demo hosting plan on a subdomain of the maker's hosting service; on success
''' m_server holds the new connection.
''' </summary>
Public Class FormSubDomain
    Public m_server As DALSATIXHostingServer = Nothing
    Private m_resman As New Resources.ResourceManager("GALLETO.strings", GetType(FormSubDomain).Assembly)
    Private m_proj As LMHypAppWRP9.CLMProject

    Public Sub New(ByVal proj As LMHypAppWRP9.CLMProject)
        InitializeComponent()
        m_proj = proj
    End Sub

    Private Sub ButOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButOK.Click
        If txtSubDomain.Text.Trim() = "" Then
            MsgBox(m_resman.GetString("RES_PROVIDEDOMAIN"))
            Return
        End If
        Dim hosting As New DALSATIXHosting("", "", m_proj)
        Me.Cursor = Cursors.WaitCursor
        hosting.Fetch("subdomain?name=" & Uri.EscapeDataString(txtSubDomain.Text.Trim()) & "&email=" & Uri.EscapeDataString(txtEmail.Text.Trim()), ConnectionType.TRIAL)
        Me.Cursor = Cursors.Default
        If hosting.m_servers.Count <> 1 Then
            MsgBox(m_resman.GetString("RES_DOMAIN_ERROR") & vbCrLf & vbCrLf & hosting.m_lastError, MsgBoxStyle.Exclamation, m_resman.GetString("RES_ERROR"))
            Return
        End If
        m_server = hosting.m_servers(0)
        MsgBox(m_resman.GetString("RES_DOMAIN_SUCCESS"), MsgBoxStyle.Information)
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
