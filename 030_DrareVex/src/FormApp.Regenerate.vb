Imports LMHypKernelWrp9

Partial Public Class FormApp
    Inherits System.Windows.Forms.Form

    ''' <summary>Follows the link of the selected object to its page, as the C1 Follow link does.</summary>
    Private Sub ribSelectFollowLink_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ribSelectFollowLink.Click
        C1CmdFollowLink_Click(sender, Nothing)
    End Sub

    ''' <summary>Regenerates the whole site (the mobile edition's Regenerate button).</summary>
    Private Sub ribMCRegenerate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ribMCRegenerate.Click
        RegenerateProject()
    End Sub

    ''' <summary>
    ''' Regenerates every page of the project: with the wait window shown, each .pag under the
    ''' project folder is loaded and saved (which writes its HTML) by the document's UpdateNewPages,
    ''' each with its own web extension; then the page that was open is loaded again. A current
    ''' page with unsaved changes is asked about first (Cancel stops).
    ''' </summary>
    Public Sub RegenerateProject()
        Dim doc As FormDocument = TryCast(ActiveMdiChild, FormDocument)
        If doc Is Nothing OrElse doc.m_kernel Is Nothing Then Exit Sub
        Dim kernel As CLMKernel = doc.m_kernel
        If kernel.IsSave() = 0 Then Exit Sub
        Dim current As String = kernel.GetCurrentPageFilename()

        Dim wait As New FormWaitGenerateProject
        wait.Show(Me)
        wait.Refresh()
        Me.Cursor = Cursors.WaitCursor
        Try
            kernel.UnSelectAll()
            kernel.ClearLoadedFile()
            m_FormBarListElements.UcObjectTree1.ClearAll()
            doc.UpdateNewPages(kernel.ScnPath, "")
        Finally
            wait.Close()
            Me.Cursor = Cursors.Default
        End Try
        SwitchToPage(current)
    End Sub

End Class
