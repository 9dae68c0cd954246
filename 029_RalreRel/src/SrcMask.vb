''' <summary>
''' Pairs a file name with a Collection that starts out empty.
''' </summary>
Public Class SrcMask
    Public Filename As String
    Public Masks As Collection

    Public Sub New()
        Masks = New Collection
    End Sub

End Class
