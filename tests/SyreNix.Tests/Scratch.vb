<TestFixture>
Public Class Scratch
    <Test>
    Public Sub Dump()
        For Each mobile As Integer In {0, 1}
            Dim dir As String = Path.Combine(Path.GetTempPath(), "synscratch" & mobile)
            If Directory.Exists(dir) Then Directory.Delete(dir, True)
            Directory.CreateDirectory(dir)
            Dim k As New CLMKernel()
            k.Initialise(Nothing, "SyreNixTests", "", "", "", "", "", "", "", 0, mobile)
            k.ScnPath = dir
            k.SetCurrentPageFilename(Path.Combine(dir, "index.pag"))
            Dim p As OBJPanel = CType(New KernManage.CKernelManage().GetManageObjectFromName(k, k.AddObjectNoDlgDim0("SYRENIX")), OBJPanel)
            p.m_BackgroundColor1 = "ARGB:80FF0000"
            p.m_GradientStyle = mobile * 2
            Dim c As String = k.AddObjectNoDlgDim0("LMTXT")
            If mobile = 1 Then p.m_objectwrp.AddChild(c)
            Dim b As CLMBranch = Nothing
            p.m_objectwrp.GetBranch(0, b)
            b.LinkTo = "http://example.org/"
            k.SaveClick()
            For Each f As String In Directory.GetFiles(dir)
                Console.WriteLine("==== " & f)
                Console.WriteLine(File.ReadAllText(f))
            Next
        Next
    End Sub
End Class
