Imports System.Reflection

''' <summary>What the tests of the main window share: the main window as the application framework
''' makes it, pumping its messages (FormKit answers its dialogs and finds its controls).</summary>
Public Module AppHarness
    Public Function ObjectNames(ByVal doc As DrareVex.FormDocument) As String()
        Dim names As String() = Nothing
        doc.m_kernel.GetListObjectName(names)
        Return If(names, New String() {})
    End Function

    ''' <summary>The main window as the application framework makes it: My.Forms.FormApp.</summary>
    Public Function MainForm() As DrareVex.FormApp
        Dim forms As Object = GetType(DrareVex.FormApp).Assembly.GetType("DrareVex.My.MyProject") _
            .GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Return DirectCast(forms.GetType().GetProperty("FormApp").GetValue(forms), DrareVex.FormApp)
    End Function

    Public Function PumpUntil(ByVal done As Func(Of Boolean), ByVal seconds As Integer) As Boolean
        Dim deadline As Date = Now.AddSeconds(seconds)
        While Not done() AndAlso Now < deadline
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        Return done()
    End Function
End Module

''' <summary>
''' Behind the licence gate (licensed by the test's own call), with the program's preferences in a
''' folder of the test's: the main window shown and a copy of the new-project template opened in
''' the page editor. Dispose closes it and gives the gate back.
''' </summary>
Public Class LicensedApp
    Implements IDisposable
    Public ReadOnly Work As String = Path.Combine(Path.GetTempPath(), "drarevex-app-" & Guid.NewGuid().ToString("N"))
    Public ReadOnly Site As String = Path.Combine(Work, "site")
    Public ReadOnly Errors As New List(Of String)
    Public App As DrareVex.FormApp
    Private ReadOnly m_oldConfig As String = Environment.GetEnvironmentVariable("XDG_CONFIG_HOME")
    Private ReadOnly m_onError As Threading.ThreadExceptionEventHandler = Sub(o, ev) Errors.Add(ev.Exception.ToString())

    Public Sub New()
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(Work, "config"))
        AddHandler Application.ThreadException, m_onError
        LMHypAppWRP9.CLMLicence.SetLicensedForTest(True)
        ' The tutorials window (it has no close button) turned off, as its own tick box does.
        Dim regBase As String = New Resources.ResourceManager("DrareVex.mobilecreator", GetType(DrareVex.FormApp).Assembly).GetString("RES_APPREGBASEKEY")
        Dim pref As New LMHypAppWRP9.CLMPreference()
        pref.Load(regBase)
        pref.SaveSetting(DrareVex.FormMCTutorials.STRING_DONT_SHOW_MC_TUTORIAL_ON_STARTUP_REGISTRY, "True")
        Directory.CreateDirectory(Site)
        Dim bin As String = Path.GetDirectoryName(GetType(LicensedApp).Assembly.Location)
        For Each f As String In Directory.GetFiles(Path.Combine(bin, "Lib", "Materials", "Projects"))
            File.Copy(f, Path.Combine(Site, Path.GetFileName(f)))
        Next
        App = MainForm()
        App.Show()
        PumpUntil(Function() Not Application.OpenForms.OfType(Of DrareVex.FormLoad)().Any(), 30)
        App.OpenDocument(Site & "\Project.lmc", False)
    End Sub

    ''' <summary>A control of the main window by its field (also those of the ribbon pages the mobile edition removes).</summary>
    Public Function Field(Of T)(ByVal name As String) As T
        Return DirectCast(GetType(DrareVex.FormApp).GetProperty(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance).GetValue(App), T)
    End Function

    ''' <summary>The page editor of the open project.</summary>
    Public ReadOnly Property Doc() As DrareVex.FormDocument
        Get
            Return TryCast(App.ActiveMdiChild, DrareVex.FormDocument)
        End Get
    End Property

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            App.Dispose()
        Finally
            LMHypAppWRP9.CLMLicence.SetLicensedForTest(False)
            RemoveHandler Application.ThreadException, m_onError
            Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", m_oldConfig)
            Try
                Directory.Delete(Work, True)
            Catch ex As IOException
            End Try
        End Try
    End Sub
End Class
