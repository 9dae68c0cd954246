Imports System.Runtime.InteropServices

<Microsoft.VisualBasic.ComClass("379D48F1-3D5B-49E4-A4C1-D3FFC30AB391", "EFD466E4-DE0D-4573-BC6C-16546342E143", "65D5D537-780E-4D4E-9BE9-D063D42973CA")> _
 Public Class ComFileNotFound
    Public Const ClassId As String = "379D48F1-3D5B-49E4-A4C1-D3FFC30AB391"
    Public Const InterfaceId As String = "EFD466E4-DE0D-4573-BC6C-16546342E143"
    Public Const EventsId As String = "65D5D537-780E-4D4E-9BE9-D063D42973CA"
    ''' <summary>
    ''' Returns 0 for delete, 1 for ignore and -1 for stop. Cancel, or OK with no option checked,
    ''' also returns -1.
    ''' </summary>
    Public Function Execute(ByVal Filename As String, ByVal PageName As String, ByVal ObjectName As String, ByVal lang As String) As Long
        Dim myForm As FormFileNotFound = New FormFileNotFound(Filename, PageName, ObjectName, lang)

        If (myForm.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            If (myForm.radDelete.Checked) Then Return 0
            If (myForm.radIgnore.Checked) Then Return 1
            If (myForm.radStop.Checked) Then Return -1
        End If
        myForm.Dispose()
        myForm = Nothing
        Return - 1
    End Function

End Class
