Imports System.IO

Partial Public Class FormApp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves the open project under a new name: after the page's own save question, the user
    ''' names the new project file; a folder that already holds it or holds other projects is
    ''' refused. The project's folder is copied there (BackupManager with its progress window),
    ''' the project file takes the new name and the copy opens in place of the original.
    ''' </summary>
    Private Sub ribFileSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If ActiveMdiChild Is Nothing Then Exit Sub
        Dim doc As FormDocument = CType(ActiveMdiChild, FormDocument)
        If doc.m_kernel.IsSave() = 0 Then Exit Sub
        Dim current As New FileInfo(doc.m_project.Filename)
        Dim dlg As New SaveFileDialog
        If m_bidonkernel.isjQueryMobileVersion Then
            dlg.Filter = m_ResManString.GetString("RES_FILTER_LMC")
        Else
            dlg.Filter = m_ResManString.GetString("RES_FILTER_LWC")
        End If
        dlg.InitialDirectory = current.Directory.Parent.FullName
        dlg.FileName = current.Name
        dlg.OverwritePrompt = False
        If dlg.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
        Dim newproject As String = Path.ChangeExtension(dlg.FileName, current.Extension)
        If File.Exists(newproject) Then
            MsgBox(m_ResManString.GetString("RES_PROJECT_EXISTS"), MsgBoxStyle.Exclamation, m_ResManString.GetString("RES_WARNING"))
            Exit Sub
        End If
        If CheckIfLWCExistInPath(Path.GetDirectoryName(newproject)) Then
            MsgBox(m_ResManString.GetString("RES_PROJECT_CANT_HAVE_OTHER_PROJECTS_UNDER"), MsgBoxStyle.Exclamation, m_ResManString.GetString("RES_WARNING"))
            Exit Sub
        End If
        If SaveProjectAs(doc.m_project.Filename, newproject) = False Then Exit Sub
        OpenDocument(newproject, False)
        If ActiveMdiChild IsNot Nothing Then ribFormApp.BackstageViewVisible = False
    End Sub

End Class
