<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormConnection
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormConnection))
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtHost = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtUsername = New System.Windows.Forms.TextBox()
        Me.txtPort = New System.Windows.Forms.TextBox()
        Me.txtRemoteDir = New System.Windows.Forms.TextBox()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PanelBottom = New System.Windows.Forms.Panel()
        Me.butImport = New System.Windows.Forms.Button()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.ButOK = New System.Windows.Forms.Button()
        Me.ButQuit = New System.Windows.Forms.Button()
        Me.PanelFolder = New System.Windows.Forms.Panel()
        Me.butDefault = New System.Windows.Forms.Button()
        Me.PanelDomain = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtDomain = New System.Windows.Forms.TextBox()
        Me.PanelFTPConfig = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.PanelWebSolution = New System.Windows.Forms.Panel()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.lblDomainWS = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.butBuyNow = New System.Windows.Forms.Button()
        Me.lblExpirationWS = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.PanelHeader = New System.Windows.Forms.Panel()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.LinkLabel3 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.PanelHosting = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.PanelHost = New System.Windows.Forms.Panel()
        Me.PanelUserPass = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.panDisplayName = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtDisplayName = New System.Windows.Forms.TextBox()
        Me.panDemo = New System.Windows.Forms.Panel()
        Me.butRequestCode = New System.Windows.Forms.Button()
        Me.lblDomainDemo = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.lblExpirationDemo = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.panCode = New System.Windows.Forms.Panel()
        Me.butCheck = New System.Windows.Forms.Button()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtCode = New System.Windows.Forms.TextBox()
        Me.PanelBottom.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.PanelFolder.SuspendLayout()
        Me.PanelDomain.SuspendLayout()
        Me.PanelFTPConfig.SuspendLayout()
        Me.PanelWebSolution.SuspendLayout()
        Me.PanelHeader.SuspendLayout()
        Me.PanelHosting.SuspendLayout()
        Me.PanelHost.SuspendLayout()
        Me.PanelUserPass.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panDisplayName.SuspendLayout()
        Me.panDemo.SuspendLayout()
        Me.panCode.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label5
        '
        Me.Label5.AccessibleDescription = Nothing
        Me.Label5.AccessibleName = Nothing
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Font = Nothing
        Me.Label5.Name = "Label5"
        '
        'txtHost
        '
        Me.txtHost.AccessibleDescription = Nothing
        Me.txtHost.AccessibleName = Nothing
        resources.ApplyResources(Me.txtHost, "txtHost")
        Me.txtHost.BackColor = System.Drawing.SystemColors.Window
        Me.txtHost.BackgroundImage = Nothing
        Me.txtHost.Font = Nothing
        Me.txtHost.Name = "txtHost"
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = Nothing
        Me.Label1.AccessibleName = Nothing
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Font = Nothing
        Me.Label1.Name = "Label1"
        '
        'Label11
        '
        Me.Label11.AccessibleDescription = Nothing
        Me.Label11.AccessibleName = Nothing
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Font = Nothing
        Me.Label11.Name = "Label11"
        '
        'Label3
        '
        Me.Label3.AccessibleDescription = Nothing
        Me.Label3.AccessibleName = Nothing
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Font = Nothing
        Me.Label3.Name = "Label3"
        '
        'txtUsername
        '
        Me.txtUsername.AccessibleDescription = Nothing
        Me.txtUsername.AccessibleName = Nothing
        resources.ApplyResources(Me.txtUsername, "txtUsername")
        Me.txtUsername.BackColor = System.Drawing.SystemColors.Window
        Me.txtUsername.BackgroundImage = Nothing
        Me.txtUsername.Font = Nothing
        Me.txtUsername.Name = "txtUsername"
        '
        'txtPort
        '
        Me.txtPort.AccessibleDescription = Nothing
        Me.txtPort.AccessibleName = Nothing
        resources.ApplyResources(Me.txtPort, "txtPort")
        Me.txtPort.BackColor = System.Drawing.SystemColors.Window
        Me.txtPort.BackgroundImage = Nothing
        Me.txtPort.Font = Nothing
        Me.txtPort.Name = "txtPort"
        '
        'txtRemoteDir
        '
        Me.txtRemoteDir.AccessibleDescription = Nothing
        Me.txtRemoteDir.AccessibleName = Nothing
        resources.ApplyResources(Me.txtRemoteDir, "txtRemoteDir")
        Me.txtRemoteDir.BackgroundImage = Nothing
        Me.txtRemoteDir.Font = Nothing
        Me.txtRemoteDir.Name = "txtRemoteDir"
        '
        'txtPassword
        '
        Me.txtPassword.AccessibleDescription = Nothing
        Me.txtPassword.AccessibleName = Nothing
        resources.ApplyResources(Me.txtPassword, "txtPassword")
        Me.txtPassword.BackColor = System.Drawing.SystemColors.Window
        Me.txtPassword.BackgroundImage = Nothing
        Me.txtPassword.Font = Nothing
        Me.txtPassword.Name = "txtPassword"
        '
        'Label4
        '
        Me.Label4.AccessibleDescription = Nothing
        Me.Label4.AccessibleName = Nothing
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Font = Nothing
        Me.Label4.Name = "Label4"
        '
        'PanelBottom
        '
        Me.PanelBottom.AccessibleDescription = Nothing
        Me.PanelBottom.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelBottom, "PanelBottom")
        Me.PanelBottom.BackgroundImage = Nothing
        Me.PanelBottom.Controls.Add(Me.butImport)
        Me.PanelBottom.Controls.Add(Me.Panel4)
        Me.PanelBottom.Font = Nothing
        Me.PanelBottom.Name = "PanelBottom"
        '
        'butImport
        '
        Me.butImport.AccessibleDescription = Nothing
        Me.butImport.AccessibleName = Nothing
        resources.ApplyResources(Me.butImport, "butImport")
        Me.butImport.BackgroundImage = Nothing
        Me.butImport.Font = Nothing
        Me.butImport.Name = "butImport"
        '
        'Panel4
        '
        Me.Panel4.AccessibleDescription = Nothing
        Me.Panel4.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.BackgroundImage = Nothing
        Me.Panel4.Controls.Add(Me.ButOK)
        Me.Panel4.Controls.Add(Me.ButQuit)
        Me.Panel4.Font = Nothing
        Me.Panel4.Name = "Panel4"
        '
        'ButOK
        '
        Me.ButOK.AccessibleDescription = Nothing
        Me.ButOK.AccessibleName = Nothing
        resources.ApplyResources(Me.ButOK, "ButOK")
        Me.ButOK.BackgroundImage = Nothing
        Me.ButOK.Font = Nothing
        Me.ButOK.Name = "ButOK"
        '
        'ButQuit
        '
        Me.ButQuit.AccessibleDescription = Nothing
        Me.ButQuit.AccessibleName = Nothing
        resources.ApplyResources(Me.ButQuit, "ButQuit")
        Me.ButQuit.BackgroundImage = Nothing
        Me.ButQuit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButQuit.Font = Nothing
        Me.ButQuit.Name = "ButQuit"
        '
        'PanelFolder
        '
        Me.PanelFolder.AccessibleDescription = Nothing
        Me.PanelFolder.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelFolder, "PanelFolder")
        Me.PanelFolder.BackgroundImage = Nothing
        Me.PanelFolder.Controls.Add(Me.butDefault)
        Me.PanelFolder.Controls.Add(Me.Label5)
        Me.PanelFolder.Controls.Add(Me.txtRemoteDir)
        Me.PanelFolder.Font = Nothing
        Me.PanelFolder.Name = "PanelFolder"
        '
        'butDefault
        '
        Me.butDefault.AccessibleDescription = Nothing
        Me.butDefault.AccessibleName = Nothing
        resources.ApplyResources(Me.butDefault, "butDefault")
        Me.butDefault.BackgroundImage = Nothing
        Me.butDefault.Font = Nothing
        Me.butDefault.Name = "butDefault"
        Me.butDefault.UseVisualStyleBackColor = True
        '
        'PanelDomain
        '
        Me.PanelDomain.AccessibleDescription = Nothing
        Me.PanelDomain.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelDomain, "PanelDomain")
        Me.PanelDomain.BackgroundImage = Nothing
        Me.PanelDomain.Controls.Add(Me.Label2)
        Me.PanelDomain.Controls.Add(Me.txtDomain)
        Me.PanelDomain.Font = Nothing
        Me.PanelDomain.Name = "PanelDomain"
        '
        'Label2
        '
        Me.Label2.AccessibleDescription = Nothing
        Me.Label2.AccessibleName = Nothing
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Font = Nothing
        Me.Label2.Name = "Label2"
        '
        'txtDomain
        '
        Me.txtDomain.AccessibleDescription = Nothing
        Me.txtDomain.AccessibleName = Nothing
        resources.ApplyResources(Me.txtDomain, "txtDomain")
        Me.txtDomain.BackColor = System.Drawing.SystemColors.Window
        Me.txtDomain.BackgroundImage = Nothing
        Me.txtDomain.Font = Nothing
        Me.txtDomain.Name = "txtDomain"
        '
        'PanelFTPConfig
        '
        Me.PanelFTPConfig.AccessibleDescription = Nothing
        Me.PanelFTPConfig.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelFTPConfig, "PanelFTPConfig")
        Me.PanelFTPConfig.BackgroundImage = Nothing
        Me.PanelFTPConfig.Controls.Add(Me.Label6)
        Me.PanelFTPConfig.Font = Nothing
        Me.PanelFTPConfig.Name = "PanelFTPConfig"
        '
        'Label6
        '
        Me.Label6.AccessibleDescription = Nothing
        Me.Label6.AccessibleName = Nothing
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'PanelWebSolution
        '
        Me.PanelWebSolution.AccessibleDescription = Nothing
        Me.PanelWebSolution.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelWebSolution, "PanelWebSolution")
        Me.PanelWebSolution.BackgroundImage = Nothing
        Me.PanelWebSolution.Controls.Add(Me.Button2)
        Me.PanelWebSolution.Controls.Add(Me.lblDomainWS)
        Me.PanelWebSolution.Controls.Add(Me.Label15)
        Me.PanelWebSolution.Controls.Add(Me.butBuyNow)
        Me.PanelWebSolution.Controls.Add(Me.lblExpirationWS)
        Me.PanelWebSolution.Controls.Add(Me.Label9)
        Me.PanelWebSolution.Controls.Add(Me.Label7)
        Me.PanelWebSolution.Font = Nothing
        Me.PanelWebSolution.Name = "PanelWebSolution"
        '
        'Button2
        '
        Me.Button2.AccessibleDescription = Nothing
        Me.Button2.AccessibleName = Nothing
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.BackgroundImage = Nothing
        Me.Button2.Font = Nothing
        Me.Button2.Name = "Button2"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'lblDomainWS
        '
        Me.lblDomainWS.AccessibleDescription = Nothing
        Me.lblDomainWS.AccessibleName = Nothing
        resources.ApplyResources(Me.lblDomainWS, "lblDomainWS")
        Me.lblDomainWS.Font = Nothing
        Me.lblDomainWS.Name = "lblDomainWS"
        '
        'Label15
        '
        Me.Label15.AccessibleDescription = Nothing
        Me.Label15.AccessibleName = Nothing
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Font = Nothing
        Me.Label15.Name = "Label15"
        '
        'butBuyNow
        '
        Me.butBuyNow.AccessibleDescription = Nothing
        Me.butBuyNow.AccessibleName = Nothing
        resources.ApplyResources(Me.butBuyNow, "butBuyNow")
        Me.butBuyNow.BackgroundImage = Nothing
        Me.butBuyNow.Font = Nothing
        Me.butBuyNow.Name = "butBuyNow"
        Me.butBuyNow.UseVisualStyleBackColor = True
        '
        'lblExpirationWS
        '
        Me.lblExpirationWS.AccessibleDescription = Nothing
        Me.lblExpirationWS.AccessibleName = Nothing
        resources.ApplyResources(Me.lblExpirationWS, "lblExpirationWS")
        Me.lblExpirationWS.Font = Nothing
        Me.lblExpirationWS.Name = "lblExpirationWS"
        '
        'Label9
        '
        Me.Label9.AccessibleDescription = Nothing
        Me.Label9.AccessibleName = Nothing
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Font = Nothing
        Me.Label9.Name = "Label9"
        '
        'Label7
        '
        Me.Label7.AccessibleDescription = Nothing
        Me.Label7.AccessibleName = Nothing
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'PanelHeader
        '
        Me.PanelHeader.AccessibleDescription = Nothing
        Me.PanelHeader.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelHeader, "PanelHeader")
        Me.PanelHeader.BackgroundImage = Nothing
        Me.PanelHeader.Controls.Add(Me.ComboBox1)
        Me.PanelHeader.Controls.Add(Me.LinkLabel3)
        Me.PanelHeader.Controls.Add(Me.LinkLabel2)
        Me.PanelHeader.Controls.Add(Me.Label10)
        Me.PanelHeader.Font = Nothing
        Me.PanelHeader.Name = "PanelHeader"
        '
        'ComboBox1
        '
        Me.ComboBox1.AccessibleDescription = Nothing
        Me.ComboBox1.AccessibleName = Nothing
        resources.ApplyResources(Me.ComboBox1, "ComboBox1")
        Me.ComboBox1.BackgroundImage = Nothing
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.Font = Nothing
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {resources.GetString("ComboBox1.Items"), resources.GetString("ComboBox1.Items1"), resources.GetString("ComboBox1.Items2"), resources.GetString("ComboBox1.Items3")})
        Me.ComboBox1.Name = "ComboBox1"
        '
        'LinkLabel3
        '
        Me.LinkLabel3.AccessibleDescription = Nothing
        Me.LinkLabel3.AccessibleName = Nothing
        resources.ApplyResources(Me.LinkLabel3, "LinkLabel3")
        Me.LinkLabel3.Font = Nothing
        Me.LinkLabel3.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabel3.Name = "LinkLabel3"
        Me.LinkLabel3.TabStop = True
        Me.LinkLabel3.UseCompatibleTextRendering = True
        '
        'LinkLabel2
        '
        Me.LinkLabel2.AccessibleDescription = Nothing
        Me.LinkLabel2.AccessibleName = Nothing
        resources.ApplyResources(Me.LinkLabel2, "LinkLabel2")
        Me.LinkLabel2.Font = Nothing
        Me.LinkLabel2.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.UseCompatibleTextRendering = True
        '
        'Label10
        '
        Me.Label10.AccessibleDescription = Nothing
        Me.Label10.AccessibleName = Nothing
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'PanelHosting
        '
        Me.PanelHosting.AccessibleDescription = Nothing
        Me.PanelHosting.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelHosting, "PanelHosting")
        Me.PanelHosting.BackgroundImage = Nothing
        Me.PanelHosting.Controls.Add(Me.Button1)
        Me.PanelHosting.Controls.Add(Me.Label13)
        Me.PanelHosting.Controls.Add(Me.Label16)
        Me.PanelHosting.Font = Nothing
        Me.PanelHosting.Name = "PanelHosting"
        '
        'Button1
        '
        Me.Button1.AccessibleDescription = Nothing
        Me.Button1.AccessibleName = Nothing
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.BackgroundImage = Nothing
        Me.Button1.Font = Nothing
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AccessibleDescription = Nothing
        Me.Label13.AccessibleName = Nothing
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Font = Nothing
        Me.Label13.Name = "Label13"
        '
        'Label16
        '
        Me.Label16.AccessibleDescription = Nothing
        Me.Label16.AccessibleName = Nothing
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'PanelHost
        '
        Me.PanelHost.AccessibleDescription = Nothing
        Me.PanelHost.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelHost, "PanelHost")
        Me.PanelHost.BackgroundImage = Nothing
        Me.PanelHost.Controls.Add(Me.txtHost)
        Me.PanelHost.Controls.Add(Me.txtPort)
        Me.PanelHost.Controls.Add(Me.Label1)
        Me.PanelHost.Controls.Add(Me.Label11)
        Me.PanelHost.Font = Nothing
        Me.PanelHost.Name = "PanelHost"
        '
        'PanelUserPass
        '
        Me.PanelUserPass.AccessibleDescription = Nothing
        Me.PanelUserPass.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelUserPass, "PanelUserPass")
        Me.PanelUserPass.BackgroundImage = Nothing
        Me.PanelUserPass.Controls.Add(Me.PictureBox1)
        Me.PanelUserPass.Controls.Add(Me.Label12)
        Me.PanelUserPass.Controls.Add(Me.txtPassword)
        Me.PanelUserPass.Controls.Add(Me.txtUsername)
        Me.PanelUserPass.Controls.Add(Me.Label4)
        Me.PanelUserPass.Controls.Add(Me.Label3)
        Me.PanelUserPass.Font = Nothing
        Me.PanelUserPass.Name = "PanelUserPass"
        '
        'PictureBox1
        '
        Me.PictureBox1.AccessibleDescription = Nothing
        Me.PictureBox1.AccessibleName = Nothing
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.BackgroundImage = Nothing
        Me.PictureBox1.Font = Nothing
        Me.PictureBox1.ImageLocation = Nothing
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'Label12
        '
        Me.Label12.AccessibleDescription = Nothing
        Me.Label12.AccessibleName = Nothing
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Font = Nothing
        Me.Label12.Name = "Label12"
        '
        'panDisplayName
        '
        Me.panDisplayName.AccessibleDescription = Nothing
        Me.panDisplayName.AccessibleName = Nothing
        resources.ApplyResources(Me.panDisplayName, "panDisplayName")
        Me.panDisplayName.BackgroundImage = Nothing
        Me.panDisplayName.Controls.Add(Me.Label8)
        Me.panDisplayName.Controls.Add(Me.txtDisplayName)
        Me.panDisplayName.Font = Nothing
        Me.panDisplayName.Name = "panDisplayName"
        '
        'Label8
        '
        Me.Label8.AccessibleDescription = Nothing
        Me.Label8.AccessibleName = Nothing
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Font = Nothing
        Me.Label8.Name = "Label8"
        '
        'txtDisplayName
        '
        Me.txtDisplayName.AccessibleDescription = Nothing
        Me.txtDisplayName.AccessibleName = Nothing
        resources.ApplyResources(Me.txtDisplayName, "txtDisplayName")
        Me.txtDisplayName.BackColor = System.Drawing.SystemColors.Window
        Me.txtDisplayName.BackgroundImage = Nothing
        Me.txtDisplayName.Font = Nothing
        Me.txtDisplayName.Name = "txtDisplayName"
        '
        'panDemo
        '
        Me.panDemo.AccessibleDescription = Nothing
        Me.panDemo.AccessibleName = Nothing
        resources.ApplyResources(Me.panDemo, "panDemo")
        Me.panDemo.BackgroundImage = Nothing
        Me.panDemo.Controls.Add(Me.butRequestCode)
        Me.panDemo.Controls.Add(Me.lblDomainDemo)
        Me.panDemo.Controls.Add(Me.Label17)
        Me.panDemo.Controls.Add(Me.lblExpirationDemo)
        Me.panDemo.Controls.Add(Me.Label19)
        Me.panDemo.Controls.Add(Me.Label20)
        Me.panDemo.Font = Nothing
        Me.panDemo.Name = "panDemo"
        '
        'butRequestCode
        '
        Me.butRequestCode.AccessibleDescription = Nothing
        Me.butRequestCode.AccessibleName = Nothing
        resources.ApplyResources(Me.butRequestCode, "butRequestCode")
        Me.butRequestCode.BackgroundImage = Nothing
        Me.butRequestCode.Font = Nothing
        Me.butRequestCode.Name = "butRequestCode"
        Me.butRequestCode.UseVisualStyleBackColor = True
        '
        'lblDomainDemo
        '
        Me.lblDomainDemo.AccessibleDescription = Nothing
        Me.lblDomainDemo.AccessibleName = Nothing
        resources.ApplyResources(Me.lblDomainDemo, "lblDomainDemo")
        Me.lblDomainDemo.Font = Nothing
        Me.lblDomainDemo.Name = "lblDomainDemo"
        '
        'Label17
        '
        Me.Label17.AccessibleDescription = Nothing
        Me.Label17.AccessibleName = Nothing
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Font = Nothing
        Me.Label17.Name = "Label17"
        '
        'lblExpirationDemo
        '
        Me.lblExpirationDemo.AccessibleDescription = Nothing
        Me.lblExpirationDemo.AccessibleName = Nothing
        resources.ApplyResources(Me.lblExpirationDemo, "lblExpirationDemo")
        Me.lblExpirationDemo.Font = Nothing
        Me.lblExpirationDemo.Name = "lblExpirationDemo"
        '
        'Label19
        '
        Me.Label19.AccessibleDescription = Nothing
        Me.Label19.AccessibleName = Nothing
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Font = Nothing
        Me.Label19.Name = "Label19"
        '
        'Label20
        '
        Me.Label20.AccessibleDescription = Nothing
        Me.Label20.AccessibleName = Nothing
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        '
        'panCode
        '
        Me.panCode.AccessibleDescription = Nothing
        Me.panCode.AccessibleName = Nothing
        resources.ApplyResources(Me.panCode, "panCode")
        Me.panCode.BackgroundImage = Nothing
        Me.panCode.Controls.Add(Me.butCheck)
        Me.panCode.Controls.Add(Me.Label21)
        Me.panCode.Controls.Add(Me.txtCode)
        Me.panCode.Font = Nothing
        Me.panCode.Name = "panCode"
        '
        'butCheck
        '
        Me.butCheck.AccessibleDescription = Nothing
        Me.butCheck.AccessibleName = Nothing
        resources.ApplyResources(Me.butCheck, "butCheck")
        Me.butCheck.BackgroundImage = Nothing
        Me.butCheck.Font = Nothing
        Me.butCheck.Name = "butCheck"
        Me.butCheck.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.AccessibleDescription = Nothing
        Me.Label21.AccessibleName = Nothing
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Font = Nothing
        Me.Label21.Name = "Label21"
        '
        'txtCode
        '
        Me.txtCode.AccessibleDescription = Nothing
        Me.txtCode.AccessibleName = Nothing
        resources.ApplyResources(Me.txtCode, "txtCode")
        Me.txtCode.BackColor = System.Drawing.SystemColors.Window
        Me.txtCode.BackgroundImage = Nothing
        Me.txtCode.Font = Nothing
        Me.txtCode.Name = "txtCode"
        '
        'FormConnection
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.PanelFolder)
        Me.Controls.Add(Me.PanelUserPass)
        Me.Controls.Add(Me.PanelHost)
        Me.Controls.Add(Me.PanelDomain)
        Me.Controls.Add(Me.panCode)
        Me.Controls.Add(Me.panDisplayName)
        Me.Controls.Add(Me.PanelFTPConfig)
        Me.Controls.Add(Me.PanelBottom)
        Me.Controls.Add(Me.panDemo)
        Me.Controls.Add(Me.PanelWebSolution)
        Me.Controls.Add(Me.PanelHosting)
        Me.Controls.Add(Me.PanelHeader)
        Me.Font = Nothing
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = Nothing
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormConnection"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.PanelBottom.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.PanelFolder.ResumeLayout(False)
        Me.PanelFolder.PerformLayout()
        Me.PanelDomain.ResumeLayout(False)
        Me.PanelDomain.PerformLayout()
        Me.PanelFTPConfig.ResumeLayout(False)
        Me.PanelFTPConfig.PerformLayout()
        Me.PanelWebSolution.ResumeLayout(False)
        Me.PanelWebSolution.PerformLayout()
        Me.PanelHeader.ResumeLayout(False)
        Me.PanelHeader.PerformLayout()
        Me.PanelHosting.ResumeLayout(False)
        Me.PanelHosting.PerformLayout()
        Me.PanelHost.ResumeLayout(False)
        Me.PanelHost.PerformLayout()
        Me.PanelUserPass.ResumeLayout(False)
        Me.PanelUserPass.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panDisplayName.ResumeLayout(False)
        Me.panDisplayName.PerformLayout()
        Me.panDemo.ResumeLayout(False)
        Me.panDemo.PerformLayout()
        Me.panCode.ResumeLayout(False)
        Me.panCode.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtHost As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtUsername As System.Windows.Forms.TextBox
    Friend WithEvents txtPort As System.Windows.Forms.TextBox
    Friend WithEvents txtRemoteDir As System.Windows.Forms.TextBox
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PanelBottom As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents ButOK As System.Windows.Forms.Button
    Friend WithEvents ButQuit As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtDomain As System.Windows.Forms.TextBox
    Friend WithEvents PanelWebSolution As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents butBuyNow As System.Windows.Forms.Button
    Friend WithEvents lblExpirationWS As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents PanelFolder As System.Windows.Forms.Panel
    Friend WithEvents PanelDomain As System.Windows.Forms.Panel
    Friend WithEvents PanelFTPConfig As System.Windows.Forms.Panel
    Friend WithEvents PanelHeader As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel3 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents PanelHosting As System.Windows.Forms.Panel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents PanelHost As System.Windows.Forms.Panel
    Friend WithEvents PanelUserPass As System.Windows.Forms.Panel
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents butDefault As System.Windows.Forms.Button
    Friend WithEvents lblDomainWS As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents butImport As System.Windows.Forms.Button
    Friend WithEvents panDisplayName As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtDisplayName As System.Windows.Forms.TextBox
    Friend WithEvents panDemo As System.Windows.Forms.Panel
    Friend WithEvents butRequestCode As System.Windows.Forms.Button
    Friend WithEvents lblDomainDemo As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents panCode As System.Windows.Forms.Panel
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtCode As System.Windows.Forms.TextBox
    Friend WithEvents lblExpirationDemo As System.Windows.Forms.Label
    Friend WithEvents butCheck As System.Windows.Forms.Button
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
End Class
