''' <summary>
''' A project opened as the page editor (030 FormDocument) joins the engine: the document creates
''' the kernel, the project gives it the project and web folders, the first page loads; objects are
''' added by type name, the page is saved (page file through each plug-in OBJ's Save), read back
''' (its Load) and exported to the web folder through the objects' export methods.
''' </summary>
<TestFixture>
Public Class ProjectPageTests
    Inherits PageEditorTest(Of KernelManageObject.CLMManageObject)

    Public Sub New()
        MyBase.New("EngineTests", "engine", True)
    End Sub

    ' As FormDocument's constructor and LoadFile: document, kernel, project, first page.
    Private Overloads Function Open(ByRef k As CLMKernel, ByRef project As CLMProject) As CLMDocument
        Dim doc As New CLMDocumentClass()
        doc.Initialise(Nothing, "EngineTests", "", "", "", "", "", "", "", 0, 0)
        doc.GetKernel(k)
        project = New CLMProject(k)
        project.LoadFile(m_dir & "site.lwc")
        Assert.AreNotEqual(0, project.Version)
        doc.LoadFile(project.FirstPageFilename)
        Return doc
    End Function

    <Test>
    Public Sub PanelIsSavedReloadedAndExported()
        Dim k As CLMKernel = Nothing, project As CLMProject = Nothing
        Open(k, project)
        Dim savedPage As String = ""
        AddHandler k.EventPageSaved, Sub(f As String)
                                         savedPage = f
                                         project.Save()
                                     End Sub
        Dim manage As New KernManage.CKernelManage()
        Dim panel As SyreNix.OBJPanel = manage.GetManageObjectFromName(k, k.AddObjectNoDlgDim0("SYRENIX"))
        panel.m_BackgroundColor1 = "ARGB:80FF0000"
        k.SaveClick()
        Assert.AreEqual(m_dir & "index.pag", savedPage)
        Assert.AreEqual(1, k.IsSave())

        Dim k2 As CLMKernel = Nothing, project2 As CLMProject = Nothing
        Open(k2, project2)
        Assert.AreEqual({"index.html", m_dir & "index.pag"}, {project2.startPage, project2.FirstPageFilename})
        Dim again As SyreNix.OBJPanel = manage.GetManageObjectFromName(k2, panel.ObjectName)
        Assert.IsNotNull(again)
        Assert.AreEqual({"ARGB:80FF0000", "480", "480"}, {again.m_BackgroundColor1, CStr(again.m_objectwrp.w), CStr(again.m_objectwrp.h)})
        Assert.AreEqual("Home", k2.GetCurrentTitlePage())

        k2.SaveClick()
        Dim html As String = ""
        k2.GetCurrentHTMLName(html)
        Assert.AreEqual(m_dir & "Web" & Path.DirectorySeparatorChar & "index.html", html)
        Dim page As String = File.ReadAllText(html)
        StringAssert.Contains("<title>Home</title>", page)
        StringAssert.Contains("<div class='object-is-container' id='" & panel.ObjectName & "'>", page)
        Dim css As String = File.ReadAllText(m_dir & "Web/index.css")
        StringAssert.Contains("width:480px;height:480px;", css)
        StringAssert.Contains("background-color: rgba(255, 0, 0, 0.502)", css)
        StringAssert.Contains("LMObjects[objindex++] = LMDiv(document, '" & panel.ObjectName & "'", File.ReadAllText(m_dir & "Web/index.js"))
    End Sub

    ' As the new-page wizard (029 UCCreatePage) and FormApp's new page: the page is made from a
    ' library page with its title, loaded, given its web extension and saved.
    <Test>
    Public Sub PageFromTemplateKeepsTitleTextAndExtension()
        Dim k As CLMKernel = Nothing, project As CLMProject = Nothing
        Dim doc As CLMDocument = Open(k, project)
        Dim template As String = m_dir & "model.pag"
        File.WriteAllLines(template, {"PAGE {", "TT:Model", "WEBEXT:.html", "}", "OBJECT {", "dllname:LMTXT.DLL", "objectname:Txt1", "Text:Welcome & hello", "}"})
        Assert.IsTrue(k.CreatePageFromTemplate(k, m_dir & "contact.pag", template, "Contact us", 1))

        doc.LoadFile(m_dir & "contact.pag")
        Assert.AreEqual("Contact us", k.GetCurrentTitlePage())
        Dim pg As CLMPage = Nothing
        k.GetObjectFromName(k.GetPageObjectName(), pg)
        pg.SetWebExtension(".php")
        k.SaveClick()
        Dim html As String = ""
        k.GetCurrentHTMLName(html)
        StringAssert.EndsWith("contact.php", html)
        StringAssert.Contains("<div id='Txt1'>" & vbCrLf & "Welcome &amp; hello" & vbCrLf & "</div>", File.ReadAllText(html))

        doc.LoadFile(m_dir & "index.pag")
        Assert.AreEqual(".php", k.GetWebExtensionFromPageFile(m_dir & "contact.pag"))
    End Sub

    ' The project's admin area (project tab: admin on, user, password) adds the admin page on export.
    <Test>
    Public Sub AdminAreaWritesTheAdminPage()
        File.WriteAllLines(m_dir & "site.lwc", {"GENERAL {", ".\index.pag", "USEADMIN:1", "ADMINUSER:boss", "ADMINPASSWORD:secret", "}", "EXPORTHTML {", "index.html", "}"})
        Dim k As CLMKernel = Nothing, project As CLMProject = Nothing
        Open(k, project)
        Assert.IsTrue(project.UseAdmin)
        k.SaveClick()
        StringAssert.Contains("$admin_user = 'boss';", File.ReadAllText(m_dir & "Web/admin/index.php"))
    End Sub
End Class
