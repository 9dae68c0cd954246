''' <summary>
''' Holds a file name and a color string, with no logic.
''' </summary>
Public Class Mask
    Public Filename As String
    Public Color As String
End Class
