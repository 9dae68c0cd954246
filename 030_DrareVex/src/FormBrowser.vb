' Lets the user pick an executable path into the filename box through the shared open-file helper,
' which receives the caller's kernel. When that kernel reports the jQuery Mobile version, the
' dialog takes mobile.ico from the application's folder. OK closes with DialogResult.OK, Cancel
' with DialogResult.Abort.
Imports System
Imports System.IO

Imports LMHypAppWRP9
Imports LMHypKernelWrp9
Imports System.Windows.Forms
Imports LMUtilCOM9

Public Class FormBrowser
   Inherits System.Windows.Forms.Form
	Private OpenFile As New RalreRel.ClassOpenFile()
	Public Sub New(ByVal kern As CLMKernel)
		MyBase.New()
		'Cet appel est requis par le Concepteur Windows Form.
		InitializeComponent()
		OpenFile.m_kernel = kern
		' Add any initialization after the InitializeComponent() call
		Dim kernel As ILMKernel = kern
		If kernel.isjQueryMobileVersion Then
			Dim a As FileInfo = New FileInfo(Application.ExecutablePath)
			Me.Icon = New Icon(a.Directory.FullName & "\mobile.ico")
		End If
	End Sub

	Private Sub butFNSelUp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butFNSelUp.Click
		Dim Result As String
		Result = OpenFile.GetExeFile(Me, txtFilename.Text, False)
		' An empty result keeps the path already in the box.
		If Result.Length > 0 Then
			txtFilename.Text = Result
		End If
	End Sub

	Private Sub ButOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButOK.Click
		Me.DialogResult = DialogResult.OK
	End Sub

	Private Sub ButCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButCancel.Click
		Me.DialogResult = DialogResult.Abort
	End Sub
   End Class
