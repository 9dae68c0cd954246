' Shows a web-page announcement in a modal dialog and asks the server whether a new one exists at
' most once per interval. checkNewAnnouncement reads the stored last-check date. When that date is
' missing or at least seven days old, it posts product and licence details to the announcement
' service and waits briefly. Meanwhile two asynchronous callbacks write the body, read the JSON
' reply, store the link and post ShowAnnouncement back to the UI context. Otherwise it reopens the
' stored link unless the user ticked the don't-show box, which FormClosed persists.
Imports System.Globalization
Imports System.Net
Imports System.Text
Imports System.Web
Imports System.Windows.Forms
Imports System.Threading
Imports LMHypKernelWrp9
Imports LMHypAppWRP9
Imports RalreRel
Imports LitJson
Imports System.IO
Imports System.IO.Compression
Public Class FormAnnouncement
    ''' <summary>
    ''' Carries the request and its encoded body from BeginGetRequestStream to
    ''' GetRequestStreamCallBackCheckAnnouncement, since the callback receives only one state
    ''' object.
    ''' </summary>
    Private Class CheckAnnouncementRequestState
        Public Sub New(ByVal request As WebRequest, ByVal postData As String)
            mRequest = request
            mPostData = postData
        End Sub

        Private mRequest As WebRequest
        Private mPostData As String
        Public Property Request() As WebRequest
            Get
                Return mRequest
            End Get
            Set(ByVal value As WebRequest)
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
    Private m_kernel As CLMKernel
    Private m_preference As CLMPreference
    Private m_parentWindow As IWin32Window
    ''' <summary>
    ''' Captured in the constructor so the response callback, which runs off the UI thread, can post
    ''' the dialog back; the form must therefore be constructed on the UI thread.
    ''' </summary>
    Private m_uiContext As SynchronizationContext
    Public Sub New(ByRef kernel As CLMKernel, ByRef preference As CLMPreference, ByRef parentWindow As IWin32Window)
        InitializeComponent()
        m_uiContext = SynchronizationContext.Current
        m_kernel = kernel
        m_preference = preference
        m_parentWindow = parentWindow
    End Sub
    Public Const STRING_BOOLEAN_TRUE As String = "True"
    Public Const STRING_BOOLEAN_FALSE As String = "False"
    Public Const STRING_DONT_SHOW_ANNOUNCEMENT_ON_STARTUP_REGISTRY As String = "DontShowAnnouncementOnStartup"
    Public Const STRING_ANNOUNCEMENT_LAST_CHECK_DATE_REGISTRY As String = "AnnouncementLastCheckDate"
    Public Const STRING_ANNOUNCEMENT_URL_LINK_REGISTRY As String = "AnnouncementUrlLink"
    Public Const STRING_ANNOUNCEMENT_REQUEST_URL As String = "http://announcements.example/latestannouncement"
    ''' <summary>
    ''' Minimum whole days between server checks; checks made sooner reuse the stored link instead.
    ''' </summary>
    Public Const NB_DAYS_CHECK_INTERVAL As Integer = 7
    ''' <summary>
    ''' Set by the response callback once the reply is handled, so checkNewAnnouncement can stop
    ''' waiting before its timeout.
    ''' </summary>
    Public Shared allDone As New ManualResetEvent(False)
    Public m_announcement As JsonData
    ''' <summary>
    ''' Builds the form-urlencoded body. The language comes from the kernel, and the product name
    ''' and version come from the first open form; they stay UNKNOWN when no form is open, and the
    ''' version also stays UNKNOWN for the mobile variant. isdemo is 1 exactly when the licence is
    ''' valid for the APPLICATION module. lastcheckdate is sent as stored, empty on the first check.
    ''' </summary>
    Public Function generateRequestPostData(ByVal lastcheckdate As String) As String
        Dim action As String = ""
        Dim productName As String = "UNKNOWN"
        Dim productVersion As String = "UNKNOWN"
        Dim isdemo As Integer = 0
        m_kernel.GetAppliactionLanguage(action)
        If m_kernel.isjQueryMobileVersion() Then
            productName = "Mobile Creator"
        Else
            If My.Application.OpenForms.Count > 0 Then
                productVersion = My.Application.OpenForms(0).ProductVersion
                productName = My.Application.OpenForms(0).ProductName
            End If
        End If
        Dim licence As CLMLicence = RalreRel.VBHelpers.GetLicence(m_kernel)
        Dim isValidLicence As Boolean = licence.IsValid(LICENCE_MODULE.APPLICATION)
        If isValidLicence Then
            isdemo = 1
        End If
        ' The licence is only needed for the validity flag, so it is released before the body is
        ' built.
        licence.Dispose()
        licence = Nothing
        Return "productname=" + HttpUtility.UrlEncode(productName) + "&productversion=" + HttpUtility.UrlEncode(productVersion) + "&productlanguage=" + HttpUtility.UrlEncode(action) + "&isdemo=" + HttpUtility.UrlEncode(isdemo.ToString) + "&lastcheckdate=" + HttpUtility.UrlEncode(lastcheckdate)
    End Function
    Public Sub checkNewAnnouncement()
        Dim check As Boolean = False
        Dim todayDate = Date.Today
        Dim lastCheckDate As String = ""
        lastCheckDate = m_preference.GetSetting(STRING_ANNOUNCEMENT_LAST_CHECK_DATE_REGISTRY, lastCheckDate)
        ' A malformed stored date lands in the empty Catch with check still False, so no request
        ' is made and the stored-link path runs instead.
        Try
            If Not lastCheckDate = "" Then
                Dim lastDate = Date.ParseExact(lastCheckDate, "yyyy-MM-dd", DateTimeFormatInfo.InvariantInfo)
                ' Both dates fall at midnight, so the span is whole days; a check six days ago
                ' gives 6, which is below 7, so Exit Try leaves check False and no request goes
                ' out.
                Dim nbDays As Integer = todayDate.Subtract(lastDate).TotalDays
                If nbDays < NB_DAYS_CHECK_INTERVAL Then
                    Exit Try
                End If
                check = True
            Else
                check = True
            End If
        Catch
        End Try
        If check Then
            Dim request As WebRequest = WebRequest.Create(STRING_ANNOUNCEMENT_REQUEST_URL)
            request.Method = "POST"
            request.ContentType = "application/x-www-form-urlencoded"
            Dim postData As String = generateRequestPostData(lastCheckDate)
            Dim state As New CheckAnnouncementRequestState(request, postData)
            ' The caller blocks on allDone for at most this long; a slower reply still completes
            ' in the callbacks and may show the dialog afterwards.
            Dim timeoutmiliseconds As Integer = 1500
            request.Timeout = timeoutmiliseconds
            Dim ar As IAsyncResult = request.BeginGetRequestStream(AddressOf GetRequestStreamCallBackCheckAnnouncement, state)
            allDone.WaitOne(timeoutmiliseconds)
        Else
            ' Off-interval path: show the link saved by the last successful check unless the user
            ' opted out; a missing setting counts as False, so the link shows by default.
            Dim dontShowAtStartup As String = STRING_BOOLEAN_FALSE
            dontShowAtStartup = m_preference.GetSetting(STRING_DONT_SHOW_ANNOUNCEMENT_ON_STARTUP_REGISTRY, dontShowAtStartup)
            If dontShowAtStartup = STRING_BOOLEAN_FALSE Then
                Dim linkUrl As String = m_preference.GetSetting(STRING_ANNOUNCEMENT_URL_LINK_REGISTRY, "")
                ' The stored value is checked again as an absolute http or https URL before the
                ' browser is pointed at it.
                If Not linkUrl = "" AndAlso IsWebLink(linkUrl) Then
                    WebBrowser1.Navigate(linkUrl)
                    Me.ShowDialog(m_parentWindow)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' True only for an absolute URI whose scheme is http or https; relative paths, file: and other
    ''' schemes give False.
    ''' </summary>
    Private Shared Function IsWebLink(ByVal linkUrl As String) As Boolean
        Dim parsed As System.Uri = Nothing
        Return System.Uri.TryCreate(linkUrl, System.UriKind.Absolute, parsed) AndAlso _
            (parsed.Scheme = System.Uri.UriSchemeHttp OrElse parsed.Scheme = System.Uri.UriSchemeHttps)
    End Function
    ''' <summary>
    ''' Target of the UI-context post; the link arrives as Object because SendOrPostCallback takes a
    ''' single Object argument.
    ''' </summary>
    Private Sub ShowAnnouncement(ByVal linkUrl As Object)
        WebBrowser1.Navigate(CStr(linkUrl))
        Me.ShowDialog(m_parentWindow)
    End Sub
    ''' <summary>
    ''' Maps to the two stored strings so the setting compares as text with the values read in
    ''' checkNewAnnouncement.
    ''' </summary>
    Public Function fromBooleanToString(ByRef bool As Boolean) As String
        Dim res As String = STRING_BOOLEAN_FALSE
        If bool Then
            res = STRING_BOOLEAN_TRUE
        End If
        Return res
    End Function
    Private Sub FormAnnouncement_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Defaulting to empty rather than False means a never-saved setting always differs, so the
        ' first close writes the checkbox state.
        Dim dontShowAtStartup As String = ""
        dontShowAtStartup = m_preference.GetSetting(STRING_DONT_SHOW_ANNOUNCEMENT_ON_STARTUP_REGISTRY, dontShowAtStartup)
        Dim newDontShowAtStartup As String = fromBooleanToString(cboxDontShowAgain.Checked)
        If Not dontShowAtStartup = newDontShowAtStartup Then
            m_preference.SaveSetting(STRING_DONT_SHOW_ANNOUNCEMENT_ON_STARTUP_REGISTRY, newDontShowAtStartup)
        End If
    End Sub
    ''' <summary>
    ''' Runs once the request stream is available: writes the body as UTF-8, then starts the
    ''' response read with the request as state. Failures are swallowed, so allDone is not set and
    ''' the caller waits out its timeout.
    ''' </summary>
    Private Sub GetRequestStreamCallBackCheckAnnouncement(ByVal asynchronousResult As IAsyncResult)
        Try
            ' state information
            Dim state As CheckAnnouncementRequestState = CType(asynchronousResult.AsyncState, CheckAnnouncementRequestState)
            Dim request As WebRequest = state.Request
            Dim postData As String = state.PostData

            ' End the stream request operation
            Dim postStream As Stream = request.EndGetRequestStream(asynchronousResult)
            Dim byteArray As Byte() = Encoding.UTF8.GetBytes(postData)

            ' Add dynamic data 
            postStream.Write(byteArray, 0, byteArray.Length)
            postStream.Close()

            'Start the asynchronous request
            Dim ar As IAsyncResult = request.BeginGetResponse(New AsyncCallback(AddressOf GetResponseCallbackCheckAnnouncement), request)

        Catch e As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Parses the JSON reply. When newAnnouncement is true and linkUrl is a web link, it stores the
    ''' link, clears the opt-out so the announcement also shows on later starts, and queues
    ''' ShowAnnouncement on the UI context. The check date is saved only after the reply is handled,
    ''' so any exception (bad JSON, missing keys, network error) keeps the old date and the next
    ''' start tries again.
    ''' </summary>
    Private Sub GetResponseCallbackCheckAnnouncement(ByVal asynchronousResult As IAsyncResult)
        Try
            ' State of request is asynchronous
            Dim myHttpWebRequest As HttpWebRequest = asynchronousResult.AsyncState
            Using myHttpWebResponse As HttpWebResponse = myHttpWebRequest.EndGetResponse(asynchronousResult)

            Using streamResponse As Stream = myHttpWebResponse.GetResponseStream()
            Using streamRead As StreamReader = New StreamReader(streamResponse)
            Dim responseString As String
            responseString = streamRead.ReadToEnd()
            m_announcement = JsonMapper.ToObject(responseString)
            Dim newAnnouncement As Boolean = m_announcement("newAnnouncement")
            If newAnnouncement Then
                Dim linkUrl As String = m_announcement("linkUrl")
                If IsWebLink(linkUrl) Then
                    m_preference.SaveSetting(STRING_ANNOUNCEMENT_URL_LINK_REGISTRY, linkUrl)
                    m_preference.SaveSetting(STRING_DONT_SHOW_ANNOUNCEMENT_ON_STARTUP_REGISTRY, STRING_BOOLEAN_FALSE)
                    m_uiContext.Post(New SendOrPostCallback(AddressOf ShowAnnouncement), linkUrl)
                End If
            End If
            streamResponse.Close()
            streamRead.Close()
            ' Signalled before the date is saved, so the waiting caller can resume as soon as the
            ' reply is processed.
            allDone.Set()
            myHttpWebResponse.Close()
            Dim todayDate = Date.Today
            m_preference.SaveSetting(STRING_ANNOUNCEMENT_LAST_CHECK_DATE_REGISTRY, todayDate.ToString("yyyy-MM-dd", DateTimeFormatInfo.InvariantInfo))
            End Using
            End Using
            End Using
        Catch e As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Keeps the window caption in step with the loaded page's title.
    ''' </summary>
    Private Sub WebBrowser1_DocumentTitleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles WebBrowser1.DocumentTitleChanged
        Me.Text = WebBrowser1.Document.Title
    End Sub
End Class
