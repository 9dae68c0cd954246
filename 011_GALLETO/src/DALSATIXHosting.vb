Imports System.Globalization
Imports System.IO

''' <summary>
''' The server connections of a project, kept with the project in its folder (CONNECTIONS_FILE):
''' the servers, the project's default connection and its remote folder. The maker's hosting
''' service adds the web solutions bought with the licence and the demo hosting plans.
''' </summary>
Public Class DALSATIXHosting
    ''' <summary>The file in the project folder that keeps the project's connections.</summary>
    Friend Const CONNECTIONS_FILE As String = "connections.txt"

    ''' <summary>The maker's hosting service (web solutions, demo plans); not reachable here.</summary>
    Private Const SERVICE_URL As String = "http://hosting-service.example/"

    Private Const DATE_FORMAT As String = "yyyy-MM-dd HH:mm:ss"

    Public m_proj As LMHypAppWRP9.CLMProject
    Public m_servers As New List(Of DALSATIXHostingServer)
    ''' <summary>Display name of the project's default connection ("" when none).</summary>
    Public m_defaultCon As String = ""
    ''' <summary>Remote folder of the default connection.</summary>
    Public m_remoteFolder As String = ""
    ''' <summary>The message of the last failed service request.</summary>
    Public m_lastError As String = ""

    Private m_serial As String
    Private m_activationKey As String

    Public Sub New(ByVal serial As String, ByVal activationKey As String, ByVal proj As LMHypAppWRP9.CLMProject)
        m_serial = serial
        m_activationKey = activationKey
        m_proj = proj
    End Sub

    ''' <summary>The connections file of a project; "" when the project has no folder yet.</summary>
    Friend Shared Function ConnectionsFile(ByVal proj As LMHypAppWRP9.CLMProject) As String
        If proj Is Nothing Then Return ""
        Dim kernel As LMHypKernelWrp9.CLMKernel = Nothing
        proj.GetKernel(kernel)
        If kernel Is Nothing OrElse kernel.ScnPath = "" Then Return ""
        Return kernel.ScnPath & CONNECTIONS_FILE
    End Function

    ''' <summary>Reads the connections kept with the project (none when it keeps none).</summary>
    Public Sub LoadProjectConnection()
        Read(ConnectionsFile(m_proj))
    End Sub

    ''' <summary>
    ''' Reads a connections file in the engine's block format: a HOSTING block (DEFAULTCON,
    ''' REMOTEFOLDER) and one SERVER block per connection, one KEY:value a line.
    ''' </summary>
    Friend Sub Read(ByVal file As String)
        m_servers.Clear()
        If file = "" OrElse Not IO.File.Exists(file) Then Return
        Dim values As Dictionary(Of String, String) = Nothing
        Dim block As String = ""
        For Each line As String In IO.File.ReadAllLines(file, Text.Encoding.UTF8)
            If line.EndsWith(" {") Then
                block = line.Substring(0, line.Length - 2)
                values = New Dictionary(Of String, String)
            ElseIf line = "}" AndAlso values IsNot Nothing Then
                If block = "HOSTING" Then
                    m_defaultCon = Value(values, "DEFAULTCON")
                    m_remoteFolder = Value(values, "REMOTEFOLDER")
                ElseIf block = "SERVER" Then
                    Dim created As DateTime = DateTime.MinValue
                    DateTime.TryParseExact(Value(values, "CREATIONDATE"), DATE_FORMAT, CultureInfo.InvariantCulture, DateTimeStyles.None, created)
                    m_servers.Add(New DALSATIXHostingServer(Value(values, "DISPLAYNAME"), Value(values, "DOMAIN"), Value(values, "HOST"), CInt(Val(Value(values, "PORT"))), Value(values, "USERNAME"), Value(values, "PASSWORD"), Value(values, "FOLDER"), Value(values, "DEFAULTFOLDER"), CType(CInt(Val(Value(values, "TYPE"))), ConnectionType), created))
                End If
                values = Nothing
            ElseIf values IsNot Nothing AndAlso line.IndexOf(":"c) > 0 Then
                values(line.Substring(0, line.IndexOf(":"c))) = line.Substring(line.IndexOf(":"c) + 1)
            End If
        Next
    End Sub

    Private Shared Function Value(ByVal values As Dictionary(Of String, String), ByVal key As String) As String
        Dim v As String = Nothing
        If values.TryGetValue(key, v) Then Return v
        Return ""
    End Function

    ''' <summary>Writes the connections to the project's connections file.</summary>
    Public Sub Save()
        Dim file As String = ConnectionsFile(m_proj)
        If file = "" Then Return
        Dim lines As New List(Of String) From {"HOSTING {", "DEFAULTCON:" & m_defaultCon, "REMOTEFOLDER:" & m_remoteFolder, "}"}
        For Each s As DALSATIXHostingServer In m_servers
            lines.AddRange(New String() {"SERVER {", "DISPLAYNAME:" & s.displayName, "TYPE:" & CInt(s.type), "DOMAIN:" & s.domain, "HOST:" & s.host,
                "PORT:" & s.port, "USERNAME:" & s.username, "PASSWORD:" & s.password, "FOLDER:" & s.folder, "DEFAULTFOLDER:" & s.defaultFolder,
                "CREATIONDATE:" & If(s.creationDate = DateTime.MinValue, "", s.creationDate.ToString(DATE_FORMAT, CultureInfo.InvariantCulture)), "}"})
        Next
        IO.File.WriteAllLines(file, lines, New Text.UTF8Encoding(False))
    End Sub

    ''' <summary>The web solutions bought with the licence (serial and activation key).</summary>
    Public Sub FetchWebSolutions()
        Fetch("websolutions?serial=" & Uri.EscapeDataString(m_serial) & "&key=" & Uri.EscapeDataString(m_activationKey), ConnectionType.WEBSOLUTION)
    End Sub

    ''' <summary>The demo hosting plan of a code the maker sent by e-mail.</summary>
    Public Sub FetchDemoHosting(ByVal code As String)
        Fetch("demohosting?code=" & Uri.EscapeDataString(code), ConnectionType.TRIAL)
    End Sub

    ''' <summary>
    ''' Asks the hosting service and puts the servers of its reply in m_servers. The reply holds
    ''' "name": "value" lines, a "domain" line starting each server, or an "error" line. On failure
    ''' m_servers stays empty and m_lastError tells why.
    ''' </summary>
    Friend Sub Fetch(ByVal query As String, ByVal type As ConnectionType)
        m_servers.Clear()
        m_lastError = ""
        Dim reply As String
        Try
            Dim request As Net.WebRequest = Net.WebRequest.Create(SERVICE_URL & query)
            request.Timeout = 15000
            Using response As Net.WebResponse = request.GetResponse(), reader As New StreamReader(response.GetResponseStream())
                reply = reader.ReadToEnd()
            End Using
        Catch ex As Exception
            m_lastError = ex.Message
            Return
        End Try

        Dim lines As New StringArray(reply)
        Dim errorLine As Integer = lines.LocateTag("""error""")
        If errorLine <> -1 Then
            m_lastError = lines.ParseValue(lines(errorLine))
            Return
        End If
        Dim first As Integer = lines.LocateTag("""domain""")
        While first <> -1
            Dim nextServer As Integer = lines.LocateTag("""domain""", first + 1)
            Dim field = Function(name As String) As String
                            Dim i As Integer = lines.LocateTag("""" & name & """", first)
                            If i = -1 OrElse (nextServer <> -1 AndAlso i > nextServer) Then Return ""
                            Return lines.ParseValue(lines(i))
                        End Function
            Dim created As DateTime = DateTime.MinValue
            DateTime.TryParseExact(field("creationDate"), DATE_FORMAT, CultureInfo.InvariantCulture, DateTimeStyles.None, created)
            Dim port As Integer = CInt(Val(field("port")))
            m_servers.Add(New DALSATIXHostingServer(field("domain"), field("domain"), field("host"), If(port = 0, 21, port), field("username"), field("password"), field("folder"), field("folder"), type, created))
            first = nextServer
        End While
        If m_servers.Count = 0 Then
            m_lastError = New Resources.ResourceManager("GALLETO.strings", GetType(DALSATIXHosting).Assembly).GetString("RES_DOMAIN_ERROR_UNSPECIFIED")
        End If
    End Sub
End Class
