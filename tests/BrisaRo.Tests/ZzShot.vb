<TestFixture>
Public Class ZzShot
    <Test>
    Public Sub Shot()
        Dim k As New CLMKernel()
        k.Initialise(Nothing, "BrisaRoTests", "", "", "", "", "", "", "", 0, 0)
        Dim video As OBJFlv = CType(New KernManage.CKernelManage().GetManageObjectFromName(k, k.AddObjectNoDlgDim0("BRISARO")), OBJFlv)
        Dim f As New Form With {.ClientSize = New Size(320, 500)}
        Dim page As New TabPage() With {.Dock = DockStyle.Fill}
        f.Controls.Add(page)
        video.ShowTabElement(page)
        f.Show() : Application.DoEvents()
        System.Threading.Thread.Sleep(300) : Application.DoEvents() : System.Diagnostics.Process.Start("import", "-window root /tmp/tabvideo.png").WaitForExit() : f.Hide()
        Dim d As New FormDYKMustConvert(k)
        d.Show() : Application.DoEvents()
        System.Threading.Thread.Sleep(300) : Application.DoEvents() : System.Diagnostics.Process.Start("import", "-window root /tmp/dyk.png").WaitForExit() : d.Hide()
        Dim s As New FormSelectFlashVideo(k)
        s.Show() : Application.DoEvents()
        System.Threading.Thread.Sleep(300) : Application.DoEvents() : System.Diagnostics.Process.Start("import", "-window root /tmp/sel.png").WaitForExit() : s.Hide()
    End Sub
End Class
