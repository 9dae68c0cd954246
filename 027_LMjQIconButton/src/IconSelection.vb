''' <summary>
''' Holds an immutable name and value pair, with setters private so both are fixed by the
''' constructor. ToString treats Value as hex digits after an F: for Value "000" it parses
''' "&amp;HF000" as 61440 and returns the character U+F000.
''' </summary>
Public Class IconSelection
    Private m_name As String
    Private m_value As String

    Public Sub New(ByVal name As String, ByVal value As String)
        m_name = name
        m_value = value
    End Sub

    Public Property Name() As String
        Get
            Return m_name
        End Get
        Private Set(ByVal value As String)
            m_name = value
        End Set
    End Property

    Public Property Value() As String
        Get
            Return m_value
        End Get
        Private Set(ByVal value As String)
            m_value = value
        End Set
    End Property

    Public Overrides Function ToString() As String
        Dim strvalue = "&HF" + Value
        Return Char.ConvertFromUtf32(CInt(strvalue)).ToString()
    End Function

End Class
