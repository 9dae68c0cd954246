''' <summary>
''' Form class declaring no members of its own in this definition.
''' </summary>
Public Class FormDomainLogin

End Class
