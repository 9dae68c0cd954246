Imports System.IO
Imports System.Text
Imports Microsoft.Win32.SafeHandles

''' <summary>
''' Line-based reader/writer of page saves and HTML export, over a file handle the engine opened.
''' hfile is the OS handle of that file (on Mono/Linux the file descriptor). Every call works at the
''' handle's current OS position and leaves it just after what it wrote or read, so several
''' KernFileIO objects and the engine's own writes on one handle follow each other in order.
''' One value per line, UTF-8, lines end with CRLF; a value may itself hold line breaks (it is then
''' read back line by line, as OBJOWeb does).
''' </summary>
Public Class KernFileIO
    Public hfile As Integer

    Private Shared ReadOnly m_encoding As New UTF8Encoding(False)
    Private Const CHUNK As Integer = 512

    Private Function OpenStream(ByVal access As FileAccess) As FileStream
        Return New FileStream(New SafeFileHandle(New IntPtr(hfile), False), access, 1)
    End Function

    ''' <summary>Writes the value and a line end. Nothing writes an empty line.</summary>
    Public Sub WriteString(ByVal s As String)
        Dim bytes() As Byte = m_encoding.GetBytes(s & vbCrLf)
        Using fs As FileStream = OpenStream(FileAccess.Write)
            fs.Write(bytes, 0, bytes.Length)
            fs.Flush()
        End Using
    End Sub

    ''' <summary>
    ''' Reads the next line into s, without its line end (LF, or CRLF). Throws EndOfStreamException
    ''' at the end of the file, so a Load reading past its block fails instead of looping.
    ''' </summary>
    Public Sub LoadStringW(ByRef s As String)
        Dim line As New MemoryStream()
        Dim buf(CHUNK - 1) As Byte
        Dim start As Long
        Using fs As FileStream = OpenStream(FileAccess.Read)
            start = fs.Position
            Dim found As Boolean = False
            Do
                Dim n As Integer = fs.Read(buf, 0, CHUNK)
                If n <= 0 Then Exit Do
                Dim i As Integer = Array.IndexOf(buf, CByte(10), 0, n)
                If i >= 0 Then
                    line.Write(buf, 0, i)
                    found = True
                    Exit Do
                End If
                line.Write(buf, 0, n)
            Loop
            If Not found And line.Length = 0 Then
                fs.Seek(start, SeekOrigin.Begin)
                Throw New EndOfStreamException("KernFileIO: end of file")
            End If
            ' The stream has read ahead: put the OS position just after the line end.
            fs.Seek(start + line.Length + If(found, 1, 0), SeekOrigin.Begin)
        End Using
        Dim bytes() As Byte = line.ToArray()
        Dim count As Integer = bytes.Length
        If count > 0 AndAlso bytes(count - 1) = 13 Then count -= 1
        Dim skip As Integer = 0
        ' A file written with a byte order mark (e.g. by File.WriteAllText) starts with EF BB BF.
        If start = 0 AndAlso count >= 3 AndAlso bytes(0) = &HEF AndAlso bytes(1) = &HBB AndAlso bytes(2) = &HBF Then skip = 3
        s = m_encoding.GetString(bytes, skip, count - skip)
    End Sub

    ''' <summary>Current position in the file, in bytes.</summary>
    Public Function Tell() As Integer
        Using fs As FileStream = OpenStream(FileAccess.Read)
            Return CInt(fs.Position)
        End Using
    End Function

    ''' <summary>Moves to pos bytes from the start of the file (a value Tell returned).</summary>
    Public Sub SeekFromSet(ByVal pos As Integer)
        Using fs As FileStream = OpenStream(FileAccess.Read)
            fs.Seek(pos, SeekOrigin.Begin)
        End Using
    End Sub
End Class
