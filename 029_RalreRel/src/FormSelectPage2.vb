''' <summary>
''' Dialog that creates a new page through the embedded UCCreatePage control and remembers its size
''' and position between sessions. The constructor restores geometry from the current user's
''' registry, and the first activation sets up the control. Finish or Cancel saves the geometry,
''' then closes with OK or Cancel. On OK, the new page's file name is kept for GetPageFilename, and
''' the palettes are saved; the theme is also saved when its list is visible.
''' </summary>
Public Class FormSelectPage2

    Dim m_blnInitDone As Boolean = False
    Dim m_loadingReg As Boolean = False
    Dim PageFilename As String
    Private m_kernel As LMHypKernelWrp9.CLMKernel

    Private Sub ButFinish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UCCreatePage.FinishClick
        Dim themeApp As UCCreatePage.LibTheme

        ' With no styles listed there is nothing to build a page from, so the dialog closes as
        ' Cancel without saving its geometry.
        If UCCreatePage.ListViewStyleV5.Items.Count = 0 Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
            Return
        End If

        ' Geometry is saved before CreatePage, so it is kept even if creation fails.
        Me.SaveWindowState()
        'Call to UCCreatePage.vb CreatePage function : Create our new page
        Me.PageFilename = Me.UCCreatePage.CreatePage()
        ' An empty name means CreatePage failed; the dialog stays open with no result set, so the
        ' user can retry or cancel.
        If PageFilename = "" Then
            'error in Createpage
            Exit Sub
        End If


        'call to UCCreatpePage Save the last selected palette
        Me.UCCreatePage.SavePalette()

        ' copy palettes of application to dirpage/paletts directory
        Me.UCCreatePage.CopyPalettes()

        'Now save palette in page
        Me.UCCreatePage.SavePaletteToPage(Me.PageFilename)

        ' theme
        If Me.UCCreatePage.ListViewThemeColorFix.Visible Then
            ' The theme is stored in the kernel's application data only when its list was shown to
            ' the user.
            themeApp = Me.UCCreatePage.GetCurrentTheme()
            Me.m_kernel.SetApplicationData("LWCTheme", themeApp.Theme)
        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub FormSelectPage2_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Runs however the dialog ends (Finish, Cancel, Escape or the window's close box), so
        ' UCDispose is called on every path.
        Me.UCCreatePage.UCDispose()
    End Sub

    Protected Overrides Function ProcessDialogKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' Escape goes through the Cancel handler so geometry is saved too; returning True marks
        ' the key as handled.
        If keyData = Keys.Escape Then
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

    ''' <summary>
    ''' Nothing after Cancel and empty after a failed CreatePage, so callers should check for
    ''' DialogResult OK first.
    ''' </summary>
    Public Function GetPageFilename() As String
        Return Me.PageFilename
    End Function


    Public Function SaveWindowState()
        If Me.m_kernel Is Nothing Then Exit Function
        ' Skipped while LoadWindowState is applying values, so a half-restored state is not
        ' written back.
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

        ' 0 is FormStartPosition.Manual, so the next load places the form at the stored X and Y
        ' instead of centring it.
        subKey.SetValue("StartPosition", 0)
        subKey.SetValue("WindowState", CInt(Me.WindowState))
        ' Bounds are written only for a normal window, so a maximised or minimised form keeps its
        ' last normal size in the registry.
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
            ' On the first run there is no key, so the form centres on its parent. Each GetValue
            ' below then falls back to the current value.
            Me.StartPosition = FormStartPosition.CenterParent
            subKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(strKeyData)
            If subKey Is Nothing Then
                Me.m_loadingReg = False
                Exit Function
            End If
        End If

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
        ' m_kernel must be set before LoadWindowState, which does nothing while it is Nothing.
        Me.m_kernel = kern

        Me.LoadWindowState()
    End Sub

    Private Sub FormSelectPage_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Activated fires each time the form regains focus; this flag limits control set-up to the
        ' first time.
        If m_blnInitDone Then Exit Sub

        Me.Cursor = Cursors.WaitCursor

        ' init context and lang
        Me.UCCreatePage.Init(Me.m_kernel)

        ' set for new page
        Me.UCCreatePage.SetForNewPage()

        Me.Cursor = Cursors.Default

        m_blnInitDone = True
    End Sub
End Class
