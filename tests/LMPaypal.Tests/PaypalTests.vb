Imports System.Reflection

''' <summary>
''' The PayPal button (023, LMPAYPAL): added from the ribbon (FormApp ribObjPaypal) through the engine,
''' set in its tab, saved with the page and loaded back, and written into the page's HTML form; then
''' the branches of its export (page language, jQuery Mobile full width) and of its page-file block.
''' </summary>
<TestFixture>
Public Class PaypalTests
    Inherits PageEditorTest(Of OBJPaypal)
    Private Const Alt As String = "alt='PayPal - The safer, easier way to pay online'>"

    Public Sub New()
        MyBase.New("LMPaypalTests", "lmpaypal", False)
    End Sub

    Private Function Html(ByVal p As OBJPaypal, ByVal name As String) As String()
        Dim tabs As Integer
        Return OnFile(name, True, Sub(f) p.ExportHTMLLayoutObjectPre(f, "", "", "", p.ObjectName, tabs))
    End Function

    ' Ribbon (FormApp.TextInsertHomeTabs ribObjPaypal_Click): a buy-now button the size of its image; the tab makes it
    ' an add-to-cart button (the object takes that image's size) with account, item, price and
    ' currency; the page is saved and loaded back; the export posts the item to the cart.
    <Test>
    Public Sub PaypalFromTheRibbonIsSetInItsTabSavedReloadedAndPublished()
        Dim k As CLMKernel = NewKernel(False)
        Dim p As OBJPaypal = Add(k, "LMPAYPAL")
        Dim id As String = p.ObjectName
        Assert.AreEqual({107, 26}, {p.m_objectwrp.w, p.m_objectwrp.h})
        Using page As New TabPage()
            p.ShowTabElement(page)
            Find(Of ComboBox)(page, "ComboButType").SelectedIndex = 1
            Find(Of TextBox)(page, "TextEmail").Text = "shop@example.org"
            Find(Of TextBox)(page, "TextProductName").Text = "Jo's mug"
            Dim price As TextBox = Find(Of TextBox)(page, "TextPrice")
            price.Text = "12.50"
            GetType(Control).GetMethod("OnLostFocus", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(price, {EventArgs.Empty})
            Find(Of ComboBox)(page, "ComboCurrency").SelectedItem = "USD"
            Assert.IsFalse(Find(Of CheckBox)(page, "chkMoreThanOne").Enabled)
        End Using
        Assert.AreEqual({120, 26}, {p.m_objectwrp.w, p.m_objectwrp.h})

        k.SaveClick()
        Dim k2 As CLMKernel = Reload(False)
        Dim again As OBJPaypal = Named(k2, id)
        Assert.AreEqual({"1", "shop@example.org", "Jo's mug", "12.50", "USD"}, {CStr(again.m_buttype), again.m_email, again.m_productname, again.m_productprice, again.m_currencystr})
        Dim lines() As String = IO.File.ReadAllLines(Path.Combine(m_dir, "index.html"))
        Dim i As Integer = Array.IndexOf(lines, "<div id='" & id & "' >")
        Assert.AreEqual({"   <form target='_blank' action='https://www.paypal.com/cgi-bin/webscr' method='post'>",
                         "   <input type='hidden' name='business' value='shop@example.org'>",
                         "   <input type='hidden' name='charset' value='utf-8'>",
                         "   <input type='hidden' name='cmd' value='_cart'>",
                         "   <input type='hidden' name='add' value='1'>",
                         "   <input type='hidden' name='item_name' value='Jo&apos;s mug'>",
                         "   <input type='hidden' name='amount' value='12.50'>",
                         "   <input type='hidden' name='currency_code' value='USD'>",
                         "   <input type='image' name='submit' src='https://www.paypal.com/en_US/i/btn/btn_cart_LG.gif' " & Alt},
                        lines.Skip(i + 1).Take(9).ToArray())
        Assert.That(IO.File.ReadAllLines(Path.Combine(m_dir, "index.js")), Has.Member("LMObjects[objindex++] = LMDiv(document, '" & id & "', 10, 10, 120, 26, 1, 0, 'top', 0, null, null, null);"))
    End Sub

    ' The page's web language picks the PayPal address and images; a language PayPal has none for
    ' ("it") gets the default ones, so the form opens before it closes and the button still draws.
    ' Buy now with a free quantity sends undefined_quantity.
    <Test>
    Public Sub PageLanguageChoosesTheFormAndOtherLanguagesTheDefault()
        Dim k As CLMKernel = NewKernel(False)
        Dim p As OBJPaypal = Add(k, "LMPAYPAL")
        p.m_morethanone = True
        Dim pg As CLMPage = Nothing
        k.GetObjectFromName(k.GetPageObjectName(), pg)
        pg.WebResLang = "fr"
        Dim fr() As String = Html(p, "fr.html")
        Assert.That(fr, Has.Member("   <form target='_blank' action='https://www.paypal.com/fr/cgi-bin/webscr' method='post'>"))
        Assert.That(fr, Has.Member("   <input type='hidden' name='undefined_quantity' value='1'>"))
        Assert.That(fr, Has.Member("   <input type='image' name='submit' src='https://www.paypal.com/fr_FR/i/btn/btn_buynow_LG.gif' " & Alt))

        pg.WebResLang = "it"
        Dim it() As String = Html(p, "it.html")
        Assert.AreEqual({"<div id='" & p.ObjectName & "' >", "   <form target='_blank' action='https://www.paypal.com/cgi-bin/webscr' method='post'>"}, it.Take(2).ToArray())
        Assert.That(it, Has.Member("   <input type='image' name='submit' src='https://www.paypal.com/en_US/i/btn/btn_buynow_LG.gif' " & Alt))
        Assert.AreEqual("   </form>", it(it.Length - 2))
        Using bmp As New Bitmap(120, 30), g As Graphics = Graphics.FromImage(bmp)
            p.Draw(g, 0, 0, 107, 26)
        End Using
    End Sub

    ' jQuery Mobile full width: the rule's width becomes 100%, the div centres the button, and no
    ' script entry is written.
    <Test>
    Public Sub MobileFullWidthButtonIsCentredAcrossThePage()
        Dim k As CLMKernel = NewKernel(True)
        Dim p As OBJPaypal = Add(k, "LMPAYPAL")
        Dim id As String = p.ObjectName
        p.m_objectwrp.IsFullWidth = 1
        Dim css() As String = OnFile("page.css", True, Sub(f) p.ExportCSSObject(f, "#" & id & "{position:relative;width:107px;height:26px;}", "", id, 1, True, 0, 0, 107, 26))
        StringAssert.StartsWith("#" & id & "{position:relative;width:100%;height:26px;", css(0))
        Assert.AreEqual("<div id='" & id & "'  align='center'>", Html(p, "page.html")(0))
        Assert.AreEqual(New String() {}, OnFile("page.js", True, Sub(f) p.ExportToDHTML(f, id, "'" & id & "'")))
    End Sub

    ' A block of an older page: the currency as an index (1 is USD) and no item; the closing brace
    ' is left for the page to read.
    <Test>
    Public Sub OlderBlockTakesTheCurrencyIndexAndLeavesTheBrace()
        Dim k As CLMKernel = NewKernel(False)
        Dim p As OBJPaypal = Add(k, "LMPAYPAL")
        IO.File.WriteAllLines(Path.Combine(m_dir, "old.txt"), {"0 1 1", "shop@example.org", "}"})
        Dim rest As String = Nothing
        OnFile("old.txt", False, Sub(f)
                                     Assert.IsTrue(p.Load(f))
                                     f.LoadStringW(rest)
                                 End Sub)
        Assert.AreEqual({"USD", "-1", "True", "shop@example.org", "", "}"}, {p.m_currencystr, CStr(p.m_currency), CStr(p.m_morethanone), p.m_email, p.m_productname, rest})
    End Sub

    ' An older block saved without an account ("NULL") loads an empty account: the form's business
    ' field is empty, not the word NULL.
    <Test>
    Public Sub OlderBlockWithoutAccountLoadsItEmpty()
        Dim k As CLMKernel = NewKernel(False)
        Dim p As OBJPaypal = Add(k, "LMPAYPAL")
        IO.File.WriteAllLines(Path.Combine(m_dir, "old.txt"), {"0 0 0", "NULL", "}"})
        OnFile("old.txt", False, Sub(f) Assert.IsTrue(p.Load(f)))
        Assert.That(Html(p, "old.html"), Has.Member("   <input type='hidden' name='business' value=''>"))
    End Sub
End Class
