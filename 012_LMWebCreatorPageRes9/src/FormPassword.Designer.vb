Option Strict Off
Option Explicit On
Partial Class FormPassword
#Region "Windows Form Designer generated code "
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ButOk As System.Windows.Forms.Button
	Friend WithEvents ButCancel As System.Windows.Forms.Button
    Friend WithEvents ImageUtilList As System.Windows.Forms.ImageList
    Friend WithEvents Label10 As System.Windows.Forms.Label
	Friend WithEvents Label11 As System.Windows.Forms.Label
	Friend WithEvents Label12 As System.Windows.Forms.Label
	Friend WithEvents TextLogin As System.Windows.Forms.TextBox
	Friend WithEvents TextPassword As System.Windows.Forms.TextBox
	Friend WithEvents Label13 As System.Windows.Forms.Label
	Friend WithEvents CheckPassword As System.Windows.Forms.CheckBox
	Friend WithEvents TextSessionTime As System.Windows.Forms.TextBox
    Friend WithEvents PanelPassword As System.Windows.Forms.Panel
	Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents MainPanelPassword As System.Windows.Forms.Panel
	Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents butExistingPage As System.Windows.Forms.Button
    Friend WithEvents butDelLink As System.Windows.Forms.Button
    Friend WithEvents txtPageError As LMUtilRes9.LMPathBox
	Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormPassword))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.ButOk = New System.Windows.Forms.Button
        Me.ButCancel = New System.Windows.Forms.Button
        Me.ImageUtilList = New System.Windows.Forms.ImageList(Me.components)
        Me.MainPanelPassword = New System.Windows.Forms.Panel
        Me.PanelPassword = New System.Windows.Forms.Panel
        Me.txtPageError = New LMUtilRes9.LMPathBox
        Me.butDelLink = New System.Windows.Forms.Button
        Me.butExistingPage = New System.Windows.Forms.Button
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.TextSessionTime = New System.Windows.Forms.TextBox
        Me.TextPassword = New System.Windows.Forms.TextBox
        Me.TextLogin = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.CheckPassword = New System.Windows.Forms.CheckBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel1.SuspendLayout()
        Me.MainPanelPassword.SuspendLayout()
        Me.PanelPassword.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.AccessibleDescription = Nothing
        Me.Panel1.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BackgroundImage = Nothing
        Me.Panel1.Controls.Add(Me.ButOk)
        Me.Panel1.Controls.Add(Me.ButCancel)
        Me.Panel1.Font = Nothing
        Me.Panel1.Name = "Panel1"
        Me.ToolTip1.SetToolTip(Me.Panel1, resources.GetString("Panel1.ToolTip"))
        '
        'ButOk
        '
        Me.ButOk.AccessibleDescription = Nothing
        Me.ButOk.AccessibleName = Nothing
        resources.ApplyResources(Me.ButOk, "ButOk")
        Me.ButOk.BackgroundImage = Nothing
        Me.ButOk.Font = Nothing
        Me.ButOk.Name = "ButOk"
        Me.ToolTip1.SetToolTip(Me.ButOk, resources.GetString("ButOk.ToolTip"))
        '
        'ButCancel
        '
        Me.ButCancel.AccessibleDescription = Nothing
        Me.ButCancel.AccessibleName = Nothing
        resources.ApplyResources(Me.ButCancel, "ButCancel")
        Me.ButCancel.BackgroundImage = Nothing
        Me.ButCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButCancel.Font = Nothing
        Me.ButCancel.Name = "ButCancel"
        Me.ToolTip1.SetToolTip(Me.ButCancel, resources.GetString("ButCancel.ToolTip"))
        '
        'ImageUtilList
        '
        Me.ImageUtilList.ImageStream = CType(resources.GetObject("ImageUtilList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageUtilList.TransparentColor = System.Drawing.Color.Fuchsia
        Me.ImageUtilList.Images.SetKeyName(0, "")
        Me.ImageUtilList.Images.SetKeyName(1, "")
        Me.ImageUtilList.Images.SetKeyName(2, "")
        Me.ImageUtilList.Images.SetKeyName(3, "")
        Me.ImageUtilList.Images.SetKeyName(4, "")
        Me.ImageUtilList.Images.SetKeyName(5, "")
        '
        'MainPanelPassword
        '
        Me.MainPanelPassword.AccessibleDescription = Nothing
        Me.MainPanelPassword.AccessibleName = Nothing
        resources.ApplyResources(Me.MainPanelPassword, "MainPanelPassword")
        Me.MainPanelPassword.BackgroundImage = Nothing
        Me.MainPanelPassword.Controls.Add(Me.PanelPassword)
        Me.MainPanelPassword.Controls.Add(Me.CheckPassword)
        Me.MainPanelPassword.Controls.Add(Me.Label14)
        Me.MainPanelPassword.Font = Nothing
        Me.MainPanelPassword.Name = "MainPanelPassword"
        Me.ToolTip1.SetToolTip(Me.MainPanelPassword, resources.GetString("MainPanelPassword.ToolTip"))
        '
        'PanelPassword
        '
        Me.PanelPassword.AccessibleDescription = Nothing
        Me.PanelPassword.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelPassword, "PanelPassword")
        Me.PanelPassword.BackgroundImage = Nothing
        Me.PanelPassword.Controls.Add(Me.txtPageError)
        Me.PanelPassword.Controls.Add(Me.butDelLink)
        Me.PanelPassword.Controls.Add(Me.butExistingPage)
        Me.PanelPassword.Controls.Add(Me.Label17)
        Me.PanelPassword.Controls.Add(Me.Label13)
        Me.PanelPassword.Controls.Add(Me.TextSessionTime)
        Me.PanelPassword.Controls.Add(Me.TextPassword)
        Me.PanelPassword.Controls.Add(Me.TextLogin)
        Me.PanelPassword.Controls.Add(Me.Label12)
        Me.PanelPassword.Controls.Add(Me.Label11)
        Me.PanelPassword.Controls.Add(Me.Label10)
        Me.PanelPassword.Font = Nothing
        Me.PanelPassword.Name = "PanelPassword"
        Me.ToolTip1.SetToolTip(Me.PanelPassword, resources.GetString("PanelPassword.ToolTip"))
        '
        'txtPageError
        '
        Me.txtPageError.AccessibleDescription = Nothing
        Me.txtPageError.AccessibleName = Nothing
        resources.ApplyResources(Me.txtPageError, "txtPageError")
        Me.txtPageError.BackgroundImage = Nothing
        Me.txtPageError.Font = Nothing
        Me.txtPageError.Name = "txtPageError"
        Me.ToolTip1.SetToolTip(Me.txtPageError, resources.GetString("txtPageError.ToolTip"))
        '
        'butDelLink
        '
        Me.butDelLink.AccessibleDescription = Nothing
        Me.butDelLink.AccessibleName = Nothing
        resources.ApplyResources(Me.butDelLink, "butDelLink")
        Me.butDelLink.BackgroundImage = Nothing
        Me.butDelLink.Font = Nothing
        Me.butDelLink.ImageList = Me.ImageUtilList
        Me.butDelLink.Name = "butDelLink"
        Me.ToolTip1.SetToolTip(Me.butDelLink, resources.GetString("butDelLink.ToolTip"))
        '
        'butExistingPage
        '
        Me.butExistingPage.AccessibleDescription = Nothing
        Me.butExistingPage.AccessibleName = Nothing
        resources.ApplyResources(Me.butExistingPage, "butExistingPage")
        Me.butExistingPage.BackgroundImage = Nothing
        Me.butExistingPage.Font = Nothing
        Me.butExistingPage.ImageList = Me.ImageUtilList
        Me.butExistingPage.Name = "butExistingPage"
        Me.ToolTip1.SetToolTip(Me.butExistingPage, resources.GetString("butExistingPage.ToolTip"))
        '
        'Label17
        '
        Me.Label17.AccessibleDescription = Nothing
        Me.Label17.AccessibleName = Nothing
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Font = Nothing
        Me.Label17.Name = "Label17"
        Me.ToolTip1.SetToolTip(Me.Label17, resources.GetString("Label17.ToolTip"))
        '
        'Label13
        '
        Me.Label13.AccessibleDescription = Nothing
        Me.Label13.AccessibleName = Nothing
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Font = Nothing
        Me.Label13.Name = "Label13"
        Me.ToolTip1.SetToolTip(Me.Label13, resources.GetString("Label13.ToolTip"))
        '
        'TextSessionTime
        '
        Me.TextSessionTime.AccessibleDescription = Nothing
        Me.TextSessionTime.AccessibleName = Nothing
        resources.ApplyResources(Me.TextSessionTime, "TextSessionTime")
        Me.TextSessionTime.BackgroundImage = Nothing
        Me.TextSessionTime.Font = Nothing
        Me.TextSessionTime.Name = "TextSessionTime"
        Me.ToolTip1.SetToolTip(Me.TextSessionTime, resources.GetString("TextSessionTime.ToolTip"))
        '
        'TextPassword
        '
        Me.TextPassword.AccessibleDescription = Nothing
        Me.TextPassword.AccessibleName = Nothing
        resources.ApplyResources(Me.TextPassword, "TextPassword")
        Me.TextPassword.BackgroundImage = Nothing
        Me.TextPassword.Font = Nothing
        Me.TextPassword.Name = "TextPassword"
        Me.ToolTip1.SetToolTip(Me.TextPassword, resources.GetString("TextPassword.ToolTip"))
        '
        'TextLogin
        '
        Me.TextLogin.AccessibleDescription = Nothing
        Me.TextLogin.AccessibleName = Nothing
        resources.ApplyResources(Me.TextLogin, "TextLogin")
        Me.TextLogin.BackgroundImage = Nothing
        Me.TextLogin.Font = Nothing
        Me.TextLogin.Name = "TextLogin"
        Me.ToolTip1.SetToolTip(Me.TextLogin, resources.GetString("TextLogin.ToolTip"))
        '
        'Label12
        '
        Me.Label12.AccessibleDescription = Nothing
        Me.Label12.AccessibleName = Nothing
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Font = Nothing
        Me.Label12.Name = "Label12"
        Me.ToolTip1.SetToolTip(Me.Label12, resources.GetString("Label12.ToolTip"))
        '
        'Label11
        '
        Me.Label11.AccessibleDescription = Nothing
        Me.Label11.AccessibleName = Nothing
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Font = Nothing
        Me.Label11.Name = "Label11"
        Me.ToolTip1.SetToolTip(Me.Label11, resources.GetString("Label11.ToolTip"))
        '
        'Label10
        '
        Me.Label10.AccessibleDescription = Nothing
        Me.Label10.AccessibleName = Nothing
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Font = Nothing
        Me.Label10.Name = "Label10"
        Me.ToolTip1.SetToolTip(Me.Label10, resources.GetString("Label10.ToolTip"))
        '
        'CheckPassword
        '
        Me.CheckPassword.AccessibleDescription = Nothing
        Me.CheckPassword.AccessibleName = Nothing
        resources.ApplyResources(Me.CheckPassword, "CheckPassword")
        Me.CheckPassword.BackgroundImage = Nothing
        Me.CheckPassword.Font = Nothing
        Me.CheckPassword.Name = "CheckPassword"
        Me.ToolTip1.SetToolTip(Me.CheckPassword, resources.GetString("CheckPassword.ToolTip"))
        '
        'Label14
        '
        Me.Label14.AccessibleDescription = Nothing
        Me.Label14.AccessibleName = Nothing
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Font = Nothing
        Me.Label14.Name = "Label14"
        Me.ToolTip1.SetToolTip(Me.Label14, resources.GetString("Label14.ToolTip"))
        '
        'FormPassword
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.MainPanelPassword)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = Nothing
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormPassword"
        Me.ShowInTaskbar = False
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.Panel1.ResumeLayout(False)
        Me.MainPanelPassword.ResumeLayout(False)
        Me.PanelPassword.ResumeLayout(False)
        Me.PanelPassword.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
