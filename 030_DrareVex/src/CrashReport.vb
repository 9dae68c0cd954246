' Builds and posts a crash report from a single constructor call. initKernel prepares a private
' kernel from the resource set that matches the executable, SendCrashReport collects licence,
' product, uptime and log data into a form-encoded body and starts an asynchronous POST, and
' Finanlize disposes the kernel objects once the wait ends. The callbacks write the body, read the
' reply and then signal allDone, which bounds the wait. Each failure is caught and ignored, so
' reporting never throws into the crash handler.
Imports LMHypKernelWrp9
Imports RalreRel
Imports System.Threading
Imports System.Net
Imports System.Runtime.CompilerServices
Imports System.IO
Imports System.Text

Public Class CrashReport

    Private m_globalkernel As New CLMKernel
    Private m_globalkernelDocument As New LMHypAppWRP9.CLMDocument
    Public Shared allDone As New ManualResetEvent(False)

    Public Sub New(ByVal errorDescription As String)
        initKernel()
        SendCrashReport(errorDescription)
        Finanlize()
    End Sub

    Protected Overridable Sub Finanlize()
        m_globalkernel.Dispose()
        m_globalkernel = Nothing
        m_globalkernelDocument.Dispose()
        m_globalkernelDocument = Nothing
    End Sub

    Private Sub initKernel()
        Dim res As New System.Resources.ResourceManager("DrareVex.strings", GetType(frmMain).Assembly)
        Dim resapp As New System.Resources.ResourceManager("DrareVex.webcreatorpro", GetType(frmMain).Assembly)

        Dim m_mobilecreator As Boolean = False
        m_mobilecreator = True

        res = New System.Resources.ResourceManager("DrareVex.strings", GetType(frmMain).Assembly)
        ' Executables whose name ends in PRO6.EXE in any case use the pro resources; because
        ' m_mobilecreator is set to True just above, that branch takes the mobile creator strings.
        Dim isPro As Boolean = Application.ExecutablePath.ToUpper.EndsWith("PRO6.EXE")
        If isPro Then
            If m_mobilecreator = True Then
                resapp = New System.Resources.ResourceManager("DrareVex.mobilecreator", GetType(frmMain).Assembly)
            Else
                resapp = New System.Resources.ResourceManager("DrareVex.webcreatorpro", GetType(frmMain).Assembly)
            End If
        Else
            resapp = New System.Resources.ResourceManager("DrareVex.webcreator", GetType(frmMain).Assembly)
        End If
        ' The last argument is 1: CInt(True) is -1 in Visual Basic, and Math.Abs makes it
        ' positive.
        m_globalkernelDocument.Initialise(Form.ActiveForm, resapp.GetString("RES_APPREGBASEKEY"), res.GetString("RES_ENVIRONMENT"), res.GetString("RES_CDROM"), Application.ExecutablePath, resapp.GetString("RES_APPNAME"), resapp.GetString("RES_COMNAME"), resapp.GetString("RES_WRPNAME"), res.GetString("RES_HELPFILE"), LMHypAppWRP9.MenuBarEnum.MENUCONTEXTMODE_NORMAL, Math.Abs(CInt(m_mobilecreator)))
        ' Fills m_globalkernel from the document, so it must come after Initialise and before
        ' SetActivationData.
        m_globalkernelDocument.GetKernel(m_globalkernel)
        If isPro Then
            If m_mobilecreator = True Then
                ' Only this branch reads the registry key string with the en-US culture; the
                ' others use the current UI culture.
                m_globalkernel.SetActivationData(Application.ExecutablePath, resapp.GetString("RES_APPNAME"), "{MOBILECREATOR-PRODUCT-ID}", res.GetString("RES_REGKEY", New Globalization.CultureInfo("en-US")))
            Else
                m_globalkernel.SetActivationData(Application.ExecutablePath, resapp.GetString("RES_APPNAME"), "{WEBCREATORPRO-PRODUCT-ID}", res.GetString("RES_REGKEY"))
            End If
        Else
            m_globalkernel.SetActivationData(Application.ExecutablePath, resapp.GetString("RES_APPNAME"), "{WEBCREATOR-PRODUCT-ID}", res.GetString("RES_REGKEY"))
        End If
    End Sub

    Private Sub SendCrashReport(ByVal errorDescription As String)
        Try
            Dim request As WebRequest = WebRequest.Create("http://crashreports.example/newcrashreport")
            request.Method = "POST"
            request.ContentType = "application/x-www-form-urlencoded"

            Dim serialNumber As String = ""
            Dim applicationLanguage As String = ""
            m_globalkernel.GetAppliactionLanguage(applicationLanguage)
            Dim licence As LMHypAppWRP9.CLMLicence = RalreRel.VBHelpers.GetLicence(m_globalkernel)
            ' The serial defaults to "Demo-" plus the batch number, so batch 42 gives "Demo-42";
            ' the real serial replaces it only when the licence is valid for LIVE.
            Dim licenceIsValid As Boolean = licence.IsValid(LMHypAppWRP9.LICENCETYPE.LIVE) <> 0
            serialNumber = "Demo-" + CStr(licence.GetBatchNumber)
            If licenceIsValid Then
                serialNumber = licence.GetSerialNumber
            End If
            licence.Dispose()
            licence = Nothing

            Dim applicationVersion As String = "UNKNOWN"
            Dim applicationName As String = "UNKNOWN"
            ' For the jQuery Mobile build only the name is set and the version stays UNKNOWN;
            ' otherwise both come from the first open form, if there is one.
            If m_globalkernel.isjQueryMobileVersion() Then
                applicationName = "Mobile Creator"
            Else
                If My.Application.OpenForms.Count > 0 Then
                    applicationVersion = My.Application.OpenForms(0).ProductVersion
                    applicationName = My.Application.OpenForms(0).ProductName
                End If
            End If

            Dim logText As String = RalreRel.VBHelpers.GetLogMessages()
            Dim myTimeSpan As TimeSpan = Now.Subtract(My.Application.m_startTime)

            ' Each value is URL-encoded separately; uptime is counted from
            ' My.Application.m_startTime with six decimals, so 12.5 seconds is sent as
            ' "12.500000", using the current culture's decimal mark.
            Dim postData As String = _
                "serialNumber=" + System.Web.HttpUtility.UrlEncode(serialNumber) + _
                "&errorDescription=" + System.Web.HttpUtility.UrlEncode(errorDescription) + _
                "&productVersion=" + System.Web.HttpUtility.UrlEncode(applicationVersion) + _
                "&productLanguage=" + System.Web.HttpUtility.UrlEncode(applicationLanguage) + _
                "&productName=" + System.Web.HttpUtility.UrlEncode(applicationName) + _
                "&secondsUsedFor=" + System.Web.HttpUtility.UrlEncode(myTimeSpan.TotalSeconds.ToString("0.000000")) + _
                "&logText=" + System.Web.HttpUtility.UrlEncode(logText)

            Dim myRequestState As New CrashReportRequestState(request, postData)
            Dim responseTimeout As Integer = 2000
            request.Timeout = responseTimeout

            ' The POST continues on callbacks while this thread waits at most 2000 ms for allDone;
            ' the constructor then disposes the kernel whether or not the reply came.
            Dim result As IAsyncResult = request.BeginGetRequestStream(New AsyncCallback(AddressOf GetRequestStreamCallBackSendCrashReport), myRequestState)
            allDone.WaitOne(responseTimeout)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Writes the body as UTF-8 bytes and closes the stream to finish the upload, then requests the
    ''' response with the request itself as state.
    ''' </summary>
    Private Sub GetRequestStreamCallBackSendCrashReport(ByVal asynchronousResult As IAsyncResult)
        Try
            Dim myRequestState As CrashReportRequestState = CType(asynchronousResult.AsyncState, CrashReportRequestState)

            Dim request As WebRequest = myRequestState.Request
            Dim postData As String = myRequestState.PostData
            Dim postStream As Stream = request.EndGetRequestStream(asynchronousResult)

            Dim byteArray() As Byte = UTF8Encoding.UTF8.GetBytes(postData)

            postStream.Write(byteArray, 0, byteArray.Length)
            postStream.Close()

            Dim result As IAsyncResult = request.BeginGetResponse(New AsyncCallback(AddressOf GetResponseCallbackSendCrashReport), request)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The response text is read and discarded; allDone is set only after a successful read, so any
    ''' error leaves the sender to wait out its timeout.
    ''' </summary>
    Private Sub GetResponseCallbackSendCrashReport(ByVal asynchronousResult As IAsyncResult)
        Try
            Dim request As HttpWebRequest = asynchronousResult.AsyncState
            Dim response As HttpWebResponse = request.EndGetResponse(asynchronousResult)
            Dim responseData As Stream = response.GetResponseStream
            Dim sr As StreamReader = New StreamReader(responseData)
            Dim responseString As String = sr.ReadToEnd
            responseData.Close()
            sr.Close()
            allDone.Set()
            response.Close()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Carries the request and its body to the stream callback through the async state.
    ''' </summary>
    Private Class CrashReportRequestState
        Private mRequest As System.Net.WebRequest
        Private mPostData As String

        Public Sub New(ByVal request As System.Net.WebRequest, ByVal postData As String)
            mRequest = request
            mPostData = postData
        End Sub

        Public Property Request() As System.Net.WebRequest
            Get
                Return mRequest
            End Get
            Set(ByVal value As System.Net.WebRequest)
                mRequest = value
            End Set
        End Property

        Public Property PostData() As String
            Get
                Return mPostData
            End Get
            Set(ByVal value As String)
                mPostData = value
            End Set
        End Property

    End Class
End Class
