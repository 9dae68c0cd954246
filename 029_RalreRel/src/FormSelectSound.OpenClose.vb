Partial Public Class FormSelectSound

    ''' <summary>
    ''' The libraries are read from the Lib folder beside the program once the form opens; until
    ''' then apppath is empty and Timer1_Tick does nothing.
    ''' </summary>
    Private Sub FormSelectSound_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        apppath = New IO.FileInfo(Application.ExecutablePath).Directory.FullName & "\"
        RefreshDlg()
        m_blnInitDone = True
    End Sub

    ''' <summary>
    ''' Stops the poll and the preview, and writes edited descriptions back to the writable
    ''' libraries.
    ''' </summary>
    Private Sub FormSelectSound_Closed(ByVal sender As Object, ByVal e As System.EventArgs)
        Timer1.Stop()
        m_sound.LMStopSound()
        SaveLibFiles()
    End Sub

End Class
