Partial Public Class FormRegister

    ''' <summary>
    ''' Serial checker used by ButOK_Click: ValidateKey checks the serial itself, and
    ''' ValidateKeyMinMax checks it against the BatchMin..BatchMax range taken from the licence.
    ''' </summary>
    Dim lmkey As New LMUtilCOM9.CLMKey
    Public BatchMin, BatchMax As Long
    Public m_licence As LMHypAppWRP9.CLMLicence
    Public m_kernel As LMHypKernelWrp9.CLMKernel
    Public m_ResMan As New System.Resources.ResourceManager("DrareVex.strings", Me.GetType().Assembly)
    ''' <summary>
    ''' Chosen in the constructor from g_isPro, and read only by ButBuyNow_Click to get the purchase
    ''' URL.
    ''' </summary>
    Public m_ResMan2 As System.Resources.ResourceManager
    ''' <summary>
    ''' Keyed by the localized country name shown in cboCountry, and holding that country's English
    ''' name, which is what the server receives.
    ''' </summary>
    Public colCountries As New Collection
    ''' <summary>
    ''' Client id the server returns through the login link. -1 means none is known, and it is then
    ''' sent as an empty IDClient parameter.
    ''' </summary>
    Dim m_IDClient As Integer = -1
    ''' <summary>
    ''' Activation attempts counted by ButOK_Click, which refuses to send once the count reaches 3.
    ''' Timer1_Tick lowers it by one per tick.
    ''' </summary>
    Dim g_attempts As Integer = 0

    Public Sub New(ByRef kern As LMHypKernelWrp9.CLMKernel, ByRef lic As LMHypAppWRP9.CLMLicence)
        MyBase.New()

        'REQUIS pour la prise en charge du Concepteur Windows Form
        InitializeComponent()
        'Ajoutez le code du constructeur après l'appel à InitializeComponent

        On Error Resume Next

        ' The licence must be stored before the following lines, because they read the batch
        ' number and range from it.
        m_licence = lic

        ' The first serial block is fixed to this licence's batch and padded to four digits, so
        ' batch 7 shows as "0007". It is disabled so the user cannot change it.
        TextSERIALNO1.Text = Format(m_licence.GetBatchNumber, "0000")
        TextSERIALNO1.Enabled = False

        BatchMin = m_licence.GetBatchMin
        BatchMax = m_licence.GetBatchMax

        If g_isPro Then
            m_ResMan2 = New System.Resources.ResourceManager("DrareVex.webcreatorpro", Me.GetType().Assembly)
        Else
            m_ResMan2 = New System.Resources.ResourceManager("DrareVex.webcreator", Me.GetType().Assembly)
        End If

        colCountries = New Collection
        Dim cultureInfos() As System.Globalization.CultureInfo
        Dim cult As System.Globalization.CultureInfo
        Dim CountryName, VarCountry2 As String
        Dim PosDeb As Integer
        Dim PosFin As Integer
        Dim m_Pos As Integer
        Dim i As Integer

        ' Builds the country list from every specific culture. The country is the text inside the
        ' last parentheses of the culture name.
        cultureInfos = System.Globalization.CultureInfo.GetCultures(System.Globalization.CultureTypes.SpecificCultures)

        For i = 0 To cultureInfos.Length - 1

            cult = cultureInfos(i)

            CountryName = cult.DisplayName
            PosDeb = InStr(CountryName, "(")
            ' Takes the text after the first "(" and drops the final ")". For "English (United
            ' States)", which has 23 characters, PosDeb is 9, so Mid starts at 10 and takes 23-9-1
            ' = 13 characters, giving "United States".
            CountryName = Mid(CountryName, PosDeb + 1, Len(CountryName) - PosDeb - 1)
            PosFin = InStr(CountryName, "(")

            ' For names with a second, nested parenthesis, only the text after the inner "(" is
            ' kept.
            If PosFin > 0 Then
                CountryName = Mid(CountryName, PosFin + 1, Len(CountryName) - PosFin)
            End If

            VarCountry2 = cult.EnglishName
            PosDeb = InStr(VarCountry2, "(")
            VarCountry2 = Mid(VarCountry2, PosDeb + 1, Len(VarCountry2) - PosDeb - 1)
            PosFin = InStr(VarCountry2, "(")

            If PosFin > 0 Then
                VarCountry2 = Mid(VarCountry2, PosFin + 1, Len(VarCountry2) - PosFin)
            End If

            ' Several cultures share a country, for example two languages spoken in Canada, so
            ' only the first one is added. This check also keeps colCountries.Add from throwing on
            ' a duplicate key.
            m_Pos = Me.cboCountry.FindStringExact(CountryName)
            If m_Pos < 0 Then
                Me.cboCountry.Items.Add(CountryName)
                colCountries.Add(VarCountry2, CountryName)
            End If

        Next

        ' Preselects the country of the current culture, parsed the same way as the list entries.
        Dim VarDecimal As String = System.Globalization.CultureInfo.CurrentCulture.DisplayName
        PosDeb = InStr(VarDecimal, "(")
        VarDecimal = Mid(VarDecimal, PosDeb + 1, Len(VarDecimal) - PosDeb - 1)
        PosFin = InStr(VarDecimal, "(")

        If PosFin > 0 Then
            VarDecimal = Mid(VarDecimal, PosFin + 1, Len(VarDecimal) - PosFin)
        End If

        cboCountry.Text = VarDecimal

        ' The kernel is stored before it is passed, together with the form's controls, to
        ' LMInitControls.
        Me.m_kernel = kern
        RalreRel.VBHelpers.LMInitControls(Me.Controls, m_kernel)

    End Sub


  ''' <summary>
  ''' Writes one key of an INI-style file. ButOK_Click uses it to record the server's last reply.
  ''' </summary>
  Private Declare Unicode Function WritePrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringW" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
  Private Declare Function GetTickCount Lib "Kernel32" () As Integer


''' <summary>
''' Checks the entered data, sends an activation request to the server, and installs the returned
''' code into the licence. Several outcomes keep the form open so the user can retry: missing
''' fields, a bad serial, a server error code, or a failed validation. A network or other exception
''' closes the form with Abort.
''' </summary>
Private Sub ButOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButOK.Click


  Dim m_Activationkey As String
  Dim mySerialNumber As String
  Dim myCountry As String
  Dim myErrTitle As String = m_ResMan.GetString("RES_ERT_REGISTER")
  Dim myErrMsg As String
  Dim m_Param As String
  Dim m_CmdRes As Long


  ' First name, last name and e-mail are required. Every other field may be left empty.
  If TextName.Text = "" Or TextFirstName.Text = "" Or TextEmail.Text = "" Then
    myErrMsg = m_ResMan.GetString("RES_ERM_MISSING_BASE_INFO")
    MsgBox(myErrMsg, MsgBoxStyle.Exclamation, myErrTitle)
    Exit Sub
  End If

  ' 1 : checking serial
  mySerialNumber = TextSERIALNO1.Text & "-" & TextSERIALNO2.Text & "-" & TextSERIALNO3.Text
  ' The activation key boxes are joined with hyphens in the same way as the serial.
  m_Activationkey = TextAKEY1.Text & "-" & TextAKEY2.Text & "-" & TextAKEY3.Text

  ' Or is not short-circuit, so both checks run. If either returns 0, the serial is rejected
  ' before any request is made.
  If lmkey.ValidateKey(mySerialNumber) = 0 Or lmkey.ValidateKeyMinMax(mySerialNumber, BatchMin, BatchMax) = 0 Then
    myErrMsg = m_ResMan.GetString("RES_ERM_REGINVALIDSERIAL")
    MsgBox(myErrMsg, MsgBoxStyle.Exclamation, myErrTitle)
    Exit Sub
  End If

  'Preparing url to submit on server
  m_Param = "http://www.vendor.example/secure/activation/activationutf8.asp?"

  m_Param = m_Param & "Language=" & m_ResMan.GetString("RES_REG_LANG") & "&"

  ' The IDClient parameter is always present, and its value is empty until the login link supplies
  ' an id.
  If m_IDClient = -1 Then
    m_Param = m_Param & "IDClient=&"
  Else
    m_Param = m_Param & "IDClient=" & CStr(m_IDClient) & "&"
  End If

  m_Param = m_Param & "fname=" & Uri.EscapeDataString(TextFirstName.Text) & "&"
  m_Param = m_Param & "lname=" & Uri.EscapeDataString(TextName.Text) & "&"
  m_Param = m_Param & "email=" & Uri.EscapeDataString(TextEmail.Text) & "&"

  m_Param = m_Param & "SerialNumber=" & mySerialNumber & "&"
  m_Param = m_Param & "activationkey=" & Uri.EscapeDataString(m_Activationkey) & "&"
  ' idmachine is the code read from the licence through GetCode.
  m_Param = m_Param & "idmachine=" & m_licence.GetCode & "&"

  m_Param = m_Param & "Company=" & Uri.EscapeDataString(TextCIE.Text) & "&"
  m_Param = m_Param & "Address1=" & Uri.EscapeDataString(TextAddr1.Text) & "&"
  m_Param = m_Param & "Address2=" & Uri.EscapeDataString(TextAddr2.Text) & "&"
  m_Param = m_Param & "City=" & Uri.EscapeDataString(TextCity.Text) & "&"
  m_Param = m_Param & "Zip=" & Uri.EscapeDataString(TextZIP.Text) & "&"
  m_Param = m_Param & "State=" & Uri.EscapeDataString(TextState.Text) & "&"

  ' The optin parameter is sent only when the box is checked. Its absence means no.
  If CheckOptin.Checked = True Then
    m_Param = m_Param & "optin=" & "True" & "&"
  End If

  ' Collection.Item throws when the key is missing, for example when the user typed a country that
  ' is not in the list. The typed text is then sent as is, or "N/A" if it is empty.
  Try
    myCountry = colCountries.Item(cboCountry.Text)
  Catch ex As Exception
    myCountry = cboCountry.Text
    If myCountry = "" Then myCountry = "N/A"
  End Try

  m_Param = m_Param & "Country=" & Uri.EscapeDataString(myCountry) & "&"

  m_Param = m_Param & "Phone=" & Uri.EscapeDataString(TextPhone.Text) & "&"
  m_Param = m_Param & "Fax=" & Uri.EscapeDataString(TextFax.Text)

  ' The limit is checked after the URL is built but before the counter is raised, so a blocked
  ' click does not add to the count.
  If Me.g_attempts >= 3 Then
    MsgBox(Me.m_ResMan.GetString("RES_HACK_LOCK"), MsgBoxStyle.Exclamation, Me.m_ResMan.GetString("RES_WARNING"))
    Exit Sub
  End If


  ' The count rises before the request, so timeouts and error replies also use up an attempt.
  g_attempts = g_attempts + 1

  ' Schedule activation command

  Try

    Dim m_Request As Net.WebRequest
    Dim m_Response As Net.WebResponse
    Dim m_Reader As System.IO.StreamReader
    Dim respStr As String

    ' Launch activation

    Me.Cursor = Cursors.WaitCursor
    ' Sends the whole query as a GET request with a timeout of 30000 ms, which is 30 seconds.
    m_Request = Net.WebRequest.Create(m_Param)
    m_Request.Timeout = 30000
    m_Response = m_Request.GetResponse
    m_Reader = New System.IO.StreamReader(m_Response.GetResponseStream)
    respStr = m_Reader.ReadToEnd()

    m_Response.Close()
    m_Reader.Close()
    Me.Cursor = Cursors.Default

    ' Gets the executable's folder including its trailing separator. For "C:\App\x.exe", PosSlash
    ' is 7 and the result is "C:\App\".
    Dim PosSlash As Integer = InStrRev(Application.ExecutablePath, IO.Path.DirectorySeparatorChar)
    Dim sAppPath As String = Mid(Application.ExecutablePath, 1, PosSlash)

    Dim cfgPath As String = sAppPath & "WC6.lic"

    ' The raw reply is saved under section Activation, key LastResp, whether or not it reports
    ' success.
    WritePrivateProfileString("Activation", "LastResp", respStr, cfgPath)

    ' A successful reply is "AR_OK " followed by the licence code. Removing the prefix leaves only
    ' the code for SetCode.
    If respStr.StartsWith("AR_OK ") Then

      respStr = respStr.Replace("AR_OK ", "")

      ' Decode result

      m_CmdRes = Me.m_licence.SetCode(respStr)

      ' Check new activation

      If Me.m_licence.IsValid(0) = 0 Then
        ' If the licence is still invalid after SetCode, the form stays open.
        MsgBox(m_ResMan.GetString("RES_ACTIVATION_FAILED"), MsgBoxStyle.Exclamation, m_ResMan.GetString("RES_ACTIVATION_FAILED_TITLE"))
        Exit Sub
      Else
        MsgBox(m_ResMan.GetString("RES_ACTIVATION_SUCCESS_MSG"), MsgBoxStyle.Information, m_ResMan.GetString("RES_SUCCESS"))
        ' Setting DialogResult closes a modal form. The lines after End Try also close it
        ' explicitly.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
      End If

    Else


      ' Known error codes each have their own localized message. Any other reply is shown
      ' verbatim, which helps with diagnosis.
      Select Case respStr

        Case "AR_MISSING_MANDATORY_PARAMS"

          MsgBox(m_ResMan.GetString("RES_AR_MISSING_MANDATORY_PARAMS"), MsgBoxStyle.Exclamation, m_ResMan.GetString("RES_ACTIVATION"))

        Case "AR_INVALID_KEY"

          MsgBox(m_ResMan.GetString("RES_AR_INVALID_KEY"), MsgBoxStyle.Exclamation, m_ResMan.GetString("RES_ACTIVATION"))

        Case "AR_ALREADY_EXISTS"

          MsgBox(m_ResMan.GetString("RES_AR_ALREADY_EXISTS"), MsgBoxStyle.Exclamation, m_ResMan.GetString("RES_ACTIVATION"))

        Case "AR_BANNED_SERIAL"

          MsgBox(m_ResMan.GetString("RES_AR_BANNED_SERIAL"), MsgBoxStyle.Exclamation, m_ResMan.GetString("RES_ACTIVATION"))

        Case Else

          MsgBox(m_ResMan.GetString("RES_AR_ERROR") & " (resp=" & respStr & ")", MsgBoxStyle.Information, m_ResMan.GetString("RES_ACTIVATION"))

      End Select

      ' Error replies leave the form open so the user can correct the data and try again.
      Exit Sub

    End If

  Catch

    ' Error => register form failed !

    MsgBox(m_ResMan.GetString("RES_ACTIVATION_FAILED"), MsgBoxStyle.Exclamation, m_ResMan.GetString("RES_ACTIVATION_FAILED_TITLE"))
    ' Any exception, such as a network failure or timeout, ends the dialog with Abort rather than
    ' Cancel.
    Me.DialogResult = System.Windows.Forms.DialogResult.Abort
    Me.Close()
    Exit Sub

  End Try

  Me.DialogResult = System.Windows.Forms.DialogResult.OK
  Me.Close()

End Sub

''' <summary>
''' Late-bound on Object, so it works with any control that has Text, MaxLength, Focus and
''' SelectAll. When the source box is full, focus moves to the next box with its text selected.
''' </summary>
Private Sub NextTab(ByRef objfrom As Object, ByRef objto As Object)

  If objfrom.Text.Length >= objfrom.MaxLength Then
    objto.Focus()
    objto.SelectAll()
  End If

End Sub


Private Sub TextSERIALNO2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextSERIALNO2.TextChanged
  NextTab(Me.TextSERIALNO2, Me.TextSERIALNO3)
End Sub

Private Sub TextSERIALNO3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextSERIALNO3.TextChanged
  NextTab(Me.TextSERIALNO3, Me.TextAKEY1)
End Sub

Private Sub TextAKEY1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextAKEY1.TextChanged
  NextTab(Me.TextAKEY1, Me.TextAKEY2)
End Sub

Private Sub TextAKEY2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextAKEY2.TextChanged
  NextTab(Me.TextAKEY2, Me.TextAKEY3)
End Sub

''' <summary>
''' Escape cancels the dialog. Enter runs the same code as the OK button, passing Nothing because
''' the handler never reads its arguments.
''' </summary>
Protected Overrides Function ProcessDialogKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean

  If keyData = System.Windows.Forms.Keys.Escape Then
    Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.Close()
    Return True

  ElseIf keyData = System.Windows.Forms.Keys.Enter Then
    Me.ButOK_Click(Nothing, Nothing)
    Return True

  Else

    Return MyBase.ProcessDialogKey(keyData)

  End If

End Function

Private Sub ButBuyNow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButBuyNow.Click
  Dim mypos As Object
  ' The purchase URL comes from the edition-specific resource set chosen in the constructor.
  Dim myurl As String = m_ResMan2.GetString("RES_BUYNOW")
  mypos = InStr(1, myurl, "vendor.example")

  ' The batch number is appended only to URLs on the vendor's own host. Other links are opened
  ' unchanged.
  If mypos > 0 Then
    myurl = myurl & "?batch=" & CStr(m_licence.GetBatchNumber)
  End If

  System.Diagnostics.Process.Start(myurl)
End Sub

Private Sub LinkLabel2_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
  MsgBox(m_ResMan.GetString("RES_PRIVACY_POLICY"), MsgBoxStyle.Information, m_ResMan.GetString("RES_PRIVACY_POLICY_TITLE"))
End Sub

''' <summary>
''' Clears the contact fields before login data is loaded, so that fields absent from the reply end
''' up empty. E-mail and the serial or key boxes are not cleared.
''' </summary>
Private Sub ResetForm()

  Me.TextFirstName.Text = ""
  Me.TextName.Text = ""
  Me.TextCIE.Text = ""
  Me.TextAddr1.Text = ""
  Me.TextAddr2.Text = ""
  Me.TextCity.Text = ""
  Me.TextState.Text = ""
  Me.TextZIP.Text = ""

  Try
    ' Setting the text of the country box is wrapped so that any failure is ignored.
    Me.cboCountry.Text = ""
  Catch
  End Try

  Me.TextPhone.Text = ""
  Me.TextFax.Text = ""

End Sub

Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked

  ' Opens a login dialog. On OK, its reply fills this form with the stored customer data.
  Dim frm As New FormRegLogin(Me.m_kernel)
  frm.ShowDialog(Me)

  If frm.DialogResult = System.Windows.Forms.DialogResult.OK Then
    Dim tblData() As String
    Dim k As Integer
    Dim varKeepActivationKey As Boolean
    Dim PosDeb As Integer
    Dim PosFin As Integer
    Dim cultureInfos() As System.Globalization.CultureInfo
    Dim cult As System.Globalization.CultureInfo
    Dim CountryName As String
    Dim VarCountry2 As String

    varKeepActivationKey = False

    ' The stored serial is copied only when the batch matches and both editable blocks are empty.
    ' The stored activation key is reused only if the three blocks then match exactly.
    If TextSERIALNO1.Text = frm.TextSERIALNO1.Text Then
      If TextSERIALNO2.Text = "" And TextSERIALNO3.Text = "" Then
        TextSERIALNO2.Text = frm.TextSERIALNO2.Text
        TextSERIALNO3.Text = frm.TextSERIALNO3.Text
      End If

      If TextSERIALNO1.Text = frm.TextSERIALNO1.Text And TextSERIALNO2.Text = frm.TextSERIALNO2.Text And TextSERIALNO3.Text = frm.TextSERIALNO3.Text Then
        varKeepActivationKey = True
      End If
    End If

    ' The reply is a list of name=value entries separated by "<BR>". For example,
    ' "fname=X<BR>city=Y" becomes two entries.
    tblData = frm.webResp.Replace("<BR>", "~").Split(CChar("~"))
    ' E-mail is copied before ResetForm, which does not clear it, so it survives the reset.
    TextEmail.Text = frm.TextEmail.Text

    ResetForm()

    For k = 0 To UBound(tblData)

      Dim tblValues() As String = tblData(k).Split(CChar("="))

      ' Entries without exactly one "=" are skipped. This includes values that themselves contain
      ' "=".
      If tblValues.Length = 2 Then

        Select Case tblValues(0)

          Case "ActivationKey"

            If varKeepActivationKey = True Then
              ' The key is expected to have three hyphen-separated parts, one for each key box.
              Dim tblVal2() As String = tblValues(1).Split(CChar("-"))
              TextAKEY1.Text = tblVal2(0)
              TextAKEY2.Text = tblVal2(1)
              TextAKEY3.Text = tblVal2(2)
            End If

          Case "IDClient"

            m_IDClient = CInt(tblValues(1))

          Case "fname"

            TextFirstName.Text = tblValues(1)

          Case "lname"
            TextName.Text = tblValues(1)

          Case "company"

            TextCIE.Text = tblValues(1)

          Case "address1"

            TextAddr1.Text = tblValues(1)

          Case "address2"

            TextAddr2.Text = tblValues(1)

          Case "city"

            TextCity.Text = tblValues(1)

          Case "state"

            TextState.Text = tblValues(1)

          Case "zip"

            TextZIP.Text = tblValues(1)

          Case "country"

            ' The reply holds the English country name, so the culture list is scanned again with
            ' the constructor's parsing to find the matching localized name. If nothing matches,
            ' the country box keeps the empty value set by ResetForm.
            Try
              cultureInfos = System.Globalization.CultureInfo.GetCultures(System.Globalization.CultureTypes.SpecificCultures)

              For i As Integer = 0 To cultureInfos.Length - 1

                cult = cultureInfos(i)
                CountryName = cult.DisplayName
                PosDeb = InStr(CountryName, "(")
                CountryName = Mid(CountryName, PosDeb + 1, Len(CountryName) - PosDeb - 1)
                PosFin = InStr(CountryName, "(")

                If PosFin > 0 Then
                  CountryName = Mid(CountryName, PosFin + 1, Len(CountryName) - PosFin)
                End If

                VarCountry2 = cult.EnglishName
                PosDeb = InStr(VarCountry2, "(")
                VarCountry2 = Mid(VarCountry2, PosDeb + 1, Len(VarCountry2) - PosDeb - 1)
                PosFin = InStr(VarCountry2, "(")

                If PosFin > 0 Then
                  VarCountry2 = Mid(VarCountry2, PosFin + 1, Len(VarCountry2) - PosFin)
                End If

                If VarCountry2 = tblValues(1) Then
                  cboCountry.Text = CountryName
                  Exit For
                End If

              Next
            Catch
            End Try

          Case "phone"
            TextPhone.Text = tblValues(1)

          Case "fax"
            TextFax.Text = tblValues(1)

          Case "optin"
            If tblValues(1) = "True" Then
              CheckOptin.Checked = True
            Else
              CheckOptin.Checked = False
            End If

        End Select
      End If
    Next k
  End If

  ' The login dialog is disposed whatever its result.
  frm.Dispose()

End Sub

''' <summary>
''' Each tick removes one recorded attempt, down to zero, so the lock from ButOK_Click lifts over
''' time.
''' </summary>
Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
    If g_attempts > 0 Then g_attempts = g_attempts - 1
End Sub

End Class
