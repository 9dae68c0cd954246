''' <summary>Helpers of the library the plug-ins and the program lean on.</summary>
<TestFixture>
Public Class HelperTests
    ' Object names must be usable as script names: letter or _ first, then letters, digits and _,
    ' and none of the script's reserved words (compared as written).
    <Test>
    Public Sub ObjectNamesMustBeScriptNames()
        Dim vh As New VBHelpers()
        Assert.IsTrue(vh.IsObjectNameValid(Nothing, "Button_1"))
        Assert.IsTrue(vh.IsObjectNameValid(Nothing, "_x"))
        Assert.IsFalse(vh.IsObjectNameValid(Nothing, "1Button"))
        Assert.IsFalse(vh.IsObjectNameValid(Nothing, "my button"))
        Assert.IsFalse(vh.IsObjectNameValid(Nothing, "naïve"))
        Assert.IsFalse(vh.IsObjectNameValid(Nothing, "class"))
        Assert.IsTrue(vh.IsObjectNameValid(Nothing, "Class"))
    End Sub

    ' Name box of a plug-in's tab (UCManageNameAndAlt): a rename is told to the kernel from the old
    ' name to the new one, so what refers to the object (here the selection) follows it.
    <Test>
    Public Sub NameBoxRenameIsToldFromTheOldName()
        Dim obj As CLMObject
        Dim k As CLMKernel = KernelWithObject(obj)
        k.SetListNameSelect({obj.objectname})
        Dim box As New UCManageNameAndAlt()
        box.Init(k, obj, "Text")
        box.SetName("Title")
        GetType(Control).GetMethod("OnValidating", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Find(Of TextBox)(box, "txtName"), {New System.ComponentModel.CancelEventArgs()})
        Dim names As String()
        k.GetListNameSelect(names)
        Assert.AreEqual("Title", obj.objectname)
        Assert.AreEqual({"Title"}, names)
    End Sub

    ' Event/action list of an object's events (UCEventAction2): with several objects checked, the
    ' action picked among the ones they share is stored under each object's own name for it.
    <Test>
    Public Sub SharedActionIsStoredUnderEachObjectsName()
        Dim a, b As CLMObject
        Dim k As CLMKernel = KernelWithObject(a)
        k.GetObjectFromName(k.AddObjectNoDlgDim0("LMTXT"), b)
        a.SetActionsNameDescription({"Show", "Hide"}, {"Show it", "Hide it"})
        b.SetActionsNameDescription({"Hide"}, {"Hide it"})
        Dim ea As New UCEventAction2()
        ea.Init(a, "", {"Click"}, {"On click"})
        Dim elements As LMCheckedListBox = Find(Of LMCheckedListBox)(ea, "lbElements")
        For i As Integer = 0 To elements.Items.Count - 1
            elements.SetItemChecked(i, True)
        Next
        Dim actions As ListBox = Find(Of ListBox)(ea, "lbEAActions")
        Assert.AreEqual({"Hide it"}, actions.Items.Cast(Of String)().ToArray())
        actions.SelectedIndex = 0
        Find(Of Button)(ea, "ButAddAction").PerformClick()
        Dim stored As String() = ea.lbEventAction.Items.Cast(Of String)().OrderBy(Function(x) x).ToArray()
        Assert.AreEqual({"Click : " & a.objectname & ".Hide", "Click : " & b.objectname & ".Hide"}, stored)
    End Sub

    ' Position tab of an element (LMTabPosition): the boxes show the outer box, margins included.
    ' Leaving the left box untouched, or the width box after Escape, leaves the element as it was.
    <Test>
    Public Sub PositionTabLeavesAnUntouchedElementAsItWas()
        Dim obj As CLMObject
        Dim k As CLMKernel = KernelWithObject(obj)
        obj.x = 100
        obj.w = 200
        obj.margin_left = 10
        Dim tab As New LMTabPosition()
        tab.SetKernel(k)
        tab.InitTP(obj, True, True, True, False, True, True)
        Dim flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        Dim left As TextBox = Find(Of TextBox)(tab, "txtPosLeft")
        Assert.AreEqual("90", left.Text)
        GetType(Control).GetMethod("OnLostFocus", flags).Invoke(left, {EventArgs.Empty})
        Dim width As TextBox = Find(Of TextBox)(tab, "txtPosWidth")
        GetType(Control).GetMethod("OnKeyUp", flags).Invoke(width, {New KeyEventArgs(Keys.Escape)})
        GetType(Control).GetMethod("OnLostFocus", flags).Invoke(width, {EventArgs.Empty})
        Assert.AreEqual({100, 200}, {obj.x, obj.w})
    End Sub

    ' Localising a new project's page (program and page wizard): with no translation database
    ' (loc.mdb, read through OleDb) the page is written back unchanged.
    <Test>
    Public Sub LocalisingWithoutTheDatabaseKeepsThePage()
        Dim f As String = Path.GetTempFileName()
        Try
            Dim text As String = "PAGE {" & vbCrLf & "TT:Home" & vbCrLf & "}" & vbCrLf
            File.WriteAllText(f, text, System.Text.Encoding.Default)
            Dim loc As New ClassLocalizeProject()
            loc.LocalizeFile(f, ClassLocalizeProject.LM_LANG.LM_FRENCH)
            Assert.AreEqual(text, File.ReadAllText(f, System.Text.Encoding.Default))
        Finally
            File.Delete(f)
        End Try
    End Sub

    ' Full width row of an element on a mobile site (ClassBasePropertiesObject): turning it off
    ' again gives back the width and keeps the element where it was on the page.
    <Test>
    Public Sub FullWidthOffKeepsTheElementsPlace()
        Dim obj As CLMObject
        Dim k As CLMKernel = KernelWithObject(obj, True)
        Dim props As New ClassBasePropertiesObject()
        props.SetObjectBase(obj)
        props.Init(k, New PropertyGrid())
        obj.y = 40
        obj.w = 120
        props.IsFullWidth = True
        props.IsFullWidth = False
        Assert.AreEqual({40, 120}, {obj.y, obj.w})
    End Sub

    ' Swatch combos of the mobile plug-ins: "None" then one entry per theme letter found in the
    ' theme CSS the program keeps in the kernel.
    <Test>
    Public Sub SwatchesComeFromTheThemeCss()
        Dim k As New CLMKernel()
        k.SetApplicationData("CSS_Swatchs", ".ui-btn-up-a{color:#fff}.ui-bar-b{}.ui-btn-up-c{color:#000}")
        Dim items As Collection = New CManagejQuery(k).GetSwatchs()
        Dim values As New List(Of String)
        For Each it As CManagejQuery.cItem In items
            values.Add(it.text & "=" & it.value)
        Next
        Assert.AreEqual({"None=None", "A=a", "C=c"}, values.ToArray())
    End Sub

    ' The mobile button plug-in builds its preview page without naming a parent object.
    <Test>
    Public Sub PreviewPageClosesWhatItOpens()
        Dim k As New CLMKernel()
        Dim jq As New CManagejQuery(k)
        Assert.AreEqual("</div>" & vbCrLf & "</div>" & vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf, jq.BuildBottomHTMLPageString())
    End Sub

    ' Mobile button drawing (CManagejQuery.Draw): the button and its shadow stay inside the area
    ' given, the shadow's offset being already in the shadow bitmap.
    <Test>
    Public Sub ButtonShadowStaysInsideTheArea()
        Dim param As New CjQueryDrawParameter()
        param.m_label = "OK"
        param.m_shadow_vertical = 8
        Dim jq As New CManagejQuery(New CLMKernel())
        Dim bmp As New Bitmap(100, 60, Imaging.PixelFormat.Format32bppArgb)
        Using g As Graphics = Graphics.FromImage(bmp)
            jq.Draw(g, param, 0, 0, 100, 40)
        End Using
        Assert.AreEqual(0, bmp.GetPixel(50, 44).A)
    End Sub
End Class
