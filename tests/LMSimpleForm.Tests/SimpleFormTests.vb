Imports LitJson

''' <summary>
''' The table-based form (028, type name LMSimpleForm): added through the engine, set in its tab,
''' saved and loaded back, and written into the page's HTML, CSS and script; then the rules that
''' turn its form model into HTML.
''' </summary>
<TestFixture>
Public Class SimpleFormTests
    Inherits PageEditorTest(Of OBJSimpleForm)

    Public Sub New()
        MyBase.New("LMSimpleFormTests", "lmsimpleform", False)
    End Sub

    Private Function NewForm() As OBJSimpleForm
        Dim k As CLMKernel = NewKernel()
        Return Add(k, "LMSimpleForm")
    End Function

    Private Function Names(ByVal f As OBJSimpleForm) As String()
        Return Enumerable.Range(0, f.m_content("elements").Count).Select(Function(i) f.m_content("elements")(i)("variableName").ToString()).ToArray()
    End Function

    Private Function Json(ByVal f As OBJSimpleForm) As String
        Dim w As New JsonWriter()
        f.m_content.ToJson(w)
        Return w.ToString()
    End Function

    ' A contact form with its submit event; in its tab made an order form with a default product
    ' and a separator line (each change after the undo step that saves it); saved, loaded back
    ' equal, and exported with its dataform <form>, rows, colours and validation script.
    <Test>
    Public Sub FormSetInItsTabSavesLoadsAndExports()
        Dim k As CLMKernel = NewKernel()
        Dim f As OBJSimpleForm = Add(k, "LMSimpleForm")
        Dim id As String = f.ObjectName
        Assert.AreEqual({"Name", "Email", "Message", "Submit1"}, Names(f))
        Dim ev() As String = Nothing
        f.m_objectwrp.GetEventsDescription(ev)
        Assert.That(ev, Has.Member("On submit").And.Member("On reset"))

        Using host As New System.Windows.Forms.Form(), page As New TabPage()
            host.Controls.Add(page)
            f.ShowTabElement(page)
            host.Show()
            Dim tab As Control = page.Controls(0)
            Find(Of ComboBox)(tab, "FormTypeList").SelectedIndex = 2
            Find(Of ListBox)(tab, "ElementsListbox").SelectedIndex = 2
            Find(Of ComboBox)(tab, "EditSelectDefaultChoice").SelectedIndex = 1
            Find(Of ComboBox)(tab, "ElementTypeComboBox").SelectedIndex = 7
            Find(Of Button)(tab, "AddButton").PerformClick()
        End Using
        Assert.AreEqual({"Name", "Email", "Product", "Submit1", "Separator1"}, Names(f))
        Assert.AreEqual({"customform", "Product 2"}, {f.m_content("config")("type").ToString(), f.m_content("elements")(2)("defaultValue").ToString()})

        k.SaveClick()
        Dim k2 As CLMKernel = Reload()
        Assert.AreEqual(Json(f), Json(Named(k2, id)))

        Dim html As String = WebText(".html")
        Assert.That(html, Does.Contain("<form technology='dataform' method=post id='" & id & "' name='" & id & "' class='action-on-element-container' action='http://www.mailrelay.example/services/form2email2.asp' >"))
        Assert.That(html, Does.Contain("<input type='hidden' name='lmfrom' value='DATAFORM@mailrelay.example'>"))
        Assert.That(html, Does.Contain("<option data-theme='" & id & "' value='Product 2' selected=""selected"">Product 2</option>"))
        Assert.That(html, Does.Contain("value='Send' /></td></tr><tr><td colspan='2'><hr /></td></tr></form>"))
        Dim css As String = WebText(".css")
        Assert.That(css, Does.Contain("#" & id & " .form-text-label{color: rgb(0, 0, 0); font-weight: bold;}"))
        Assert.That(css, Does.Contain("#" & id & "{background-color: rgba(255, 255, 255,0.533);"))
        Dim js As String = WebText(".js")
        Assert.That(js, Does.Contain("jQuery18(""#" & id & """).validationEngine({autoPositionUpdate:true,autoHidePrompt:true});"))
        Assert.That(js, Does.Contain("var " & id & "v3="""))
    End Sub

    ' The tab's "Configure the form..." popup: posting to a URL writes that form tag, without the
    ' dataform fields.
    <Test>
    Public Sub PopupPostsTheFormToAUrl()
        Dim f As OBJSimpleForm = NewForm()
        Dim id As String = f.ObjectName
        Dim k As CLMKernel = Nothing
        f.m_objectwrp.GetKernel(k)
        Using popup As New ConfigPopup(k, f, f.m_objectwrp)
            popup.Show()
            Find(Of ComboBox)(popup, "EditTechnology").SelectedIndex = 1
            popup.Controls.Find("EditUrl", True)(0).Text = "send.php"
            Find(Of Button)(popup, "OkButton").PerformClick()
        End Using
        Dim html As String = f.BuildHTMLString("")
        Assert.That(html, Does.Contain("<form technology='url' method=post id='" & id & "' name='" & id & "' enctype='multipart/form-data' action='send.php' >"))
        Assert.That(html, Does.Not.Contain("lmcheck"))
    End Sub

    ' Each element type's row follows its settings: the validation class of a text box and its
    ' escaped default, a select box without choices, the default check boxes checked, the
    ' separator's rule; a script form's tag, the colour wrapper, and no element gives the placeholder.
    <Test>
    Public Sub ElementsFollowTheirSettings()
        Dim f As OBJSimpleForm = NewForm()
        Dim id As String = f.ObjectName
        f.RemoveAllElements()
        For Each t In {"text", "selectbox", "checkbox", "separator"} : f.AddFormElement(t) : Next
        Dim e As JsonData = f.m_content("elements")
        e(0)("validation") = "6" : e(0)("defaultValue") = "it's"
        e(1)("choices").Clear()
        e(2)("defaultValue").Add("Option 2")
        f.m_content("config")("technologytype") = "js" : f.m_content("config")("action") = "go('x')"
        Dim html As String = f.BuildHTMLString("background-color: red")
        Assert.That(html, Does.StartWith("<div style='background-color: red;'><div id='" & id & "' class='element-container'>"))
        Assert.That(html, Does.Contain("<form jscode='go(&#39;x&#39;)' technology='js' method=post id='" & id & "'"))
        Assert.That(html, Does.Contain("class='form-element text-singleline-element validation-6 validate[required,custom[phone]]' data-theme='" & id & "' type='text' name='Text1' value='it&#39;s' />"))
        Assert.That(html, Does.Contain("name='Selectbox1' id='Selectbox1'><option value=''></option></select>"))
        Assert.That(html, Does.Contain("id=""Checkbox1-1"" value=""Option 2"" checked=""checked""/>"))
        Assert.That(html, Does.Contain("id=""Checkbox1-0"" value=""Option 1""/>"))
        Assert.That(html, Does.Contain("<tr><td colspan='2'><hr /></td></tr></form>" & vbLf & "</table></div></div></div>"))

        Dim none As New JsonData() ' as the tab leaves it when its last element is deleted
        none.InitArray()
        f.m_content("elements") = none
        Assert.AreEqual("<p>Your form will appear here after you have added some elements to it.</p>", f.BuildHTMLString(""))
    End Sub

    ' A switch and a slider are rows of the form's table, as the other elements are, so the browser
    ' keeps them in the table.
    <Test>
    Public Sub SwitchAndSliderAreRowsOfTheTable()
        Dim f As OBJSimpleForm = NewForm()
        f.RemoveAllElements()
        For Each t In {"switch", "slider"} : f.AddFormElement(t) : Next
        Dim html As String = f.BuildFormElementsHTML()
        Assert.That(html, Does.StartWith("<tr><td><label for='Switch1' class='form-text-label'>"))
        Assert.That(html, Does.Contain("</select></td></tr><tr><td><p style='margin-top: 0px; padding-top: 0px;' class='form-text-label'>"))
        Assert.That(html, Does.EndWith("name='Slider1' /></td></tr>"))
    End Sub

    ' Texts typed for the form are written as text: a caption holding markup and a subject holding
    ' an apostrophe.
    <Test>
    Public Sub TextsAreWrittenAsText()
        Dim f As OBJSimpleForm = NewForm()
        f.RemoveAllElements()
        f.AddFormElement("text")
        f.m_content("elements")(0)("caption") = "Size <cm> & weight"
        f.m_content("config")("subject") = "Jo's order"
        Dim html As String = f.BuildHTMLString("")
        Assert.That(html, Does.Contain("'>Size &lt;cm&gt; &amp; weight</label>"))
        Assert.That(html, Does.Contain("<input type='hidden' name='lmsubject' value='Jo&#39;s order'>"))
    End Sub

    ' A form saved before the button text colour existed keeps the current one; a line that is not
    ' the form's JSON does not load.
    <Test>
    Public Sub LoadKeepsTheButtonColourOfOldSavesAndFailsOnBadText()
        Dim f As OBJSimpleForm = NewForm()
        Dim file As String = Path.Combine(m_dir, "form.txt")
        IO.File.WriteAllLines(file, {"{""config"":{""type"":""customform"",""technologytype"":""url"",""action"":""a.php""},""elements"":[]}", "SIMPLEFORM"})
        Using fs As New FileStream(file, FileMode.Open, FileAccess.ReadWrite)
            Dim fio As New KernFileIO.KernFileIO()
            fio.hfile = fs.SafeFileHandle.DangerousGetHandle().ToInt32()
            Assert.IsTrue(f.Load(fio))
            Assert.AreEqual({"customform", "ARGB:FF000000"}, {f.m_content("config")("type").ToString(), f.m_content("config")("submitfontcolor").ToString()})
            Assert.IsFalse(f.Load(fio))
        End Using
    End Sub
End Class
