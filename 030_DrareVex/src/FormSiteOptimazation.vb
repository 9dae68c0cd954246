' Runs a web-file cleanup on a background worker the first time the form is activated, and shows
' its progress. The worker calls the steps of a ClassProcessWebFiles instance in a fixed order:
' count, mount the file list, compare it with the used files, delete the unreferenced ones, then
' clean empty folders. Events that this instance raises during those steps update three shared
' progress fields, which are pushed to the bar and label through ReportProgress. Cancel sets a
' flag that is checked between steps. When the work ends, OK is enabled, and the dialog closes
' itself with OK if the checkbox is ticked.
Option Strict On
Option Explicit On 

Imports System.Windows.Forms

Public Class FormSiteOptimazation
    Dim m_kernel As LMHypKernelWrp9.CLMKernel
    Dim m_init As Boolean = False
    Public util As LMUtilCOM9.CLMUtil = New LMUtilCOM9.CLMUtilClass
    Friend WithEvents cpwf As ClassProcessWebFiles
    ''' <summary>
    ''' These three fields are written by event handlers on the worker thread and read in
    ''' ProgressChanged on the UI thread.
    ''' </summary>
    Private m_progress_max As Integer = 0
    Private m_progress_value As Integer = 0
    Private m_progress_text As String = ""

    Public Sub New(ByVal kernel As LMHypKernelWrp9.CLMKernel)

        ' Aggiunge la chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        m_kernel = kernel
        Me.cpwf = New ClassProcessWebFiles(m_kernel)

    End Sub

    Private Sub cpwf_DeleteFileAddToListEvent() Handles cpwf.DeleteFileAddToListEvent
        ' Each queued deletion raises the maximum by one, so the later DeleteFileEvent increment
        ' still fits within the bar's range.
        m_progress_max += 1
        BackgroundWorker1.ReportProgress(m_progress_value)
    End Sub


    Private Sub cpwf_DiskFileComparedEvent(ByVal file As String) Handles cpwf.DiskFileComparedEvent
        m_progress_value += 1
        ' The label text is the form's prefix caption with the file path appended.
        m_progress_text = TVerify.Text & file
        BackgroundWorker1.ReportProgress(m_progress_value)
    End Sub

    Private Sub cpwf_DiskFileFoundedEvent(ByVal file As String) Handles cpwf.DiskFileFoundedEvent
        m_progress_value += 1
        m_progress_text = TRead.Text & file
        BackgroundWorker1.ReportProgress(m_progress_value)
    End Sub

    Private Sub cpwf_DeleteFileEvent(ByVal file As String) Handles cpwf.DeleteFileEvent
        m_progress_value += 1
        m_progress_text = TDelete.Text & file
        BackgroundWorker1.ReportProgress(m_progress_value)
    End Sub

    Private Sub ButOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButOK.Click

        cpwf.CleanEmptyFolders()
        Me.Close()
    End Sub

    Private Sub ButCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButCancel.Click
        ' This only raises the flag. Process stops at its next check, after the current step
        ' returns.
        cpwf.m_mustexit = True
    End Sub

    Private Sub Process()

        Dim count As Integer
        cpwf.m_mustexit = False

        count = CInt(cpwf.CountFilesinFolders())

        m_progress_value = 0
        ' The starting maximum is twice the counted files: 50 files gives 100. Deletions add to it
        ' later.
        m_progress_max = count * 2

        'Monta la lista di tutti i files
        cpwf.MountList()
        ' Each check returns before any later step runs, so a cancel during listing skips both
        ' comparison and deletion.
        If cpwf.m_mustexit Then Exit Sub

        'Confronta la lista di tutti i files utilizzati

        Dim ListOfUsedFiles As New Collection()
        cpwf.CompareListUseFiles(ListOfUsedFiles)
        If cpwf.m_mustexit Then Exit Sub

        'Cancella tutti i files che non sono referenziati da quelli usati
        cpwf.CleanFilesThatAreNotReferenced(ListOfUsedFiles)
        If cpwf.m_mustexit Then Exit Sub

        cpwf.CleanEmptyFolders()

    End Sub
    Protected Overrides Sub OnActivated(ByVal e As System.EventArgs)
        ' OnActivated fires every time the form regains focus. This guard makes sure the worker
        ' starts only once.
        If Not m_init Then
            m_init = True
            BackgroundWorker1.RunWorkerAsync()
        End If
        MyBase.OnActivated(e)
    End Sub

    Private Sub FormSiteOptimazation_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        ' Ticking the box after the bar is full closes the dialog at once. Ticking it earlier
        ' leaves closing to RunWorkerCompleted.
        If CheckBox1.Checked And ProgressBar1.Value = ProgressBar1.Maximum Then
            cpwf.CleanEmptyFolders()
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Process()
    End Sub


    Private Sub BackgroundWorker1_ProgressChanged(ByVal sender As System.Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
        ' If a value falls outside the bar's range, the error is passed over instead of ending the
        ' update.
        On Error Resume Next
        TInfo.Text = m_progress_text
        ProgressBar1.Maximum = m_progress_max
        ProgressBar1.Value = e.ProgressPercentage
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        On Error Resume Next
        If e.Error IsNot Nothing Then TInfo.Text = e.Error.Message Else TInfo.Text = TTerminated.Text
        ProgressBar1.Value = ProgressBar1.Maximum
        ButOK.Enabled = True
        ButCancel.Visible = False

        ' The dialog closes automatically only when the work ends without an error.
        If CheckBox1.Checked And e.Error Is Nothing Then
            cpwf.CleanEmptyFolders()
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        End If
    End Sub
End Class
