' Collects keywords, description, author, creation date and language and turns them into HTML META
' tag text. OK builds five tags into generatedtexte, sets blnOkPressed and closes the form; Cancel
' only closes it. Neither button sets a DialogResult, so the caller must check blnOkPressed before
' reading generatedtexte. When the kernel's mobile flag is set, mobile.ico from the executable's
' folder replaces the form icon.
Imports VB = Microsoft.VisualBasic

Public Class FormMetaGenerator
    Inherits System.Windows.Forms.Form

    Public generatedtexte As String
    Public m_kernel As LMHypKernelWrp9.CLMKernel

    Public Sub New(ByRef kern As LMHypKernelWrp9.CLMKernel)
        MyBase.New()
        InitializeComponent()
        m_kernel = kern
        ' icône de la boite de dialogue
        If m_kernel.isjQueryMobileVersion Then
            Dim sInfo As New IO.FileInfo(System.Windows.Forms.Application.ExecutablePath)
            Icon = New Icon(sInfo.Directory.FullName & "\mobile.ico")
        End If
        LMInitControls(Me.Controls, m_kernel)
    End Sub

    Public blnOkPressed As Boolean = False
    Private ResMan As System.Resources.ResourceManager = New System.Resources.ResourceManager("RalreRel.strings", Me.GetType().Assembly())

    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOK.Click
        blnOkPressed = True
        ' Cleared first so the result holds only the tags from this press; the last tag has no
        ' trailing line break.
        generatedtexte = ""
        generatedtexte = generatedtexte & "<META NAME=" & Chr(34) & "KEYWORDS" & Chr(34) & " CONTENT=" & Chr(34) & AttrEncode(TextKeyWords.Text) & Chr(34) & ">" & vbCrLf
        generatedtexte = generatedtexte & "<META NAME=" & Chr(34) & "DESCRIPTION" & Chr(34) & " CONTENT=" & Chr(34) & AttrEncode(TextDescription.Text) & Chr(34) & ">" & vbCrLf
        generatedtexte = generatedtexte & "<META NAME=" & Chr(34) & "AUTHOR" & Chr(34) & " CONTENT=" & Chr(34) & AttrEncode(TextAuthor.Text) & Chr(34) & ">" & vbCrLf
        generatedtexte = generatedtexte & "<META NAME=" & Chr(34) & "CREATION_DATE" & Chr(34) & " CONTENT=" & Chr(34) & AttrEncode(TextCreationDate.Text) & Chr(34) & ">" & vbCrLf
        generatedtexte = generatedtexte & "<META HTTP-EQUIV=" & Chr(34) & "CONTENT-LANGUAGE" & Chr(34) & " CONTENT=" & Chr(34) & AttrEncode(TextLanguage.Text) & Chr(34) & ">"
        Me.Close()
    End Sub

    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Escapes only double quotes, so a value cannot end the CONTENT attribute early: say "hi"
    ''' becomes say &amp;quot;hi&amp;quot;.
    ''' </summary>
    Private Function AttrEncode(ByVal s As String) As String
        Return s.Replace(Chr(34), "&quot;")
    End Function
End Class
