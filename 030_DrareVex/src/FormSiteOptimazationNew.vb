' Shows a dialog that scans site files through ClassProcessWebFilesNew on a background worker and
' then offers the files it reports for deletion. The scan starts on the first activation. Process
' runs MountList and then CheckList on the worker thread. During CheckList, each FileCompareEvent
' updates shared progress fields that the UI thread reads in ProgressChanged. When the worker
' completes, the two file lists of cpwf fill a checked list box, and the checked entries can be
' deleted from disk. The window's size, position and state are kept in the current user's registry
' under the kernel's base key.
Option Explicit On

Imports Microsoft.Win32
Imports LMHypKernelWrp9
Imports System.Drawing
Imports LMUtilCOM9
Imports LMUtilRes9

Public Class FormSiteOptimazationNew

    Private m_kernel As CLMKernel
    ''' <summary>
    ''' True only while LoadWindowState applies stored values, so that SaveWindowState writes
    ''' nothing during that time.
    ''' </summary>
    Private m_loadingReg As Boolean = False
    ''' <summary>
    ''' Keeps the background scan to a single run, because OnActivated fires every time the form
    ''' regains focus.
    ''' </summary>
    Private m_init As Boolean = False
    Public util As CLMUtil = New CLMUtilClass
    Friend WithEvents cpwf As ClassProcessWebFilesNew

    ''' <summary>
    ''' The worker thread writes these three fields through the cpwf event handler, and the UI
    ''' thread reads them in ProgressChanged.
    ''' </summary>
    Private m_progress_max As Integer = 0
    Private m_progress_value As Integer = 0
    Private m_progress_text As String = ""


    Public Sub New(ByVal kernel As CLMKernel)
        InitializeComponent()
        m_kernel = kernel
        ' Needs m_kernel to be set first, because LoadWindowState returns at once when it is
        ' Nothing.
        LoadWindowState()

        If m_kernel.isjQueryMobileVersion Then
            Dim fi As New IO.FileInfo(Application.ExecutablePath)
            Icon = New System.Drawing.Icon(fi.Directory.FullName + "\mobile.ico")
        End If

        cpwf = New ClassProcessWebFilesNew(m_kernel)
    End Sub

    ''' <summary>
    ''' Runs on the worker thread during CheckList. Every call counts toward progress, even one with
    ''' an empty name, but only a non-empty name replaces the status text. The count is passed as
    ''' the "percentage" and is used directly as the bar value against m_progress_max.
    ''' </summary>
    Private Sub cpwf_DiskFileFoundedEvent(ByVal file As String) Handles cpwf.FileCompareEvent
        m_progress_value = m_progress_value + 1
        If file <> "" Then
            If m_progress_text <> TVerify.Text + file Then
                m_progress_text = TVerify.Text + file
            End If
        End If
        BackgroundWorker1.ReportProgress(m_progress_value)
    End Sub

    Private Sub FormSiteOptimazationNew_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Closing the form cancels a running scan by setting m_mustexit and saves the window
        ' state.
        ButCancel_Click(Nothing, Nothing)
    End Sub
    Private Sub ButOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButClose.Click
        Me.SaveWindowState()
        ' Empty folders are removed before Close. Close then raises FormClosing, which saves the
        ' state a second time.
        Me.cpwf.CleanEmptyFolders()
        Me.Close()
    End Sub
    Private Sub ButCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButCancel.Click
        Me.SaveWindowState()
        Me.cpwf.m_mustexit = True
    End Sub

    ''' <summary>
    ''' The total is read only after MountList has built the list, and the counter is reset just
    ''' before CheckList. The bar's maximum and value therefore both refer to that one pass. A
    ''' cancel during MountList skips the count and the check.
    ''' </summary>
    Private Sub Process()
        cpwf.m_mustexit = False
        cpwf.MountList()
        If cpwf.m_mustexit Then
            Exit Sub
        End If
        m_progress_value = 0
        m_progress_max = cpwf.GetCount()
        cpwf.CheckList()
        If cpwf.m_mustexit Then
            Exit Sub
        End If
    End Sub

    Protected Overrides Sub OnActivated(ByVal e As System.EventArgs)
        If Not m_init Then
            m_init = True
            BackgroundWorker1.RunWorkerAsync()
        End If
    End Sub

    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Process()
    End Sub

    Private Sub BackgroundWorker1_ProgressChanged(ByVal sender As System.Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
        ' Setting Value above Maximum raises an error, which is skipped here. For example, a count
        ' of 11 against a maximum of 10 leaves the bar where it was.
        On Error Resume Next
        TInfo.Text = m_progress_text
        ProgressBar1.Maximum = m_progress_max
        ProgressBar1.Value = e.ProgressPercentage
    End Sub

    ''' <summary>
    ''' Also runs after a cancelled scan, so the list shows whatever cpwf had gathered by then.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        On Error Resume Next
        TInfo.Text = TTerminated.Text
        ProgressBar1.Value = ProgressBar1.Maximum
        ButClose.Enabled = True
        ButCancel.Visible = False
        UpdateCheckBox()
    End Sub
    ''' <summary>
    ''' Rebuilds the list from scratch, adding the parse-and-find files before the find-only files.
    ''' Each title is reset to the file name and gets the read-only label added when that attribute
    ''' is set. Any check marks are lost in the rebuild.
    ''' </summary>
    Private Sub UpdateCheckBox()
        CheckedListBox1.Items.Clear()
        For Each f As ClassProcessWebFilesNew.CFile In cpwf.m_cfilesToParseAndToFind
            f.title = f.filename
            ' A listed file that no longer exists is shown without the read-only mark.
            Dim attr As IO.FileAttributes = If(IO.File.Exists(f.filename), IO.File.GetAttributes(f.filename), IO.FileAttributes.Normal)
            If ((attr And IO.FileAttributes.ReadOnly) = IO.FileAttributes.ReadOnly) Then
                f.title = f.title + "  " + LabelReadOnly.Text
            End If
            CheckedListBox1.Items.Add(f)
        Next
        For Each f As ClassProcessWebFilesNew.CFile In cpwf.m_cfilesToFind
            f.title = f.filename
            Dim attr As IO.FileAttributes = If(IO.File.Exists(f.filename), IO.File.GetAttributes(f.filename), IO.FileAttributes.Normal)
            If ((attr And IO.FileAttributes.ReadOnly) = IO.FileAttributes.ReadOnly) Then
                f.title = f.title + "  " + LabelReadOnly.Text
            End If

            CheckedListBox1.Items.Add(f)
        Next
        ' The delete and selection buttons are usable only when at least one file is listed.
        If CheckedListBox1.Items.Count > 0 Then
            ButDelete.Enabled = True
            ButSelectAll.Enabled = True
            ButUnSelectAll.Enabled = True
        Else
            ButDelete.Enabled = False
            ButSelectAll.Enabled = False
            ButUnSelectAll.Enabled = False
        End If
    End Sub

    Private Sub ButSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButSelectAll.Click
        Dim c As Integer = CheckedListBox1.Items.Count
        For i As Integer = 0 To c - 1
            CheckedListBox1.SetItemChecked(i, True)
        Next
    End Sub
    Private Sub ButUnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButUnSelectAll.Click
        Dim c As Integer = CheckedListBox1.Items.Count
        For i As Integer = 0 To c - 1
            CheckedListBox1.SetItemChecked(i, False)
        Next
    End Sub
    ''' <summary>
    ''' Item indices stay valid during the loop, because the box is not changed until UpdateCheckBox
    ''' runs at the end.
    ''' </summary>
    Private Sub ButDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButDelete.Click
        Dim c As Integer = CheckedListBox1.Items.Count
        For i As Integer = 0 To c - 1
            If CheckedListBox1.GetItemChecked(i) Then
                Dim f As ClassProcessWebFilesNew.CFile = CType(CheckedListBox1.Items.Item(i), ClassProcessWebFilesNew.CFile)


                Try
                    Dim attr As IO.FileAttributes = IO.File.GetAttributes(f.filename)
                    ' Clears the read-only bit first so that File.Delete does not fail on
                    ' read-only files.
                    If ((attr And IO.FileAttributes.ReadOnly) = IO.FileAttributes.ReadOnly) Then
                        attr = attr And Not IO.FileAttributes.ReadOnly
                        IO.File.SetAttributes(f.filename, attr)
                    End If
                    IO.File.Delete(f.filename)
                Catch ex As Exception
                    ' Any failure leaves the file in cpwf's lists, so it still appears after the
                    ' rebuild.
                    MsgBox("Access denied : " + f.filename)
                    Continue For
                End Try

                ' Only files that were actually deleted are taken out of cpwf's lists.
                cpwf.RemoveFileInList(f.filename)
            End If
        Next
        UpdateCheckBox()
    End Sub


    ''' <summary>
    ''' Always returns Nothing. Writes under the kernel's base path followed by
    ''' "Environnement\FormOptimize", and creates the key when it is missing.
    ''' </summary>
    Function SaveWindowState()
        If m_kernel Is Nothing Then Return Nothing
        If m_loadingReg = True Then
            Return Nothing
        End If
        Dim key As RegistryKey
        Dim path As String
        m_kernel.GetRegKeyBase(path)
        path = path + "Environnement\FormOptimize"
        key = Registry.CurrentUser.OpenSubKey(path, True)
        If key Is Nothing Then
            key = Registry.CurrentUser.CreateSubKey(path)
            If key Is Nothing Then
                Return Nothing
            End If
        End If
        ' StartPosition is stored as Manual so that the next load honours the saved Location.
        key.SetValue("StartPosition", CInt(Windows.Forms.FormStartPosition.Manual))
        key.SetValue("WindowState", CInt(WindowState))
        ' Bounds are saved only in the Normal state, so a maximized or minimized window keeps the
        ' last normal size and position.
        If Windows.Forms.FormWindowState.Normal = WindowState Then
            key.SetValue("Width", Width)
            key.SetValue("Height", Height)
            key.SetValue("X", Location.X)
            key.SetValue("Y", Location.Y)
        End If
        key.Close()
        Return Nothing

    End Function

    ''' <summary>
    ''' The same key is read in reverse. A missing value falls back to the form's current setting,
    ''' or to CenterParent and Normal.
    ''' </summary>
    Function LoadWindowState()
        If m_kernel Is Nothing Then Return Nothing
        m_loadingReg = True
        Dim key As RegistryKey
        Dim path As String
        m_kernel.GetRegKeyBase(path)
        path = path + "Environnement\FormOptimize"
        key = Registry.CurrentUser.OpenSubKey(path, True)
        ' The first run has no key yet. It is created empty, so every value read below takes its
        ' default, and the form opens centred on its parent at its designed size.
        If key Is Nothing Then
            StartPosition = FormStartPosition.CenterParent
            key = Registry.CurrentUser.CreateSubKey(path)
            If key Is Nothing Then
                m_loadingReg = False
                Return Nothing
            End If
        End If
        StartPosition = CType(key.GetValue("StartPosition", Windows.Forms.FormStartPosition.CenterParent), FormStartPosition)
        Width = CInt(key.GetValue("Width", Width))
        Height = CInt(key.GetValue("Height", Height))
        Location = New Point(CInt(key.GetValue("X", Location.X)), CInt(key.GetValue("Y", Location.Y)))
        WindowState = CType(key.GetValue("WindowState", Windows.Forms.FormWindowState.Normal), FormWindowState)
        key.Close()
        m_loadingReg = False
        Return Nothing
    End Function

End Class
