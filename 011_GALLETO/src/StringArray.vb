''' <summary>
''' Splits text into trimmed lines, finds the first line containing a tag case-insensitively, and
''' extracts the trimmed value after its first colon.
''' </summary>
Public Class StringArray
    Inherits System.Collections.ArrayList 'StringArray

    Sub New(ByVal buff As String)
        Dim lines() As String = buff.Split(ControlChars.Lf)
        For Each s As String In lines
            ' Trim also drops the carriage return left behind when CRLF text is split on line feed
            ' alone.
            MyBase.Add(s.Trim())
        Next s
        Return
    End Sub 'new

    Function LocateTag(ByVal tag As String) As Int32
        Return LocateTag(tag, 0)
    End Function 'LocateTag

    Function LocateTag(ByVal tag As String, ByVal start As Int32) As Int32
        For i As Int32 = start To (Me.Count - 1)
            ' This is a substring match, so tag "name" also hits a line containing "FirstName".
            If Me.Item(i).ToString().ToUpper.Contains((tag).ToUpper()) Then
                Return i
            End If
        Next


        Return -1
    End Function 'LocateTag

    Function ParseValue(ByVal tag As String) As String
        Dim index As Int32 = tag.IndexOf(":")
        If index = -1 Then Return "" 'if not found, return empty string
        Dim result As String = tag.Substring(index + 1)
        ' For example, "id": "42", gives 42.
        result = result.Trim(" "c, """"c, ","c)
        Return result
    End Function 'ParseValue
End Class 'StringArray
