Partial Public Class FormDocument
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Google Analytics: the tracking code of the project and of the current page
    ''' (FormGoogleAnalytics), as the meta tags and headings dialogs edit theirs.
    ''' </summary>
    Public Sub MenuItemGoogleAnalytics_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim tempopage As LMHypPageWRP9.CLMPage
        m_kernel.GetObjectFromName(m_kernel.GetPageObjectName, tempopage)
        Dim frm As New FormGoogleAnalytics(m_project, tempopage)
        If frm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Return
        UpdateCaptionTitle()
    End Sub

End Class
