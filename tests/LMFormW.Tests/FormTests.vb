Imports LitJson

''' <summary>
''' The jQuery Mobile form (016, LMFORMW): added through the engine as the ribbon does, set in its
''' tab and its configuration popup, drawn, saved and loaded back, and written into the page's
''' HTML, CSS and script; then the rules that turn the form model into HTML.
''' </summary>
<TestFixture>
Public Class FormTests
    Inherits PageEditorTest(Of OBJFormW)

    Public Sub New()
        MyBase.New("LMFormWTests", "lmformw", False)
    End Sub

    Private Function NewForm() As OBJFormW
        Dim k As CLMKernel = NewKernel(True)
        Return Add(k, "LMFORMW")
    End Function

    Private Function Names(ByVal f As OBJFormW) As String()
        Return Enumerable.Range(0, f.m_content("elements").Count).Select(Function(i) f.m_content("elements")(i)("variableName").ToString()).ToArray()
    End Function

    ' Ribbon (FormApp.TextInsertHomeTabs, jQuery Mobile): a contact form with its submit event; made an order form
    ' with a default product as the tab does; saved, loaded back equal (a two-line default too),
    ' and exported with its dataform <form>, hidden fields, colours and script.
    <Test>
    Public Sub FormFromTheRibbonSavesLoadsAndExports()
        Dim k As CLMKernel = NewKernel(True)
        Dim f As OBJFormW = Add(k, "LMFORMW")
        Dim id As String = f.ObjectName
        Assert.AreEqual({"Name", "Email", "Message", "Submit1"}, Names(f))
        Dim ev() As String = Nothing
        f.m_objectwrp.GetEventsDescription(ev)
        Assert.That(ev, Has.Member("On submit").And.Member("On reset"))

        f.m_content("config")("type") = "orderform"
        f.InitializeElements("orderform")
        f.m_content("elements")(2)("defaultValue") = "Product 2"
        f.m_content("elements")(0)("defaultValue") = "two" & vbLf & "lines"
        k.SaveClick()
        Dim k2 As CLMKernel = Reload(True)
        Assert.AreEqual(JsonMapper.ToJson(f.m_content), JsonMapper.ToJson(Named(k2, id).m_content))

        Dim html As String = WebText(".html")
        Assert.That(html, Does.Contain("<form technology='dataform' method=post id='" & id & "' name='" & id & "' class='action-on-element-container' action='http://www.forms.example/services/form2email2.asp' >"))
        Assert.That(html, Does.Contain("<input type='hidden' name='lmfrom' value='DATAFORM@mailer.example'>"))
        Assert.That(html, Does.Contain("<option data-theme='" & id & "' value='Product 2' selected=""selected"">Product 2</option>"))
        Assert.That(html, Does.Contain("<input class='form-element submit-element' type='submit' data-theme='" & id & "' value='Send' /></form>"))
        Assert.That(WebText(".css"), Does.Contain("#" & id & " .form-text-label{color: rgb(51, 102, 204); font-weight: bold;}"))
        Dim js As String = WebText(".js")
        Assert.That(js, Does.Contain("validatejQueryMobileForm('#" & id & "');"))
        Assert.That(js, Does.Contain("var " & id & "v3="""))
    End Sub

    ' The tab (030's element panel): its form type list makes an order form, the product's default
    ' choice is picked, and each change redraws the form from its snapshot. The snapshot page needs
    ' the program's jquerymobile folder beside the running executable.
    <Test>
    Public Sub TabMakesAnOrderFormAndRedraws()
        Assume.That(IO.File.Exists(Path.Combine(Path.GetDirectoryName(Application.ExecutablePath), "jquerymobile", "include.txt")),
                    "jquerymobile\include.txt must be beside the executable")
        Dim f As OBJFormW = NewForm()
        Using page As New TabPage()
            f.ShowTabElement(page)
            Dim tab As Control = page.Controls(0)
            CType(tab.Controls.Find("FormTypeList", True)(0), ComboBox).SelectedIndex = 2
            CType(tab.Controls.Find("ElementsListbox", True)(0), ListBox).SelectedIndex = 2
            CType(tab.Controls.Find("EditSelectDefaultChoice", True)(0), ComboBox).SelectedIndex = 1
        End Using
        Assert.AreEqual({"Name", "Email", "Product", "Submit1"}, Names(f))
        Assert.AreEqual({"orderform", "Product 2"}, {f.m_content("config")("type").ToString(), f.m_content("elements")(2)("defaultValue").ToString()})
        Using bmp As New Bitmap(100, 100), g As Graphics = Graphics.FromImage(bmp)
            f.Draw(g, 0, 0, 100, 100)
        End Using
        Assert.Greater(CInt(f.m_objectwrp.h), 0)
    End Sub

    ' The configuration popup (tab's "Configure the form..."): posting to a URL or calling a
    ' script writes that form tag, with the address escaped and without the dataform fields.
    <Test>
    Public Sub PopupTechnologyChangesTheFormTag()
        Dim f As OBJFormW = NewForm()
        Dim id As String = f.ObjectName
        Dim k As CLMKernel = Nothing
        f.m_objectwrp.GetKernel(k)
        For Each c In {New With {.Index = 1, .Box = "EditUrl", .Tag = "<form technology='url' method=post id='" & id & "' name='" & id & "' enctype='multipart/form-data' action='send.php?a=&#39;1&#39;' >"},
                       New With {.Index = 2, .Box = "EditJsCode", .Tag = "<form jscode='send.php?a=&#39;1&#39;' technology='js' method=post id='" & id & "'"}}
            Using popup As New ConfigPopup(k, f, f.m_objectwrp)
                popup.Show()
                CType(popup.Controls.Find("EditTechnology", True)(0), ComboBox).SelectedIndex = c.Index
                popup.Controls.Find(c.Box, True)(0).Text = "send.php?a='1'"
                CType(popup.Controls.Find("OkButton", True)(0), Button).PerformClick()
            End Using
            Dim html As String = f.BuildHTMLString("")
            Assert.That(html, Does.Contain(c.Tag))
            Assert.That(html, Does.Not.Contain("lmcheck"))
        Next
    End Sub

    ' Each element type's HTML follows its settings: multi-line text with its validation class and
    ' escaped default, the default radio and the default check boxes checked, the switch's first
    ' choice selected for "0", the slider's range; no element gives the placeholder.
    <Test>
    Public Sub ElementsFollowTheirSettings()
        Dim f As OBJFormW = NewForm()
        Dim id As String = f.ObjectName
        f.RemoveAllElements()
        For Each t In {"text", "radiobutton", "checkbox", "switch", "slider"} : f.AddFormElement(t) : Next
        Dim e As JsonData = f.m_content("elements")
        e(0)("multiline") = "1" : e(0)("validation") = "5" : e(0)("defaultValue") = "it's"
        e(1)("defaultValue") = "Option 2"
        e(2)("defaultValue").Add("Option 1") : e(2)("defaultValue").Add("Option 3")
        e(3)("defaultValue") = "0"
        e(4)("min") = "10"
        Dim html As String = f.BuildFormElementsHTML()
        Assert.That(html, Does.Contain("<textarea class='form-element text-multiline-element validation-5' data-theme='" & id & "' name='Text1'>it&#39;s</textarea>"))
        Assert.That(html, Does.Contain("id=""Radiobutton1-1"" value=""Option 2"" checked=""checked""/>"))
        Assert.That(html, Does.Contain("id=""Radiobutton1-0"" value=""Option 1""/>"))
        Assert.That(html, Does.Contain("name=""Checkbox1[]"" id=""Checkbox1-0"" value=""Option 1"" checked=""checked""/>"))
        Assert.That(html, Does.Contain("id=""Checkbox1-1"" value=""Option 2""/>"))
        Assert.That(html, Does.Contain("id=""Checkbox1-2"" value=""Option 3"" checked=""checked""/>"))
        Assert.That(html, Does.Contain("<option value='1' selected='selected'>Yes</option><option value='2'>No</option>"))
        Assert.That(html, Does.Contain("type='range' value='50' min='10' max='100' name='Slider1' />"))

        Dim none As New JsonData()
        none.InitArray()
        f.m_content("elements") = none
        Assert.AreEqual("<p>Your form will appear here after you have added some elements to it.</p>", f.BuildHTMLString(""))
    End Sub

    ' A caption typed with markup is written as text.
    <Test>
    Public Sub CaptionIsWrittenAsText()
        Dim f As OBJFormW = NewForm()
        f.RemoveAllElements()
        f.AddFormElement("text")
        f.m_content("elements")(0)("caption") = "Size <cm> & weight"
        Assert.That(f.BuildFormElementsHTML(), Does.Contain("class='form-text-label'>Size &lt;cm&gt; &amp; weight</p>"))
    End Sub

    ' A form saved before the button text colour existed takes the current one; a line that is not
    ' the form's JSON does not load.
    <Test>
    Public Sub LoadKeepsTheButtonColourOfOldSavesAndFailsOnBadText()
        Dim f As OBJFormW = NewForm()
        Dim file As String = Path.Combine(m_dir, "form.txt")
        IO.File.WriteAllLines(file, {"{""config"":{""type"":""customform"",""technologytype"":""js"",""action"":""go()""},""elements"":[]}", "FORMW"})
        Using fs As New FileStream(file, FileMode.Open, FileAccess.ReadWrite)
            Dim fio As New KernFileIO.KernFileIO()
            fio.hfile = fs.SafeFileHandle.DangerousGetHandle().ToInt32()
            Assert.IsTrue(f.Load(fio))
            Assert.AreEqual({"customform", "GlobalRollover"}, {f.m_content("config")("type").ToString(), f.m_content("config")("submitfontcolor").ToString()})
            Assert.IsFalse(f.Load(fio))
        End Using
    End Sub
End Class
