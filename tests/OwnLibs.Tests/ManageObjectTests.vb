''' <summary>The CSS that the base class builds for the plug-ins from the object's padding and margins.</summary>
<TestFixture>
Public Class ManageObjectTests
    Private Function ObjectWith(ByVal pl As Integer, ByVal pt As Integer, ByVal pr As Integer, ByVal pb As Integer) As KernelManageObject.CLMManageObject
        Dim wrp As New LMHypKernelWrp9.CLMObject()
        wrp.objectname = "obj1"
        wrp.padding_left = pl : wrp.padding_top = pt : wrp.padding_right = pr : wrp.padding_bottom = pb
        wrp.margin_left = 1 : wrp.margin_top = 2 : wrp.margin_right = 3 : wrp.margin_bottom = 4
        Dim obj As New KernelManageObject.CLMManageObject()
        obj.Init(wrp)
        Return obj
    End Function

    ' OBJPanel / OBJBox: GetPadding(left, top, right, bottom), the padding added to the rule, then
    ' read back one side at a time.
    <Test>
    Public Sub PaddingAndMarginsGoIntoTheObjectsRule()
        Dim obj As KernelManageObject.CLMManageObject = ObjectWith(10, 5, 20, 15)
        Dim l, t, r, b As Integer
        obj.GetPadding(l, t, r, b)
        Assert.AreEqual({10, 5, 20, 15}, {l, t, r, b})
        obj.GetMargin(l, t, r, b)
        Assert.AreEqual({1, 2, 3, 4}, {l, t, r, b})
        Dim css As String = "#obj1{position:absolute;width:100px;height:50px;}"
        css = css.Replace("}", obj.GetPaddingCSSString() & "}")
        Assert.AreEqual("5px", obj.getCSSValFromStrCSSObj(css, "padding-top"))
        Assert.AreEqual("15px", obj.getCSSValFromStrCSSObj(css, "padding-bottom"))
        Assert.AreEqual("10px", obj.getCSSValFromStrCSSObj(css, "padding-left"))
        Assert.IsNull(obj.getCSSValFromStrCSSObj(css, "padding"))
    End Sub

    ' updateStrCSSObj: a new value takes the old one's place, Nothing removes, a new property is
    ' added; "margin" is not "margin-left"; the rules after the first are kept.
    <Test>
    Public Sub UpdateStrCSSObjReplacesRemovesAndAdds()
        Dim obj As KernelManageObject.CLMManageObject = ObjectWith(0, 0, 0, 0)
        Dim d As New Dictionary(Of String, String)
        d.Add("height", Nothing)
        d.Add("width", "100%")
        d.Add("margin", "0px")
        Dim css As String = obj.updateStrCSSObj("#obj1{left:3px;width:120px;margin-left:4px;height:30px;}#obj1Inner{height:1px;}", d)
        Assert.AreEqual("#obj1{left:3px;width:100%;margin-left:4px;margin:0px;}#obj1Inner{height:1px;}", css)
    End Sub

    ' The default ExportCSSObject (called through MyBase by the plug-ins) writes the rule it is given
    ' and the frame's rules; with no rule, one is made from position, size, z-index and visibility.
    <Test>
    Public Sub DefaultExportCSSObjectWritesTheRuleAndTheFrame()
        Dim obj As KernelManageObject.CLMManageObject = ObjectWith(0, 0, 0, 0)
        Dim file As String = Path.GetTempFileName()
        Try
            Using fs As New FileStream(file, FileMode.Create, FileAccess.ReadWrite)
                Dim fio As New KernFileIO.KernFileIO()
                fio.hfile = fs.SafeFileHandle.DangerousGetHandle().ToInt32()
                obj.ExportCSSObject(fio, "#obj1{left:1px;}", "#obj1Frame{border:0;}", "obj1", 3, True, 1, 2, 30, 40)
                obj.ExportCSSObject(fio, "", "", "obj2", 3, False, 1, 2, 30, 40)
            End Using
            Assert.AreEqual({"#obj1{left:1px;}", "#obj1Frame{border:0;}",
                             "#obj2{position:absolute;left:1px;top:2px;width:30px;height:40px;z-index:3;visibility:hidden;}"},
                            IO.File.ReadAllLines(file))
        Finally
            IO.File.Delete(file)
        End Try
    End Sub
End Class
