''' <summary>
''' Form class whose shown code declares no members of its own.
''' </summary>
Public Class FormWait
End Class
