' Measures elapsed milliseconds with a Stopwatch restarted on construction and by Start, and
' writes timestamped elapsed-time lines to a fixed log file.
Imports LMHypKernelWrp9

Public Class StopWatch

    Private m_start As Date
    Private m_sw As New System.Diagnostics.Stopwatch

    Sub New()
        Start()
    End Sub

    Public Sub Start()

        m_sw.Reset()
        m_sw.Start()
    End Sub

    Public Function Elapsed() As Long

        Elapsed = m_sw.ElapsedMilliseconds
    End Function

    Public Sub Log(ByVal kern As CLMKernel, ByVal msg As String, ByVal reset As Boolean)

        ' File errors are ignored, and execution continues with the next statement.
        On Error Resume Next

        Dim strElapsed As String
        Dim filenum As Integer

        Dim path As String = "F:\Work\time.log"
        Dim mode As OpenMode = OpenMode.Append
        ' reset True overwrites the file; otherwise lines are appended.
        If reset = True Then mode = OpenMode.Output
        filenum = FreeFile()
        FileOpen(filenum, path, mode, OpenAccess.Write, OpenShare.LockWrite)
        strElapsed = Elapsed.ToString
        ' Pads to width 5, e.g. 42 becomes "   42".
        strElapsed = strElapsed.PadLeft(5)
        Print(filenum, Format(Now, "yyyy-MM-dd HH:mm:ss") & " - " & strElapsed & " - " & msg & vbCrLf)
        FileClose(filenum)
    End Sub
End Class
