Partial Public Class FormMediumDetection
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
                components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
    End Sub
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
	Friend WithEvents panDesignedFor As System.Windows.Forms.Panel
    Friend WithEvents butDesktopURL As System.Windows.Forms.Button
    Friend WithEvents butTabletURL As System.Windows.Forms.Button
    Friend WithEvents butMobileURL As System.Windows.Forms.Button
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMediumDetection))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.ButOk = New System.Windows.Forms.Button
        Me.ButCancel = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.ComboDeseignFor = New System.Windows.Forms.ComboBox
        Me.CheckMediumDetection = New System.Windows.Forms.CheckBox
        Me.PanelDesktop = New System.Windows.Forms.Panel
        Me.butDesktopURL = New System.Windows.Forms.Button
        Me.ImageUtilList = New System.Windows.Forms.ImageList(Me.components)
        Me.Label6 = New System.Windows.Forms.Label
        Me.LmPathBoxDesktop = New LMUtilRes9.LMPathBox
        Me.butSelectPageDesktop = New System.Windows.Forms.Button
        Me.butDelPageDesktop = New System.Windows.Forms.Button
        Me.PaneliPad = New System.Windows.Forms.Panel
        Me.butTabletURL = New System.Windows.Forms.Button
        Me.Label18 = New System.Windows.Forms.Label
        Me.LmPathBoxiPad = New LMUtilRes9.LMPathBox
        Me.butSelectPageiPad = New System.Windows.Forms.Button
        Me.butDelPageiPad = New System.Windows.Forms.Button
        Me.PanelMobile = New System.Windows.Forms.Panel
        Me.butMobileURL = New System.Windows.Forms.Button
        Me.Label15 = New System.Windows.Forms.Label
        Me.butDelPageMobile = New System.Windows.Forms.Button
        Me.butSelectPageMobile = New System.Windows.Forms.Button
        Me.LmPathBoxMobile = New LMUtilRes9.LMPathBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
        Me.panDesignedFor = New System.Windows.Forms.Panel
        Me.Panel1.SuspendLayout()
        Me.PanelDesktop.SuspendLayout()
        Me.PaneliPad.SuspendLayout()
        Me.PanelMobile.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.panDesignedFor.SuspendLayout()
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
        'Label2
        '
        Me.Label2.AccessibleDescription = Nothing
        Me.Label2.AccessibleName = Nothing
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Font = Nothing
        Me.Label2.Name = "Label2"
        Me.ToolTip1.SetToolTip(Me.Label2, resources.GetString("Label2.ToolTip"))
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = Nothing
        Me.Label1.AccessibleName = Nothing
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Font = Nothing
        Me.Label1.Name = "Label1"
        Me.ToolTip1.SetToolTip(Me.Label1, resources.GetString("Label1.ToolTip"))
        '
        'ComboDeseignFor
        '
        Me.ComboDeseignFor.AccessibleDescription = Nothing
        Me.ComboDeseignFor.AccessibleName = Nothing
        resources.ApplyResources(Me.ComboDeseignFor, "ComboDeseignFor")
        Me.ComboDeseignFor.BackgroundImage = Nothing
        Me.ComboDeseignFor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboDeseignFor.Font = Nothing
        Me.ComboDeseignFor.FormattingEnabled = True
        Me.ComboDeseignFor.Items.AddRange(New Object() {resources.GetString("ComboDeseignFor.Items"), resources.GetString("ComboDeseignFor.Items1"), resources.GetString("ComboDeseignFor.Items2")})
        Me.ComboDeseignFor.Name = "ComboDeseignFor"
        Me.ToolTip1.SetToolTip(Me.ComboDeseignFor, resources.GetString("ComboDeseignFor.ToolTip"))
        '
        'CheckMediumDetection
        '
        Me.CheckMediumDetection.AccessibleDescription = Nothing
        Me.CheckMediumDetection.AccessibleName = Nothing
        resources.ApplyResources(Me.CheckMediumDetection, "CheckMediumDetection")
        Me.CheckMediumDetection.BackgroundImage = Nothing
        Me.CheckMediumDetection.Font = Nothing
        Me.CheckMediumDetection.Name = "CheckMediumDetection"
        Me.ToolTip1.SetToolTip(Me.CheckMediumDetection, resources.GetString("CheckMediumDetection.ToolTip"))
        '
        'PanelDesktop
        '
        Me.PanelDesktop.AccessibleDescription = Nothing
        Me.PanelDesktop.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelDesktop, "PanelDesktop")
        Me.PanelDesktop.BackgroundImage = Nothing
        Me.PanelDesktop.Controls.Add(Me.butDesktopURL)
        Me.PanelDesktop.Controls.Add(Me.Label6)
        Me.PanelDesktop.Controls.Add(Me.LmPathBoxDesktop)
        Me.PanelDesktop.Controls.Add(Me.butSelectPageDesktop)
        Me.PanelDesktop.Controls.Add(Me.butDelPageDesktop)
        Me.PanelDesktop.Font = Nothing
        Me.PanelDesktop.Name = "PanelDesktop"
        Me.ToolTip1.SetToolTip(Me.PanelDesktop, resources.GetString("PanelDesktop.ToolTip"))
        '
        'butDesktopURL
        '
        Me.butDesktopURL.AccessibleDescription = Nothing
        Me.butDesktopURL.AccessibleName = Nothing
        resources.ApplyResources(Me.butDesktopURL, "butDesktopURL")
        Me.butDesktopURL.BackgroundImage = Nothing
        Me.butDesktopURL.Font = Nothing
        Me.butDesktopURL.ImageList = Me.ImageUtilList
        Me.butDesktopURL.Name = "butDesktopURL"
        Me.ToolTip1.SetToolTip(Me.butDesktopURL, resources.GetString("butDesktopURL.ToolTip"))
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
        Me.ImageUtilList.Images.SetKeyName(6, "link url.bmp")
        '
        'Label6
        '
        Me.Label6.AccessibleDescription = Nothing
        Me.Label6.AccessibleName = Nothing
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Font = Nothing
        Me.Label6.Name = "Label6"
        Me.ToolTip1.SetToolTip(Me.Label6, resources.GetString("Label6.ToolTip"))
        '
        'LmPathBoxDesktop
        '
        Me.LmPathBoxDesktop.AccessibleDescription = Nothing
        Me.LmPathBoxDesktop.AccessibleName = Nothing
        resources.ApplyResources(Me.LmPathBoxDesktop, "LmPathBoxDesktop")
        Me.LmPathBoxDesktop.BackgroundImage = Nothing
        Me.LmPathBoxDesktop.Font = Nothing
        Me.LmPathBoxDesktop.Name = "LmPathBoxDesktop"
        Me.ToolTip1.SetToolTip(Me.LmPathBoxDesktop, resources.GetString("LmPathBoxDesktop.ToolTip"))
        '
        'butSelectPageDesktop
        '
        Me.butSelectPageDesktop.AccessibleDescription = Nothing
        Me.butSelectPageDesktop.AccessibleName = Nothing
        resources.ApplyResources(Me.butSelectPageDesktop, "butSelectPageDesktop")
        Me.butSelectPageDesktop.BackgroundImage = Nothing
        Me.butSelectPageDesktop.Font = Nothing
        Me.butSelectPageDesktop.ImageList = Me.ImageUtilList
        Me.butSelectPageDesktop.Name = "butSelectPageDesktop"
        Me.ToolTip1.SetToolTip(Me.butSelectPageDesktop, resources.GetString("butSelectPageDesktop.ToolTip"))
        '
        'butDelPageDesktop
        '
        Me.butDelPageDesktop.AccessibleDescription = Nothing
        Me.butDelPageDesktop.AccessibleName = Nothing
        resources.ApplyResources(Me.butDelPageDesktop, "butDelPageDesktop")
        Me.butDelPageDesktop.BackgroundImage = Nothing
        Me.butDelPageDesktop.Font = Nothing
        Me.butDelPageDesktop.ImageList = Me.ImageUtilList
        Me.butDelPageDesktop.Name = "butDelPageDesktop"
        Me.ToolTip1.SetToolTip(Me.butDelPageDesktop, resources.GetString("butDelPageDesktop.ToolTip"))
        '
        'PaneliPad
        '
        Me.PaneliPad.AccessibleDescription = Nothing
        Me.PaneliPad.AccessibleName = Nothing
        resources.ApplyResources(Me.PaneliPad, "PaneliPad")
        Me.PaneliPad.BackgroundImage = Nothing
        Me.PaneliPad.Controls.Add(Me.butTabletURL)
        Me.PaneliPad.Controls.Add(Me.Label18)
        Me.PaneliPad.Controls.Add(Me.LmPathBoxiPad)
        Me.PaneliPad.Controls.Add(Me.butSelectPageiPad)
        Me.PaneliPad.Controls.Add(Me.butDelPageiPad)
        Me.PaneliPad.Font = Nothing
        Me.PaneliPad.Name = "PaneliPad"
        Me.ToolTip1.SetToolTip(Me.PaneliPad, resources.GetString("PaneliPad.ToolTip"))
        '
        'butTabletURL
        '
        Me.butTabletURL.AccessibleDescription = Nothing
        Me.butTabletURL.AccessibleName = Nothing
        resources.ApplyResources(Me.butTabletURL, "butTabletURL")
        Me.butTabletURL.BackgroundImage = Nothing
        Me.butTabletURL.Font = Nothing
        Me.butTabletURL.ImageList = Me.ImageUtilList
        Me.butTabletURL.Name = "butTabletURL"
        Me.ToolTip1.SetToolTip(Me.butTabletURL, resources.GetString("butTabletURL.ToolTip"))
        '
        'Label18
        '
        Me.Label18.AccessibleDescription = Nothing
        Me.Label18.AccessibleName = Nothing
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Font = Nothing
        Me.Label18.Name = "Label18"
        Me.ToolTip1.SetToolTip(Me.Label18, resources.GetString("Label18.ToolTip"))
        '
        'LmPathBoxiPad
        '
        Me.LmPathBoxiPad.AccessibleDescription = Nothing
        Me.LmPathBoxiPad.AccessibleName = Nothing
        resources.ApplyResources(Me.LmPathBoxiPad, "LmPathBoxiPad")
        Me.LmPathBoxiPad.BackgroundImage = Nothing
        Me.LmPathBoxiPad.Font = Nothing
        Me.LmPathBoxiPad.Name = "LmPathBoxiPad"
        Me.ToolTip1.SetToolTip(Me.LmPathBoxiPad, resources.GetString("LmPathBoxiPad.ToolTip"))
        '
        'butSelectPageiPad
        '
        Me.butSelectPageiPad.AccessibleDescription = Nothing
        Me.butSelectPageiPad.AccessibleName = Nothing
        resources.ApplyResources(Me.butSelectPageiPad, "butSelectPageiPad")
        Me.butSelectPageiPad.BackgroundImage = Nothing
        Me.butSelectPageiPad.Font = Nothing
        Me.butSelectPageiPad.ImageList = Me.ImageUtilList
        Me.butSelectPageiPad.Name = "butSelectPageiPad"
        Me.ToolTip1.SetToolTip(Me.butSelectPageiPad, resources.GetString("butSelectPageiPad.ToolTip"))
        '
        'butDelPageiPad
        '
        Me.butDelPageiPad.AccessibleDescription = Nothing
        Me.butDelPageiPad.AccessibleName = Nothing
        resources.ApplyResources(Me.butDelPageiPad, "butDelPageiPad")
        Me.butDelPageiPad.BackgroundImage = Nothing
        Me.butDelPageiPad.Font = Nothing
        Me.butDelPageiPad.ImageList = Me.ImageUtilList
        Me.butDelPageiPad.Name = "butDelPageiPad"
        Me.ToolTip1.SetToolTip(Me.butDelPageiPad, resources.GetString("butDelPageiPad.ToolTip"))
        '
        'PanelMobile
        '
        Me.PanelMobile.AccessibleDescription = Nothing
        Me.PanelMobile.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelMobile, "PanelMobile")
        Me.PanelMobile.BackgroundImage = Nothing
        Me.PanelMobile.Controls.Add(Me.butMobileURL)
        Me.PanelMobile.Controls.Add(Me.Label15)
        Me.PanelMobile.Controls.Add(Me.butDelPageMobile)
        Me.PanelMobile.Controls.Add(Me.butSelectPageMobile)
        Me.PanelMobile.Controls.Add(Me.LmPathBoxMobile)
        Me.PanelMobile.Font = Nothing
        Me.PanelMobile.Name = "PanelMobile"
        Me.ToolTip1.SetToolTip(Me.PanelMobile, resources.GetString("PanelMobile.ToolTip"))
        '
        'butMobileURL
        '
        Me.butMobileURL.AccessibleDescription = Nothing
        Me.butMobileURL.AccessibleName = Nothing
        resources.ApplyResources(Me.butMobileURL, "butMobileURL")
        Me.butMobileURL.BackgroundImage = Nothing
        Me.butMobileURL.Font = Nothing
        Me.butMobileURL.ImageList = Me.ImageUtilList
        Me.butMobileURL.Name = "butMobileURL"
        Me.ToolTip1.SetToolTip(Me.butMobileURL, resources.GetString("butMobileURL.ToolTip"))
        '
        'Label15
        '
        Me.Label15.AccessibleDescription = Nothing
        Me.Label15.AccessibleName = Nothing
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Font = Nothing
        Me.Label15.Name = "Label15"
        Me.ToolTip1.SetToolTip(Me.Label15, resources.GetString("Label15.ToolTip"))
        '
        'butDelPageMobile
        '
        Me.butDelPageMobile.AccessibleDescription = Nothing
        Me.butDelPageMobile.AccessibleName = Nothing
        resources.ApplyResources(Me.butDelPageMobile, "butDelPageMobile")
        Me.butDelPageMobile.BackgroundImage = Nothing
        Me.butDelPageMobile.Font = Nothing
        Me.butDelPageMobile.ImageList = Me.ImageUtilList
        Me.butDelPageMobile.Name = "butDelPageMobile"
        Me.ToolTip1.SetToolTip(Me.butDelPageMobile, resources.GetString("butDelPageMobile.ToolTip"))
        '
        'butSelectPageMobile
        '
        Me.butSelectPageMobile.AccessibleDescription = Nothing
        Me.butSelectPageMobile.AccessibleName = Nothing
        resources.ApplyResources(Me.butSelectPageMobile, "butSelectPageMobile")
        Me.butSelectPageMobile.BackgroundImage = Nothing
        Me.butSelectPageMobile.Font = Nothing
        Me.butSelectPageMobile.ImageList = Me.ImageUtilList
        Me.butSelectPageMobile.Name = "butSelectPageMobile"
        Me.ToolTip1.SetToolTip(Me.butSelectPageMobile, resources.GetString("butSelectPageMobile.ToolTip"))
        '
        'LmPathBoxMobile
        '
        Me.LmPathBoxMobile.AccessibleDescription = Nothing
        Me.LmPathBoxMobile.AccessibleName = Nothing
        resources.ApplyResources(Me.LmPathBoxMobile, "LmPathBoxMobile")
        Me.LmPathBoxMobile.BackgroundImage = Nothing
        Me.LmPathBoxMobile.Font = Nothing
        Me.LmPathBoxMobile.Name = "LmPathBoxMobile"
        Me.ToolTip1.SetToolTip(Me.LmPathBoxMobile, resources.GetString("LmPathBoxMobile.ToolTip"))
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AccessibleDescription = Nothing
        Me.FlowLayoutPanel1.AccessibleName = Nothing
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.BackgroundImage = Nothing
        Me.FlowLayoutPanel1.Controls.Add(Me.CheckMediumDetection)
        Me.FlowLayoutPanel1.Controls.Add(Me.panDesignedFor)
        Me.FlowLayoutPanel1.Controls.Add(Me.Label2)
        Me.FlowLayoutPanel1.Controls.Add(Me.PanelDesktop)
        Me.FlowLayoutPanel1.Controls.Add(Me.PanelMobile)
        Me.FlowLayoutPanel1.Controls.Add(Me.PaneliPad)
        Me.FlowLayoutPanel1.Font = Nothing
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.ToolTip1.SetToolTip(Me.FlowLayoutPanel1, resources.GetString("FlowLayoutPanel1.ToolTip"))
        '
        'panDesignedFor
        '
        Me.panDesignedFor.AccessibleDescription = Nothing
        Me.panDesignedFor.AccessibleName = Nothing
        resources.ApplyResources(Me.panDesignedFor, "panDesignedFor")
        Me.panDesignedFor.BackgroundImage = Nothing
        Me.panDesignedFor.Controls.Add(Me.Label1)
        Me.panDesignedFor.Controls.Add(Me.ComboDeseignFor)
        Me.panDesignedFor.Font = Nothing
        Me.panDesignedFor.Name = "panDesignedFor"
        Me.ToolTip1.SetToolTip(Me.panDesignedFor, resources.GetString("panDesignedFor.ToolTip"))
        '
        'FormMediumDetection
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = Nothing
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormMediumDetection"
        Me.ShowInTaskbar = False
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.Panel1.ResumeLayout(False)
        Me.PanelDesktop.ResumeLayout(False)
        Me.PanelDesktop.PerformLayout()
        Me.PaneliPad.ResumeLayout(False)
        Me.PaneliPad.PerformLayout()
        Me.PanelMobile.ResumeLayout(False)
        Me.PanelMobile.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.panDesignedFor.ResumeLayout(False)
        Me.panDesignedFor.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ComboDeseignFor As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PaneliPad As System.Windows.Forms.Panel
    Friend WithEvents PanelMobile As System.Windows.Forms.Panel
    Friend WithEvents PanelDesktop As System.Windows.Forms.Panel
    Friend WithEvents LmPathBoxMobile As LMUtilRes9.LMPathBox
    Friend WithEvents butDelPageMobile As System.Windows.Forms.Button
    Friend WithEvents butSelectPageMobile As System.Windows.Forms.Button
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents LmPathBoxDesktop As LMUtilRes9.LMPathBox
    Friend WithEvents butDelPageDesktop As System.Windows.Forms.Button
    Friend WithEvents butSelectPageDesktop As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents LmPathBoxiPad As LMUtilRes9.LMPathBox
    Friend WithEvents butDelPageiPad As System.Windows.Forms.Button
    Friend WithEvents butSelectPageiPad As System.Windows.Forms.Button
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents CheckMediumDetection As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ButOk As System.Windows.Forms.Button
    Friend WithEvents ButCancel As System.Windows.Forms.Button
    Friend WithEvents ImageUtilList As System.Windows.Forms.ImageList
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
#End Region

End Class
