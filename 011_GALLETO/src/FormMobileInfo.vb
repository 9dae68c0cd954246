''' <summary>
''' Tells about the advanced mobile features (device detection) of the full version, with a link
''' to the updates page and a button to the buy page.
''' </summary>
Public Class FormMobileInfo
    Private m_resman As New Resources.ResourceManager("GALLETO.strings", GetType(FormMobileInfo).Assembly)
    Private m_updatesUrl As String
    Private m_buyUrl As String

    Public Sub New(ByVal updatesUrl As String, ByVal buyUrl As String)
        InitializeComponent()
        m_updatesUrl = updatesUrl
        m_buyUrl = buyUrl
        lblInfo.Text = m_resman.GetString("RES_ADVANCEDMOBILE")
        ButBuy.Text = m_resman.GetString("RES_BUYNOW")
    End Sub

    Private Sub ButBuy_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButBuy.Click
        Process.Start(m_buyUrl)
    End Sub

    Private Sub LinkUpdates_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles LinkUpdates.LinkClicked
        Process.Start(m_updatesUrl)
    End Sub
End Class
