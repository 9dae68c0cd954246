Partial Public Class FormApp
    Inherits System.Windows.Forms.Form

#Region "Web tab"

    ''' <summary>Add a browser: FormBrowser picks its name and program; it joins the preview list.</summary>
    Private Sub ribWebAddBrowser_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ribWebAddBrowser.Click
        Dim dlg As New FormBrowser(m_bidonkernel)
        If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        m_preference.AddBrowser(dlg.txtBrowserName.Text, dlg.txtFilename.Text)
        m_preference.Save()
        RefreshBrowserMenu()
    End Sub

    ''' <summary>Edit a browser of the list (its Tag the index): FormBrowser shows its name and program.</summary>
    Private Sub ribWebEditBrowser_ItemClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim index As Integer = CInt(CType(sender, Control).Tag)
        Dim name As String = ""
        Dim path As String = ""
        m_preference.GetBrowser(index, name, path)
        Dim dlg As New FormBrowser(m_bidonkernel)
        dlg.txtBrowserName.Text = name
        dlg.txtFilename.Text = path
        If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        m_preference.SetBrowser(index, dlg.txtBrowserName.Text, dlg.txtFilename.Text)
        m_preference.Save()
        RefreshBrowserMenu()
    End Sub

    ''' <summary>Remove a browser of the list (its Tag the index) from the preferences.</summary>
    Private Sub ribWebRemoveBrowser_ItemClick(ByVal sender As Object, ByVal e As EventArgs)
        m_preference.RemoveBrowser(CInt(CType(sender, Control).Tag))
        m_preference.Save()
        RefreshBrowserMenu()
    End Sub

    ''' <summary>Meta tags of the project and of the page (FormMetatags).</summary>
    Private Sub ribWebMetatags_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ribWebMetatags.Click
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        CType(Me.ActiveMdiChild, FormDocument).C1CmdMetaProject_Click(Nothing, Nothing)
    End Sub

    ''' <summary>Headings H1-H6 of the project and of the page (FormTagHn).</summary>
    Private Sub ribWebHeaders_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ribWebHeaders.Click
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        CType(Me.ActiveMdiChild, FormDocument).C1CmdMetaPage_Click(Nothing, Nothing)
    End Sub

    Private Sub ribWebGoogleAnalytics_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ribWebGoogleAnalytics.Click
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        CType(Me.ActiveMdiChild, FormDocument).MenuItemGoogleAnalytics_Click(sender, e)
    End Sub

    Private Sub ribWebSitemap_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ribWebSitemap.Click
        C1CmdSiteMap_Click(sender, Nothing)
    End Sub

    Private Sub ribWebOptimize_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ribWebOptimize.Click
        C1CmdCleanUp_Click(sender, Nothing)
    End Sub

    ''' <summary>Rebuild: every page of the project regenerated and saved, as the C1 Regenerate site.</summary>
    Private Sub ribWebRebuild_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ribWebRebuild.Click
        C1CmdSiteRegen_Click(sender, Nothing)
    End Sub

    ''' <summary>Upload: publishes the open project's web folder (the generated site) by FTP.</summary>
    Private Sub ribWebUpload_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ribWebUpload.Click
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        Dim ap As FormDocument = CType(Me.ActiveMdiChild, FormDocument)
        Dim hosting As New GALLETO.DALSATIXHosting(m_licence.GetSerialNumber(), m_licence.GetActivationKey, ap.m_project)
        Dim dlg As New GALLETO.FormMain2(hosting, m_licence)
        dlg.ShowDialog(Me)
    End Sub

#End Region

End Class
