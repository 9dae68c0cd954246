''' <summary>
''' The jQuery Mobile button (024, "LMjQButton"): added through the engine as the ribbon's Button
''' command does (030 FormDocument.MenuItemAddButton_Click), set in its tab, previewed, saved with
''' the page and loaded back, and written into the page's HTML; then the branches of its markup.
''' </summary>
<TestFixture>
Public Class ButtonTests
    Inherits PageEditorTest(Of OBJjQButton)
    Private Const Margins As String = " style='margin-top:5px;margin-left:5px;margin-right:5px;margin-bottom:5px' "

    Public Sub New()
        MyBase.New("LMjQButtonTests", "jqbutton", False)
    End Sub

    ' Ribbon: a button is added and shown (OnActivated writes its preview page); in its tab the
    ' label is typed (Enter), "full width" unticked (inline), mini and disabled ticked and the star
    ' icon picked. Saved, loaded back equal, and exported with exactly those attributes.
    <Test>
    Public Sub ButtonFromTheRibbonIsSetInItsTabSavedReloadedAndPublished()
        Dim k As CLMKernel = NewKernel(True)
        Dim b As OBJjQButton = Add(k, "LMjQButton")
        Dim id As String = b.ObjectName
        Using page As New TabPage()
            b.ShowTabElement(page)
            Dim tab As Control = page.Controls(0)
            Dim txt As TextBox = CType(tab.Controls.Find("txtRaised", True)(0), TextBox)
            txt.Text = "Contact us"
            GetType(Control).GetMethod("OnKeyUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(txt, {New KeyEventArgs(Keys.Enter)})
            CType(tab.Controls.Find("CheckInline", True)(0), CheckBox).Checked = False
            CType(tab.Controls.Find("CheckMini", True)(0), CheckBox).Checked = True
            CType(tab.Controls.Find("CheckDisabled", True)(0), CheckBox).Checked = True
            CType(tab.Controls.Find("UCjQueryIcon", True)(0), RalreRel.UCjQueryIcon).SelectIcon("star")
        End Using
        Dim p As RalreRel.CjQueryDrawParameter = b.m_jQueryDrawParameter
        Assert.AreEqual({"Contact us", "star", "True", "True", "True"}, {p.m_label, p.m_data_icon, CStr(p.m_data_inline), CStr(p.m_data_mini), CStr(b.m_disabled)})
        Dim preview As String = File.ReadAllText(k.SetupjQTempDir() & "index_" & id & "_draw.html")
        StringAssert.StartsWith("<!doctype html>", preview)
        StringAssert.Contains(">Contact us</a></div>", preview.Replace(vbCrLf, ""))
        k.SaveClick()

        Dim k2 As CLMKernel = Reload(True)
        Dim again As OBJjQButton = Named(k2, id)
        Dim q As RalreRel.CjQueryDrawParameter = again.m_jQueryDrawParameter
        Assert.AreEqual({"Contact us", "None", "star", "left", "True", "True", "True", "True", "True", "True"},
                        {q.m_label, q.m_data_theme, q.m_data_icon, q.m_data_iconpos, CStr(q.m_data_inline), CStr(q.m_data_mini),
                         CStr(q.m_data_iconshadow), CStr(q.m_data_shadow), CStr(q.m_data_roundedcorners), CStr(again.m_disabled)})
        StringAssert.Contains("   <a id='" & id & "' data-role=""button"" data-icon=""star"" data-iconpos=""left"" data-inline=""true"" data-mini=""true"" disabled="""" " & Margins & ">Contact us</a>",
                              File.ReadAllText(Path.Combine(m_dir, "index.html")))
    End Sub

    ' A theme, shadow and corners off, an icon without its shadow, and a link to another page of
    ' the project (its web file, with the link's transition). With no icon, neither its position
    ' nor its shadow is written.
    <Test>
    Public Sub MarkupWritesOnlyWhatDiffersFromTheDefaultsAndTheLink()
        Dim k As CLMKernel = NewKernel(True)
        Dim b As OBJjQButton = Add(k, "LMjQButton")
        Dim id As String = b.ObjectName
        Dim p As RalreRel.CjQueryDrawParameter = b.m_jQueryDrawParameter
        p.m_label = "Next"
        p.m_data_theme = "b"
        p.m_data_shadow = False
        p.m_data_roundedcorners = False
        p.m_data_iconshadow = False
        Dim br As CLMBranch = Nothing
        b.m_objectwrp.GetBranch(0, br)
        br.LinkTo = Path.Combine(m_dir, "other.pag")
        br.jQEffect = "flip"
        Dim tail As String = Margins & "href=""./other.html"" data-transition=""flip"" >Next</a>"
        Assert.AreEqual("   <a id='" & id & "' data-role=""button"" data-theme=""b"" data-shadow=""false"" data-corners=""false"" " & tail, b.BuildHTMLString())
        p.m_data_icon = "arrow-r"
        p.m_data_iconpos = "right"
        Assert.AreEqual("   <a id='" & id & "' data-role=""button"" data-theme=""b"" data-icon=""arrow-r"" data-iconpos=""right"" data-iconshadow=""false"" data-shadow=""false"" data-corners=""false"" " & tail, b.BuildHTMLString())
    End Sub

    ' An empty label is kept as "NULL" in the page and comes back empty (here through undo, which
    ' snapshots the button through its Save and Load).
    <Test>
    Public Sub EmptyLabelComesBackEmpty()
        Dim k As CLMKernel = NewKernel(True)
        Dim b As OBJjQButton = Add(k, "LMjQButton")
        k.PushUndoModifyObject(b.m_objectwrp, False)
        b.m_jQueryDrawParameter.m_label = "Go"
        k.UndoClick()
        Assert.AreEqual("", Named(k, b.ObjectName).m_jQueryDrawParameter.m_label)
    End Sub
End Class
