' Uploads a project's generated web folder to an FTP server picked from a list of saved
' connections, through an FTP ActiveX control hosted on the form. The upload button checks the
' selection and local folder, connects through EstablishConnection, lists the top-level entries
' with GetLocalFiles, and passes them to RemoteUploadFiles, which expands subfolders, creates
' folders, sends files with retry and reconnect, and then returns so the caller can disconnect.
' While a transfer runs, the control's FileTransferStatus event only writes numbers and label text
' into member fields, and a 50 ms timer copies them onto the progress user control.
' TransferInProgress and ToggleTransferWindow swap the form between the settings panels and the
' progress view, and the server buttons add, edit or remove connections and save them through the
' hosting object.
Option Strict Off
Option Explicit On 

Imports System.ComponentModel
Imports System.IO
Imports System.Threading
Imports SolreLor
Imports Microsoft.VisualBasic

Public Class FormMain2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sorts in time order as plain text, so entry dates and the upload filter date can be compared
    ''' as strings in RemoteUploadFiles.
    ''' </summary>
    Private Const DATE_FORMAT As String = "yyyy-MM-dd HH:mm:ss"
    ''' <summary>
    ''' Checked in butNewServer_Click; when IsValid(0) returns 0 the subdomain dialog is offered
    ''' before the connection dialog.
    ''' </summary>
    Private m_licence As LMHypAppWRP9.CLMLicence
    Public m_devmode As Integer = -1
    ''' <summary>
    ''' Holds the project, the server list, the default connection name and its remote folder; Save
    ''' persists changes to the list.
    ''' </summary>
    Public m_hosting As DALSATIXHosting

    ''' <summary>
    ''' Created in the constructor from the "GALLETO.strings" resources; it supplies every
    ''' user-visible message and the translated FTP error texts.
    ''' </summary>
    Dim m_resman As System.Resources.ResourceManager

    ''' <summary>
    ''' Culture of the thread that built the form, reapplied at the start of each FileTransferStatus
    ''' event.
    ''' </summary>
    Dim m_cultureInfo As Globalization.CultureInfo

    ''' <summary>
    ''' Makes the Activated handler do its setup only on the first activation.
    ''' </summary>
    Private m_activated As Boolean = False

    ''' <summary>
    ''' Created hidden in the constructor and shown in place of the settings panels while a transfer
    ''' runs.
    ''' </summary>
    Private m_UCProgress As UCProgress

    ''' <summary>
    ''' Client size captured at construction; ResizeElements restores it when no transfer is
    ''' running.
    ''' </summary>
    Private m_originalSize As Size = New Size

    ''' <summary>
    ''' Prefix put in front of remote names by GetLocalFiles. The caller sets it before listing a
    ''' subfolder and GetLocalBranch clears it when done; when empty, names are bare entry names.
    ''' </summary>
    Private m_relativeLocalPath As String

    ''' <summary>
    ''' Filter date in the same "yyyy-MM-dd HH:mm:ss" layout as DATE_FORMAT; an empty string means
    ''' no filter.
    ''' </summary>
    Private m_siteUploadDate As String = ""

    ''' <summary>
    ''' A counter rather than a flag, so each True set by the FtpOperationInProgress property must
    ''' be balanced by exactly one False.
    ''' </summary>
    Private m_ftpOperationInProgress As Long = 0

    ''' <summary>
    ''' Set by AbortFtpOperation. The upload loop checks it between entries, and the exception
    ''' filters use it to swallow errors raised while aborting.
    ''' </summary>
    Private m_abortBatch As Boolean = False

    ''' <summary>
    ''' True only when the upload loop ran to its end with nothing in the failure log;
    ''' ButUpload_Click then resets the date and time pickers.
    ''' </summary>
    Private m_uploadComplete As Boolean = False

    ''' <summary>
    ''' Tick count at transfer start. Nonzero means a transfer is running, and it is the base for
    ''' the average speed.
    ''' </summary>
    Private m_transferStart As Long

    ''' <summary>
    ''' Tick of the last speed and time label refresh, used to refresh those labels at most about
    ''' every 2 seconds.
    ''' </summary>
    Private m_lastUpdate As Long

    ''' <summary>
    ''' Bytes of files fully sent in this pass; the status event adds the current file's bytes to it
    ''' for the overall figures.
    ''' </summary>
    Private m_totalTransfered As Long = 0

    ''' <summary>
    ''' Size of the file being sent, raised by the status event if the control reports more bytes
    ''' than listed.
    ''' </summary>
    Private m_currentFileSize As Long = 0


    'we use these variables to store the current bytes for the progress bar
    'and store the UI strings. if we put these in directly we get some
    'weird side effects such as main UI lock when pointer pause over the
    'progress bar area
    Private m_pbAllValue As Long = 0
    ''' <summary>
    ''' Unscaled total byte count for the overall labels; the event raises it if the running total
    ''' goes past it.
    ''' </summary>
    Private m_pbAllMaximum As Long = 0
    ''' <summary>
    ''' Divisor that fits a Long byte total into the Integer range of the overall progress bar. For
    ''' example, 5,000,000,000 bytes \ 2,147,483,647 gives 2, plus 1 gives 3, so the bar maximum
    ''' becomes 1,666,666,666.
    ''' </summary>
    Private m_pbAllScale As Long = 1
    ''' <summary>
    ''' Bytes of the current file reported by the last status event; the timer copies it to the
    ''' current bar.
    ''' </summary>
    Private m_pbCurrentValue As Long = 0
    Private m_pbCurrentMaximum As Long = 0

    ''' <summary>
    ''' These texts are written by the status event and copied to the labels by the timer tick.
    ''' </summary>
    Private m_lblCurrentBytesText As String = ""
    Private m_lblAllBytesText As String = ""
    Private m_lblCurrentSpeedText As String = ""
    Private m_lblAvgSpeedText As String = ""
    Private m_lblCurrentTimeText As String = ""
    Private m_lblAllTimeText As String = ""


    ''' <summary>
    ''' A Windows Forms timer, so its Tick runs on the UI thread; it is started at 50 ms on the
    ''' first activation.
    ''' </summary>
    Private WithEvents m_timer As New System.Windows.Forms.Timer

    Private Declare Function GetTickCount Lib "Kernel32" Alias "GetTickCount" () As Integer

    ''' <summary>
    ''' Looks up "XCeedMsg_" followed by the error number, for example "XCeedMsg_0" for non-COM
    ''' errors whose callers pass 0, and falls back to the control's English text when no resource
    ''' exists.
    ''' </summary>
    Private Function TranslateXceedMsg(ByVal englishMsg As String, ByVal errNum As Integer) As String
        Dim Result As String = Me.m_resman.GetString("XCeedMsg_" & CStr(errNum))

        If Result Is Nothing Then
            TranslateXceedMsg = englishMsg
        Else
            TranslateXceedMsg = Result
        End If

    End Function

    ''' <summary>
    ''' Get reports True while the control is in any state other than ready, error or not
    ''' initialized, otherwise while the counter is above zero; if reading the state throws, it
    ''' reports False. Set True increments the counter and Set False decrements it, throwing when it
    ''' is already zero, so RemoteUploadFiles pairs them in a Try and its Finally.
    ''' </summary>
    Private Property FtpOperationInProgress() As Boolean
        Get
            Try
                If AxXceedFtp1.CurrentState <> SolreLor.EXFState.exfReady And AxXceedFtp1.CurrentState <> SolreLor.EXFState.exfError And AxXceedFtp1.CurrentState <> SolreLor.EXFState.exfNotInitialized Then
                    FtpOperationInProgress = True
                    Exit Property
                End If

                FtpOperationInProgress = m_ftpOperationInProgress > 0
            Catch
                Return False
            End Try
        End Get
        Set(ByVal Value As Boolean)
            If Value = True Then
                m_ftpOperationInProgress = m_ftpOperationInProgress + 1
                If m_ftpOperationInProgress = 1 Then

                End If
            Else    'value of false
                If m_ftpOperationInProgress = 0 Then
                    Throw New System.Exception("Abort requested but no operation is in progress")
                Else
                    m_ftpOperationInProgress = m_ftpOperationInProgress - 1

                    If m_ftpOperationInProgress = 0 Then

                    End If
                End If
            End If

        End Set
    End Property


    ''' <summary>
    ''' Running means m_transferStart is nonzero. Setting True records the start tick, resets the
    ''' labels to the "NA" string and both bars to zero, clears the byte total and shows the
    ''' progress view; setting False clears the start tick and shows the panels again.
    ''' </summary>
    Private Property TransferInProgress() As Boolean
        Get
            If m_transferStart <> 0 Then
                TransferInProgress = True
            Else
                TransferInProgress = False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                m_transferStart = Environment.TickCount
                m_lastUpdate = m_transferStart
                Me.m_UCProgress.lblFilename.Text = Me.m_resman.GetString("NA")
                Me.m_UCProgress.lblAllBytes.Text = Me.m_resman.GetString("NA")
                Me.m_UCProgress.lblAllFiles.Text = Me.m_resman.GetString("NA")
                Me.m_UCProgress.lblAllTime.Text = Me.m_resman.GetString("NA")
                Me.m_UCProgress.lblCurrentBytes.Text = Me.m_resman.GetString("NA")
                Me.m_UCProgress.lblCurrentTime.Text = Me.m_resman.GetString("NA")
                Me.m_UCProgress.pbCurrent.Value = 0
                Me.m_UCProgress.pbAll.Value = 0
                Me.m_totalTransfered = 0
                Me.m_UCProgress.TransferComplete = False
                ' Called last because ResizeElements reads this property, which depends on
                ' m_transferStart being set just above.
                ToggleTransferWindow(True)
            Else
                ' Cleared before toggling so ResizeElements sees no transfer and restores the
                ' original client size.
                m_transferStart = 0
                m_UCProgress.TransferComplete = True
                ToggleTransferWindow(False)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Swaps the settings panels and the progress control, then resizes the form to match. It does
    ''' nothing before the progress control exists. panOffers is only hidden here; the inactive
    ''' branch does not show it again.
    ''' </summary>
    Public Sub ToggleTransferWindow(ByVal active As Boolean)
        If Me.m_UCProgress Is Nothing Then Exit Sub

        If active Then
            Me.panSource.Hide()
            Me.panServer.Hide()
            Me.panOffers.Hide()
            panBottom.Hide()
            Me.m_UCProgress.Show()
            Me.m_UCProgress.Focus()
            ResizeElements()
        Else
            Me.m_UCProgress.Hide()
            Me.panSource.Show()
            Me.panServer.Show()
            panBottom.Show()
            ResizeElements()
        End If

    End Sub

    ''' <summary>
    ''' Reads the web folder from the project's kernel, picks the mobile icon for jQuery Mobile
    ''' projects, loads the resources, and adds the hidden progress control before recording the
    ''' form's size.
    ''' </summary>
    Public Sub New(ByVal hosting As Global.GALLETO.DALSATIXHosting, ByVal licence As LMHypAppWRP9.CLMLicence)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        m_licence = licence

        Dim currentKernel As Object
        ' GetKernel fills currentKernel by reference; WebPath and isjQueryMobileVersion are
        ' resolved at run time through late binding, which Option Strict Off allows.
        hosting.m_proj.GetKernel(currentKernel)
        ' The site uploaded is the project's web folder, where the site is generated.
        Me.txtLocalDir.Text = currentKernel.WebPath
 
        If currentKernel.isjQueryMobileVersion Then

            Dim appFileInfo As New FileInfo(Application.ExecutablePath)
            ' The icon is loaded from "mobile.ico" in the executable's own folder.
            Me.Icon = New Icon(appFileInfo.Directory.FullName & "\mobile.ico")

        End If


        ' Add a new resource manager
        Me.m_resman = New System.Resources.ResourceManager("GALLETO.strings", [GetType]().Assembly)

        Me.m_hosting = hosting

        ' Captured here so the status event can restore it on each call.
        Me.m_cultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture

        ' Add the transfer progress user control
        Me.m_UCProgress = New UCProgress(Me)
        ' Placed at the top-left corner; ResizeElements later sizes the form's client area to this
        ' control's size.
        m_UCProgress.Location = New System.Drawing.Point(0, 0)

        ' Force UCProgress to do the whole layouting
        Me.m_UCProgress.Hide()
        Me.Controls.Add(Me.m_UCProgress)
        ' Kept in front so that, when shown, it covers the settings panels.
        Me.m_UCProgress.BringToFront()

        ' Taken after InitializeComponent and before any transfer, so it is the size the form
        ' returns to after an upload.
        Me.m_originalSize = Me.ClientSize
        ResizeElements()


    End Sub 'New

#Region " FTP UTILITY functions : local -> remote  & remote -> local "
    '*****************************************************************************************
    ' FTP UTILITY functions : local -> remote  & remote -> local
    '*****************************************************************************************
    Private Sub ButUpload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButUpload.Click
        ' The outer Finally re-enables both buttons and restores the cursor on every way out,
        ' including the Exit Try taken by each failed check. Checks run in order: a server is
        ' selected, the host is not empty, the user name is not empty, and the local folder
        ' exists.
        Try
            Me.ButUpload.Enabled = False
            Me.ButQuit.Enabled = False
            Me.Cursor = Cursors.WaitCursor

            If Me.ComboBox1.SelectedItem Is Nothing Then
                MsgBox(Me.m_resman.GetString("RES_NOCONNECTION"))
                Exit Try
            End If

            Dim host As DALSATIXHostingServer = CType(Me.ComboBox1.SelectedItem, DALSATIXHostingServer)
            If host.host = "" Then
                MsgBox(Me.m_resman.GetString("EmptyHostName"), MsgBoxStyle.Exclamation, "")
                Exit Try
            End If

            If host.username = "" Then
                MsgBox(Me.m_resman.GetString("EmptyUsername"), MsgBoxStyle.Exclamation, "")
                Exit Try
            End If

            Try
                Dim localDir As New IO.DirectoryInfo(Me.txtLocalDir.Text)
                If localDir.Exists() = False Then
                    MsgBox(Me.m_resman.GetString("InvalidSourceDir"), MsgBoxStyle.Exclamation, "")
                    ' Exit Sub still runs the outer Finally, so the buttons are re-enabled.
                    Exit Sub
                End If
            Catch
                MsgBox(Me.m_resman.GetString("InvalidSourceDir"), MsgBoxStyle.Exclamation, "")
                Exit Try
            End Try


            If Me.chkDatetimeFilter.Checked Then
                ' Built in the same layout as the entries' sDate strings so the two compare
                ' correctly as text.
                m_siteUploadDate = Format(Me.dtDate.Value, "yyyy-MM-dd") & " " & Format(Me.dtTime.Value, "HH:mm:ss")
            Else
                m_siteUploadDate = ""
            End If

            ' The return value is not used: EstablishConnection can return False while still
            ' connected, for example after creating a missing "mobile" folder, so the control's
            ' state decides below whether to go on.
            EstablishConnection()

            If CurrentlyConnected() = False Then Exit Try

            Try
                If Me.txtLocalDir.Text.Length <> 0 Then
                    ' GetLocalFiles joins path and entry name directly, so the folder path needs
                    ' its trailing backslash.
                    If Me.txtLocalDir.Text.EndsWith("\") = False Then Me.txtLocalDir.Text = Me.txtLocalDir.Text & "\"
                End If

                Dim colFiles As Collection = New Collection

                ' fullpath  filename
                GetLocalFiles(colFiles, Me.txtLocalDir.Text, False)

                ' do the actual transfer
                Me.RemoteUploadFiles(colFiles)

                'We are back to original state, so we deselect or date and time.
                If m_uploadComplete Then
                    Me.dtDate.Value = Now
                    Me.dtTime.Value = Now
                End If

            Catch ex As Exception

                MsgBox(Me.m_resman.GetString("UploadFailed") & vbCrLf & vbCrLf & Me.m_resman.GetString("ExceptionMsg") & vbCrLf & TranslateXceedMsg(ex.Message, 0), MsgBoxStyle.Exclamation, "")

            Finally

                ' Runs for any outcome of the inner Try, so the connection opened above is always
                ' closed before the buttons come back.
                Me.Disconnect()

            End Try

         Finally

            Me.ButUpload.Enabled = True
            Me.ButQuit.Enabled = True
            Me.Cursor = Cursors.Default

        End Try


    End Sub

    Private Sub ButQuit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ButQuit.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Only raises m_abortBatch; the upload loop sees it between entries, since its DoEvents call
    ''' lets the abort click be handled, and its exception filters see it during a send. When
    ''' confirm is True and the user does not answer Yes, it returns False and changes nothing.
    ''' </summary>
    Public Function AbortFtpOperation(ByVal confirm As Boolean) As Boolean

        If confirm Then

            Dim abortConf As MsgBoxResult = MsgBox(Me.m_resman.GetString("AbortConfirm"), MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "")

            If abortConf <> MsgBoxResult.Yes Then
                AbortFtpOperation = False
                Exit Function
            End If

        End If


        m_abortBatch = True


        AbortFtpOperation = True

    End Function

    ''' <summary>
    ''' This splits on either separator and drops the last segment, ignoring a trailing separator.
    ''' Empty segments become "/" and the others are appended followed by "/". For example, "/mobile/"
    ''' gives "/" and "mobile" gives "".
    ''' </summary>
    Private Function getParentDir(ByVal dir As String) As String
        getParentDir = ""

        Dim str As String = ""


        Dim strArray() As String = dir.Split("\"c, "/"c)
        Dim strArrayLen As Integer = strArray.Length

        Dim localdirlen As Integer = 0



        'Ignore Last "/" at the end of directory dir (if it exists)
        If strArrayLen > 1 Then
            If (strArray(strArrayLen - 1) = "") Then
                localdirlen = strArrayLen - 2
            Else
                localdirlen = strArrayLen - 1
            End If
        ElseIf strArrayLen > 0 Then
            localdirlen = strArrayLen - 1
        End If

        If strArrayLen > 0 Then
            Dim startNode As String = ""

            Dim i As Integer
            ' For example "/a/b/mobile/" splits into "", "a", "b", "mobile", ""; the trailing
            ' empty segment sets localdirlen to 3, and the loop builds "/" then "a/" then "b/",
            ' giving "/a/b/".
            For i = 0 To localdirlen - 1
                startNode = strArray(i)
                If startNode = "" Then
                    str += "/"
                Else
                    str += startNode & "/"
                End If

            Next i


        End If

        Return str


    End Function

    ''' <summary>
    ''' Resets the abort flag, sets binary and passive mode, copies the selected server's
    ''' credentials and address, connects, then changes into the server's folder. It returns True
    ''' only when connecting and the folder change both succeed; after a folder failure it returns
    ''' False, leaving the connection open only if the "mobile" folder could be created.
    ''' </summary>
    Public Function EstablishConnection() As Boolean

        EstablishConnection = False

        m_abortBatch = False

        Try
            ' configure passive mode
            AxXceedFtp1.RepresentationType = EXFRepresentationType.exfRepresentationBinary
            AxXceedFtp1.PassiveMode = True

            If Me.ComboBox1.SelectedItem Is Nothing Then
                MsgBox(Me.m_resman.GetString("RES_NOCONNECTION"))
                EstablishConnection = False
                Exit Function
            End If

            Dim serverData As DALSATIXHostingServer

            serverData = CType(Me.ComboBox1.SelectedItem, DALSATIXHostingServer)
            AxXceedFtp1.UserName = serverData.username
            AxXceedFtp1.Password = serverData.password

            Dim serverAddress As String
            serverAddress = serverData.host.ToLower()
            serverAddress = Replace(serverAddress, "ftp://", "")
            serverAddress = Replace(serverAddress, "http://", "")
            serverAddress = Replace(serverAddress, "https://", "")
            AxXceedFtp1.ServerAddress = serverAddress

            ' The port is the one stored with the server (21 unless the connection names another),
            ' with no firewall.
            AxXceedFtp1.ServerPort = serverData.port
            AxXceedFtp1.KeepAliveInterval = 15
            AxXceedFtp1.FirewallType = EXFFirewallType.exfFirewallTypeNone
            AxXceedFtp1.FirewallAddress = ""
            AxXceedFtp1.FirewallPort = 0
            AxXceedFtp1.FirewallUserName = ""
            AxXceedFtp1.FirewallPassword = ""

            Try

                AxXceedFtp1.Connect()

            Catch ex As System.Runtime.InteropServices.COMException
                MsgBox(Me.m_resman.GetString("ConnectionFailed") & vbCrLf & vbCrLf & Me.m_resman.GetString("ServerMsg") & vbCrLf & TranslateXceedMsg(ex.Message, ex.ErrorCode), MsgBoxStyle.Exclamation, "")
                EstablishConnection = False
                Exit Function
            Catch ex As Exception
                MsgBox(Me.m_resman.GetString("ConnectionFailed") & vbCrLf & vbCrLf & Me.m_resman.GetString("ServerMsg") & vbCrLf & TranslateXceedMsg(ex.Message, 0), MsgBoxStyle.Exclamation, "")
                EstablishConnection = False
                Exit Function
            End Try

            ' Connected at this point; a folder failure below sets the result back to False.
            EstablishConnection = True

            If serverData.folder <> "" Then
                Try
                    AxXceedFtp1.ChangeCurrentFolder(serverData.folder)
                Catch ex As Exception

                    'If we connect the first time a mobile solution, the "mobile" folder is not yet created on the server, so we have to create it
                    Dim folderMissing As Boolean
                    folderMissing = True

                    Dim strArray() As String = serverData.folder.Split("\"c, "/"c)

                    Dim isRootMobile As Integer

                    ' For example "/public_html/mobile" ends in "mobile" and sets isRootMobile,
                    ' while "/public_html/mobile/" ends in an empty segment after "mobile" and
                    ' sets isPostMobile.
                    If (strArray.Length > 0) AndAlso (strArray(strArray.Length - 1) = "mobile") Then
                        isRootMobile = 1
                    Else
                        isRootMobile = 0
                    End If

                    Dim isPostMobile As Integer
                    If (strArray.Length > 1) AndAlso (strArray(strArray.Length - 1) = "") AndAlso (strArray(strArray.Length - 2) = "mobile") Then
                        isPostMobile = 1
                    Else
                        isPostMobile = 0
                    End If


                    ' Both flags are Integers, so Or combines them and any nonzero result counts
                    ' as True.
                    If isRootMobile Or isPostMobile Then

                        ' For "/public_html/mobile/" this gives "/public_html/", the folder in
                        ' which "mobile" is created.
                        Dim parentDir As String = getParentDir(serverData.folder)


                        Try
                            AxXceedFtp1.ChangeCurrentFolder(parentDir)
                            AxXceedFtp1.CreateFolder("mobile")
                            AxXceedFtp1.ChangeCurrentFolder("mobile")
                            ' Even on success the function still returns False below, but the
                            ' connection stays open inside the new "mobile" folder.
                            folderMissing = False
                        Catch
                        End Try

                    End If

                    ' Only when the folder could not be recovered is the user warned and the
                    ' connection closed.
                    If folderMissing Then
                        MsgBox(Me.m_resman.GetString("RemoteDirMustExist"), MsgBoxStyle.Exclamation, "")
                        Disconnect()
                    End If

                    EstablishConnection = False
                    Exit Function

                End Try
            End If

            EstablishConnection = True


        Catch ex As Exception When m_abortBatch
        Catch ex As System.Runtime.InteropServices.COMException
            ' While an abort is in progress the filtered Catch above swallows any exception
            ' silently; otherwise COM errors are translated with their own error code and other
            ' errors with 0.
            MsgBox(Me.m_resman.GetString("ExceptionMsg") & vbCrLf & TranslateXceedMsg(ex.Message, ex.ErrorCode), MsgBoxStyle.Critical, "")
        Catch ex As Exception
            MsgBox(Me.m_resman.GetString("ExceptionMsg") & vbCrLf & TranslateXceedMsg(ex.Message, 0), MsgBoxStyle.Critical, "")
        End Try

    End Function

    Private Sub Disconnect()
        Try
            AxXceedFtp1.Disconnect()
        Catch ex As System.Runtime.InteropServices.COMException

            ' This one COM error code is passed over silently; any other disconnect failure is
            ' reported.
            If ex.ErrorCode <> -2147213311 Then
                MsgBox(Me.m_resman.GetString("DisconnectFailed") & vbCrLf & vbCrLf & Me.m_resman.GetString("ServerMsg") & vbCrLf & TranslateXceedMsg(ex.Message, ex.ErrorCode), MsgBoxStyle.Critical, "")
            End If
        Catch ex As Exception
            MsgBox(Me.m_resman.GetString("DisconnectFailed") & vbCrLf & vbCrLf & Me.m_resman.GetString("ServerMsg") & vbCrLf & TranslateXceedMsg(ex.Message, 0), MsgBoxStyle.Critical, "")
        End Try
    End Sub

    Private Function CurrentlyConnected() As Boolean
        Try
            ' Any state other than not initialized counts as connected, and an exception while
            ' reading the state counts as not connected.
            CurrentlyConnected = Not AxXceedFtp1.CurrentState = EXFState.exfNotInitialized

        Catch
            Return False
        End Try
    End Function

#End Region

#Region "Other Visual Basic forms functions - Ftp functions"

    '*****************************************************************************************
    '   FTP  functions
    '*****************************************************************************************
    ' Adds an artificial root to the local tree
    Private Sub GetLocalFiles(ByRef colFiles As Collection, ByVal path As String, ByVal append As Boolean)

        ' colFiles is ByRef, so the caller's variable now refers to the new empty Collection.
        If append = False Then
            colFiles = New Collection
        End If


        ' List directories first
        Dim entryName As String = Dir(path & "*.*", FileAttribute.Directory Or FileAttribute.Hidden)
        ' Dir keeps a single search in progress and Dir() continues it, so each call of this
        ' method finishes its listing before another starts; this is why GetLocalBranch walks its
        ' collection instead of recursing inside this loop.
        Do While entryName <> ""
            ' we record here the local dir entres, and the ftpdirbuffer entreis

            ' record in the directory buffer
            Dim localEntry As New DirEntry
            If Me.m_relativeLocalPath <> "" Then
                ' The remote name is relative and built with a backslash, for example prefix
                ' "images" and entry "a.png" give "images\a.png"; SendFile and CreateFolder
                ' receive it as is.
                localEntry.filename = Me.m_relativeLocalPath & "\" & entryName
            Else
                localEntry.filename = entryName
            End If

            localEntry.fullpath = path & entryName

            If (GetAttr(path & entryName) And FileAttribute.Directory) <> 0 Then
                Dim localDirInfo As New DirectoryInfo(path & entryName)

                localEntry.dType = DirEntryType.DET_DIRECTORY
                localEntry.lSize = 0
                ' Folders are dated by creation time, files below by FileDateTime, their
                ' last-modified time; the date filter compares these strings.
                localEntry.sDate = Format(localDirInfo.CreationTime, DATE_FORMAT)
                ' THe path name is the directory path
                localEntry.fullpath = localEntry.fullpath & "\"
                localDirInfo = Nothing
            Else
                localEntry.dType = DirEntryType.DET_FILE
                localEntry.lSize = FileLen(path & entryName)
                localEntry.sDate = Format(FileDateTime(path & entryName), DATE_FORMAT)
            End If

            colFiles.Add(localEntry)

            ' Get next directory
            entryName = Dir()
        Loop

    End Sub

    ''' <summary>
    ''' Lists a folder's whole tree breadth-first into one collection. It starts with the folder's
    ''' own entries, then walks the collection by index while appending each subfolder's entries;
    ''' Count is read again on every pass, so entries appended during the walk are visited too. The
    ''' caller must set m_relativeLocalPath for the first level.
    ''' </summary>
    Private Sub GetLocalBranch(ByRef colFiles As Collection, ByVal directory As String)
        Dim currentDirEntry As DirEntry

        Me.GetLocalFiles(colFiles, directory, False)

        Dim fileIndex As Integer = 1
        While fileIndex <= colFiles.Count()

            currentDirEntry = colFiles(fileIndex)

            If currentDirEntry.dType = DirEntryType.DET_DIRECTORY Then
                ' A folder's filename already carries its relative path, so it becomes the prefix
                ' for its children, for example "img\sub" for entries under that subfolder.
                m_relativeLocalPath = currentDirEntry.filename
                Me.GetLocalFiles(colFiles, currentDirEntry.fullpath, True)
            End If

            fileIndex = fileIndex + 1
        End While

        ' Cleared so later top-level listings are not prefixed.
        m_relativeLocalPath = ""

    End Sub


    Private Sub RemoteUploadFiles(ByRef colFiles As Collection)
        ' Works in stages: builds colRetry in upload order, applies the optional date filter,
        ' totals the sizes, sends each entry, then shows the failure log, whose retry selection
        ' restarts the pass at RestartSetting. Reconnection attempts use currentNbAttempts, which
        ' is shared across entries and reset after a successful reconnect or after giving up at 5.
        m_abortBatch = False
        m_uploadComplete = False

        If Not Me.CurrentlyConnected() Then Exit Sub

        Dim failedTransfers As Boolean = False

        Dim colRetry As New Collection

        ' Both flags are set back to False in the Finally, which every exit path below, GoTo jumps
        ' included, passes through.
        Me.FtpOperationInProgress = True
        Me.TransferInProgress = True

        Try
            Dim fileIndex As Integer

            Dim currentNbAttempts As Long


            Dim currentDirEntry As DirEntry
            Dim currentLocalColFiles As Collection
            Dim currentLocalDirEntry As DirEntry
            For fileIndex = 1 To colFiles.Count()
                currentDirEntry = colFiles(fileIndex)
                ' Each folder is added before its branch, so CreateFolder runs before any file
                ' inside it is sent.
                colRetry.Add(currentDirEntry)

                If currentDirEntry.dType = DirEntryType.DET_DIRECTORY Then
                    currentLocalColFiles = New Collection()
                    m_relativeLocalPath = currentDirEntry.filename
                    GetLocalBranch(currentLocalColFiles, currentDirEntry.fullpath)

                    For fileIndex2 As Integer = 1 To currentLocalColFiles.Count()

                        currentLocalDirEntry = currentLocalColFiles(fileIndex2)
                        colRetry.Add(currentLocalDirEntry)

                    Next
                End If

            Next


            If m_siteUploadDate <> "" Then

                Dim newerFiles As Integer = 0

                ' Walks backward so Remove by index does not shift entries not yet visited. Older
                ' folders are removed as well, and only files are counted as newer.
                For fileIndex = colRetry.Count() To 1 Step -1

                    currentDirEntry = colRetry(fileIndex)

                    If currentDirEntry.sDate < m_siteUploadDate Then
                        colRetry.Remove(fileIndex)
                    Else
                        If (currentDirEntry.dType = DirEntryType.DET_FILE) Then
                            newerFiles = newerFiles + 1
                        End If
                    End If

                Next

                If (newerFiles = 0) Then
                    MsgBox(Me.m_resman.GetString("SiteUploadNoFiles"), MsgBoxStyle.Exclamation, "")
                    ' failedTransferLog has not been created on this path, which is why InvokeExit
                    ' tests it for Nothing; both file counters are still 0.
                    GoTo InvokeExit
                Else
                    Dim siteUploadMsgBox As MsgBoxResult = MsgBox(CStr(newerFiles) & " " & Me.m_resman.GetString("SiteUploadNbFiles"), MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "")

                    If siteUploadMsgBox <> MsgBoxResult.Yes Then
                        GoTo InvokeExit
                    End If

                End If
            End If

            Dim failedTransferLog As FormTransferLog

RestartSetting:
            ' A retry pass re-enters here with colRetry replaced by the log's retry selection, so
            ' a new log and fresh totals are built for that pass.
            failedTransferLog = New FormTransferLog(Me)

            Dim amountOfData As Long = 0
            Dim maxFileSize As Long = 0

            Dim nbFiles As Long
            Dim nbCurrentFile As Long

            Dim currentDirEntry2 As DirEntry

            For fileIndex = 1 To colRetry.Count()

                currentDirEntry2 = colRetry(fileIndex)
                ' Folders carry a size of 0, so only files add to the total.
                amountOfData = amountOfData + currentDirEntry2.lSize
                If (currentDirEntry2.lSize > maxFileSize) Then
                    maxFileSize = currentDirEntry2.lSize
                End If

            Next

            Dim currentDirEntry3 As DirEntry
            Dim localAmountTransfered As Integer

            nbFiles = 0
            nbCurrentFile = 0

            For fileIndex = 1 To colRetry.Count()

                currentDirEntry3 = colRetry(fileIndex)
                If (currentDirEntry3.dType = DirEntryType.DET_FILE) Then
                    nbFiles = nbFiles + 1
                End If

            Next

            Me.m_UCProgress.pbAll.Minimum = 0
            m_pbAllScale = amountOfData \ Integer.MaxValue + 1
            Me.m_UCProgress.pbAll.Maximum = amountOfData \ m_pbAllScale
            ' The unscaled total is kept for the labels while the bar uses the scaled maximum.
            m_pbAllMaximum = amountOfData

            Me.m_UCProgress.pbAll.Value = 0
            m_totalTransfered = 0

            For fileIndex = 1 To colRetry.Count()

                ' An abort seen here keeps m_abortBatch set, so the completion message at the end
                ' is skipped.
                If Me.m_abortBatch Then Exit For


                ' Lets the abort button and the timer run between entries.
                Application.DoEvents()

                Me.m_UCProgress.lblAllFiles.Text = CStr(nbCurrentFile) & " / " & CStr(nbFiles)

                currentDirEntry = colRetry(fileIndex)

                If m_abortBatch Then
                    ' An abort processed during DoEvents is caught here and the flag is cleared,
                    ' so the completion message block below still runs.
                    m_abortBatch = False
                    Exit For
                End If
                Me.m_UCProgress.lblFilename.Text = currentDirEntry.fullpath

                'changing the local byte size in order to update the current progress bar
                m_currentFileSize = currentDirEntry.lSize

                Dim currentTransferNbAttempts As Long = 0

                localAmountTransfered = 0

                If currentDirEntry.dType = DirEntryType.DET_FILE Then

                    Me.m_UCProgress.pbCurrent.Value = 0

                    ' Each retry is a new pass through this loop, reached by Exit Try from a
                    ' handler; Exit While ends the work on this entry. currentTransferNbAttempts
                    ' allows up to 5 resends of one file while the connection holds.
                    While (1)
                        Try

                            ' The remote name is the relative filename, resolved against the
                            ' remote folder selected by EstablishConnection.
                            AxXceedFtp1.SendFile(currentDirEntry.fullpath, 0, currentDirEntry.filename, False)
                            Me.m_UCProgress.pbCurrent.Value = Me.m_UCProgress.pbCurrent.Maximum
                            ' Adding the finished file's size lets the status event start the next
                            ' file's overall figures from the right total.
                            m_totalTransfered = m_totalTransfered + currentDirEntry.lSize
                            nbCurrentFile = nbCurrentFile + 1
                            Exit While
                        Catch ex As Exception When m_abortBatch

                            Try
                                ' The partly sent remote file is deleted, any error ignored, and
                                ' control jumps to the summary.
                                AxXceedFtp1.DeleteFile(currentDirEntry.filename)
                            Catch
                            End Try

                            GoTo InvokeExit

                        Catch ex As System.Runtime.InteropServices.COMException When ex.ErrorCode = -2147213307
                            ' This COM error code gets its own handling: it never uses the
                            ' per-file retries, only the reconnect path.
                            ' Disconnect is called only to reset the control's state before
                            ' reconnecting; any error from it is ignored.
                            If CurrentlyConnected() = False Then
                                Try
                                    AxXceedFtp1.Disconnect()
                                Catch
                                End Try

                            End If

                            If CurrentlyConnected() = False Then
                                If currentNbAttempts >= 5 Then
                                    currentNbAttempts = 0

                                    failedTransferLog.PushDirEntry(currentDirEntry, TranslateXceedMsg(ex.Message, ex.ErrorCode))
                                    Exit While
                                Else
                                    currentNbAttempts = currentNbAttempts + 1

                                    If Me.EstablishConnection() Then
                                        currentNbAttempts = 0
                                        ' Exit Try after a successful reconnect leaves the
                                        ' handler, and the loop resends the same file.
                                        Exit Try
                                    End If

                                End If

                            End If

                            ' A full current bar means every byte was reported sent, so the error
                            ' is not logged; either way the file is not counted as done.
                            If Me.m_UCProgress.pbCurrent.Value < Me.m_UCProgress.pbCurrent.Maximum Then
                                failedTransferLog.PushDirEntry(currentDirEntry, TranslateXceedMsg(ex.Message, ex.ErrorCode))
                            End If
                            Exit While


                        Catch ex As System.Runtime.InteropServices.COMException
                            If (CurrentlyConnected() = False) Then
                                If currentNbAttempts >= 5 Then
                                    currentNbAttempts = 0

                                    failedTransferLog.PushDirEntry(currentDirEntry, TranslateXceedMsg(ex.Message, ex.ErrorCode))
                                    Exit While
                                Else
                                    currentNbAttempts = currentNbAttempts + 1

                                    If Me.EstablishConnection() Then
                                        currentNbAttempts = 0
                                        Exit Try
                                    End If
                                End If
                            End If

                            ' For example, failures one to five each allow another send; on the
                            ' sixth failure the count is 5 and the file is logged unless its bar
                            ' is full.
                            If (currentTransferNbAttempts < 5) Then
                                currentTransferNbAttempts = currentTransferNbAttempts + 1
                                Exit Try
                            End If

                            If Me.m_UCProgress.pbCurrent.Value >= Me.m_UCProgress.pbCurrent.Maximum Then
                                Exit While
                            End If

                            failedTransferLog.PushDirEntry(currentDirEntry, TranslateXceedMsg(ex.Message, ex.ErrorCode))
                            Exit While

                        Catch ex As Exception
                            If (CurrentlyConnected() = False) Then
                                If currentNbAttempts >= 5 Then
                                    currentNbAttempts = 0

                                    ' The error code is taken from COM exceptions; other
                                    ' exceptions are translated with 0.
                                    If (TypeOf (ex) Is System.Runtime.InteropServices.COMException) Then
                                        Dim ex2 As System.Runtime.InteropServices.COMException = CType(ex, System.Runtime.InteropServices.COMException)
                                        failedTransferLog.PushDirEntry(currentDirEntry, TranslateXceedMsg(ex2.Message, ex2.ErrorCode))
                                    Else
                                        failedTransferLog.PushDirEntry(currentDirEntry, TranslateXceedMsg(ex.Message, 0))
                                    End If

                                    Exit While
                                Else
                                    currentNbAttempts = currentNbAttempts + 1

                                    If Me.EstablishConnection() Then
                                        currentNbAttempts = 0
                                        Exit Try
                                    End If
                                End If
                            End If


                            If (currentTransferNbAttempts < 5) Then
                                currentTransferNbAttempts = currentTransferNbAttempts + 1
                                Exit Try
                            End If

                            If Me.m_UCProgress.pbCurrent.Value >= Me.m_UCProgress.pbCurrent.Maximum Then
                                Exit While
                            End If

                            If (TypeOf (ex) Is System.Runtime.InteropServices.COMException) Then
                                Dim ex2 As System.Runtime.InteropServices.COMException = CType(ex, System.Runtime.InteropServices.COMException)
                                failedTransferLog.PushDirEntry(currentDirEntry, TranslateXceedMsg(ex2.Message, ex2.ErrorCode))
                            Else
                                failedTransferLog.PushDirEntry(currentDirEntry, TranslateXceedMsg(ex.Message, 0))
                            End If

                            Exit While

                        End Try

                    End While




                ElseIf currentDirEntry.dType = DirEntryType.DET_DIRECTORY Then
                    While (1)
                        Try
                            ' A folder that fails to be created while the connection holds is
                            ' logged at once, with no per-entry retry.
                            AxXceedFtp1.CreateFolder(currentDirEntry.filename)
                            Exit While
                        Catch ex As System.Runtime.InteropServices.COMException
                            If (CurrentlyConnected() = False) Then
                                If currentNbAttempts >= 5 Then
                                    currentNbAttempts = 0

                                    failedTransferLog.PushDirEntry(currentDirEntry, TranslateXceedMsg(ex.Message, ex.ErrorCode))
                                    Exit While
                                Else
                                    currentNbAttempts = currentNbAttempts + 1

                                    ' After a successful reconnect the loop tries the same folder
                                    ' again.
                                    If Me.EstablishConnection() Then
                                        currentNbAttempts = 0
                                        Exit Try
                                    End If

                                End If
                            End If

                            failedTransferLog.PushDirEntry(currentDirEntry, TranslateXceedMsg(ex.Message, ex.ErrorCode))
                            Exit While

                        Catch ex As Exception
                            If (CurrentlyConnected() = False) Then
                                If currentNbAttempts >= 5 Then
                                    currentNbAttempts = 0

                                    failedTransferLog.PushDirEntry(currentDirEntry, TranslateXceedMsg(ex.Message, 0))
                                    Exit While
                                Else
                                    currentNbAttempts = currentNbAttempts + 1

                                    If Me.EstablishConnection() Then
                                        currentNbAttempts = 0
                                        Exit Try
                                    End If
                                End If

                            End If

                            failedTransferLog.PushDirEntry(currentDirEntry, TranslateXceedMsg(ex.Message, 0))
                            Exit While
                        End Try
                    End While
                End If

            Next

            ' After a complete For loop the index is one past the count, for example 11 for 10
            ' entries; an Exit For leaves it lower, so the upload is not marked complete.
            m_uploadComplete = fileIndex > colRetry.Count() AndAlso Not failedTransferLog.ShowRequired

InvokeExit:
            ' Reached after the loop, after the date filter ends the upload, or after an aborted
            ' send.
            Me.m_UCProgress.lblAllFiles.Text = CStr(nbCurrentFile) & " / " & CStr(nbFiles)

            If (Not failedTransferLog Is Nothing) AndAlso (failedTransferLog.ShowRequired) Then
                failedTransferLog.ShowDialog()
                ' A non-null retry selection restarts the pass, reconnecting first if needed; if
                ' reconnecting fails, control returns to InvokeExit and this block runs again with
                ' the same log.
                If (Not (failedTransferLog.RetriesCollection Is Nothing)) Then
                    colRetry = failedTransferLog.RetriesCollection
                    failedTransfers = True
                    m_abortBatch = False

                    If CurrentlyConnected() Then
                        GoTo RestartSetting
                    ElseIf Me.EstablishConnection() Then
                        GoTo RestartSetting
                    End If

                    GoTo InvokeExit
                End If
            End If


            ' Skipped after an abort still flagged; otherwise a lost connection is closed and
            ' reported, and a live one gets the completion message.
            If Not m_abortBatch Then
                If CurrentlyConnected() = False Then
                    Me.Disconnect()
                    MsgBoxDisconnected()
                Else
                    MsgBox(Me.m_resman.GetString("uploadSiteDone"), MsgBoxStyle.Information, Me.m_resman.GetString("TransferComplete"))
                End If

            End If

        Catch ex As Exception When m_abortBatch
        Catch ex As System.Exception
            If TypeOf (ex) Is System.Runtime.InteropServices.COMException Then
                Dim ex2 As System.Runtime.InteropServices.COMException = CType(ex, System.Runtime.InteropServices.COMException)
                MsgBox(Me.m_resman.GetString("ExceptionMsg") & vbCrLf & TranslateXceedMsg(ex2.Message, ex2.ErrorCode), MsgBoxStyle.Critical, "")
            Else
                MsgBox(Me.m_resman.GetString("ExceptionMsg") & vbCrLf & TranslateXceedMsg(ex.Message, 0), MsgBoxStyle.Critical, "")
            End If

        Finally
            ' TransferInProgress is cleared first so the panels and original size come back, then
            ' the operation counter is balanced.
            Me.TransferInProgress = False
            Me.FtpOperationInProgress = False

        End Try

    End Sub

    ''' <summary>
    ''' Hides the progress view before the message so the user returns to the settings panels.
    ''' </summary>
    Private Sub MsgBoxDisconnected()
        Me.ToggleTransferWindow(False)
        MessageBox.Show(Me, Me.m_resman.GetString("ConnectionLost"), "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

    End Sub

#End Region

#Region "Other Visual Basic forms functions - Progress functions"

    '*****************************************************************************************
    ' Progress functions
    '*****************************************************************************************

    ' Formats the amount of bytes passed as parameter - this is important for big files like HD movies > 1 gig
    Public Function FormatBigNum(ByVal num As Long) As String
        Dim temp As String

        ' The "Standard" format adds group separators and two decimals; dropping the last three
        ' characters removes the decimal separator and digits, for example "1,234,567.00" becomes
        ' "1,234,567". This assumes a one-character decimal separator.
        temp = Format(num, "Standard")
        temp = Mid(temp, 1, Len(temp) - 3)  'Cheat with part not displayed if displayed the same way

        FormatBigNum = temp
    End Function

    ' Distribut a number of seconds into their hour/minute/second equivalent part.
    ' Used for the estimated time to complete a file or the entire batch
    Private Sub DistributeSeconds(ByVal nbSeconds As Integer, ByRef hours As Integer, ByRef minutes As Integer, ByRef seconds As Integer)
        ' Integer division gives the whole part. For example, 3725 s gives 1
        ' hour, then 125 \ 60 gives 2 minutes, leaving 5 seconds.
        hours = nbSeconds \ 3600
        minutes = (nbSeconds - (hours * 3600)) \ 60
        seconds = nbSeconds - (hours * 3600) - (minutes * 60)

        ' Negative inputs, for example from negative remaining bytes, clamp each part to 0.
        If hours < 0 Then hours = 0
        If minutes < 0 Then minutes = 0
        If seconds < 0 Then seconds = 0

        ' Hours above 59 become -1, which callers show as the "NA" string; minutes and seconds are
        ' capped at 59.
        If hours > 59 Then
            hours = -1
        End If
        If minutes > 59 Then minutes = 59
        If seconds > 59 Then seconds = 59
    End Sub

    ''' <summary>
    ''' Raised by the control while a file is sending. It only updates member fields, which the
    ''' timer tick then copies to the progress control.
    ''' </summary>
    Private Sub AxXceedFtp1_FileTransferStatus(ByVal sender As Object, ByVal e As AxSolreLor.DXceedFtpEvents_FileTransferStatusEvent) Handles AxXceedFtp1.FileTransferStatus
        'Protect against buggy situation.
        Thread.CurrentThread.CurrentCulture = m_cultureInfo
        ' Keeps Format output and the resource lookups in the culture captured by the constructor.
        Thread.CurrentThread.CurrentUICulture = m_cultureInfo

        If e.lBytesTransferred > m_currentFileSize Then
            ' Growing the size when more bytes arrive than listed keeps the file percentage at or
            ' below 100.
            m_currentFileSize = e.lBytesTransferred
        End If
        If m_totalTransfered + e.lBytesTransferred > m_pbAllMaximum Then
            m_pbAllMaximum = m_totalTransfered + e.lBytesTransferred
        End If


        ' A zero size shows 100%; otherwise, for example, 512 of 2048 bytes gives 25, which
        ' FormatBigNum shows as "25".
        Me.m_lblCurrentBytesText = FormatBigNum(e.lBytesTransferred) & " / " & FormatBigNum(m_currentFileSize) & "  (" & FormatBigNum(CInt(IIf(m_currentFileSize = 0, 100, e.lBytesTransferred / m_currentFileSize * 100))) & "%)"
        Me.m_lblAllBytesText = FormatBigNum(m_totalTransfered + e.lBytesTransferred) & " / " & FormatBigNum(m_pbAllMaximum) & "  (" & FormatBigNum(CInt(IIf(m_pbAllMaximum = 0, 100, (m_totalTransfered + e.lBytesTransferred) / m_pbAllMaximum * 100))) & "%)"

        ' Lines added to avoid flickering
        If Environment.TickCount - m_lastUpdate > 2000 Or (m_totalTransfered = 0 And m_pbCurrentValue = 0) Then

            ' Average speed is bytes counted divided by elapsed seconds; for example 4,096,000
            ' bytes after 8 seconds gives 512,000 bytes per second, shown below as 500 KB/s.
            Dim avgSpeed As Long = (m_totalTransfered + m_pbCurrentValue) / ((Environment.TickCount - m_transferStart) / 1000)
            Dim totalLeftBytes As Long
            Dim TotalLeftHrs As Long
            Dim TotalLeftMins As Long
            Dim TotalLeftSec As Long
            Dim localLeftBytes As Long
            Dim localLeftHrs As Long
            Dim localLeftMins As Long
            Dim localLeftSec As Long

            ' Guards the divisions by avgSpeed below.
            If avgSpeed = 0 Then avgSpeed = 1

            Me.m_lblCurrentSpeedText = CInt(e.lBytesPerSecond / 1024) & " " & Me.m_resman.GetString("KBS")
            Me.m_lblAvgSpeedText = CInt(avgSpeed / 1024) & " " & Me.m_resman.GetString("KBS")
            totalLeftBytes = ((m_pbAllMaximum) - (m_totalTransfered + e.lBytesTransferred))

            ' For example 1,024,000 bytes left at 512,000 bytes per second gives 2, shown as 0
            ' hours, 0 minutes, 2 seconds.
            DistributeSeconds(CInt(totalLeftBytes / avgSpeed), TotalLeftHrs, TotalLeftMins, TotalLeftSec)
            If TotalLeftHrs = -1 Then
                Me.m_lblAllTimeText = Me.m_resman.GetString("NA")
            Else

                Me.m_lblAllTimeText = CStr(TotalLeftHrs) & " " & Me.m_resman.GetString("Hours") & "  " & CStr(TotalLeftMins) & " " & Me.m_resman.GetString("Minutes") & "  " & CStr(TotalLeftSec) & " " & Me.m_resman.GetString("Seconds")
            End If

            localLeftBytes = ((m_currentFileSize) - (e.lBytesTransferred))
            DistributeSeconds(CInt(localLeftBytes / avgSpeed), localLeftHrs, localLeftMins, localLeftSec)
            If localLeftHrs = -1 Then
                Me.m_lblCurrentTimeText = Me.m_resman.GetString("NA")
            Else

                Me.m_lblCurrentTimeText = CStr(localLeftHrs) & " " & Me.m_resman.GetString("Hours") & "  " & CStr(localLeftMins) & " " & Me.m_resman.GetString("Minutes") & "  " & CStr(localLeftSec) & " " & Me.m_resman.GetString("Seconds")

            End If


            m_lastUpdate = Environment.TickCount
        End If

        ' These three values are read by the timer tick, not applied to the bars here.
        Me.m_pbCurrentMaximum = m_currentFileSize
        Me.m_pbCurrentValue = e.lBytesTransferred
        Me.m_pbAllValue = m_totalTransfered + e.lBytesTransferred

    End Sub

#End Region

    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked

        ' The address comes from the string resources.
        Process.Start(Me.m_resman.GetString("FTPSITEMANAGER"))
    End Sub

    ''' <summary>
    ''' Setup runs only on the first activation: the timer starts, the FTP control is created and
    ''' licensed, then the server list is filled with the panels disabled. A licensing failure is
    ''' reported but setup continues.
    ''' </summary>
    Private Sub FormMain_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        If Me.m_activated = True Then
            Exit Sub
        Else
            Me.m_activated = True
        End If

        Me.m_timer.Interval = 50
        m_timer.Start()

        Try
            ' The control must exist before its License method can be called.
            Me.AxXceedFtp1.CreateControl()
            AxXceedFtp1.License("YOUR-XCEED-FTP-LICENSE-KEY")
        Catch ex As Exception
            MsgBox(Me.m_resman.GetString("RES_XCEED_LICENSE_ERROR"), MsgBoxStyle.Exclamation, Me.m_resman.GetString("RES_WARNING"))
        End Try

        ' Lets the form paint before the server list is loaded.
        Windows.Forms.Application.DoEvents()


        Me.Cursor = Cursors.WaitCursor

        Me.panSource.Enabled = False
        Me.panServer.Enabled = False
        Me.panBottom.Enabled = False


        RefreshServerCombo(False)

        ResizeElements()

        Me.panSource.Enabled = True
        Me.panServer.Enabled = True
        Me.panBottom.Enabled = True


        Me.Cursor = Cursors.Default

    End Sub


    'Copies the stored progress values to the progress control.

    Private Sub m_timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_timer.Tick
        ' Any assignment that fails, such as a value outside its bar's range, is skipped and the
        ' remaining lines still run.
        On Error Resume Next

        ' The maximum is set before the value so the new value is checked against the current
        ' file's size.
        Me.m_UCProgress.pbCurrent.Maximum = Me.m_pbCurrentMaximum
        ' Divided by the same scale as the bar's maximum so it stays in range.
        Me.m_UCProgress.pbAll.Value = Me.m_pbAllValue \ Me.m_pbAllScale
        Me.m_UCProgress.pbCurrent.Value = Me.m_pbCurrentValue

        Me.m_UCProgress.lblCurrentBytes.Text = Me.m_lblCurrentBytesText
        Me.m_UCProgress.lblAllBytes.Text = Me.m_lblAllBytesText
        Me.m_UCProgress.lblCurrentSpeed.Text = Me.m_lblCurrentSpeedText
        Me.m_UCProgress.lblAvgSpeed.Text = Me.m_lblAvgSpeedText
        Me.m_UCProgress.lblCurrentTime.Text = Me.m_lblCurrentTimeText
        Me.m_UCProgress.lblAllTime.Text = Me.m_lblAllTimeText

    End Sub

    ''' <summary>
    ''' Refills the server list, stopping early when there is no hosting object, no server list or
    ''' no default connection name. An empty list is first loaded from the project, and the entry
    ''' whose display name matches the default, ignoring case, is selected.
    ''' </summary>
    Private Sub RefreshServerCombo(ByVal showErrors As Boolean)

        ComboBox1.Items.Clear()

        If m_hosting Is Nothing Then Exit Sub

        If m_hosting.m_servers Is Nothing Then Exit Sub

        If m_hosting.m_defaultCon Is Nothing Then
            Exit Sub
        Else

            If m_hosting.m_servers.Count = 0 Then
                m_hosting.LoadProjectConnection()
            End If

            For Each server As DALSATIXHostingServer In m_hosting.m_servers
                Me.ComboBox1.Items.Add(server)
                If (server.displayName.ToUpper() = m_hosting.m_defaultCon.ToUpper()) Then
                    Me.ComboBox1.SelectedItem = server
                End If
            Next

            ' A non-empty list with no match to the default leaves nothing selected.
            If Me.ComboBox1.Items.Count > 0 And Me.ComboBox1.SelectedItem Is Nothing Then
                Exit Sub
            End If


            ' With no server configured at all, the new-server flow is started.
            If Me.ComboBox1.Items.Count = 0 Then
                ' No server is currently configured. Start the add server wizard

                butNewServer_Click(Nothing, Nothing)

            End If
        End If
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Process.Start(Me.m_resman.GetString("LMSOFTHOSTINGURL"))
    End Sub

    Private Sub ResizeElements()
        ' The form takes the progress control's size during a transfer and its original size
        ' otherwise.
        If Me.TransferInProgress Then
            Me.ClientSize = Me.m_UCProgress.Size
        Else

            Me.ClientSize = Me.m_originalSize

        End If

    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged

        ' Edit and remove are shown only while an entry is selected.
        If ComboBox1.SelectedIndex = -1 Then
            Me.butRemoveServer.Visible = False
            Me.butEditServer.Visible = False
        Else
            Me.butRemoveServer.Visible = True
            Me.butEditServer.Visible = True

        End If

        Dim selServerConfig As DALSATIXHostingServer = CType(Me.ComboBox1.SelectedItem, DALSATIXHostingServer)

        If selServerConfig Is Nothing Then Exit Sub

        ' The default connection shows the hosting object's remote folder; any other server shows
        ' its own folder, and an empty folder is shown as "/".
        If selServerConfig.displayName = Me.m_hosting.m_defaultCon Then

            Me.txtRemoteFolder.Text = Me.m_hosting.m_remoteFolder

        Else
            Me.txtRemoteFolder.Text = selServerConfig.folder
        End If

        If Me.txtRemoteFolder.Text = "" Then
            Me.txtRemoteFolder.Text = "/"
        End If
 

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RefreshServerCombo(True)
    End Sub

    Private Sub ButAddItemCombobox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub ButModItemCombobox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)


    End Sub

    Private Sub ButDelItemCombobox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)


    End Sub

    Private Sub LinkLabel3_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        Process.Start(Me.m_resman.GetString("WEBSOLUTIONURL"))
    End Sub

    Private Sub chkDatetimeFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDatetimeFilter.Click

        ' The date and time pickers are usable only while the filter is checked.
        dtDate.Enabled = chkDatetimeFilter.Checked
        dtTime.Enabled = chkDatetimeFilter.Checked

    End Sub

    Private Sub butNewServer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butNewServer.Click

        ' When IsValid(0) returns 0 the subdomain dialog is offered first; its server goes into
        ' the hosting list only, is not added to the combo here, and is saved only if the
        ' connection dialog below returns OK.
        If Me.m_licence.IsValid(0) = 0 Then

            Dim dlg1 As New FormSubDomain(m_hosting.m_proj)
            Dim dlgresult As DialogResult = dlg1.ShowDialog()
            If dlgresult = DialogResult.OK Then
                Me.m_hosting.m_servers.Add(dlg1.m_server)
            End If
            dlg1.Dispose()


        End If

        ' The new connection starts with empty fields, port 21, "public_html" for both folder
        ' values and the WEBSOLUTION type.
        Dim dlg As New FormConnection(New DALSATIXHostingServer("", "", "", 21, "", "", "public_html", "public_html", ConnectionType.WEBSOLUTION, System.DateTime.MinValue), Me.m_hosting.m_proj, True, Me.m_hosting)
        Dim res As DialogResult = dlg.ShowDialog()

        If (res = DialogResult.OK) Then

            ComboBox1.Items.Add(dlg.m_server)

            ' The accepted server is added to both the combo and the hosting list, selected, and
            ' saved at once.
            ComboBox1.SelectedItem = dlg.m_server

            Me.m_hosting.m_servers.Add(dlg.m_server)
            Me.m_hosting.Save()

        End If
        dlg.Dispose()
    End Sub

    Private Sub butRemoveServer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butRemoveServer.Click


        Dim server As DALSATIXHostingServer = CType(Me.ComboBox1.SelectedItem, DALSATIXHostingServer)

        If server Is Nothing Then Exit Sub

        Dim result As DialogResult = MsgBox("Are you sure you want to remove " & server.displayName & " from the server list?", MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo, "Deleting Server Connection")

        ' MsgBox returns a MsgBoxResult, compared here with DialogResult.Yes; both Yes values are
        ' 6, and Option Strict Off allows the comparison.
        If result <> DialogResult.Yes Then Exit Sub

        ' remove our temp set from the combobox
        ComboBox1.Items.Remove(server)

        ' select another item in the combobox
        If ComboBox1.Items.Count <> 0 Then
            ' After removal the first remaining entry is selected, which also refreshes the remote
            ' folder text.
            ComboBox1.SelectedIndex = 0
        End If

        Me.m_hosting.m_servers.Remove(server)
        Me.m_hosting.Save()


    End Sub

    ''' <summary>
    ''' On OK the old entry is removed from the combo and the hosting list and replaced by the
    ''' dialog's server, added at the end. When it is the default connection, the hosting object's
    ''' remote folder is updated, and then everything is saved.
    ''' </summary>
    Private Sub butEditServer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butEditServer.Click

        Dim server As DALSATIXHostingServer = CType(Me.ComboBox1.SelectedItem, DALSATIXHostingServer)

        If server Is Nothing Then Exit Sub

        Dim dlg As New FormConnection(server, Me.m_hosting.m_proj, False, Me.m_hosting)
        Dim res As DialogResult = dlg.ShowDialog()

        If (res <> DialogResult.OK) Then
            dlg.Dispose()
            Exit Sub
        End If


        ComboBox1.Items.Remove(server)
        Me.m_hosting.m_servers.Remove(server)

        server = dlg.m_server
        dlg.Dispose()

        ' Keeps the remote folder shown for the default connection in step with the edited server.
        If server.displayName = Me.m_hosting.m_defaultCon Then
            Me.m_hosting.m_remoteFolder = server.folder
        End If

        ComboBox1.Items.Add(server)


        ComboBox1.SelectedItem = server


        Me.m_hosting.m_servers.Add(server)
        Me.m_hosting.Save()


    End Sub

End Class
