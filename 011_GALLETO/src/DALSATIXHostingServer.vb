''' <summary>
''' One FTP server connection: where the site goes (host, port, account, remote folder) and, for
''' the maker's hosting plans, the domain and the date the plan was created.
''' </summary>
Public Class DALSATIXHostingServer
    Public displayName As String
    Public domain As String
    Public host As String
    Public port As Integer
    Public username As String
    Public password As String
    Public folder As String
    Public defaultFolder As String
    Public type As ConnectionType
    ''' <summary>DateTime.MinValue (year 1) when no plan was bought or created.</summary>
    Public creationDate As DateTime

    Public Sub New(ByVal displayName As String, ByVal domain As String, ByVal host As String, ByVal port As Integer, ByVal username As String, ByVal password As String, ByVal folder As String, ByVal defaultFolder As String, ByVal type As ConnectionType, ByVal creationDate As DateTime)
        Me.displayName = displayName
        Me.domain = domain
        Me.host = host
        Me.port = port
        Me.username = username
        Me.password = password
        Me.folder = folder
        Me.defaultFolder = defaultFolder
        Me.type = type
        Me.creationDate = creationDate
    End Sub

    ''' <summary>The server lists (sorted combo boxes) show the display name.</summary>
    Public Overrides Function ToString() As String
        Return displayName
    End Function
End Class
