''' <summary>
''' Dialog that creates a new page through the embedded UCCreatePageMC control and keeps its window
''' geometry in the same registry key as FormSelectPage2, so both dialogs share one saved size and
''' position. The constructor sets the icon for the isjQueryMobileVersion case and restores
''' geometry. The first activation initialises the control. Finish builds the page and saves its
''' palettes, while Cancel or Escape only saves geometry; either way the form closes and the control
''' is disposed.
''' </summary>
Public Class FormSelectPageMC

    Dim m_blnInitDone As Boolean = False
    Dim m_loadingReg As Boolean = False
    Dim PageFilename As String
    Private m_kernel As LMHypKernelWrp9.CLMKernel

    Private Sub ButFinish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UCCreatePageMC.FinishClick

        ' There is no check for an empty style list here; the page is always attempted, and
        ' geometry is saved first so it survives a failed creation.
        Me.SaveWindowState()
        'Call to UCCreatePage.vb CreatePage function : Create our new page
        Me.PageFilename = Me.UCCreatePageMC.CreatePage()
        ' An empty name means CreatePage failed; the dialog stays open with no result set.
        If PageFilename = "" Then
            'error in Createpage
            Exit Sub
        End If


        'call to UCCreatpePage Save the last selected palette
        Me.UCCreatePageMC.SavePalette()

        ' copy palettes of application to dirpage/paletts directory
        Me.UCCreatePageMC.CopyPalettes()

        'Now save palette in page
        Me.UCCreatePageMC.SavePaletteToPage(Me.PageFilename)

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub FormSelectPageMC_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Called on every close path, including Escape and the window's close box.
        Me.UCCreatePageMC.UCDispose()
    End Sub

    Protected Overrides Function ProcessDialogKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If keyData = Keys.Escape Then
            ' Routed through the Cancel handler so geometry is saved; returning True stops further
            ' key handling.
            ButCancel_Click(Nothing, Nothing)
            Return True
        Else
            Return MyBase.ProcessDialogKey(keyData)
        End If
    End Function

    Private Sub ButCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButCancel.Click
        Me.SaveWindowState()
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Public Function GetPageFilename() As String
        ' Only meaningful after DialogResult OK: it is Nothing after Cancel and empty after a
        ' failed CreatePage.
        Return Me.PageFilename
    End Function


    Public Function SaveWindowState()
        If Me.m_kernel Is Nothing Then Exit Function
        ' Returns early during LoadWindowState so values being applied are not saved back.
        If m_loadingReg Then Exit Function

        Dim strKeyData As String
        Dim subKey As Microsoft.Win32.RegistryKey

        'get kernel registry key
        Me.m_kernel.GetRegKeyBase(strKeyData)
        strKeyData = strKeyData & "Environnement\LibPage"

        subKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(strKeyData, True)
        If subKey Is Nothing Then
            subKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(strKeyData)
            If subKey Is Nothing Then Exit Function
        End If

        ' Writing 0 (FormStartPosition.Manual) makes later loads use the stored X and Y instead of
        ' centring.
        subKey.SetValue("StartPosition", 0)
        subKey.SetValue("WindowState", CInt(Me.WindowState))
        ' Only normal-state bounds are stored, so maximising does not overwrite the restored size.
        If Me.WindowState = FormWindowState.Normal Then
            subKey.SetValue("Width", Me.Width)
            subKey.SetValue("Height", Me.Height)
            subKey.SetValue("X", Me.Location.X)
            subKey.SetValue("Y", Me.Location.Y)
        End If
        subKey.Close()
    End Function

    Public Function LoadWindowState()
        If Me.m_kernel Is Nothing Then Exit Function

        Me.m_loadingReg = True

        Dim strKeyData As String
        Dim subKey As Microsoft.Win32.RegistryKey

        'get kernel registry key
        Me.m_kernel.GetRegKeyBase(strKeyData)
        strKeyData = strKeyData & "Environnement\LibPage"

        subKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(strKeyData, True)
        If subKey Is Nothing Then
            ' With no key yet, the form centres on its parent. The freshly created key is empty,
            ' so every GetValue below returns its default.
            Me.StartPosition = FormStartPosition.CenterParent
            subKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(strKeyData)
            If subKey Is Nothing Then
                Me.m_loadingReg = False
                Exit Function
            End If
        End If

        ' Values are converted implicitly from Object; once a save has run, StartPosition reads
        ' back as Manual.
        Me.StartPosition = subKey.GetValue("StartPosition", FormStartPosition.CenterParent)
        Me.Width = subKey.GetValue("Width", Me.Width)
        Me.Height = subKey.GetValue("Height", Me.Height)
        Me.Location = New Point(subKey.GetValue("X", Me.Location.X), subKey.GetValue("Y", Me.Location.Y))
        Dim wndState As FormWindowState = FormWindowState.Normal
        Me.WindowState = subKey.GetValue("WindowState", wndState)
        subKey.Close()
        Me.m_loadingReg = False
    End Function

    Public Sub New( _
                    ByVal kern As LMHypKernelWrp9.CLMKernel _
                    )

        Me.InitializeComponent()
        Me.m_kernel = kern

        ' icon id jQuery Mobile
        If Me.m_kernel.isjQueryMobileVersion() Then
            Dim appParent As New IO.FileInfo(Application.ExecutablePath)
            ' The icon file is looked up in the executable's own folder.
            Me.Icon = New Drawing.Icon(appParent.Directory.FullName & "\mobile.ico")
        End If

        ' Runs after m_kernel is set, since LoadWindowState exits when the kernel is Nothing.
        Me.LoadWindowState()
    End Sub

    Private Sub FormSelectPage_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Activated repeats on every refocus; the flag keeps Init and SetForNewPage to the first
        ' activation, in that order.
        If m_blnInitDone Then Exit Sub

        Me.Cursor = Cursors.WaitCursor

        ' init context and lang
        Me.UCCreatePageMC.Init(Me.m_kernel)

        ' set for new page
        Me.UCCreatePageMC.SetForNewPage()

        Me.Cursor = Cursors.Default

        m_blnInitDone = True
    End Sub
End Class
