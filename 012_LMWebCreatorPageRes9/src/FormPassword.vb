' Edits a page's password protection: the on/off switch, login, password, session time and the
' page to show on error. Fields are filled from the page on the first activation and only when the
' application option SHOW_PAGEPASSWORD equals 1. Each box is checked as focus leaves it. OK writes
' the values back after pushing an undo entry. Enter and Escape are routed through
' ProcessDialogKey, and the kernel taken from the page is used for validation, undo and the page
' chooser.
Option Strict Off
Option Explicit On
Imports RalreRel


Partial Public Class FormPassword
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Set after the first activation so that later activations, such as returning from the page
    ''' chooser, do not reload the page's values over the user's edits.
    ''' </summary>
    Private m_blnInitDone As Boolean
    Public m_page As LMHypPageWRP9.CLMPage = Nothing
    Public m_kernel As LMHypKernelWrp9.CLMKernel = Nothing
    ''' <summary>
    ''' Supplies the localized texts for every message box in this dialog, read from the assembly's
    ''' strings resources.
    ''' </summary>
    Dim ResMan As System.Resources.ResourceManager = New System.Resources.ResourceManager("LMWebCreatorPageRes9.strings", Me.GetType().Assembly)

    Public Sub New(ByVal pg As LMHypPageWRP9.CLMPage)
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        m_page = pg
        ' The kernel is taken from the page before LMInitControls, which is given it.
        m_page.GetKernel(m_kernel)

        ' VBHelpers define for each resource file type libraries
        '=============================================
        VBHelpers.LMInitControls(Me.Controls, m_kernel)

        '============================================
    End Sub

    Protected Overrides Sub OnActivated(ByVal e As System.EventArgs)
        If m_blnInitDone Then Exit Sub
        m_page.GetKernel(m_kernel)

        ' When the option is not 1, no field is loaded and MainPanelPassword keeps its designer
        ' visibility.
        If m_kernel.IsApplicationOptionSet("SHOW_PAGEPASSWORD") = 1 Then
            CheckPassword.Checked = m_page.IsPassword
            PanelPassword.Enabled = m_page.IsPassword
            TextLogin.Text = m_page.Login
            TextPassword.Text = m_page.Password
            ' The page stores seconds and the box shows minutes, so a TimeSession of 90 appears as
            ' "1.5".
            TextSessionTime.Text = CStr(m_page.TimeSession / 60.0#)
            txtPageError.Text = m_page.PageError
            MainPanelPassword.Visible = True
        End If

        m_blnInitDone = True
    End Sub

    Private Sub ButOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButOk.Click
        ' Empty login or password is rejected only while protection is checked, and the dialog
        ' stays open.
        If ((CheckPassword.Checked = True) AndAlso ((TextLogin.Text = "") Or (TextPassword.Text = ""))) Then
            MsgBox(ResMan.GetString("RES_LOGINPASSWORD_EMPTY"), MsgBoxStyle.Exclamation, ResMan.GetString("RES_ERROR"))
            Exit Sub
        End If
        ' The undo entry is recorded before any property changes, so undo restores the page's
        ' earlier values; it is pushed even when the option is off and nothing is written.
        m_kernel.PushUndoModifyObject(m_page, False)
        If m_kernel.IsApplicationOptionSet("SHOW_PAGEPASSWORD") = 1 Then
            m_page.IsPassword = PanelPassword.Enabled
            m_page.Login = TextLogin.Text
            m_page.Password = TextPassword.Text
            ' Minutes are turned back into seconds: "1.5" gives 90, and "0.01" gives 0.6, which
            ' CInt rounds to 1.
            m_page.TimeSession = CInt(CDbl(TextSessionTime.Text) * 60.0#)
            m_page.PageError = txtPageError.Text
        End If
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    ''' <summary>
    ''' Runs when focus leaves the box, and does nothing until the kernel exists. For an empty or
    ''' rejected name, Cancel reverts the last edit and lets focus go; OK keeps focus in the box.
    ''' </summary>
    Private Sub TextLogin_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextLogin.Validating
        Dim intReturn As Integer

        If m_kernel Is Nothing Then Exit Sub

        If TextLogin.Text = "" Then
            intReturn = MsgBox(ResMan.GetString("RES_GENERAL_BAD_JAVASCRIPT_NAME"), MsgBoxStyle.OkCancel + MsgBoxStyle.Exclamation, ResMan.GetString("RES_ERROR"))
            If intReturn = MsgBoxResult.Cancel Then
                TextLogin.Undo()
            Else
                e.Cancel = True
            End If
        Else
            Dim ReturnValue As New VBHelpers
            If Not ReturnValue.IsObjectNameValid(m_kernel, TextLogin.Text) Then
                intReturn = MsgBox(ResMan.GetString("RES_GENERAL_BAD_JAVASCRIPT_NAME"), MsgBoxStyle.OkCancel + MsgBoxStyle.Exclamation, ResMan.GetString("RES_ERROR"))
                If intReturn = MsgBoxResult.Cancel Then
                    TextLogin.Undo()
                Else
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The password must pass the same name check as the login, with the same OK and Cancel
    ''' handling.
    ''' </summary>
    Private Sub TextPassword_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextPassword.Validating
        Dim intReturn As Integer

        If m_kernel Is Nothing Then Exit Sub

        If TextPassword.Text = "" Then
            intReturn = MsgBox(ResMan.GetString("RES_GENERAL_BAD_JAVASCRIPT_NAME"), MsgBoxStyle.OkCancel + MsgBoxStyle.Exclamation, ResMan.GetString("RES_ERROR"))
            If intReturn = MsgBoxResult.Cancel Then
                TextPassword.Undo()
            Else
                e.Cancel = True
            End If
        Else
            Dim ReturnValue As New VBHelpers
            If Not ReturnValue.IsObjectNameValid(m_kernel, TextPassword.Text) Then
                intReturn = MsgBox(ResMan.GetString("RES_GENERAL_BAD_JAVASCRIPT_NAME"), MsgBoxStyle.OkCancel + MsgBoxStyle.Exclamation, ResMan.GetString("RES_ERROR"))
                If intReturn = MsgBoxResult.Cancel Then
                    TextPassword.Undo()
                Else
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

    Private Sub TextSessionTime_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextSessionTime.Validating
        ' Any text CInt cannot convert jumps to errHandler. Text such as "1.5" converts and
        ' passes, while "abc" fails.
        On Error GoTo errHandler
        Dim varret As Object
        Dim intReturn As Integer

        varret = CInt(TextSessionTime.Text)
        Exit Sub
errHandler:
        intReturn = MsgBox(ResMan.GetString("RES_GENERAL_BAD_SESSIONTIME"), MsgBoxStyle.OkCancel + MsgBoxStyle.Exclamation, ResMan.GetString("RES_ERROR"))
        If intReturn = MsgBoxResult.Cancel Then
            TextSessionTime.Undo()
        Else
            e.Cancel = True
        End If
    End Sub

    Private Sub CheckPassword_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckPassword.CheckedChanged
        ' Keeps the login fields usable only while protection is checked; OK later reads this
        ' Enabled state as IsPassword.
        PanelPassword.Enabled = CheckPassword.Checked
    End Sub

    Protected Overrides Function ProcessDialogKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If keyData = System.Windows.Forms.Keys.Escape Then
            DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Close()
            Return True
            'Send the OK, ENTER key, to the OK button
        ElseIf keyData = System.Windows.Forms.Keys.Enter Then
            ' Enter runs the same steps as the OK button. The handler does not use its arguments.
            ' Enter leaves no box, so the session time box's check runs here, as leaving it would.
            Dim ev As New System.ComponentModel.CancelEventArgs()
            If Me.ActiveControl Is TextSessionTime Then TextSessionTime_Validating(TextSessionTime, ev)
            ' The user chose OK on the error message, so the dialog stays open with focus in the
            ' box.
            If ev.Cancel Then Return True
            ' If the login or password check fails, the dialog stays open.
            ButOk_Click(Nothing, Nothing)
            Return True
        Else
            Return MyBase.ProcessDialogKey(keyData)
        End If
    End Function

    Private Sub butDelLink_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDelLink.Click
        txtPageError.Text = ""
    End Sub

    Private Sub butExistingPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butExistingPage.Click
        Dim frm As RalreRel.FormPageChooser

        ' The chooser starts on the current error page name, which is copied back only when the
        ' chooser returns OK.
        frm = New RalreRel.FormPageChooser(m_kernel)
        frm.PageName = txtPageError.Text
        frm.ShowDialog(Me)

        If frm.DialogResult = DialogResult.OK Then
            txtPageError.Text = frm.PageName
        End If
        ' The chooser is disposed here because a form shown with ShowDialog is not disposed when
        ' it closes.
        frm.Dispose()
    End Sub

    Private Sub txtPageError_TextChanged() Handles txtPageError.TextChanged
        ' The clear button is enabled only while there is an error page to clear.
        If txtPageError.Text = "" Then
            butDelLink.Enabled = False
        Else
            butDelLink.Enabled = True
        End If
    End Sub
End Class
