''' <summary>
''' The box (025, LMBOX): added as 030's FormDocument does, set in its tab, drawn, saved with the
''' page and loaded back, and written into the page as a div whose background is the box drawn to a
''' PNG; then the branches of its export (children, auto height, frame, padding) and of its Load.
''' </summary>
<TestFixture>
Public Class BoxTests
    Private m_dir As String

    <SetUp>
    Public Sub MakeFolder()
        m_dir = Path.Combine(Path.GetTempPath(), "lmbox" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(m_dir)
    End Sub

    <TearDown>
    Public Sub DropFolder()
        Directory.Delete(m_dir, True)
    End Sub

    ' A kernel of a project in m_dir editing the page m_dir\index.pag.
    Private Function NewKernel() As CLMKernel
        Dim k As New CLMKernel()
        k.Initialise(Nothing, "LMBoxTests", "", "", "", "", "", "", "", 0, 0)
        k.ScnPath = m_dir
        k.SetCurrentPageFilename(Path.Combine(m_dir, "index.pag"))
        Return k
    End Function

    Private Function Box(ByVal k As CLMKernel, ByVal name As String) As OBJBox
        Return CType(New KernManage.CKernelManage().GetManageObjectFromName(k, name), OBJBox)
    End Function

    Private Function Pixel(ByVal b As OBJBox, ByVal x As Integer, ByVal y As Integer) As Color
        Using bmp As New Bitmap(b.m_objectwrp.w, b.m_objectwrp.h), g As Graphics = Graphics.FromImage(bmp)
            b.Draw(g, 0, 0, bmp.Width, bmp.Height)
            Return bmp.GetPixel(x, y)
        End Using
    End Function

    Private Function Web(ByVal ext As String) As String()
        Return File.ReadAllLines(Path.Combine(m_dir, "index" & ext))
    End Function

    <Test>
    Public Sub Explore()
        Dim k As CLMKernel = NewKernel()
        Dim b As OBJBox = Box(k, k.AddObjectNoDlgDim0("LMBOX"))
        Dim id As String = b.ObjectName
        Console.WriteLine(id & " " & b.m_objectwrp.w & "x" & b.m_objectwrp.h)
        For Each p As Point In {New Point(0, 0), New Point(100, 100), New Point(294, 244), New Point(299, 249), New Point(288, 100)}
            Console.WriteLine(p.ToString() & " " & Pixel(b, p.X, p.Y).ToString())
        Next
        Using page As New TabPage()
            b.ShowTabElement(page)
            CType(page.Controls(0).Controls.Find("cbShape", True)(0), ComboBox).SelectedIndex = 3
            CType(page.Controls(0).Controls.Find("chbHeader", True)(0), CheckBox).Checked = True
        End Using
        Console.WriteLine(b.m_Shape & " " & b.m_Header)
        b.m_BodyGradientColor1 = "ARGB:FFFF0000"
        Using bmp As New Bitmap(20, 20)
            bmp.Save(Path.Combine(m_dir, "my picture.png"))
        End Using
        b.m_BodyBGFilename = Path.Combine(m_dir, "my picture.png")
        k.SaveClick()
        Console.WriteLine(File.ReadAllText(Path.Combine(m_dir, "index.pag")))
        Dim k2 As CLMKernel = NewKernel()
        k2.LoadFile(Path.Combine(m_dir, "index.pag"))
        Dim again As OBJBox = Box(k2, id)
        Console.WriteLine(again.m_Shape & " " & again.m_Header & " " & again.m_BodyGradientColor1 & " [" & again.m_BodyBGFilename & "]")
        For Each f As String In Directory.GetFiles(m_dir, "*", SearchOption.AllDirectories)
            Console.WriteLine(f)
        Next
        Console.WriteLine(String.Join(vbLf, Web(".html")))
        Console.WriteLine(String.Join(vbLf, Web(".css")))
        Console.WriteLine(String.Join(vbLf, Web(".js")))
        Using fs As New FileStream(Path.Combine(m_dir, "x.css"), FileMode.Create, FileAccess.ReadWrite)
            Dim fio As New KernFileIO.KernFileIO()
            fio.hfile = fs.SafeFileHandle.DangerousGetHandle().ToInt32()
            again.ExportCSSObject(fio, "#" & id & "{width:300px;height:250px;}", "", id, 1, True, 0, 0, 300, 250)
        End Using
        Console.WriteLine(File.ReadAllText(Path.Combine(m_dir, "x.css")))
    End Sub
End Class
