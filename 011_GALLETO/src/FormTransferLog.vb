' Collects the entries that failed to transfer and lets the user choose which of them to retry.
' The caller fills the log through PushDirEntry, checks ShowRequired to decide whether to show the
' form, and reads RetriesCollection after the form hides. Each retry button builds that collection
' and hides the form. Close sets the collection to Nothing to mean cancelled. Directories are
' stored but never listed, and both retry buttons include them.
Imports Microsoft.VisualBasic
Imports System
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms
Imports System.IO

Public Class FormTransferLog
	'============================================================================
	' Form's private variables
	'============================================================================
    Private m_frmmain As FormMain2
	
	'============================================================================
	' Constructor
	'============================================================================
    Sub New(ByVal frmmain As FormMain2)
        InitializeComponent()
        m_frmmain = frmmain
        ' The kernel is read late-bound, so isjQueryMobileVersion is resolved at run time; when it
        ' is true, the icon comes from mobile.ico beside the executable.
        Dim kernel As Object
        m_frmmain.m_hosting.m_proj.GetKernel(kernel)
        If CBool(kernel.isjQueryMobileVersion) Then
            Dim f As New FileInfo(Application.ExecutablePath)
            Me.Icon = New System.Drawing.Icon(f.Directory.FullName & "\mobile.ico")
        End If
		End Sub 'New

	' Add a failed dir or file to the log
	Friend Sub PushDirEntry(ByRef de As DirEntry, ByVal errorMsg As String)
		Dim itm As ListViewItem
		' Every entry is kept for retrying, but only non-directories get a visible row.
		m_colFailed.Add(de)
        If (de.dType <> DirEntryType.DET_DIRECTORY) Then
			itm = lvwLog.Items.Add(de.filename)
			itm.SubItems.Add(Replace(errorMsg, vbCrLf, ""))
			' The row's Tag holds the entry so a selection can be mapped back to it.
			itm.Tag = de
		End If
	End Sub 'PushDirEntry

	' Returns true if at least one file (and not just directories) failed to upload/download.
	Public ReadOnly Property ShowRequired() As Boolean
		Get
			Dim i As Integer
            ' Collection indexes start at 1, so the loop runs from 1 to Count.
            For i = 1 To m_colFailed.Count
                Dim de As DirEntry
                de = m_colFailed(i)
                ' Only DET_FILE entries count, so a log holding just directories returns False.
                If (de.dType = DirEntryType.DET_FILE) Then
                    Return True
                End If
            Next
            Return False
		End Get
	End Property

	' contains a collection of DirEntry Returns a collection of failed dir entries to retry.
    Private m_colFailed As Collection = New Collection
    Private m_retriesCollection As Collection = Nothing
    Public ReadOnly Property RetriesCollection() As Collection
        Get
            Return m_retriesCollection
        End Get
    End Property

	Private Sub butRetryAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butRetryAll.Click
		' This shares the reference to m_colFailed rather than copying it.
		m_retriesCollection = m_colFailed
		Me.Hide()
	End Sub

	Private Sub butRetrySelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butRetrySelected.Click
        m_retriesCollection = New Collection
        Dim i As Integer
        ' Directories have no row to select, so every failed directory is added first.
        For i = 1 To m_colFailed.Count
            Dim de As DirEntry
            de = m_colFailed(i)
            If (de.dType = DirEntryType.DET_DIRECTORY) Then
                m_retriesCollection.Add(de)
            End If
		Next i

		'When retry just selected, add also all directories
        For i = 0 To lvwLog.Items.Count - 1
            If (lvwLog.Items.Item(i).Selected) Then
                Dim de As DirEntry
                de = lvwLog.Items.Item(i).Tag
                m_retriesCollection.Add(de)
            End If
        Next	'i

		Me.Hide()
	End Sub

	Private Sub butClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butClose.Click
		'cancelled
        m_retriesCollection = Nothing
		Me.Hide()
	End Sub

	Private Sub lvwLog_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwLog.SelectedIndexChanged
		' The button is enabled only while at least one row is selected.
		butRetrySelected.Enabled = (lvwLog.SelectedIndices.Count >= 1)
	End Sub
End Class
