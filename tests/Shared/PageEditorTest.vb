Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms
Imports LMHypKernelWrp9
Imports NUnit.Framework

''' <summary>
''' What the plug-in and part fixtures share (linked into each test project): a folder made for each
''' test and deleted after it, kernels made as 030's page editor makes them, the OBJ (of type T) the
''' engine holds under a name, and readers of the files a test writes or the page exports.
''' </summary>
Public MustInherit Class PageEditorTest(Of T As KernelManageObject.CLMManageObject)
    Protected m_dir As String
    Private ReadOnly m_app, m_prefix As String
    Private ReadOnly m_project As Boolean

    ' app: the name the kernels are initialised with; prefix: the folder's. project: m_dir (ending in a
    ' separator) holds the project site.lwc with its page index.pag; else it is an empty folder.
    Protected Sub New(ByVal app As String, ByVal prefix As String, ByVal project As Boolean)
        m_app = app
        m_prefix = prefix
        m_project = project
    End Sub

    <SetUp>
    Public Sub MakeProject()
        m_dir = Path.Combine(Path.GetTempPath(), m_prefix & Guid.NewGuid().ToString("N"))
        If m_project Then m_dir &= Path.DirectorySeparatorChar
        Directory.CreateDirectory(m_dir)
        If Not m_project Then Return
        File.WriteAllLines(m_dir & "site.lwc", {"GENERAL {", ".\index.pag", "}", "EXPORTHTML {", "index.html", "}"})
        File.WriteAllLines(m_dir & "index.pag", {"PAGE {", "TT:Home", "WEBEXT:.html", "}"})
    End Sub

    <TearDown>
    Public Sub DropProject()
        Directory.Delete(m_dir, True)
    End Sub

    ' As FormDocument (mobile: in the jQuery Mobile layout): document, kernel, project, first page.
    Protected Function Open(Optional ByVal mobile As Boolean = False) As CLMKernel
        Dim k As CLMKernel = Nothing
        Dim doc As New LMHypAppWRP9.CLMDocumentClass()
        doc.Initialise(Nothing, m_app, "", "", "", "", "", "", "", 0, If(mobile, 1, 0))
        doc.GetKernel(k)
        Dim project As New LMHypAppWRP9.CLMProject(k)
        project.LoadFile(m_dir & "site.lwc")
        doc.LoadFile(project.FirstPageFilename)
        Return k
    End Function

    ' A kernel alone in m_dir, as a page editor of the web or (mobile) the jQuery Mobile layout; in an
    ' empty folder it edits the page m_dir\index.pag.
    Protected Function NewKernel(Optional ByVal mobile As Boolean = False) As CLMKernel
        Dim k As New CLMKernel()
        k.Initialise(Nothing, m_app, "", "", "", "", "", "", "", 0, If(mobile, 1, 0))
        k.ScnPath = m_dir
        If Not m_project Then k.SetCurrentPageFilename(Path.Combine(m_dir, "index.pag"))
        Return k
    End Function

    ' The saved page m_dir\index.pag loaded into a new kernel.
    Protected Function Reload(Optional ByVal mobile As Boolean = False) As CLMKernel
        Dim k As CLMKernel = NewKernel(mobile)
        k.LoadFile(Path.Combine(m_dir, "index.pag"))
        Return k
    End Function

    Protected Function Named(ByVal k As CLMKernel, ByVal name As String) As T
        Return DirectCast(New KernManage.CKernelManage().GetManageObjectFromName(k, name), T)
    End Function

    ' Added by its type name as the ribbon does (onPage: with the page selected first).
    Protected Function Add(ByVal k As CLMKernel, ByVal typeName As String, Optional ByVal onPage As Boolean = False) As T
        If onPage Then k.SetListNameSelect({"Page"})
        Return Named(k, k.AddObjectNoDlgDim0(typeName))
    End Function

    ' Selected, copied (ribHomeCopy) and pasted twice (ribHomePaste): the two pasted objects.
    Protected Function PastedTwice(ByVal k As CLMKernel, ByVal name As String) As T()
        Dim sel() As String = Nothing
        Dim pasted(1) As T
        k.SetListNameSelect({name})
        k.CopyClick()
        For i As Integer = 0 To 1
            k.PasteClick()
            k.GetListNameSelect(sel)
            pasted(i) = Named(k, sel(0))
        Next
        Return pasted
    End Function

    ' Runs use on a file writer/reader over m_dir\name (created when write is True); returns its lines.
    Protected Function OnFile(ByVal name As String, ByVal write As Boolean, ByVal use As Action(Of KernFileIO.KernFileIO)) As String()
        Dim file As String = Path.Combine(m_dir, name)
        Using fs As New FileStream(file, If(write, FileMode.Create, FileMode.Open), FileAccess.ReadWrite)
            Dim fio As New KernFileIO.KernFileIO()
            fio.hfile = fs.SafeFileHandle.DangerousGetHandle().ToInt32()
            use(fio)
        End Using
        Return IO.File.ReadAllLines(file)
    End Function

    Protected Function Written(ByVal name As String, ByVal use As Action(Of KernFileIO.KernFileIO)) As String()
        Return OnFile(name, True, use)
    End Function

    ' The page's export index<ext> (in the project's Web folder, or beside the page in an empty folder).
    Protected Function Web(ByVal ext As String) As String()
        Return File.ReadAllLines(WebPath(ext))
    End Function

    Protected Function WebText(ByVal ext As String) As String
        Return File.ReadAllText(WebPath(ext))
    End Function

    Private Function WebPath(ByVal ext As String) As String
        Return Path.Combine(m_dir, If(m_project, "Web/", "") & "index" & ext)
    End Function

    Protected Function Pixel(ByVal o As T, ByVal x As Integer, ByVal y As Integer) As Color
        Using bmp As New Bitmap(100, 100), g As Graphics = Graphics.FromImage(bmp)
            o.Draw(g, 0, 0, 100, 100)
            Return bmp.GetPixel(x, y)
        End Using
    End Function

    Protected Shared Function Find(Of C As Control)(ByVal parent As Control, ByVal name As String) As C
        Return DirectCast(parent.Controls.Find(name, True)(0), C)
    End Function

    Protected Shared Sub Check(ByVal tab As Control, ByVal name As String, ByVal value As Boolean)
        Dim c As Control = tab.Controls.Find(name, True)(0)
        If TypeOf c Is RadioButton Then CType(c, RadioButton).Checked = value Else CType(c, CheckBox).Checked = value
    End Sub

    ' A user's event on a control (a click, focus leaving a box...): the handlers the control wires.
    Protected Shared Sub Raise(ByVal c As Control, ByVal method As String, ByVal e As EventArgs)
        GetType(Control).GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {e})
    End Sub
End Class
