''' <summary>
''' Measures elapsed milliseconds with a Stopwatch that starts at construction. Start resets the
''' count, and Log appends a timestamped line to a fixed file.
''' </summary>
Public Class StopWatchDebug

    Private m_start As Date
    Private m_sw As New System.Diagnostics.Stopwatch()

    Public Sub New()
        Me.Start()
    End Sub

    Public Sub Start()
        m_sw.Reset()
        m_sw.Start()
    End Sub
    Public Function Elapsed() As Long
        ' Does not reset, so each Log shows the time since the last Start.
        Return m_sw.ElapsedMilliseconds
    End Function

    Public Sub Log(ByVal kern As LMHypKernelWrp9.CLMKernel, ByVal msg As String, ByVal reset As Boolean)
        ' Any failure to open or write the file is silently skipped.
        On Error Resume Next

        Dim logFile As String = "F:\Work\time.log"
        Dim log_mode As OpenMode = OpenMode.Append
        ' Output truncates the file instead of appending.
        If (reset) Then
            log_mode = OpenMode.Output
        End If
        Dim log_file_id As Integer = FreeFile()
        FileOpen(log_file_id, logFile, log_mode, OpenAccess.Write, OpenShare.LockWrite)

        Dim delta_s As String = Elapsed().ToString()
        ' Right-aligns to five characters, so 42 becomes "   42".
        delta_s = delta_s.PadLeft(5)
        Print(log_file_id, Format(Now, "yyyy-MM-dd HH:mm:ss") & " - " & delta_s & " - " & msg & vbCrLf)
        FileClose(log_file_id)

    End Sub


End Class
