Imports Microsoft.Win32.SafeHandles

''' <summary>KernFileIO as the engine uses it: a KernFileIO per call over the handle of the page file.</summary>
<TestFixture>
Public Class KernFileIOTests
    Private m_file As String

    <SetUp>
    Public Sub SetUp()
        m_file = Path.GetTempFileName()
    End Sub

    <TearDown>
    Public Sub TearDown()
        File.Delete(m_file)
    End Sub

    Private Shared Function Fio(ByVal fs As FileStream) As KernFileIO.KernFileIO
        Dim f As New KernFileIO.KernFileIO()
        f.hfile = fs.SafeFileHandle.DangerousGetHandle().ToInt32()
        Return f
    End Function

    ' The engine writes the block tag, the object writes its values through two KernFileIO objects
    ' on the same handle, the engine closes the block: everything comes back in order.
    <Test>
    Public Sub ValuesRoundTripInOrderBetweenTheEnginesWrites()
        Using fs As New FileStream(m_file, FileMode.Create, FileAccess.ReadWrite)
            Dim engine As New StreamWriter(fs)
            engine.Write("Header {" & vbCrLf) : engine.Flush()
            Dim a As KernFileIO.KernFileIO = Fio(fs), b As KernFileIO.KernFileIO = Fio(fs)
            a.WriteString("GlobalColor2:BF")
            b.WriteString("")
            a.WriteString(CStr(3))
            b.WriteString("été <b>x</b>")
            engine.Write("}" & vbCrLf) : engine.Flush()
        End Using
        Using fs As New FileStream(m_file, FileMode.Open, FileAccess.Read)
            Dim f As KernFileIO.KernFileIO = Fio(fs)
            Dim s As String = Nothing
            f.LoadStringW(s) : Assert.AreEqual("Header {", s)
            f.LoadStringW(s) : Assert.AreEqual("GlobalColor2:BF", s)
            f.LoadStringW(s) : Assert.AreEqual("", s)
            f.LoadStringW(s) : Assert.AreEqual("3", s)
            f.LoadStringW(s) : Assert.AreEqual("été <b>x</b>", s)
            f.LoadStringW(s) : Assert.AreEqual("}", s)
        End Using
    End Sub

    ' OBJPaypal peeks at the next line with Tell and goes back with SeekFromSet.
    <Test>
    Public Sub SeekFromSetGoesBackToWhatTellGave()
        File.WriteAllText(m_file, "mail" & vbCrLf & "}" & vbCrLf)
        Using fs As New FileStream(m_file, FileMode.Open, FileAccess.Read)
            Dim f As KernFileIO.KernFileIO = Fio(fs)
            Dim s As String = Nothing
            f.LoadStringW(s)
            Dim pos As Integer = f.Tell
            f.LoadStringW(s) : Assert.AreEqual("}", s)
            f.SeekFromSet(pos)
            Assert.AreEqual(pos, CInt(fs.Position))
            f.LoadStringW(s) : Assert.AreEqual("}", s)
        End Using
    End Sub

    ' A value holding line breaks is read back line by line (OBJOWeb's code); the end of the file
    ' is an error, so a Load reading past its block stops instead of looping.
    <Test>
    Public Sub MultiLineValueComesBackAsLinesThenEndOfFileThrows()
        Using fs As New FileStream(m_file, FileMode.Create, FileAccess.ReadWrite)
            Fio(fs).WriteString("<p>" & vbCrLf & "</p>")
        End Using
        Using fs As New FileStream(m_file, FileMode.Open, FileAccess.Read)
            Dim f As KernFileIO.KernFileIO = Fio(fs)
            Dim s As String = Nothing
            f.LoadStringW(s) : Assert.AreEqual("<p>", s)
            f.LoadStringW(s) : Assert.AreEqual("</p>", s)
            Assert.Throws(Of EndOfStreamException)(Sub() f.LoadStringW(s))
        End Using
    End Sub
End Class
