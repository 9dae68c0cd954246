' Shows a demo activation dialog. The constructor stores the kernel and licence objects and puts
' the licence code in the ID box. From there the user can copy that ID, email it, or paste an
' activation code back. OK cleans the pasted code and gives it to the licence to check, while
' Cancel only sets the dialog result. The licence field must be set before any handler runs, which
' the constructor does.
Imports LMHypAppWRP9
Imports LMHypKernelWrp9
Imports System.Windows.Forms

Public Class FormDemoCode

    Public m_licence As CLMLicence
    Public m_kernel As CLMKernel
    ''' <summary>
    ''' Looks up the localized message, title and email strings in the DrareVex.strings resources of
    ''' this form's assembly.
    ''' </summary>
    Public m_ResMan As New Resources.ResourceManager("DrareVex.strings", Me.GetType().Assembly)

    Private Sub Button1_Click( _
      ByVal sender As System.Object, _
      ByVal e As System.EventArgs) Handles ButCopy.Click

        ' Selecting everything first makes Copy put the whole ID on the Clipboard, and the
        ' selection is then cleared.
        TextBoxID.SelectAll()
        ' Copy text into the Clipboard.
        TextBoxID.Copy()

        ' Unselect the text and move the cursor to 
        ' the beginning.
        TextBoxID.SelectionStart = 0
        TextBoxID.SelectionLength = 0

    End Sub


    Private Sub ButOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButOK.Click

        Dim code As String

        code = TextBoxCode.Text
        ' Each marker line is removed only on an exact match, so a marker with other spacing or
        ' case stays in the code.
        code = Replace(code, "--- BEGIN DALSATIX ACTIVATION CODE ---", "")
        code = Replace(code, "--- END DALSATIX ACTIVATION CODE ---", "")
        code = Replace(code, "--- BEGIN DALSATIX CLIENT ID CODE ---", "")
        code = Replace(code, "--- END DALSATIX CLIENT ID CODE ---", "")
        ' Only CRLF pairs and spaces are removed, so tabs or lone line feeds reach SetCodeDemo.
        code = Replace(code, vbCrLf, "")
        code = Replace(code, " ", "")
        m_licence.SetCodeDemo(code)

        ' A nonzero result counts as accepted. On failure the handler returns early and the dialog
        ' stays open for another try.
        If m_licence.IsValidDemo(0) <> 0 Then
            MsgBox(m_ResMan.GetString("RES_ACTIVATION_SUCCESS_MSG"), MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, m_ResMan.GetString("RES_SUCCESS"))
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Else
            MsgBox(m_ResMan.GetString("RES_ACTIVATION_FAILED"), MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, m_ResMan.GetString("RES_EVALUATION_FAILED_TITLE"))
            Exit Sub
        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub ButCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Function GetLink() As String
        ' Each field ends with %0D%0A, a URL-encoded CRLF, so the mail body shows one name=value
        ' pair per line, for example batch=12.
        GetLink = "Language=" + m_ResMan.GetString("RES_REG_LANG") + "%0D%0A"
        GetLink = GetLink + "idmachine=" + m_licence.GetCode() + "%0D%0A"
        GetLink = GetLink + "optin=True%0D%0A"
        GetLink = GetLink + "batch=" + m_licence.GetBatchNumber().ToString() + "%0D%0A"
    End Function

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        System.Diagnostics.Process.Start("mailto:info@vendor.example?subject=" + m_ResMan.GetString("RES_EVALUATION_EMAIL_TITLE") + "&body=" + GetLink())
    End Sub

    Public Sub New(ByRef kern As CLMKernel, ByRef lic As CLMLicence)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' The icon is read from the executable's folder. If the file is missing, the Icon
        ' constructor throws and the form is not created.
        If kern.isjQueryMobileVersion() Then

            Dim FileInfo As New System.IO.FileInfo(System.Windows.Forms.Application.ExecutablePath)
            Me.Icon = New System.Drawing.Icon(FileInfo.Directory.FullName + "\mobile.ico")

        End If

        Me.m_licence = lic
        Me.m_kernel = kern
        RalreRel.VBHelpers.LMInitControls(Me.Controls, m_kernel)
        ' This is the same licence code that the copy button and the email body use.
        Me.TextBoxID.Text = m_licence.GetCode()
    End Sub

End Class
