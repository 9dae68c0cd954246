' Converts every .pag page under a chosen folder in a progress dialog that starts a background
' worker on its first activation. The worker first deletes ~gen_* and _gen_* files under the
' kernel's web path, then counts the pages for the percentage, then loads, saves and unloads each
' page through the document form's kernel. Worker and UI share m_progress_text and
' m_progress_pcnt, set before each ReportProgress, and m_mustexit, set by Cancel and polled by the
' worker between steps. The completion handler turns the worker's result into the final
' DialogResult.
Imports System.IO

Imports LMHypAppWRP9
Imports LMHypKernelWrp9
Imports LMHypPageWRP9

Public Class FormConvertProject
   Inherits System.Windows.Forms.Form
	Dim m_max As Integer = 0
	Dim m_current As Integer = 0
	Dim m_mustexit As Boolean = False
	Dim m_kernel As CLMKernel
	Dim m_fdoc As FormDocument
	Dim m_dir As DirectoryInfo
	Private m_init As Boolean = False
	Public Sub New(ByVal form As FormDocument, ByVal kernel As CLMKernel, ByVal dir As DirectoryInfo)
		MyBase.New()

		'Cet appel est requis par le Concepteur Windows Form.
		InitializeComponent()
		Dim kern As ILMKernel = kernel

		If kern.isjQueryMobileVersion Then
			Dim jqm As FileInfo = New FileInfo(Application.ExecutablePath)
			Me.Icon = New Icon(jqm.Directory.FullName & "\mobile.ico")
		End If
		m_kernel = kernel
		m_fdoc = form
		m_dir = dir
	End Sub

	Dim util As New LMUtilCOM9.CLMUtil
	Dim m_progress_text As String = ""
	Dim m_progress_pcnt As String = ""
	''' <summary>
	''' Collects the HTML file names reported after each saved page, growing by one per page; stays
	''' Nothing when no page is saved.
	''' </summary>
	Dim m_files() As FileInfo

	''' <summary>
	''' Counts .pag files recursively, subfolders first; the total becomes m_max, the denominator of
	''' the percentage shown by ConvertPage.
	''' </summary>
	Private Function CountFilesinFolders(ByVal startdir As DirectoryInfo)
		Dim subdir As DirectoryInfo
		Dim files() As FileInfo
		If Not startdir.Exists Then Exit Function
		Dim subdirs() As DirectoryInfo = startdir.GetDirectories
		CountFilesinFolders = 0
		For Each subdir In subdirs
			CountFilesinFolders += CountFilesinFolders(subdir)
		Next
		files = startdir.GetFiles("*.pag")
		CountFilesinFolders += files.Length
	End Function
	Private Function ConvertPage(ByVal form As FormDocument, ByVal startdir As DirectoryInfo) As Boolean
		Dim dir As DirectoryInfo
		Dim files() As FileInfo
		' A missing folder returns False, which stops the run like a cancel.
		If Not startdir.Exists Then Exit Function

		files = startdir.GetFiles("*.pag")
		Dim file As FileInfo
		Dim page As CLMPage
		For Each file In files
			If m_mustexit Then Return False
			' The percentage is taken before m_current increments, so with m_max = 4 the labels
			' show 0, 25, 50 and 75 %; the completion handler shows 100 %.
			m_progress_pcnt = Format((m_current / m_max) * 100, "0") & " %"
			m_progress_text = file.Name
			m_current += 1
			BackgroundWorker1.ReportProgress(0)
			If m_mustexit Then Return False
			If file.Length > 0 Then
				Try
					form.m_document.LoadFile(file.FullName)
				Catch ex As Exception
					' A page that fails to load is unloaded and skipped, though it was already
					' counted in progress.
					form.m_kernel.ClearLoadedFile()
					Continue For
				End Try
				form.m_kernel.GetObjectFromName(m_kernel.GetPageObjectName, page)
				BackgroundWorker1.ReportProgress(0)
				If m_mustexit Then Return False
				If Not page Is Nothing Then
					Dim webext As String
					page.GetWebExtension(webext)
					' Pages without a web extension get .html before saving; save errors are
					' ignored and the HTML name is still recorded.
					If webext = "" Then page.SetWebExtension(".html")
					Try
						form.m_kernel.SaveClick()
					Catch ex As Exception
					End Try
					Dim FN As String
					form.m_kernel.GetCurrentHTMLName(FN)
					If m_files Is Nothing Then
						m_files = New FileInfo() {New FileInfo(FN)}
					Else
						' ReDim to the old length adds one slot, so the new name goes at the old
						' length as index.
						ReDim Preserve m_files(m_files.Length)
						m_files(m_files.Length - 1) = New FileInfo(FN)
					End If
					form.m_kernel.ClearLoadedFile()
				Else
					RalreRel.VBHelpers.WriteInitLogMessage(file.FullName & " failed to load", False)
				End If
			Else
				RalreRel.VBHelpers.WriteInitLogMessage(file.FullName & " is empty (0 bytes!)", False)
			End If
		Next
		Dim dirs() As DirectoryInfo = startdir.GetDirectories
		For Each dir In dirs
			If Not ConvertPage(form, dir) Then Return False
		Next
		Return True
	End Function

	Private Sub DeleteGenFiles(ByVal startdir As DirectoryInfo)
		Dim dir As DirectoryInfo
		If Not startdir.Exists Then Exit Sub
		If m_mustexit Then Exit Sub
		BackgroundWorker1.ReportProgress(0)
		Dim dirs() As DirectoryInfo = startdir.GetDirectories
		For Each dir In dirs
			DeleteGenFiles(dir)
		Next
		Dim file As FileInfo
		Dim files() As FileInfo = startdir.GetFiles("~gen_*")
		For Each file In files
			If m_mustexit Then Exit Sub
			BackgroundWorker1.ReportProgress(0)
			file.Delete()
		Next
		files = startdir.GetFiles("_gen_*")
		For Each file In files
			If m_mustexit Then Exit Sub
			BackgroundWorker1.ReportProgress(0)
			file.Delete()
		Next
	End Sub

	Private Sub Process()
		DeleteGenFiles(New DirectoryInfo(m_kernel.WebPath))
		BackgroundWorker1.ReportProgress(0)
		If m_mustexit Then Me.DialogResult = DialogResult.Cancel : Exit Sub
		m_max = CountFilesinFolders(m_dir)
		BackgroundWorker1.ReportProgress(0)
		If m_mustexit Then Me.DialogResult = DialogResult.Cancel : Exit Sub
		If Not ConvertPage(m_fdoc, m_dir) Then Me.DialogResult = DialogResult.Cancel : Exit Sub
		Me.DialogResult = DialogResult.OK
	End Sub

	''' <summary>
	''' m_init keeps the worker from starting again when the form is reactivated.
	''' </summary>
	Private Sub FormConvertProject_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Activated
		If Not m_init Then
			m_init = True
			BackgroundWorker1.RunWorkerAsync()
		End If
	End Sub

	Private Sub ButCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButCancel.Click
		m_mustexit = True
	End Sub

	Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
		Process()
		' The DialogResult set by Process travels in e.Result to the completion handler.
		e.Result = Me.DialogResult
	End Sub

	Private Sub BackgroundWorker1_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
		LabelPrcnt.Text = m_progress_pcnt
		LabelFile.Text = m_progress_text
	End Sub
	Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
		LabelPrcnt.Text = "100 %"
		LabelFile.Text = ""
		' A worker exception is logged and treated as a cancel, as is any result other than OK.
		If e.Error IsNot Nothing Then
			RalreRel.VBHelpers.WriteInitLogMessage(e.Error.ToString(), False)
			Me.DialogResult = DialogResult.Cancel
		ElseIf Not DialogResult.OK.Equals(e.Result) Then
			Me.DialogResult = DialogResult.Cancel
		Else
			Me.DialogResult = DialogResult.OK
		End If
	End Sub
   End Class
