' Holds a text file as a list of lines that can be searched and written back. The constructor
' reads every line, SaveAs writes them one per line, and LocateTag returns the index of the first
' line at or after start that contains the tag ignoring case, or -1; "<body" finds "<BODY
' class=x>".
Imports System.IO

Public Class FileArray
    Inherits ArrayList

    Public Sub New(ByVal filename As String)
        MyBase.New()
        Dim allFile As New StreamReader(filename)
        While Not allFile.EndOfStream
            Me.Add(allFile.ReadLine())
        End While
        allFile.Close()
    End Sub

    Public Sub SaveAs(ByVal filename As String)
        Dim allFile As New StreamWriter(filename)
        For Each Line As String In Me
            allFile.WriteLine(Line)
        Next
        allFile.Close()
    End Sub

    Public Function LocateTag(ByVal tag As String) As Integer
        LocateTag = LocateTag(tag, 0)
    End Function

    Public Function LocateTag(ByVal tag As String, ByVal start As Integer) As Integer
        For Index As Integer = start To Me.Count - 1
            If Me(Index).ToString.ToUpper.Contains(tag.ToUpper) Then
                Return Index
            End If
        Next
        Return -1
    End Function

End Class
