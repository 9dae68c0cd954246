' Loads a text file into a list holding one string per line, can write those lines back out, and
' finds the first line that contains a tag, ignoring case.
Imports System
Imports System.IO
Imports System.Collections
Public Class FileArray
    Inherits ArrayList
    Sub New(ByVal filename As String)
        Dim s As New StreamReader(filename)
        Dim str As String
        While s.EndOfStream = False
            str = s.ReadLine()
            Me.Add(str)
        End While
        s.Close()
    End Sub
    Public Sub SaveAs(ByVal filename As String)
        Dim sw As New StreamWriter(filename)
        Dim str As String
        For Each str In Me
            sw.WriteLine(str)
        Next
        sw.Close()

    End Sub
    Public Function LocateTag(ByVal tag As String) As Integer
        Return LocateTag(tag, 0)
    End Function
    ''' <summary>
    ''' Scans forward from start and returns the first index whose line contains the tag once both
    ''' are upper-cased, so "&lt;title&gt;" matches "&lt;TITLE&gt;x". Returns -1 when no line
    ''' matches or start is at or past Count.
    ''' </summary>
    Public Function LocateTag(ByVal tag As String, ByVal start As Integer) As Integer
        Dim i As Integer
        i = start
        While i < Me.Count
            If Me.Item(i).ToString.ToUpper.Contains(tag.ToUpper) Then
                Return i
            End If
            i = i + 1
        End While
        Return -1
    End Function
End Class
