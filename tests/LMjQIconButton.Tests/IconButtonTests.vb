''' <summary>
''' The jQuery Mobile icon button (027, "LMjQIconButton"): added through the engine by its type name,
''' set in its tab, drawn from its captured preview, saved with the page and loaded back, and written
''' into the page's HTML and CSS; then the branches of its export.
''' </summary>
<TestFixture>
Public Class IconButtonTests
    Private m_dir As String

    <SetUp>
    Public Sub MakeFolder()
        m_dir = Path.Combine(Path.GetTempPath(), "iconbutton" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(m_dir)
    End Sub

    <TearDown>
    Public Sub DropFolder()
        Directory.Delete(m_dir, True)
    End Sub

    ' A jQuery Mobile project in m_dir editing m_dir\index.pag.
    Private Function NewKernel() As CLMKernel
        Dim k As New CLMKernel()
        k.Initialise(Nothing, "LMjQIconButtonTests", "", "", "", "", "", "", "", 0, 1)
        k.ScnPath = m_dir
        k.SetCurrentPageFilename(Path.Combine(m_dir, "index.pag"))
        Return k
    End Function

    Private Function Button(ByVal k As CLMKernel, ByVal name As String) As OBJjQIconButton
        Return CType(New KernManage.CKernelManage().GetManageObjectFromName(k, name), OBJjQIconButton)
    End Function

    Private Function Web(ByVal ext As String) As String
        Return File.ReadAllText(Path.Combine(m_dir, "index" & ext))
    End Function

    ' Runs use on a file writer over m_dir\name; returns the text written.
    Private Function Written(ByVal name As String, ByVal use As Action(Of KernFileIO.KernFileIO)) As String
        Using fs As New FileStream(Path.Combine(m_dir, name), FileMode.Create, FileAccess.ReadWrite)
            Dim fio As New KernFileIO.KernFileIO()
            fio.hfile = fs.SafeFileHandle.DangerousGetHandle().ToInt32()
            use(fio)
        End Using
        Return File.ReadAllText(Path.Combine(m_dir, name))
    End Function

    ' Added by type name (86 x 86, the normal size); the tab's lists set the big size (which takes
    ' the big icon), the home icon and the text above the button; its label and link are set. It is
    ' drawn, saved, loaded back equal, and published with those settings.
    <Test>
    Public Sub IconButtonIsSetInItsTabSavedReloadedAndPublished()
        Assume.That(File.Exists(Path.Combine(Path.GetDirectoryName(Application.ExecutablePath), "jquerymobile", "include.txt")),
                    "jquerymobile\include.txt must be beside the executable")
        Dim k As CLMKernel = NewKernel()
        Dim b As OBJjQIconButton = Button(k, k.AddObjectNoDlgDim0("LMjQIconButton"))
        Dim id As String = b.ObjectName
        Assert.AreEqual({86, 86}, {b.m_objectwrp.w, b.m_objectwrp.h})

        Using page As New TabPage()
            b.ShowTabElement(page)
            Dim tab As Control = page.Controls(0)
            CType(tab.Controls.Find("ButtonSizeSelection", True)(0), ComboBox).SelectedIndex = 4
            Dim icons As ComboBox = CType(tab.Controls.Find("IconSelectionComboBox", True)(0), ComboBox)
            icons.SelectedItem = icons.Items.Cast(Of IconSelection).First(Function(i) i.Name = "fa-home")
            CType(tab.Controls.Find("IconPositionSelection", True)(0), ComboBox).SelectedIndex = 4
        End Using
        Assert.AreEqual({"140", "140", "4", "fa-home", "OUTSIDE_TOP"},
                        {CStr(b.m_objectwrp.w), CStr(b.m_objectwrp.h), CStr(b.m_iconSize), b.m_iconClassName, b.m_textPos.ToString()})
        k.PushUndoModifyObject(b.m_objectwrp, False)
        b.m_jQueryDrawParameter.m_label = "Go home"
        Dim branch As CLMBranch = Nothing
        b.m_objectwrp.GetBranch(0, branch)
        branch.LinkTo = "http://example.org/"
        branch.jQEffect = "slide"
        Using bmp As New Bitmap(200, 200), g As Graphics = Graphics.FromImage(bmp)
            b.Draw(g, 0, 0, 200, 200)
        End Using
        k.SaveClick()

        Dim k2 As CLMKernel = NewKernel()
        k2.LoadFile(Path.Combine(m_dir, "index.pag"))
        Dim again As OBJjQIconButton = Button(k2, id)
        Assert.AreEqual({"Go home", "fa-home", "OUTSIDE_TOP", "ICON", "4", "5"},
                        {again.m_jQueryDrawParameter.m_label, again.m_iconClassName, again.m_textPos.ToString(), again.m_iconType.ToString(),
                         CStr(again.m_iconSize), CStr(again.m_buttonSize)})

        Dim html As String = Web(".html")
        StringAssert.Contains("<span id='" & id & "_Container' class=' element-container ui-btn-corner-all'> <span id='" & id & "_Container_table'>" &
                              "<div class='ui-btn-text icon-button-text'>Go home</div>" &
                              "<a id='" & id & "' class='action-on-element-container' data-role=""button"" data-theme=""" & id & """ ", html)
        StringAssert.Contains(" href=""http://example.org/"" data-transition=""slide"" ", html)
        StringAssert.Contains("><div><i class='fa fa-home fa-4x'></i></div></a></span></span>", html)
        StringAssert.Contains("#" & id & "{width: 100% !important; height: 140px;}", Web(".css"))
    End Sub
End Class
