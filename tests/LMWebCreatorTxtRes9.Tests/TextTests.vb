''' <summary>
''' Text objects (014): a project opened as 030's FormDocument does; a link made from the text
''' through the engine's link command (ComTxtBranch.ModifyDialog -> FormTxtBranch), and the text
''' tab's settings, both kept in the saved page and loaded back.
''' </summary>
<TestFixture>
Public Class TextTests
    Inherits PageEditorTest(Of KernelManageObject.CLMManageObject)

    Public Sub New()
        MyBase.New("TxtResTests", "txtres", True)
    End Sub

    Private Function Text(ByVal k As CLMKernel, ByVal name As String) As CLMTxt
        Dim o As CLMObject = Nothing
        k.GetObjectFromName(name, o)
        Return CType(o, CLMTxt)
    End Function

    Private Shared Sub Click(ByVal f As Form, ByVal button As String)
        CType(f.Controls.Find(button, True)(0), Button).PerformClick()
    End Sub

    ' The link command on a selected text (the ribbon's Link button, CLMKernel.LinkClick) opens the
    ' text link dialog; its Link tab's web address button takes the address, OK keeps it as the
    ' text's link over the whole text; the saved page holds it and loads it back.
    <Test>
    Public Sub TextLinkFromTheLinkDialogIsSavedAndReloaded()
        Dim k As CLMKernel = Open()
        Dim name As String = k.AddObjectNoDlgDim0("LMTXT")
        Text(k, name).Text = "Visit our shop"
        Dim asked As Boolean = False, typed As Boolean = False, shown As Boolean = False, ticks As Integer = 0
        Dim driver As New Timer With {.Interval = 100}
        AddHandler driver.Tick,
            Sub()
                Dim dlg As FormTxtBranch = Application.OpenForms.OfType(Of FormTxtBranch)().FirstOrDefault()
                Dim input As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f IsNot dlg AndAlso f.AcceptButton IsNot Nothing AndAlso f.Controls.OfType(Of TextBox)().Any())
                ticks += 1
                If ticks > 100 Then
                    ' A dialog that does not go as expected is closed so the test ends.
                    driver.Stop()
                    If input IsNot Nothing Then input.Close()
                    If dlg IsNot Nothing Then dlg.Close()
                ElseIf input IsNot Nothing Then
                    input.Controls.OfType(Of TextBox)().First().Text = "www.example.org/shop"
                    input.AcceptButton.PerformClick()
                    typed = True
                ElseIf dlg IsNot Nothing AndAlso Not asked Then
                    asked = True
                    ' Under Xvfb with no window manager Mono raises no Activated; the dialog gets the
                    ' activation a window manager gives it, which fills its tabs.
                    GetType(Form).GetMethod("OnActivated", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(dlg, {EventArgs.Empty})
                    shown = dlg.Controls.Find("txtLink", True).Length = 1
                    dlg.BeginInvoke(New Action(Sub() Click(dlg, "butURL")))
                ElseIf dlg IsNot Nothing AndAlso typed Then
                    driver.Stop()
                    Click(dlg, "ButOk")
                End If
            End Sub
        driver.Start()
        k.LinkClick()
        driver.Dispose()
        Assert.IsTrue(shown)

        k.SaveClick()
        StringAssert.Contains("TextLinks:0:14", File.ReadAllText(m_dir & "index.pag"))
        Dim again As CLMTxt = Text(Open(), name)
        Dim branch As CLMBranch = Nothing
        again.GetBranch(0, branch)
        Assert.AreEqual({"http://www.example.org/shop", "1"}, {branch.LinkTo, CStr(again.NBranch)})
    End Sub

    ' The text tab (as 030's element panel shows it for a text object): the link style and the
    ' marquee set there are kept in the saved page and loaded back.
    <Test>
    Public Sub TextTabSettingsReachTheSavedPage()
        Dim k As CLMKernel = Open()
        Dim name As String = k.AddObjectNoDlgDim0("LMTXT")
        Using tab As New TabTxt(Text(k, name), "en-US")
            tab.Init()
            For Each check As String In {"CheckBold", "CheckItalic", "CheckMarquee"}
                CType(tab.Controls.Find(check, True)(0), CheckBox).Checked = True
            Next
            CType(tab.Controls.Find("CheckUnderline", True)(0), CheckBox).Checked = False
        End Using

        k.SaveClick()
        Dim again As CLMTxt = Text(Open(), name)
        Assert.AreEqual({True, True, False, True}, {again.hyperbold, again.hyperitalic, again.hyperunderline, again.marquee})
    End Sub
End Class
