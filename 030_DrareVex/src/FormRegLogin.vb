Imports LMHypKernelWrp9


Public Class FormRegLogin
    Inherits System.Windows.Forms.Form

    'riferimento al kernel
    Private m_kernel As CLMKernel

    Private Declare Function GetTickCount Lib "Kernel32" () As Integer

    ''' <summary>
    ''' Stores the shared kernel before the icon check and the control setup, because both of them
    ''' query it.
    ''' </summary>
    Public Sub New(ByRef kern As CLMKernel)
        MyBase.New()

        'Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        m_kernel = kern

        ' In the mobile variant, the form icon is replaced by the file mobile.ico from the
        ' executable's folder; otherwise the designer icon stays.
        If (m_kernel.isjQueryMobileVersion()) Then
            Dim fi As New System.IO.FileInfo(Application.ExecutablePath)
            Me.Icon = New System.Drawing.Icon(fi.Directory.FullName + "\mobile.ico")
        End If

        'Inserire il codice di inizializzazione dopo la chiamata a InitializeComponent
        RalreRel.VBHelpers.LMInitControls(Me.Controls, m_kernel)
    End Sub

    ''' <summary>
    ''' Joins the three serial parts with hyphens, so "AB", "12" and "CD" give "AB-12-CD". It adds
    ''' the escaped email and starts an asynchronous request. It then pumps UI messages until
    ''' CallBack sets commDone or about 15 seconds pass.
    ''' </summary>
    Private Sub ButOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButOK.Click
        Dim mySrl As String = TextSERIALNO1.Text & "-" & TextSERIALNO2.Text & "-" & TextSERIALNO3.Text
        Dim myURL As String = "http://www.activation-service.example/secure/lmzgetclientutf8.asp?"
        myURL &= "Serial=" & Uri.EscapeDataString(mySrl) & "&"
        myURL &= "email=" & Uri.EscapeDataString(TextEmail.Text)

        ' Cleared before each attempt so that text from an earlier reply is not checked again.
        webResp = ""
        commDone = False
        If Not myRequest Is Nothing Then myRequest.Abort()
        myRequest = System.Net.WebRequest.Create(myURL)
        'Url, you may need to change that from GET to POST if you have lots of data to submit.
        myRequest.BeginGetResponse(AddressOf CallBack, myRequest)

        Me.Cursor = Cursors.WaitCursor

        Dim iStartTickCount As Integer
        iStartTickCount = GetTickCount()
        ' DoEvents keeps the form painting while waiting. After 15000 ms the loop gives up and
        ' webResp holds whatever the callback has stored so far, usually nothing, which leads to
        ' the error message.
        Do While Not commDone
            Application.DoEvents()
            If GetTickCount() - iStartTickCount > 15000 Then Exit Do
        Loop

        Me.Cursor = Cursors.Default

        ' A reply containing "<BR>" anywhere closes the dialog as accepted. Any other reply shows
        ' a message box and leaves the dialog open for another try.
        If InStr(webResp, "<BR>") Then
            Me.DialogResult = DialogResult.OK
        Else
            If webResp.EndsWith("<BR>NULL") Then
                MsgBox(m_ResMan.GetString("RES_SERIAL_EMAIL_NOTFOUND"), MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, m_ResMan.GetString("RES_ACTIVATION"))
            Else
                MsgBox(m_ResMan.GetString("RES_AR_ERROR"), MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, m_ResMan.GetString("RES_ACTIVATION"))
            End If
        End If

    End Sub

    Private Sub ButCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Public myRequest As System.Net.WebRequest = Nothing
    Public webResp As String = ""
    Public commDone As Boolean = False
    ''' <summary>
    ''' Runs on a background thread when the request finishes. A WebException, such as an error
    ''' status or an aborted request, only marks the exchange done and leaves webResp empty.
    ''' </summary>
    Private Sub CallBack(ByVal ar As System.IAsyncResult)
        If ar.IsCompleted = False Then
            'Something went wrong!
            Exit Sub
        End If

        Dim req As System.Net.HttpWebRequest = CType(ar.AsyncState, System.Net.HttpWebRequest)
        Dim response As System.Net.HttpWebResponse
        Try
            response = CType(req.EndGetResponse(ar), System.Net.HttpWebResponse)
        Catch ex As System.Net.WebException
            commDone = True
            Exit Sub
        End Try

        'Now, we read the response (the string), and output it.
        Dim iNumRead As Integer = 0
        ' The reply is decoded as UTF-8 and read once, up to 512 characters. Only the characters
        ' actually read are appended to webResp.
        Dim charbuf(512) As Char
        Dim Answer As New System.IO.StreamReader(response.GetResponseStream, System.Text.Encoding.UTF8)
        iNumRead = Answer.Read(charbuf, 0, 512)
        If Not myRequest Is Nothing Then myRequest.Abort()
        myRequest = Nothing
        For i As Integer = 0 To iNumRead - 1

            webResp &= charbuf(i)
        Next

        ' Set last, after webResp is filled, so the waiting loop in ButOK_Click reads the complete
        ' text.
        commDone = True

    End Sub

    ''' <summary>
    ''' Localized message texts come from the "DrareVex.strings" resources embedded in this form's
    ''' assembly.
    ''' </summary>
    Public m_ResMan As New System.Resources.ResourceManager("DrareVex.strings", Me.GetType.Assembly)

    ''' <summary>
    ''' Both arguments are late-bound and must expose Text, MaxLength, Focus and SelectAll, as text
    ''' boxes do. Once the source field is full, focus jumps ahead and selects the next field's text
    ''' so typing replaces it.
    ''' </summary>
    Private Sub NextTab(ByRef objfrom As Object, ByRef objto As Object)
        If objfrom.Text.Length >= objfrom.MaxLength Then
            'Overwrite on the next tab
            objto.Focus()
            objto.SelectAll()
        End If
    End Sub

    Private Sub TextSERIALNO1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextSERIALNO1.TextChanged
        NextTab(TextSERIALNO1, TextSERIALNO2)
    End Sub

    Private Sub TextSERIALNO2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextSERIALNO2.TextChanged
        NextTab(TextSERIALNO2, TextSERIALNO3)
    End Sub

    ''' <summary>
    ''' Escape cancels the dialog and Enter takes the same path as the OK button. Returning True
    ''' marks the key as handled so the base form does not process it again.
    ''' </summary>
    Protected Overrides Function ProcessDialogKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If keyData = Keys.Escape Then
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Return True
        ElseIf keyData = Keys.Enter Then
            ButOK_Click(Nothing, Nothing)
            Return True
        Else
            Return MyBase.ProcessDialogKey(keyData)
        End If
    End Function
End Class
