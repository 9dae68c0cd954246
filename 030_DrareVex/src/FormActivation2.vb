' Runs an activation dialog that first checks for internet access by sending an asynchronous HTTP
' request to an activation server, while Timer1 moves a progress bar. If a reply arrives and at
' least SKIP_TIMEOUT ms have passed, the timer hides the form and opens a registration dialog. If
' CHK_TIMEOUT ms pass first, it calls butSkip_Click, which switches to the offline panel where a
' code can be pasted and checked against m_lic. myRequest, webResp and m_start are shared by the
' request, CallBack and the timer, and CloseInternetCheck resets them before any panel switch.
Imports System.Net
Imports System.IO
Imports System.Text
Public Class FormActivation2

    ''' <summary>
    ''' Longest time the connection check may take, in milliseconds; it is also the progress bar's
    ''' Maximum, so the bar's value equals the elapsed milliseconds.
    ''' </summary>
    Private Const CHK_TIMEOUT As Integer = 15000
    ''' <summary>
    ''' A reply is only acted on after this many milliseconds, so the check panel stays on screen
    ''' for at least two seconds even when the server answers quickly.
    ''' </summary>
    Private Const SKIP_TIMEOUT As Integer = 2000

    ''' <summary>
    ''' Environment.TickCount when the check started; Timer1_Tick subtracts it to get the elapsed
    ''' time.
    ''' </summary>
    Private m_start As Integer = 0
    ''' <summary>
    ''' Chooses FormRegisterDemo over FormRegister when the check succeeds, and makes butSkip_Click
    ''' open FormDemoCode instead of the offline panel.
    ''' </summary>
    Private m_demoReg As Boolean = False

    Private Declare Function GetTickCount Lib "Kernel32" () As Integer

    Public Sub New(ByVal lic As LMHypAppWRP9.CLMLicence, ByRef kern As LMHypKernelWrp9.CLMKernel)
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        Dim args As New IO.FileInfo(Application.ExecutablePath)
        ' m_ResMan2 holds the buy link and application name, and llBuy_LinkClicked and
        ' lblOtherComp_LinkClicked read it, so it has to be set here.
        If g_isPro Then
            m_ResMan2 = New System.Resources.ResourceManager("DrareVex.webcreatorpro", Me.GetType().Assembly)
        Else
            m_ResMan2 = New System.Resources.ResourceManager("DrareVex.webcreator", Me.GetType().Assembly)
        End If
        m_lic = lic
        m_kernel = kern
        Dim sCode As String = m_lic.GetCode
        Dim newsCode As String = ""
        Dim i As Integer
        ' Copies the licence code with a line break after every 78th character; a 160-character
        ' code becomes lines of 78, 78 and 4.
        For i = 1 To sCode.Length
            newsCode = newsCode & Mid(sCode, i, 1)
            If (i Mod 78) = 0 Then
                newsCode = newsCode & vbCrLf
            End If
        Next
        Dim Language As String
        m_kernel.GetAppliactionLanguage(Language)
        ' Keeps the first two letters in upper case, so "fr-FR" becomes "FR".
        Language = UCase(Mid(Language, 1, 2))

        ' Starts the internet check as soon as the form is built, so the form opens on the check
        ' panel.
        DoActivate()
        ' Cuts the executable path after its last separator, so a file name can be added straight
        ' onto it.
        Dim intdex = InStrRev(Application.ExecutablePath, IO.Path.DirectorySeparatorChar)
        Dim path = Mid(Application.ExecutablePath, 1, intdex)

        Dim imagepath
        imagepath = path + "logo mobile small.jpg"
        If m_kernel.isjQueryMobileVersion Then
            ' Image.FromFile throws if the picture file is not next to the executable.
            PictureBox2.Image = System.Drawing.Image.FromFile(imagepath)
        End If


    End Sub
    Private m_lic As LMHypAppWRP9.CLMLicence
    Private lmkey As New LMUtilCOM9.CLMKey
    Private m_ResMan As New System.Resources.ResourceManager("DrareVex.strings", Me.GetType().Assembly)
    Private m_ResMan2 As System.Resources.ResourceManager
    Private BatchMin As Int64 = 0
    Private BatchMax As Int64 = 9999
    ''' <summary>
    ''' The pending check request; CallBack and CloseInternetCheck both abort it and set it to
    ''' Nothing.
    ''' </summary>
    Private myRequest As WebRequest = Nothing
    ''' <summary>
    ''' Reply text filled in by CallBack; Timer1_Tick treats any non-empty value as proof that the
    ''' machine is online.
    ''' </summary>
    Private webResp As String = ""
    Private m_kernel As LMHypKernelWrp9.CLMKernel
    Private szdiff As Size

    Public Sub ResizeForSplash()
        Close()
    End Sub
    Private Sub DoClose()
        DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub
    Private Sub DoActivate()
        llGetCode_LinkClicked(Nothing, Nothing)
        ResizeForContents(False)
    End Sub
    Public Sub ResizeForContents(ByVal force As Boolean)
        CenterToScreen()
    End Sub

    Private Sub Finish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butFinishGetCode.Click
        Dim sCode As String = txtActivationCode.Text
        ' Removes the banner lines, line breaks and spaces that a pasted code may carry, so only
        ' the bare code reaches SetCode.
        sCode = Replace(sCode, "--- BEGIN DALSATIX ACTIVATION CODE ---", "")
        sCode = Replace(sCode, "--- END DALSATIX ACTIVATION CODE ---", "")
        sCode = Replace(sCode, "--- BEGIN DALSATIX CLIENT ID CODE ---", "")
        sCode = Replace(sCode, "--- END DALSATIX CLIENT ID CODE ---", "")
        sCode = Replace(sCode, vbCrLf, "")
        sCode = Replace(sCode, " ", "")
        Dim rc As Long = -1
        ' Errors from SetCode are ignored; only IsValid(0) afterwards decides success or failure.
        Try
            rc = m_lic.SetCode(sCode)
        Catch ex As Exception

        End Try
        If m_lic.IsValid(0) Then
            MsgBox(m_ResMan.GetString("RES_ACTIVATION_SUCCESS_MSG"), MsgBoxStyle.Information, m_ResMan.GetString("RES_SUCCESS"))
            ' Setting DialogResult on a modal form closes it with OK.
            DialogResult = Windows.Forms.DialogResult.OK
        Else
            MsgBox(m_ResMan.GetString("RES_BAD_ACTIVATION_CODE"), MsgBoxStyle.Exclamation, m_ResMan.GetString("RES_BAD_ACTIVATION_CODE_TITLE"))
            Return
        End If
    End Sub

    Private Sub txtActivationCode_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtActivationCode.Enter
        ' Text that begins with "(" is treated as a prompt and is cleared when the box gets focus.
        If txtActivationCode.Text.StartsWith("(") Then
            txtActivationCode.Text = ""
        End If
    End Sub

    Private Sub butPasteOffline_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPasteOffline.Click
        ' Clearing first makes the paste replace the box's contents instead of being inserted at
        ' the caret.
        txtActivationCode.Clear()
        txtActivationCode.Paste()
    End Sub

    Private Sub llBuy_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Dim sBuyNow As String
        sBuyNow = m_ResMan2.GetString("RES_BUYNOW")
        sBuyNow = sBuyNow & "?batch=" & m_lic.GetBatchNumber
        System.Diagnostics.Process.Start(sBuyNow)
    End Sub

    ''' <summary>
    ''' Completion callback for BeginGetResponse; it runs on a thread-pool thread and stores up to
    ''' 512 characters of the reply in webResp.
    ''' </summary>
    Private Sub CallBack(ByVal ar As System.IAsyncResult)
        If Not ar.IsCompleted Then
            Return
        End If
        Dim myHttpWebRequest As System.Net.HttpWebRequest = DirectCast(ar.AsyncState, HttpWebRequest)
        ' Sends the request to the Internet resource and returns 
        ' the response.
        Dim myHttpWebResponse As System.Net.HttpWebResponse
        Try
            ' A failed request, whether by timeout, abort or HTTP error, returns here and leaves
            ' webResp empty, so the timer later reaches CHK_TIMEOUT and shows the offline panel.
            myHttpWebResponse = DirectCast(myHttpWebRequest.EndGetResponse(ar), HttpWebResponse)
        Catch e As System.Exception
            Return
        End Try
        Dim n As Integer = 0
        Dim buff(512) As Char
        ' Gets the stream associated with the response.
        Dim receiveStream As StreamReader = New StreamReader(myHttpWebResponse.GetResponseStream(), System.Text.Encoding.Default)
        ' A single Read can return fewer than 512 characters; n counts how many arrived.
        n = receiveStream.Read(buff, 0, 512)
        receiveStream.Close()
        myHttpWebResponse.Close()
        ' Once the reply has been read, the request is aborted and cleared, so CloseInternetCheck
        ' has nothing left to abort.
        Dim req As WebRequest = myRequest
        If Not req Is Nothing Then
            req.Abort()
            myRequest = Nothing
        End If
        ' Only the n characters that were read are copied; when n is 0, webResp stays empty.
        For i As Integer = 0 To n - 1
            webResp &= buff(i)
        Next
    End Sub


    Private Sub llGetCode_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        panCheckCon.Visible = True
        panOffline.Visible = False
        ResizeForContents(False)
        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = CHK_TIMEOUT
        ProgressBar1.Value = 0
        ' Clearing the reply and any earlier request before each new check stops an old reply from
        ' triggering the timer.
        webResp = ""
        If Not myRequest Is Nothing Then
            myRequest.Abort()
            myRequest = Nothing
        End If
        Invalidate()
        ' Redraws before the network call so the check panel shows at once.
        Refresh()
        Try
            myRequest = System.Net.WebRequest.Create("http://www.dalsatix.com/secure/activation/lmzactivation.asp")
            ' This 30-second request timeout is longer than CHK_TIMEOUT, so the timer normally
            ' gives up first.
            myRequest.Timeout = 30000
            myRequest.BeginGetResponse(AddressOf CallBack, myRequest)
        Catch ex As Exception
            ' If the request cannot even be created or started, the timer is never started and the
            ' offline panel is shown straight away.
            CloseInternetCheck()
            panCheckCon.Visible = False
            panOffline.Visible = True
            ResizeForContents(False)
            Return
        End Try
        m_demoReg = False
        ' The start time is taken only after the request has started successfully.
        m_start = Environment.TickCount
        Timer1.Start()
    End Sub

    Private Sub llDemo_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Dim It As Windows.Forms.Form
        It = New FormRegisterDemo(m_kernel, m_lic)
        ' Hides this form while the demo registration runs, then closes with OK whatever that
        ' dialog returns.
        Visible = False
        It.ShowDialog(Me)
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub butHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        m_kernel.Help(136)
    End Sub

    Private Sub butHelpEnterCode_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub butFinishNoInternet_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub LinkLabel1_LinkClicked_1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)

    End Sub

    Private Sub lblBrowser_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblBrowser.LinkClicked
        Dim sReg As String
        sReg = m_ResMan.GetString("RES_REGFORM")
        ' Opens the registration form in the browser with this machine's licence code in the query
        ' string.
        sReg = sReg & "?idmachine=" & m_lic.GetCode
        System.Diagnostics.Process.Start(sReg)
    End Sub

    ''' <summary>
    ''' Saves an HTML page holding the same buy and registration links, so activation can be done
    ''' from another computer.
    ''' </summary>
    Private Sub lblOtherComp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblOtherComp.LinkClicked
        MsgBox(m_ResMan.GetString("RES_ACTIVATION8"), MsgBoxStyle.Information, m_ResMan.GetString("RES_ACTIVATION9"))
        Dim sb As String
        Dim fileName As SaveFileDialog
        sb = m_ResMan2.GetString("RES_BUYNOW")
        sb = sb & "?batch=" & m_lic.GetBatchNumber
        Dim s As String = ""
        s = s & "<html>" & vbCrLf
        s = s & "<title>" & m_ResMan.GetString("RES_ACTIVATION1") & "</title>" & vbCrLf
        s = s & "<body bgcolor=#E6EBF7>" & vbCrLf
        s = s & "<font size=5><u><center>" & m_ResMan.GetString("RES_ACTIVATION2") & "</center></u></font>" & vbCrLf
        s = s & "<br>" & vbCrLf
        ' XXAPPNAMEXX in the resource text is replaced by the application name from m_ResMan2.
        s = s & Replace(m_ResMan.GetString("RES_ACTIVATION3"), "XXAPPNAMEXX", m_ResMan2.GetString("RES_APPNAME")) & vbCrLf
        s = s & "<br>" & vbCrLf
        s = s & "<br>" & vbCrLf
        Dim FileNumber As Integer
        ' The first link goes to the buy page with the batch number, and the second to the
        ' registration form with the machine code, matching llBuy_LinkClicked and
        ' lblBrowser_LinkClicked.
        s = s & "<a href=" & sb & ">" & m_ResMan.GetString("RES_ACTIVATION4") & "</a> " & m_ResMan.GetString("RES_ACTIVATION5") & "<br>" & vbCrLf
        s = s & "<br>" & vbCrLf
        s = s & "<a href=" & m_ResMan.GetString("RES_REGFORM") & "?idmachine=" & m_lic.GetCode & ">" & m_ResMan.GetString("RES_ACTIVATION4") & "</a> " & m_ResMan.GetString("RES_ACTIVATION6") & "<br>" & vbCrLf
        s = s & "<br>" & vbCrLf
        s = s & "<hr>" & vbCrLf
        s = s & "" & m_ResMan.GetString("RES_ACTIVATION7") & "<br>" & vbCrLf
        s = s & "<a href=http://www.dalsatix.com>DALSATIX</a>" & vbCrLf
        s = s & "</body>" & vbCrLf
        s = s & "</html>" & vbCrLf
        fileName = New SaveFileDialog
        fileName.Title = m_ResMan.GetString("RES_ACTIVATION10")
        fileName.InitialDirectory = "C:\"
        fileName.RestoreDirectory = False
        fileName.FileName = "DALSATIX Activation.html"
        fileName.CheckFileExists = False
        fileName.CheckPathExists = True
        fileName.ValidateNames = True
        If fileName.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If
        Try
            ' Uses Visual Basic file numbers; OpenShare.LockWrite keeps other writers out until
            ' FileClose.
            FileNumber = FreeFile()
            FileOpen(FileNumber, fileName.FileName, OpenMode.Output, OpenAccess.Write, OpenShare.LockWrite)
            Print(FileNumber, s)
            FileClose(FileNumber)
        Catch
            ' On any write error the file is closed and a message names the file; the success
            ' message is not shown.
            FileClose(FileNumber)
            MsgBox(Replace(m_ResMan.GetString("RES_ACTIVATION11"), "XXFILENAMEXX", fileName.FileName), MsgBoxStyle.Critical, m_ResMan.GetString("RES_ERROR"))
            Exit Sub
        End Try
        MsgBox(Replace(m_ResMan.GetString("RES_ACTIVATION12"), "XXFILENAMEXX", fileName.FileName), MsgBoxStyle.Information, m_ResMan.GetString("RES_SUCCESS"))

    End Sub

    ''' <summary>
    ''' Called both from the button and from Timer1_Tick when the check times out.
    ''' </summary>
    Private Sub butSkip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSkip.Click
        ' Stops the check first, so the timer cannot fire again during the dialog below.
        CloseInternetCheck()
        If m_demoReg Then
            Dim fa As FormDemoCode
            fa = New FormDemoCode(m_kernel, m_lic)
            fa.ShowDialog(Me)
            ' If the demo-code dialog is not confirmed, both panels are hidden and this form is
            ' shown again; if it is confirmed, the form closes with OK.
            If fa.DialogResult <> Windows.Forms.DialogResult.OK Then
                panCheckCon.Visible = False
                panOffline.Visible = False
                Visible = True
                ResizeForContents(False)
            Else
                DialogResult = Windows.Forms.DialogResult.OK
            End If
            Return
        End If
        panCheckCon.Visible = False
        panOffline.Visible = True
        ResizeForContents(False)
    End Sub

    Private Sub ButBackEnterCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButBackEnterCode.Click
        Close()
    End Sub

    Private Sub butHelpDetect_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim i As Integer
        ' Elapsed milliseconds; for example, a start at 100000 and a tick at 104500 give 4500,
        ' which puts the bar at 4500 of 15000.
        i = Environment.TickCount - m_start
        ' Setting Value above Maximum throws an exception, which happens on the first tick past
        ' 15000 ms, just before the timeout branch; the error is ignored.
        Try
            ProgressBar1.Value = i
        Catch
        End Try
        ' No reply within CHK_TIMEOUT means no internet, so it falls back to the skip handling.
        If i > CHK_TIMEOUT Then
            butSkip_Click(Nothing, Nothing)
            Return
        End If
        ' A reply that arrives at 800 ms is held until the first tick at or after 2000 ms.
        If webResp <> "" And i >= SKIP_TIMEOUT Then
            CloseInternetCheck()
            Dim It As Windows.Forms.Form
            If m_demoReg Then
                It = New FormRegisterDemo(m_kernel, m_lic)
            Else
                It = New FormRegister(m_kernel, m_lic)
            End If
            Visible = False
            It.ShowDialog(Me)
            DialogResult = System.Windows.Forms.DialogResult.OK
            Close()
        End If
        ' Processes pending window messages so the form stays responsive while the timer runs.
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Stops the timer, fills the bar, drops any reply and aborts any pending request, so the next
    ''' llGetCode_LinkClicked starts from clean state.
    ''' </summary>
    Private Sub CloseInternetCheck()
        Timer1.Stop()
        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = CHK_TIMEOUT
        ProgressBar1.Value = CHK_TIMEOUT
        webResp = ""
        If Not myRequest Is Nothing Then
            myRequest.Abort()
            myRequest = Nothing
        End If
        m_start = 0
        Timer1.Stop()
    End Sub

End Class
