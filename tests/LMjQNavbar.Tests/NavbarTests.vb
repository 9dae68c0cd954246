''' <summary>
''' The jQuery Mobile navbar (005, "LMjQNavbar"): added through the engine as the ribbon does, set
''' in its tab, drawn from its captured preview, saved with the page and loaded back, and written
''' into the page's HTML and CSS.
''' </summary>
<TestFixture>
Public Class NavbarTests
    Inherits PageEditorTest(Of OBJjQNavbar)

    Public Sub New()
        MyBase.New("LMjQNavbarTests", "navbar", False)
    End Sub

    ' Ribbon: a bar of two items; the bar's icon position and each item's caption (with a space),
    ' icon, active state and link are set as the tab's handlers do, and the bar is fixed. Saved,
    ' loaded back equal, and exported with those settings.
    <Test>
    Public Sub NavbarFromTheRibbonSavesLoadsAndExports()
        Dim k As CLMKernel = NewKernel(True)
        Dim n As OBJjQNavbar = Add(k, "LMjQNavbar")
        Dim id As String = n.ObjectName
        Assert.AreEqual({"Item1", "Item2"}, n.m_items.Cast(Of jQNavItem).Select(Function(i) i.m_caption).ToArray())

        k.PushUndoModifyObject(n.m_objectwrp, False)
        n.m_iconpos = "left"
        n.m_fixed = True
        Dim item As jQNavItem = n.GetNavItem(1)
        item.m_caption = "Contact us"
        item.m_data_icon = "star"
        item.m_active = True
        item.m_branch.LinkTo = "http://example.org/"
        item.m_branch.jQEffect = "slide"
        k.SaveClick()

        Dim k2 As CLMKernel = Reload(True)
        Dim again As OBJjQNavbar = Named(k2, id)
        Assert.AreEqual({"left", "True", "2"}, {again.m_iconpos, CStr(again.m_fixed), CStr(again.GetNavItemCount())})
        Dim b As jQNavItem = again.GetNavItem(1)
        Assert.AreEqual({"Contact us", "star", "True", "http://example.org/", "slide"},
                        {b.m_caption, b.m_data_icon, CStr(b.m_active), b.m_branch.LinkTo, b.m_branch.jQEffect})
        Assert.AreEqual({"Item1", ""}, {again.GetNavItem(0).m_caption, again.GetNavItem(0).m_branch.LinkTo})

        Dim html As String = WebText(".html")
        StringAssert.Contains("<div id=""" & id & """ data-theme=""" & id & """ data-role=""navbar"" data-position=""fixed"" data-iconpos=""left"" >", html)
        StringAssert.Contains("<li><a href=""#"" data-theme=""" & id & """>Item1</a></li>", html)
        StringAssert.Contains("<li><a href=""http://example.org/"" data-transition=""slide"" data-icon=""star"" data-theme=""" & id & """ class=""ui-btn-active"">Contact us</a></li>", html)
        StringAssert.Contains(".ui-btn-active.ui-btn-up-" & id & ", ", WebText(".css"))
    End Sub

    ' The tab (030's element panel): its icon-position list changes the bar, which is drawn again
    ' from its captured preview; undo brings the position back
    ' through the bar's Save and Load. The preview page needs the program's jquerymobile folder
    ' beside the running executable.
    <Test>
    Public Sub TabIconPositionRedrawsAndUndoes()
        Assume.That(File.Exists(Path.Combine(Path.GetDirectoryName(Application.ExecutablePath), "jquerymobile", "include.txt")),
                    "jquerymobile\include.txt must be beside the executable")
        Dim k As CLMKernel = NewKernel(True)
        Dim n As OBJjQNavbar = Add(k, "LMjQNavbar")
        Using page As New TabPage()
            n.ShowTabElement(page)
            CType(page.Controls(0).Controls.Find("ComboIconPos", True)(0), ComboBox).SelectedIndex = 4
        End Using
        Assert.AreEqual("notext", n.m_iconpos)
        Using bmp As New Bitmap(400, 100), g As Graphics = Graphics.FromImage(bmp)
            n.Draw(g, 0, 0, 400, 100)
        End Using
        k.UndoClick()
        Assert.AreEqual("top", n.m_iconpos)
    End Sub

    ' The tab's item editor: text dragged in from elsewhere and dropped on a row names no row of the
    ' bar; the editor's message is closed and the bar keeps its items.
    <Test>
    Public Sub DroppedTextNamingNoRowMovesNothing()
        Dim k As CLMKernel = NewKernel(True)
        Dim n As OBJjQNavbar = Add(k, "LMjQNavbar")
        Using page As New TabPage(), tm As New Timer() With {.Interval = 50}
            n.ShowTabElement(page)
            AddHandler tm.Tick, Sub()
                                    For Each f As Form In Application.OpenForms
                                        If f.Visible AndAlso f.GetType().Name = "MessageBoxForm" Then tm.Stop() : f.Close() : Exit For
                                    Next
                                End Sub
            tm.Start()
            Raise(CType(UCItemEditor.MIstruct.root.children(1), UCItemEditor.MIstruct).m_panel, "OnDragDrop",
                  New DragEventArgs(New DataObject(DataFormats.Text, "Some text"), 0, 0, 0, DragDropEffects.Move, DragDropEffects.Move))
        End Using
        Assert.AreEqual({"Item1", "Item2"}, n.m_items.Cast(Of jQNavItem).Select(Function(i) i.m_caption).ToArray())
    End Sub

    ' "notext": no data-iconpos and anchors without text; an empty bar previews a "???" item but
    ' exports nothing and keeps no item.
    <Test>
    Public Sub NoTextAndEmptyBarRules()
        Dim k As CLMKernel = NewKernel(True)
        Dim n As OBJjQNavbar = Add(k, "LMjQNavbar")
        n.m_iconpos = "notext"
        Dim html As String = n.BuildHTMLString("")
        Assert.That(html, Does.Not.Contain("data-iconpos"))
        StringAssert.Contains("<li><a href=""#"" data-theme=""" & n.ObjectName & """></a></li>", html)

        n.m_iconpos = "top"
        n.RemoveNavItem(1)
        n.RemoveNavItem(0)
        StringAssert.Contains(">???</a>", n.BuildHTMLString("background-color: rgb(255,0,0);"))
        Assert.AreEqual(0, n.GetNavItemCount())
        k.SaveClick()
        Assert.That(WebText(".html"), Does.Not.Contain("data-role=""navbar"""))
    End Sub
End Class
