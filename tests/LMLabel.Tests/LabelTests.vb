Imports System.Reflection

''' <summary>
''' The heading (020, LMLABEL): added from the ribbon (FormApp ribObjLabel) through the engine, set in
''' its tab, drawn in its level's font, saved with the page and loaded back, and written into the
''' page's HTML, CSS and script; then the branches of its export and of its page-file block.
''' </summary>
<TestFixture>
Public Class LabelTests
    Inherits PageEditorTest(Of OBJLabel)

    Public Sub New()
        MyBase.New("LMLabelTests", "lmlabel", True)
    End Sub

    ' Ribbon (FormApp ribObjLabel_Click): a 750x110 level-1 heading with its placeholder text; the
    ' tab's level list and text box set it; the page saves it and loads it back; the export writes
    ' it as <h2> in its div, lets it wrap, and adds it to the page's objects.
    <Test>
    Public Sub HeadingFromTheRibbonIsSetInItsTabSavedReloadedAndPublished()
        Dim k As CLMKernel = Open()
        Dim label As OBJLabel = Add(k, "LMLABEL", onPage:=True)
        Dim id As String = label.ObjectName
        Assert.AreEqual({"1", "Insert your text here", "750", "110"}, {CStr(label.m_heading), label.m_text, CStr(label.m_objectwrp.w), CStr(label.m_objectwrp.h)})

        Using page As New TabPage()
            label.ShowTabElement(page)
            Find(Of ComboBox)(page, "ComboHeading").SelectedIndex = 1
            Dim txt As TextBox = Find(Of TextBox)(page, "txtText")
            txt.Text = "Our menu"
            GetType(Control).GetMethod("OnLostFocus", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(txt, {EventArgs.Empty})
        End Using
        k.SaveClick()

        Dim again As OBJLabel = Named(Open(), id)
        Assert.AreEqual({"2", "Our menu"}, {CStr(again.m_heading), again.m_text})
        StringAssert.Contains("<div id='" & id & "'>" & vbCrLf & "<h2>Our menu</h2>" & vbCrLf & "</div>", File.ReadAllText(m_dir & "Web/index.html"))
        StringAssert.Contains("white-space:normal;}", File.ReadAllText(m_dir & "Web/index.css"))
        StringAssert.Contains("LMObjects[objindex++] = LMDiv(document, '" & id & "', ", File.ReadAllText(m_dir & "Web/index.js"))
    End Sub

    ' A double click on the heading opens its editor on the page; Enter keeps the typed text and
    ' closes the editor.
    <Test>
    Public Sub EnterInTheHeadingsEditorKeepsTheText()
        Using host As New Form(), view As New Panel()
            view.Dock = DockStyle.Fill
            host.Controls.Add(view)
            host.Show()
            Dim k As New CLMKernel()
            k.Initialise(view, "LMLabelTests", "", "", "", "", "", "", "", 0, 0)
            k.ScnPath = m_dir
            k.SetCurrentPageFilename(m_dir & "index.pag")
            Dim label As OBJLabel = Add(k, "LMLABEL", onPage:=True)
            label.DoubleClick(10, 10)
            Dim editor As TextBox = label.m_edittextbox
            editor.Text = "Our menu"
            Dim enter As Message = Message.Create(editor.Handle, &H102, New IntPtr(13), IntPtr.Zero)
            GetType(TextBox).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(editor, {enter})
            Assert.AreEqual({"Our menu", "True"}, {label.m_text, CStr(label.m_edittextbox Is Nothing)})
        End Using
    End Sub

    ' The project's heading settings (FormTagHn: SetGlobalHn) give the level its font and colour, in
    ' the editor and in the tab's preview; a level without one is drawn in black.
    <Test>
    Public Sub HeadingIsDrawnInTheFontTheProjectGivesItsLevel()
        Dim k As CLMKernel = Open()
        Dim label As OBJLabel = Add(k, "LMLABEL", onPage:=True)
        Dim red As New LMUtilRes9.CLogFont("Arial", -40, 700)
        red.col = Color.FromArgb(255, 255, 0, 0)
        k.SetGlobalHn(1, red.fontcolorStr)
        label.m_text = "MMMM"
        Assert.AreEqual({True, False}, {DrawnIn(label, Color.Red), DrawnIn(label, Color.Black)})
        Using page As New TabPage()
            label.ShowTabElement(page)
            Assert.AreEqual({Color.Red.ToArgb(), 40}, {Find(Of Label)(page, "lblPreview").ForeColor.ToArgb(), CInt(Find(Of Label)(page, "lblPreview").Font.Size)})
        End Using
        label.m_heading = 2
        Assert.AreEqual({False, True}, {DrawnIn(label, Color.Red), DrawnIn(label, Color.Black)})
    End Sub

    Private Function DrawnIn(ByVal label As OBJLabel, ByVal c As Color) As Boolean
        Using bmp As New Bitmap(200, 60), g As Graphics = Graphics.FromImage(bmp)
            g.Clear(Color.White)
            label.Draw(g, 0, 0, 200, 60)
            For x As Integer = 0 To 199
                For y As Integer = 0 To 59
                    If bmp.GetPixel(x, y).ToArgb() = c.ToArgb() Then Return True
                Next
            Next
        End Using
        Return False
    End Function

    ' jQuery Mobile: the heading spans the page's width, 40 high; a centring parent centres it
    ' before its own floating counts; its script is the base parameters alone.
    <Test>
    Public Sub MobileHeadingTakesItsAlignmentFromItsParentFirst()
        Dim k As CLMKernel = NewKernel(True)
        Dim label As OBJLabel = Add(k, "LMLABEL", onPage:=True)
        Dim id As String = label.ObjectName
        Dim w, h As Integer
        k.GetWH(w, h)
        Assert.AreEqual({True, 3, 3, w, 40}, {label.m_objectwrp.IsFullWidth <> 0, label.m_objectwrp.margin_top, label.m_objectwrp.margin_bottom, label.m_objectwrp.w, label.m_objectwrp.h})
        Dim rule As String = "#" & id & "{position:relative;width:100%;}"
        label.m_objectwrp.floating = 2
        Assert.AreEqual({"#" & id & "{position:relative;width:100%;white-space:normal;text-align:right;}"}, Written("a.css", Sub(f) label.ExportCSSObject(f, rule, "", id, 1, True, 0, 0, w, 40)))
        Dim parent As CLMObject = Nothing
        k.GetObjectFromName(k.AddObjectNoDlgDim0("LMTXT"), parent)
        parent.AddChild(id)
        parent.IsChildsAlign = 2
        Assert.AreEqual({"#" & id & "{position:relative;width:100%;white-space:normal;text-align:center;}"}, Written("b.css", Sub(f) label.ExportCSSObject(f, rule, "", id, 1, True, 0, 0, w, 40)))
        Assert.AreEqual({"'" & id & "'"}, Written("a.js", Sub(f) label.ExportToDHTML(f, id, "'" & id & "'")))
    End Sub

    ' The page-file block: the strings between [TXT] and [/TXT] come back joined by spaces; a
    ' block without [TXT] or with a level that is not a number does not load.
    <Test>
    Public Sub PageFileBlockJoinsItsTextAndRefusesAMalformedOne()
        Dim label As OBJLabel = Add(NewKernel(True), "LMLABEL", onPage:=True)
        Dim ok As Boolean
        File.WriteAllLines(m_dir & "a.txt", {"3", "[TXT]", "Hello", "world", "[/TXT]"})
        OnFile("a.txt", False, Sub(f) ok = label.Load(f))
        Assert.AreEqual({"True", "3", "Hello world"}, {CStr(ok), CStr(label.m_heading), label.m_text})
        File.WriteAllLines(m_dir & "b.txt", {"3", "Hello", "[/TXT]"})
        File.WriteAllLines(m_dir & "c.txt", {"three", "[TXT]", "Hello", "[/TXT]"})
        Dim okB, okC As Boolean
        OnFile("b.txt", False, Sub(f) okB = label.Load(f))
        OnFile("c.txt", False, Sub(f) okC = label.Load(f))
        Assert.AreEqual({False, False}, {okB, okC})
    End Sub
End Class
