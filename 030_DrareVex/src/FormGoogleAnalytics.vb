' Edits the Google Analytics values of a project and one of its pages in a dialog, and remembers
' the dialog's size, position and window state under the current user's registry. The constructor
' gets the kernel from the project and restores the window layout. The first activation copies
' both stored values into the text boxes. OK writes them back and also sends the project value to
' the kernel as the global setting. Both buttons save the layout under a key built from the
' kernel's registry base before closing, and every close other than OK goes through the cancel
' path.
Imports Microsoft.Win32

Public Class FormGoogleAnalytics
    Dim m_blnInitDone As Boolean = False
    ''' <summary>
    ''' True only while LoadWindowState runs; SaveWindowState returns early during that time, so a
    ''' half-restored layout is never written back.
    ''' </summary>
    Dim m_loadingReg As Boolean = False

    Public lang As String
    Public slang As String
    Public m_project As LMHypAppWRP9.CLMProject
    Public m_page As LMHypPageWRP9.CLMPage = Nothing
    Public m_kernel As LMHypKernelWrp9.CLMKernel
    Public m_ResMan As System.Resources.ResourceManager = New System.Resources.ResourceManager("DrareVex.strings", Me.GetType().Assembly)

    Sub New(ByVal proj As LMHypAppWRP9.CLMProject, ByVal pag As LMHypPageWRP9.CLMPage)
        MyBase.New()

        m_page = pag
        m_project = proj
        ' The kernel must be fetched before LoadWindowState is called, because that method returns
        ' without touching the layout when m_kernel is Nothing.
        m_project.GetKernel(m_kernel)
        Me.InitializeComponent()
        Me.LoadWindowState()
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Protected Overrides Sub OnActivated(ByVal e As System.EventArgs)

        ' The fields are filled only on the first activation, so switching away and back does not
        ' discard what the user typed.
        If m_blnInitDone Then Return

        TxtPrjGoogleAnalytics.Text = m_project.GoogleAnalytics
        TxtPageGoogleAnalytics.Text = m_page.GoogleAnalytics

        m_blnInitDone = True
    End Sub

    Private Sub FormGoogleAnalytiques_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        ' Closing any way but OK, such as the title bar, runs the cancel path, which saves the
        ' layout and sets the result to Cancel.
        If Me.DialogResult <> DialogResult.OK Then ButCancel_Click(Nothing, Nothing)
    End Sub

    Private Sub ButOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButOK.Click
        SaveWindowState()
        m_project.GoogleAnalytics = TxtPrjGoogleAnalytics.Text
        m_kernel.SetGlobalGoogleAnalytics(TxtPrjGoogleAnalytics.Text)

        m_page.GoogleAnalytics = TxtPageGoogleAnalytics.Text

        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
    Private Sub ButCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButCancel.Click
        SaveWindowState()
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Public Function SaveWindowState()
        If m_kernel Is Nothing Then Return Nothing
        If m_loadingReg Then Return Nothing
        Dim regK As RegistryKey
        Dim RegBase As String
        m_kernel.GetRegKeyBase(RegBase)
        RegBase = RegBase & "Environnement\FormGoogleAnalytique"
        regK = Registry.CurrentUser.OpenSubKey(RegBase, True)
        If regK Is Nothing Then
            regK = Registry.CurrentUser.CreateSubKey(RegBase)
            If regK Is Nothing Then Return Nothing
        End If
        ' Manual is stored so the next load places the form at the saved X and Y instead of
        ' centring it.
        regK.SetValue("StartPosition", CInt(FormStartPosition.Manual))
        regK.SetValue("WindowState", CInt(Me.WindowState))
        ' Bounds are kept only in the normal state, so a maximized or minimized close leaves the
        ' last normal size and position in the registry.
        If Me.WindowState = FormWindowState.Normal Then
            regK.SetValue("Width", Me.Width)
            regK.SetValue("Height", Me.Height)
            regK.SetValue("X", Me.Location.X)
            regK.SetValue("Y", Me.Location.Y)
        End If
        regK.Close()
    End Function

    Public Function LoadWindowState()
        If m_kernel Is Nothing Then Return Nothing
        Me.m_loadingReg = True
        Dim regK As RegistryKey
        Dim RegBase As String
        m_kernel.GetRegKeyBase(RegBase)
        RegBase = RegBase & "Environnement\FormGoogleAnalytique"
        regK = Registry.CurrentUser.OpenSubKey(RegBase, True)
        If regK Is Nothing Then
            Me.StartPosition = FormStartPosition.CenterParent
            regK = Registry.CurrentUser.CreateSubKey(RegBase)
            If regK Is Nothing Then
                Me.m_loadingReg = False
                Return Nothing
            End If
        End If
        ' Each value falls back to the current one when absent, so a freshly created key yields
        ' CenterParent and the designer's size and location.
        Me.StartPosition = CInt(regK.GetValue("StartPosition", FormStartPosition.CenterParent))
        Me.Size = New Size(CInt(regK.GetValue("Width", Me.Width)), CInt(regK.GetValue("Height", Me.Height)))
        Me.Location = New Point(regK.GetValue("X", Me.Location.X), regK.GetValue("Y", Me.Location.Y))
        Me.WindowState = CInt(regK.GetValue("WindowState", FormWindowState.Normal))
        regK.Close()
        Me.m_loadingReg = False
    End Function


End Class
