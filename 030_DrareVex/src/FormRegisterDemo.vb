' A dialog that takes an email address and sends it to a remote activation service as a query
' string in an HTTP GET. The query also carries a language tag, the licence's machine code, an
' optional opt-in flag and the batch number. The constructor receives the kernel and licence
' objects, reads the batch range, picks a second resource set from G_isPro and hands the controls
' to LMInitControls. ButOK sends the request, ignores the reply, passes the email to the licence
' and closes with OK. Button1 sends a similar request, rate-limited by a counter that Timer1
' lowers, stores the reply in WC5.lic and reports success when the reply starts with "AR_OK".
Option Strict Off
Option Explicit On 

Imports System.IO
Imports System.Net


Public Class FormRegisterDemo
	Inherits System.Windows.Forms.Form
	
	'filter
	Dim lmkey As LMUtilCOM9.CLMKey = New LMUtilCOM9.CLMKey()
	
	''' <summary>
	''' Filled from the licence in the constructor, and not read anywhere else in this class.
	''' </summary>
	Public BatchMin As Long
	Public BatchMax As Long
	
	Public m_licence As LMHypAppWRP9.CLMLicence
	Public m_kernel As LMHypKernelWrp9.CLMKernel
	''' <summary>
	''' Supplies every message, caption and the language tag used below; it is built during field
	''' initialisation, before the constructor body runs.
	''' </summary>
	Public m_ResMan As System.Resources.ResourceManager = New System.Resources.ResourceManager("DrareVex.strings", Me.GetType().Assembly)
	''' <summary>
	''' Set in the constructor and read only by ButBuyNow_Click for RES_BUYNOW.
	''' </summary>
	Public m_ResMan2 As System.Resources.ResourceManager
	
	Private m_IDClient As Integer = -1
	
	Public Sub New(ByRef kern As LMHypKernelWrp9.CLMKernel, ByRef lic As LMHypAppWRP9.CLMLicence)
		
		MyBase.New()
		
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		
		' cree la connexion au philosophe et au resources manager
		On Error Resume Next
		
		m_licence = lic
		BatchMin = m_licence.GetBatchMin()
		BatchMax = m_licence.GetBatchMax()
		
		If G_isPro Then
			m_ResMan2 = New System.Resources.ResourceManager("DrareVex.webcreatorpro", Me.GetType().Assembly)
		Else
			m_ResMan2 = New System.Resources.ResourceManager("DrareVex.webcreator", Me.GetType().Assembly)
		End If
		
		m_kernel = kern
		' Runs after InitializeComponent so that the Controls collection is already populated.
		RalreRel.VBHelpers.LMInitControls(Controls, m_kernel)
		
	End Sub
	
	Private Sub ButOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButOK.Click
		
		Dim url As String
		Dim req As WebRequest
		Dim resp As WebResponse
		Dim reader As StreamReader
		Dim theresults As String
		Dim caption As String
		Dim msg As String
		
		
		caption = m_ResMan.GetString("RES_ERT_REGISTER")
		
		If TextEmail.Text = "" Then
			msg = m_ResMan.GetString("RES_ERM_MISSING_EMAIL")
			MsgBox(msg, MsgBoxStyle.Exclamation, caption)
			Exit Sub
		End If
		
		url = "http://www.dalsatix.com/secure/activation/lmzdemo_nocode.asp?"
		url &= "Language=" & m_ResMan.GetString("RES_REG_LANG") & "&"
		
		url = url & "email=" & TextEmail.Text & "&"
		
		url = url & "idmachine=" & m_licence.GetCode() & "&"
		
		' When the box is unchecked the optin parameter is left out entirely rather than sent as
		' False.
		If CheckOptin.Checked Then
			url = url & "optin=True&"
		End If
		
		' Batch comes last, so no trailing "&" is added.
		url = url & "batch=" & m_licence.GetBatchNumber().ToString
		
		' Any failure is caught and only the cursor is restored; the reply is never examined, so
		' SetCodeDemo and the OK close run whether or not the request succeeded.
		Try
			
			Cursor = Cursors.WaitCursor
			
			req = WebRequest.Create(url)
			' Timeout is in milliseconds, so 30000 is 30 seconds.
			req.Timeout = 30000
			resp = req.GetResponse()
			reader = New StreamReader(resp.GetResponseStream())
			theresults = reader.ReadToEnd()
			resp.Close()
			reader.Close()
			
			Cursor = Cursors.Default
			
		Catch 
			Cursor = Cursors.Default
		End Try
		
		
		'donner le mail a la licence
		
		CObj(m_licence).SetCodeDemo(TextEmail.Text)
		
		Me.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.Close()
		
	End Sub
	
	
	''' <summary>
	''' Escape closes the dialog with Cancel. Enter runs ButOK_Click with Nothing arguments, which
	''' it never reads. Returning True marks the key as handled.
	''' </summary>
	Protected Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean
		
		If keyData = Keys.Escape Then
			Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
			Me.Close()
			Return True
		ElseIf keyData = Keys.Enter Then
			ButOK_Click(Nothing, Nothing)
			Return True
		Else
			Return MyBase.ProcessDialogKey(keyData)
		End If
		
	End Function
	
	Private Sub ButBuyNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		
		Dim url As String
		Dim pos As Object
		
		url = m_ResMan2.GetString("RES_BUYNOW")
		
		' pos is an Object, so the test below is evaluated late-bound. A match at, say, position
		' 12 appends "?batch=" and the batch number; a URL without the substring opens unchanged.
		pos = InStr(1, url, "dalsatix.com")
		
		If pos > 0 Then
			url = url & "?batch=" & CStr(m_licence.GetBatchNumber())
		End If
		
		System.Diagnostics.Process.Start(url)
		
	End Sub
	
	Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
		MsgBox(m_ResMan.GetString("RES_PRIVACY_POLICY"), MsgBoxStyle.Information, m_ResMan.GetString("RES_PRIVACY_POLICY_TITLE"))
	End Sub
	
	Private Sub ResetForm()
		TextEmail.Text = ""
	End Sub
	
	''' <summary>
	''' Counts Button1 requests; each Timer1 tick lowers it by one and it never drops below 0.
	''' </summary>
	Private g_attempts As Integer = 0
	
	Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
		If g_attempts > 0 Then
			g_attempts = g_attempts - 1
		End If
	End Sub
	
    Private Declare Unicode Function WritePrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringW" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
	
    Private Declare Function GetTickCount Lib "Kernel32" () As Integer

    Private Sub Label3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label3.Click

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim pos As Integer
        Dim iniPath As String
        Dim url As String
        Dim req As WebRequest
        Dim resp As WebResponse
        Dim reader As StreamReader
        Dim theresults As String
        Dim caption As String
        Dim msg As String

        caption = m_ResMan.GetString("RES_ERT_REGISTER")

        If TextEmail.Text = "" Then
            msg = m_ResMan.GetString("RES_ERM_MISSING_EMAIL")
            MsgBox(msg, MsgBoxStyle.Exclamation, caption)
            Exit Sub
        End If

        url = "http://www.dalsatix.com/secure/activation/lmzdemo.asp?"

        url = url & "Language=" & m_ResMan.GetString("RES_REG_LANG") & "&"

        url = url & "email=" & TextEmail.Text & "&"

        url = url & "idmachine=" & m_licence.GetCode() & "&"

        If CheckOptin.Checked Then
            url = url & "optin=True&"
        End If

        url = url & "batch=" & m_licence.GetBatchNumber().ToString

        ' The check runs after the URL is built. The counter goes up before the request, so failed
        ' requests count too. After three quick presses a fourth shows RES_HACK_LOCK until a tick
        ' brings the counter back to 2.
        If g_attempts >= 3 Then
            msg = m_ResMan.GetString("RES_HACK_LOCK")
            caption = m_ResMan.GetString("RES_WARNING")
            MsgBox(msg, MsgBoxStyle.Exclamation, caption)
            Exit Sub
        End If

        g_attempts = g_attempts + 1

        Try

            Cursor = Cursors.WaitCursor

            req = WebRequest.Create(url)
            req.Timeout = 30000
            resp = req.GetResponse()
            reader = New StreamReader(resp.GetResponseStream())
            theresults = reader.ReadToEnd()
            resp.Close()
            reader.Close()

            Cursor = Cursors.Default

            ' InStrRev returns the 1-based position of the last separator, and Mid keeps it:
            ' "C:\App\Dv.exe" gives pos 7 and "C:\App\", so the file lands beside the executable.
            pos = InStrRev(Application.ExecutablePath, IO.Path.DirectorySeparatorChar)

            iniPath = Mid(Application.ExecutablePath, 1, pos)
            iniPath = iniPath & "WC5.lic"

            ' store the activation info
            WritePrivateProfileString("Demo", "LastResp", theresults, iniPath)

            ' The reply is written to the file before this test, whatever its content; any reply
            ' not starting with "AR_OK" is shown raw inside the message.
            If theresults.StartsWith("AR_OK") Then
                msg = m_ResMan.GetString("RES_DEMO_CODE_SENT")
                caption = m_ResMan.GetString("RES_SUCCESS")
                MsgBox(msg, MsgBoxStyle.Information, caption)
            Else
                msg = m_ResMan.GetString("RES_AR_ERROR") & " (resp=" & theresults & ")"
                caption = m_ResMan.GetString("RES_ACTIVATION")
                MsgBox(msg, MsgBoxStyle.Information, caption)
            End If
        Catch
            Cursor = Cursors.Default
            msg = m_ResMan.GetString("RES_ACTIVATION_FAILED")
            caption = m_ResMan.GetString("RES_ACTIVATION_FAILED_TITLE")
            MsgBox(msg, MsgBoxStyle.Exclamation, caption)
        End Try
    End Sub
End Class
