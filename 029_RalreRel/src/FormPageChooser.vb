' A modal dialog for picking a page through the UcPageSelection1 control. Its New button creates a
' page from a library and selects it. The window's size, position and state are stored under the
' current user's registry key, built from the kernel's base key plus "Environnement\PageChooser".
' LoadWindowState runs in the constructor, and SaveWindowState runs on every resize and on OK or
' Cancel. m_loadingReg stops saves while loading, because setting Width and Height raises
' SizeChanged.
Imports LMHypKernelWrp9
Imports System.IO
Imports Microsoft.Win32
Imports LMHypPageWRP9

Public Class FormPageChooser

    Dim m_loadingReg As Boolean = False
    Private m_kernel As LMHypKernelWrp9.CLMKernel
    Public m_apputil As New LMHypAppWRP9.CLMAppUtil

    Public Sub New(ByVal kern As LMHypKernelWrp9.CLMKernel)
        InitializeComponent()
        m_kernel = kern
        'Icon
        If m_kernel.isjQueryMobileVersion Then
            ' The mobile variant loads mobile.ico from the executable's folder.
            Me.Icon = New Icon(New System.IO.FileInfo(Application.ExecutablePath).Directory.FullName + "\mobile.ico")
        End If

        LoadWindowState()
        UcPageSelection1.Init(m_kernel)
        m_apputil.ValidQuicktimeAndOS()
        m_apputil.Init(System.Windows.Forms.Application.ExecutablePath)
        'Internationalisation form
        VBHelpers.LMInitControls(Me.Controls, kern)

    End Sub

    ''' <summary>
    ''' Passes straight through to the selection control. The setter swallows any exception.
    ''' </summary>
    Public Property PageName() As String
        Get
            PageName = UcPageSelection1.PageName
        End Get

        Set(ByVal Value As String)
            Try
                UcPageSelection1.PageName = Value
            Catch ex As Exception
            End Try
        End Set
    End Property

    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOK.Click
        SaveWindowState()
        Me.DialogResult = DialogResult.OK
    End Sub
    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click
        SaveWindowState()
        Me.DialogResult = DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Asks Util for a new page's full path and web extension, and stops if that fails. It then
    ''' opens a temporary kernel on the file, sets the page object's web extension, saves, and
    ''' destroys the temporary kernel.
    ''' </summary>
    Private Sub butNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butNew.Click
        Dim fullname As String
        Dim webext As String
        Dim kern1 As CLMKernel
        Dim page1 As LMHypPageWRP9.CLMPage
        Dim foldernam As String

        Dim util1 As New Util
        If util1.GetNewPageFromLibrairie(Me, m_kernel, fullname, webext) = False Then Exit Sub
        kern1 = m_kernel.GetTempKernel(fullname)
        kern1.GetObjectFromName(kern1.GetPageObjectName(), page1)
        page1.SetWebExtension(webext)
        kern1.SaveClick()
        m_kernel.DestroyTempKernel(kern1)
        'Select
        foldernam = fullname
        ' Builds the folder path relative to ScnPath, so fullname is expected to start with
        ' ScnPath. For example, ScnPath "C:\scn\" and "C:\scn\sub\p.ext" give "C:\scn\sub\", then
        ' "sub\", then ".\sub\".
        foldernam = foldernam.Substring(0, foldernam.LastIndexOf("\") + 1)
        foldernam = ".\" + foldernam.Remove(0, m_kernel.ScnPath.Length)
        ' If the folder isn't already selected, it is selected, and added to the combo first when
        ' absent. Then the list is refreshed so the new page can be selected.
        If UcPageSelection1.ComboBoxFolder.SelectedItem <> foldernam Then
            UcPageSelection1.ComboBoxFolder.SelectedIndex = UcPageSelection1.ComboBoxFolder.FindStringExact(foldernam)
            If UcPageSelection1.ComboBoxFolder.SelectedIndex = -1 Then
                UcPageSelection1.ComboBoxFolder.Items.Add(foldernam)
                UcPageSelection1.ComboBoxFolder.SelectedIndex = UcPageSelection1.ComboBoxFolder.FindStringExact(foldernam)
            End If
        End If
        UcPageSelection1.UpdateListView()
        UcPageSelection1.PageName = fullname
        util1 = Nothing
    End Sub

    Private Sub UcPageSelection1_DoubleClick() Handles UcPageSelection1.DoubleClick
        butOK_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Does nothing without a kernel or while loading. Size and position are written only in the
    ''' Normal state, so a maximized window keeps its last normal bounds. StartPosition is always
    ''' stored as Manual so the next load honours the saved location.
    ''' </summary>
    Function SaveWindowState()
        Dim key As Microsoft.Win32.RegistryKey
        Dim keybase As String
        If m_kernel Is Nothing Then Exit Function
        If m_loadingReg = True Then Exit Function
        m_kernel.GetRegKeyBase(keybase)
        keybase += "Environnement\" + "PageChooser"
        key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(keybase, True)
        If key Is Nothing Then
            key = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(keybase)
            If key Is Nothing Then Exit Function
        End If
        key.SetValue("StartPosition", CInt(Windows.Forms.FormStartPosition.Manual))
        key.SetValue("WindowState", CInt(Me.WindowState))
        If Me.WindowState = FormWindowState.Normal Then
            key.SetValue("Width", Me.Width)
            key.SetValue("Height", Me.Height)
            key.SetValue("X", Me.Location.X)
            key.SetValue("Y", Me.Location.Y)
        End If
        key.Close()

    End Function

    Function LoadWindowState()
        Dim key As Microsoft.Win32.RegistryKey
        Dim keybase As String
        Dim state As Integer
        If m_kernel Is Nothing Then Exit Function
        ' Set before any size change so SizeChanged doesn't write back half-loaded values. It is
        ' cleared on both exit paths.
        m_loadingReg = True
        m_kernel.GetRegKeyBase(keybase)
        keybase += "Environnement\" + "PageChooser"
        key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(keybase, True)
        If key Is Nothing Then
            ' On first use the form centres on its parent. Each read below falls back to the
            ' current value, so a freshly created key leaves the designed size unchanged.
            Me.StartPosition = Windows.Forms.FormStartPosition.CenterParent
            key = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(keybase)
            If key Is Nothing Then
                m_loadingReg = False
                Exit Function
            End If
        End If
        Me.StartPosition = CInt(key.GetValue("StartPosition", Windows.Forms.FormStartPosition.CenterParent))
        Me.Width = CInt(key.GetValue("Width", Me.Width))
        Me.Height = CInt(key.GetValue("Height", Me.Height))
        Me.Location = New System.Drawing.Point(CInt(key.GetValue("X", Me.Location.X)), CInt(key.GetValue("Y", Me.Location.Y)))
        Me.WindowState = CInt(key.GetValue("WindowState", FormWindowState.Normal))
        key.Close()
        m_loadingReg = False

    End Function

    ''' <summary>
    ''' Every resize, including maximize and restore, is saved at once.
    ''' </summary>
    Private Sub FormSelectPage_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        SaveWindowState()
    End Sub

    ''' <summary>
    ''' Enter and Escape go through the button handlers, so the window state is saved on those paths
    ''' too.
    ''' </summary>
    Protected Overloads Overrides Function ProcessDialogKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If keyData = Keys.Escape Then
            Me.butCancel_Click(Nothing, Nothing)
            Return True
        End If
        If keyData = Keys.Enter Then
            Me.butOK_Click(Nothing, Nothing)
            Return True
        End If
        Return MyBase.ProcessDialogKey(keyData)
    End Function

End Class
