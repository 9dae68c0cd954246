''' <summary>
''' The library's dialogs and tabs as the program and the plug-ins open them. These need the
''' library's form resources.
''' </summary>
<TestFixture>
Public Class DialogTests
    Private Class FontRow
        Inherits CFontEditorNoColor
        Public Kernel As CLMKernel
        Public Written As String
        Public Overrides Function GetKernel(ByVal objet As Object) As Object
            Return Kernel
        End Function
        Public Overrides Sub SetValue(ByVal objet As Object, ByVal str As String)
            Written = str
        End Sub
    End Class

    ' Font row of a plug-in's grid ("..." button), over the program's main window: the font chosen
    ' in the font dialog is written to the object; a cancelled dialog writes nothing; a size left
    ' empty keeps the font's size.
    <Test>
    Public Sub FontChosenInTheDialogIsWrittenToTheObject()
        Dim obj As CLMObject
        Dim row As New FontRow()
        row.Kernel = KernelWithObject(obj)
        Using mainWindow As New Form()
            mainWindow.Show()
            WhenShown(Of FormChooseFont)(Sub(f) f.DialogResult = DialogResult.Cancel)
            row.EditValue(New GridContext(obj), Nothing, "")
            Assert.IsNull(row.Written)
            WhenShown(Of FormChooseFont)(Sub(f)
                                             Find(Of CheckBox)(f, "chkBold").Checked = True
                                             f.DialogResult = DialogResult.OK
                                         End Sub)
            row.EditValue(New GridContext(obj), Nothing, "")
            Dim lf As New LMUtilRes9.CLogFont("", 0, 0)
            lf.fontStr = row.Written
            Assert.AreEqual(700, lf.lfWeight)
            Assert.AreEqual(-21, lf.lfHeight)
            WhenShown(Of FormChooseFont)(Sub(f)
                                             Find(Of ComboBox)(f, "cboFontSize").Text = ""
                                             f.DialogResult = DialogResult.OK
                                         End Sub)
            row.EditValue(New GridContext(obj), Nothing, "")
            lf.fontStr = row.Written
            Assert.AreEqual(-21, lf.lfHeight)
        End Using
    End Sub

    ' Font dialog over a font whose colour is none of the listed ones: OK without touching the
    ' colour keeps that colour.
    <Test>
    Public Sub FontColourOutsideTheListIsKeptOnOK()
        Dim lf As New LMUtilRes9.CLogFont("Arial", -16, 400)
        lf.col = Color.FromArgb(255, 10, 20, 30)
        Dim fontStr As String = lf.fontcolorStr
        Using mainWindow As New Form()
            mainWindow.Show()
            WhenShown(Of FormChooseFont)(Sub(f) Find(Of Button)(f, "butOK").PerformClick())
            Assert.IsTrue(New FormChooseFont(New CLMKernel()).ChooseFontStr(fontStr))
            lf.fontcolorStr = fontStr
            Assert.AreEqual(Color.FromArgb(255, 10, 20, 30), lf.col)
        End Using
    End Sub

    ' Meta tag generator of the metatags box: a double quote typed in a text stays inside the
    ' tag's CONTENT value.
    <Test>
    Public Sub GeneratedMetaTagKeepsATypedQuoteInItsValue()
        Using f As New FormMetaGenerator(New CLMKernel())
            f.Show()
            Find(Of TextBox)(f, "TextDescription").Text = "The ""best"" kites"
            Find(Of Button)(f, "butOK").PerformClick()
            StringAssert.Contains("<META NAME=""DESCRIPTION"" CONTENT=""The &quot;best&quot; kites"">", f.generatedtexte)
        End Using
    End Sub

    ' The link dialog shows the mobile link tab for a mobile site, the desktop one otherwise.
    <Test>
    Public Sub LinkTabFollowsTheKindOfSite()
        Dim obj As CLMObject
        Assert.IsInstanceOf(Of LMTabWCBranch)(New LMFactoryTabBranch().CreateLMTabBranch(KernelWithObject(obj)))
        Assert.IsInstanceOf(Of LMTabjQBranch)(New LMFactoryTabBranch().CreateLMTabBranch(KernelWithObject(obj, True)))
    End Sub

    ' Colour combo of the plug-ins' tabs: a palette colour with an alpha ("name:AA") shows the
    ' palette's red, green and blue and AA as its opacity.
    <Test>
    Public Sub ColourComboReadsPaletteColourAndAlpha()
        Dim k As New CLMKernel()
        Dim combo As New UCLibColorCombo()
        combo.Init(k)
        combo.Couleur = "GlobalRollover:80"
        Assert.AreEqual({&H33, &H66, &HCC}, {combo.R, combo.G, combo.B})
        Assert.AreEqual(128 / 255, combo.T, 0.000001)
    End Sub
End Class
