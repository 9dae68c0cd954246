''' <summary>
''' Lists the connections kept with the other projects beside this one (the project folders next
''' to its own), so one of them can be taken over; each row's Tag is its DALSATIXHostingServer.
''' </summary>
Public Class FormImportedConnections
    Private m_resman As New Resources.ResourceManager("GALLETO.strings", GetType(FormImportedConnections).Assembly)

    Public Sub New(ByVal proj As LMHypAppWRP9.CLMProject, ByVal kernel As LMHypKernelWrp9.CLMKernel)
        InitializeComponent()
        If kernel Is Nothing OrElse kernel.ScnPath = "" Then Return
        Dim own As New IO.DirectoryInfo(kernel.ScnPath)
        If own.Parent Is Nothing Then Return
        Dim hosting As New DALSATIXHosting("", "", proj)
        For Each folder As IO.DirectoryInfo In own.Parent.GetDirectories()
            If folder.FullName.TrimEnd("\"c, "/"c) = own.FullName.TrimEnd("\"c, "/"c) Then Continue For
            hosting.Read(IO.Path.Combine(folder.FullName, DALSATIXHosting.CONNECTIONS_FILE))
            For Each server As DALSATIXHostingServer In hosting.m_servers
                Dim itm As ListViewItem = ListView1.Items.Add(server.displayName)
                itm.SubItems.Add(server.host)
                itm.SubItems.Add(folder.Name)
                itm.Tag = server
            Next
        Next
    End Sub

    Private Sub ButOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButOK.Click
        If ListView1.SelectedItems.Count <> 1 Then
            MsgBox(m_resman.GetString("RES_SELECT1CON"))
            Return
        End If
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
