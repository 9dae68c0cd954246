''' <summary>
''' Dialog for editing one connection record (m_server), with ComboBox1 choosing among four
''' connection kinds. On first activation it copies the record into the text boxes and sizes the
''' window to fit the visible panels. Changing the combo shows or hides panels and resizes the
''' window again. OK validates the inputs, then writes them back into the record and closes the
''' dialog. Several buttons replace or refresh m_server from records fetched elsewhere and then
''' refill the controls, so the caller should read m_server afterwards rather than keep its own
''' reference.
''' </summary>
Public Class FormConnection

    ''' <summary>
    ''' Public so the caller can read the result after the dialog closes; it may be a different
    ''' object from the one passed to the constructor.
    ''' </summary>
    Public m_server As DALSATIXHostingServer = Nothing
    Private m_resman As Resources.ResourceManager = New Resources.ResourceManager("GALLETO.strings", Me.[GetType]().Assembly)
    Private m_proj As LMHypAppWRP9.CLMProject
    ''' <summary>
    ''' Set after the first Activated event so the fill and resize run only once, even though
    ''' Activated fires every time the form regains focus.
    ''' </summary>
    Private m_activated As Boolean = False
    ''' <summary>
    ''' Supplies the server list for the duplicate-name check in OK and the folder override used for
    ''' the default connection.
    ''' </summary>
    Private m_hosting As DALSATIXHosting
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Dim url As String = m_resman.GetString("LMSOFTHOSTINGURL")
        Diagnostics.Process.Start(url)
    End Sub
    ''' <summary>
    ''' Only stores references; the controls are filled later, on first activation. The height of
    ''' 415 is temporary until ResizeForContents replaces it, and the import button is only ever
    ''' made visible here, never hidden.
    ''' </summary>
    Public Sub New(ByVal serv As DALSATIXHostingServer, ByVal proj As LMHypAppWRP9.CLMProject, ByVal enableImport As Boolean, ByVal hosting As DALSATIXHosting)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        m_hosting = hosting

        m_server = serv
        m_proj = proj
        Me.Height = 415

        If enableImport = True Then
            butImport.Visible = True
        End If

	End Sub
    ''' <summary>
    ''' Does nothing when no record is set. Setting ComboBox1.SelectedIndex below fires
    ''' SelectedIndexChanged, which toggles the panels and resizes the window.
    ''' </summary>
    Private Sub FillControls()
        If m_server Is Nothing Then
            Return
        End If
        txtDisplayName.Text = m_server.displayName
        txtDomain.Text = m_server.domain
        txtHost.Text = m_server.host
        txtPassword.Text = m_server.password
        ' For the connection whose display name matches the hosting's default connection, the
        ' hosting's remote folder is shown instead of the record's own folder.
        If m_server.displayName = m_hosting.m_defaultCon Then
            txtRemoteDir.Text = m_hosting.m_remoteFolder
        Else
            txtRemoteDir.Text = m_server.folder
        End If

        txtUsername.Text = m_server.username
        txtPort.Text = m_server.port.ToString()

        lblDomainWS.Text = m_server.domain
        lblDomainDemo.Text = m_server.domain

        ' Maps the record type to combo indexes 0 to 3; an unmatched type leaves the current
        ' selection as it is.
        Select Case m_server.type
            Case ConnectionType.WEBSOLUTION
                ComboBox1.SelectedIndex = 0
                Exit Select
            Case ConnectionType.LMSOFTHOSTING
                ComboBox1.SelectedIndex = 1
                Exit Select
            Case ConnectionType.TRIAL
                ComboBox1.SelectedIndex = 2
                Exit Select
            Case ConnectionType.CUSTOM
                ComboBox1.SelectedIndex = 3
                Exit Select
        End Select
        ' Year 1 is the year of an unset DateTime, so it is treated as "no creation date" and the
        ' labels show the not-available text.
        If m_server.creationDate.Year = 1 Then
            lblExpirationWS.Text = m_resman.GetString("RES_NA")
            lblExpirationDemo.Text = m_resman.GetString("RES_NA")
            If m_server.domain = "" Then
                lblDomainWS.Text = m_resman.GetString("RES_NA")
                lblDomainDemo.Text = m_resman.GetString("RES_NA")
            End If

        Else
            ' Drops the time of day, then adds 90 days for a trial and 365 days for every other
            ' type; a record created on day D shows D+90 as its trial expiry.
            Dim weblife As New DateTime(m_server.creationDate.Year, m_server.creationDate.Month, m_server.creationDate.Day)
            If m_server.type = ConnectionType.TRIAL Then
                Dim time As System.TimeSpan = New System.TimeSpan(90, 0, 0, 0)
                weblife = weblife.Add(time)
            Else
                Dim time As System.TimeSpan = New System.TimeSpan(365, 0, 0, 0)
                weblife = weblife.Add(time)
            End If
            lblExpirationWS.Text = weblife.ToLongDateString()
            lblExpirationDemo.Text = weblife.ToLongDateString()
        End If

    End Sub
    ''' <summary>
    ''' Each failed check shows a message and returns before the record is touched; the fields are
    ''' only written back to the record after every check passes.
    ''' </summary>
    Private Sub ButOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButOK.Click
        If txtDisplayName.Text = "" Then
            MsgBox(m_resman.GetString("RES_NEEDDISPLAYNAME"))
            Return
        End If

        ' The record being edited is skipped by reference, and names are compared in upper case,
        ' so "Site" and "SITE" count as duplicates.
        For Each server As DALSATIXHostingServer In m_hosting.m_servers
            If server Is m_server Then
                'Ignore this one
            Else
                If server.displayName.ToUpper() = txtDisplayName.Text.ToUpper() Then
                    MsgBox(m_resman.GetString("RES_CONALREADYEXISTS"))
                    Return
                End If
            End If
        Next
        ' A web-solution connection is accepted only when its record already carries a creation
        ' date.
        If ComboBox1.SelectedIndex = 0 And m_server.creationDate.Year = 1 Then
            MsgBox(m_resman.GetString("RES_MUSTBUYWEBSOL"))
            Return
        End If
        If txtDomain.Text = "" Then
            MsgBox(m_resman.GetString("RES_PROVIDEDOMAIN"))
            Return
        End If


        ' For a demo connection the code is verified by fetching it, and exactly one returned
        ' server counts as success. Only that count is checked here; butCheck_Click is what adopts
        ' the fetched record.
        If ComboBox1.SelectedIndex = 2 Then
            If txtCode.Text = "" Then
                MsgBox("You must enter the code you got my email for this demo hosting plan", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, m_resman.GetString("RES_ERROR"))
                Return
            End If
            Dim hosting As DALSATIXHosting = New DALSATIXHosting("", "", m_proj)
            hosting.FetchDemoHosting(txtCode.Text)

            If hosting.m_servers.Count <> 1 Then
                MsgBox(hosting.m_lastError, MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, m_resman.GetString("RES_ERROR"))
                Return
            End If
        End If
        If ComboBox1.SelectedIndex = 1 Then
            Dim str As String = txtDomain.Text.ToLower()
            Dim pos As Integer = str.IndexOf("http://")
            If pos <> -1 Then
                txtHost.Text = str.Replace("http://", "ftp://")
            Else

                txtHost.Text = "ftp://" + str
            End If
        End If
        If txtHost.Text = "" Or txtHost.Text = "ftp://" Then

                MsgBox(m_resman.GetString("RES_PROVIDEHOST"))
                Return

        End If
        If txtUsername.Text = "" Then
            MsgBox(m_resman.GetString("RES_PROVIDEUSERNAME"))
            Return
        End If
        m_server.displayName = txtDisplayName.Text
        m_server.domain = txtDomain.Text
        m_server.host = txtHost.Text
        m_server.password = txtPassword.Text
        m_server.folder = txtRemoteDir.Text
        m_server.username = txtUsername.Text
        ' Reverse of the mapping in FillControls; any index other than 0, 1 or 2, including no
        ' selection, is stored as custom.
        If ComboBox1.SelectedIndex = 0 Then
            m_server.type = ConnectionType.WEBSOLUTION
        Else
            If ComboBox1.SelectedIndex = 1 Then
                m_server.type = ConnectionType.LMSOFTHOSTING
            Else
                If ComboBox1.SelectedIndex = 2 Then
                    m_server.type = ConnectionType.TRIAL
                Else
                    m_server.type = ConnectionType.CUSTOM
                End If

            End If

        End If


        ' TryParse writes 0 into i when parsing fails, so the initial 21 is lost; the zero check
        ' below restores 21 for blank, invalid or zero input.
        Dim i As Integer = 21
        Integer.TryParse(txtPort.Text, i)
        If i <> 0 Then
            m_server.port = i
        Else
            m_server.port = 21
        End If
        ' Setting DialogResult closes the modal dialog and reports OK to the caller.
        Me.DialogResult = DialogResult.OK
    End Sub
    ''' <summary>
    ''' Adds up the header height, the panels that are always counted and the optional panels that
    ''' are visible; the demo panel also brings in the code panel. The client width is kept as it
    ''' is.
    ''' </summary>
    Private Sub ResizeForContents()
        Dim y As Integer = 0

        y += PanelHeader.Height

        If PanelHosting.Visible = True Then
            y += PanelHosting.Height
        End If
        If PanelWebSolution.Visible = True Then
            y += PanelWebSolution.Height
        End If
        If panDemo.Visible = True Then
            y += panDemo.Height
            y += (panCode.Height)
        End If


        y += PanelFTPConfig.Height

        y += panDisplayName.Height

        If PanelDomain.Visible = True Then
            y += PanelDomain.Height
        End If

        If PanelHost.Visible = True Then
            y += PanelHost.Height
        End If
        If PanelUserPass.Visible = True Then
            y += PanelUserPass.Height
        End If


        y += PanelFolder.Height

        y += PanelBottom.Height


        Me.ClientSize = New System.Drawing.Size(Me.ClientSize.Width, y)
    End Sub
    Private Sub FormConnection_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If m_activated Then
            Return
        End If
        FillControls()
        ResizeForContents()
        m_activated = True
    End Sub

    ''' <summary>
    ''' Restores the remote folder from the record's default folder.
    ''' </summary>
    Private Sub butDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDefault.Click
        If ComboBox1.SelectedIndex = 0 Then

        End If
        txtRemoteDir.Text = m_server.defaultFolder
    End Sub

	''' <summary>
	''' Refreshes the record from the web solutions fetched with the licence's serial number and
	''' activation key. Each server whose domain matches overwrites the host, port, credentials,
	''' default folder and creation date, and FillControls then discards any unsaved text box edits.
	''' If nothing matches, a message is shown.
	''' </summary>
	Private Sub Button2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
		Dim kernel As LMHypKernelWrp9.CLMKernel = Nothing
		m_proj.GetKernel(kernel)

        Dim lic As LMHypAppWRP9.CLMLicence = RalreRel.VBHelpers.GetLicence(kernel)
        Dim hosting As DALSATIXHosting = New DALSATIXHosting(lic.GetSerialNumber(), lic.GetActivationKey, m_proj)

        hosting.FetchWebSolutions()
        Dim foundit As Boolean = False
        For Each server As DALSATIXHostingServer In hosting.m_servers
            If server.domain = Me.m_server.domain Then
                foundit = True
                'we found the server in the solution file. The solution files have the host and username set to the correct ones. Correct these settings in our file.
                Me.m_server.host = server.host
                Me.m_server.port = server.port
                Me.m_server.username = server.username
                Me.m_server.password = server.password
                Me.m_server.defaultFolder = server.defaultFolder
                Me.m_server.creationDate = server.creationDate
                Me.FillControls()

            End If

        Next

        If foundit = False Then
            MsgBox(m_resman.GetString("RES_REFRESHWEBSOL"))
        End If

	End Sub

    ''' <summary>
    ''' Opens the resource-supplied web-solution URL with the system's default handler.
    ''' </summary>
    Private Sub butBuyNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butBuyNow.Click
        Dim url As String = m_resman.GetString("WEBSOLUTIONURL")
        Diagnostics.Process.Start(url)
    End Sub

    Private Sub LinkLabel3_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        Dim url As String = m_resman.GetString("WEBSOLUTIONURL")
        Diagnostics.Process.Start(url)
    End Sub

    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        Dim url As String = m_resman.GetString("LMSOFTHOSTINGURL")
        Diagnostics.Process.Start(url)
    End Sub

    ''' <summary>
    ''' Opens the same resource-supplied hosting URL as the link labels.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim url As String = m_resman.GetString("LMSOFTHOSTINGURL")
        Diagnostics.Process.Start(url)
    End Sub

    ''' <summary>
    ''' When the import form's list is empty, no dialog is shown. On OK, the Tag of the first
    ''' selected item becomes the new record; Using disposes the form on every path, including the
    ''' early return.
    ''' </summary>
    Private Sub butImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butImport.Click
        Dim kernel As LMHypKernelWrp9.CLMKernel = Nothing
        m_proj.GetKernel(kernel)

        Using form As FormImportedConnections = New FormImportedConnections(m_proj, kernel)
        If form.ListView1.Items.Count = 0 Then
            MsgBox(m_resman.GetString("RES_NOIMPORTS"))
            Return
        End If
        Dim r As DialogResult = form.ShowDialog()
        If r = Windows.Forms.DialogResult.OK Then
            m_server = form.ListView1.SelectedItems(0).Tag
            FillControls()
        End If
        End Using
    End Sub

    ''' <summary>
    ''' Anything other than exactly one fetched server shows the fetch's last error. On success the
    ''' fetched record replaces m_server and the controls are refilled.
    ''' </summary>
    Private Sub butCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCheck.Click
        Dim hosting As DALSATIXHosting = New DALSATIXHosting("", "", m_proj)
        hosting.FetchDemoHosting(txtCode.Text)
        If hosting.m_servers.Count <> 1 Then
            MsgBox(hosting.m_lastError, MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, m_resman.GetString("RES_ERROR"))
            Return
        End If
        m_server = hosting.m_servers(0)
        FillControls()

    End Sub

    ''' <summary>
    ''' On OK the sub-domain form's record replaces m_server; the form is disposed whatever the
    ''' result.
    ''' </summary>
    Private Sub butRequestCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butRequestCode.Click
        Dim form As FormSubDomain = New FormSubDomain(m_proj)
        Dim r As DialogResult = form.ShowDialog()
        If r = Windows.Forms.DialogResult.OK Then
            m_server = form.m_server
            FillControls()
        End If
        form.Dispose()
    End Sub

    ''' <summary>
    ''' Index 0 shows the web-solution panel; 1 shows hosting, domain and user/password; 2 shows the
    ''' demo and code panels; 3 shows domain, host and user/password. The host field appears only
    ''' for custom because OK derives the host for the hosting kind.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        PanelWebSolution.Visible = ComboBox1.SelectedIndex = 0
        PanelHosting.Visible = ComboBox1.SelectedIndex = 1
        panDemo.Visible = ComboBox1.SelectedIndex = 2
        panCode.Visible = ComboBox1.SelectedIndex = 2

        PanelFTPConfig.Visible = True
        PanelDomain.Visible = ComboBox1.SelectedIndex = 1 Or ComboBox1.SelectedIndex = 3
        PanelHost.Visible = ComboBox1.SelectedIndex = 3
        PanelUserPass.Visible = ComboBox1.SelectedIndex = 1 Or ComboBox1.SelectedIndex = 3
        PanelFolder.Visible = True

        ResizeForContents()
    End Sub
End Class
