''' <summary>The document's context menu entries that the main window carries out.</summary>
Partial Public Class FormDocument
    Inherits System.Windows.Forms.Form

    ''' <summary>Add to panel, New panel: the selection goes into a new panel, as the main window's command does.</summary>
    Private Sub C1CmdAddCreatePanel_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdAddCreatePanel.Click
        m_formapp.C1CmdAddCreatePanel_Click(sender, e)
    End Sub

End Class
