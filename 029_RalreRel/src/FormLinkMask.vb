' A dialog that lets the user pick a mask either as an image file or as a grey value from 0 to
' 255, and passes the choice back through the single Source string. Init must be called first so
' the file opener and the colour combo get the kernel. OK or Enter checks the selected mode before
' closing with OK, while Cancel or Escape closes with Cancel. Both only hide the form, so the
' caller can still read Source and GreyValue afterwards.
Imports System.IO
Imports LMUtilRes9

Imports LMHypKernelWrp9


Public Class FormLinkMask
    Dim OpenFile As New ClassOpenFile

    Dim m_kernel As CLMKernel

    Public Sub Init(ByVal kern As CLMKernel)
        OpenFile.m_kernel = kern
        Me.m_kernel = kern
        UcLibColorCombo1.Init(kern)
    End Sub

    Dim ResMan As New System.Resources.ResourceManager("RalreRel.strings", Me.GetType().Assembly)

    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOK.Click
        If radImage.Checked And txtSource.Text = "" Then
            MsgBox(ResMan.GetString("RES_MUST_SELECT_MASK_FILE"), MsgBoxStyle.Exclamation, ResMan.GetString("RES_ERROR"))
            Exit Sub
        End If
        ' The value is refused when CInt fails, when it is outside 0 to 255, or when the box is
        ' empty. Or does not short-circuit, so GreyValue is read even when conversion fails, and
        ' it then gives 0. CInt rounds decimals, so "12.6" passes as 13.
        If radGreyValue.Checked AndAlso (Not GreyValueConverts() Or GreyValue < 0 Or GreyValue > 255 Or txtGreyValue.Text = "") Then
            MsgBox(ResMan.GetString("RES_BAD_GREY_VALUE"), MsgBoxStyle.Exclamation, ResMan.GetString("RES_ERROR"))
            Exit Sub
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Hide()
    End Sub

    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Hide()
    End Sub

    Private Sub butOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOpen.Click
        Dim szPath As String
        Try
            ' Any error from the file dialog is swallowed, and the text box changes only when the
            ' returned path names an existing file.
            szPath = OpenFile.GetImageFile(Me, txtSource.Text, True)

            If File.Exists(szPath) Then
                txtSource.Text = szPath
            End If
        Catch

        End Try
    End Sub

    Private Sub radImage_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radImage.CheckedChanged
        panImage.Enabled = radImage.Checked
    End Sub

    Private Sub radGreyValue_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radGreyValue.CheckedChanged
        panGreyValue.Enabled = radGreyValue.Checked
    End Sub

    Private Function GreyValueConverts() As Boolean
        Try
            Dim re As Integer = CInt(txtGreyValue.Text)
            Return True
        Catch
            Return False
        End Try
    End Function

    Public ReadOnly Property GreyValue() As Integer
        Get
            ' Falls back to 0 when the text does not convert, so a bad entry is only caught by the
            ' OK check.
            Dim re As Integer = 0
            Try
                re = CInt(txtGreyValue.Text)
            Catch

            End Try
            Return re
        End Get
    End Property

    Public Overloads Property Source() As String
        Get
            If radImage.Checked Then
                Return txtSource.Text
            Else
                ' A grey value of 128 gives "Value:128".
                Return "Value:" & GreyValue
            End If
        End Get
        Set(ByVal Value As String)
            If Value.StartsWith("Value:") Then
                radGreyValue.Checked = True
                ' Mid counts from 1, so starting at 7 skips the six characters of "Value:". For
                ' example, "Value:128" puts "128" in the box. Any other string is treated as an
                ' image path.
                txtGreyValue.Text = Strings.Mid(Value, 7)
            Else
                radImage.Checked = True
                txtSource.Text = Value
            End If
        End Set
    End Property

    Protected Overrides Function ProcessDialogKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' Escape and Enter go through the button handlers, so closing by keyboard gets the same
        ' checks. Other keys get the default handling.
        If keyData = Keys.Escape Then
            butCancel_Click(Nothing, Nothing)
            Return True
        ElseIf keyData = Keys.Enter Or keyData = Keys.Return Then
            butOK_Click(Nothing, Nothing)
            Return True
        End If
        Return MyBase.ProcessDialogKey(keyData)
    End Function

End Class
