<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LMTabWCBranch
    Inherits LMTabBranch

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents GroupBoxSettings As System.Windows.Forms.GroupBox
    Friend WithEvents cboIFrameName As System.Windows.Forms.ComboBox

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cboTarget As System.Windows.Forms.ComboBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents LmShadowLine3 As LMUtilRes9.LMShadowLine
    Friend WithEvents panWindowName As System.Windows.Forms.Panel
    Friend WithEvents ImageUtilList As System.Windows.Forms.ImageList
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents lblEmail As System.Windows.Forms.Label
    Friend WithEvents lblUrl As System.Windows.Forms.Label
    Friend WithEvents lblFile As System.Windows.Forms.Label
    Friend WithEvents LmShadowLine1 As LMUtilRes9.LMShadowLine
    Friend WithEvents butEmail As System.Windows.Forms.Button
    Friend WithEvents butURL As System.Windows.Forms.Button
    Friend WithEvents butDelLink As System.Windows.Forms.Button

    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtLink As LMUtilRes9.LMPathBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtDelay As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblGadget As System.Windows.Forms.Label
    Friend WithEvents butGadget As System.Windows.Forms.Button
    Friend WithEvents lblAnchor As System.Windows.Forms.Label
    Friend WithEvents butAnchor As System.Windows.Forms.Button
    Friend WithEvents butFile As System.Windows.Forms.Button
    Friend WithEvents lblPage As System.Windows.Forms.Label
    Friend WithEvents butPage As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LmShadowLine2 As LMUtilRes9.LMShadowLine
    Friend WithEvents txtWidth As System.Windows.Forms.TextBox
    Friend WithEvents txtHeight As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents chkScrollbars As System.Windows.Forms.CheckBox
    Friend WithEvents chkMenuBar As System.Windows.Forms.CheckBox
    Friend WithEvents chkDimension As System.Windows.Forms.CheckBox
    Friend WithEvents chkResizable As System.Windows.Forms.CheckBox
    Friend WithEvents chkToolBar As System.Windows.Forms.CheckBox
    Friend WithEvents chkStatusBar As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtWindowName As System.Windows.Forms.TextBox
    Friend WithEvents PanWindow As System.Windows.Forms.Panel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LMTabWCBranch))
        Me.ImageUtilList = New System.Windows.Forms.ImageList(Me.components)
        Me.Label43 = New System.Windows.Forms.Label
        Me.Panel8 = New System.Windows.Forms.Panel
        Me.butFile = New System.Windows.Forms.Button
        Me.lblAnchor = New System.Windows.Forms.Label
        Me.butAnchor = New System.Windows.Forms.Button
        Me.lblGadget = New System.Windows.Forms.Label
        Me.butGadget = New System.Windows.Forms.Button
        Me.lblEmail = New System.Windows.Forms.Label
        Me.lblUrl = New System.Windows.Forms.Label
        Me.lblFile = New System.Windows.Forms.Label
        Me.lblPage = New System.Windows.Forms.Label
        Me.butEmail = New System.Windows.Forms.Button
        Me.butURL = New System.Windows.Forms.Button
        Me.butPage = New System.Windows.Forms.Button
        Me.butDelLink = New System.Windows.Forms.Button
        Me.LmShadowLine1 = New LMUtilRes9.LMShadowLine
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtLink = New LMUtilRes9.LMPathBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtDelay = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.LmShadowLine2 = New LMUtilRes9.LMShadowLine
        Me.chkDimension = New System.Windows.Forms.CheckBox
        Me.txtWidth = New System.Windows.Forms.TextBox
        Me.txtHeight = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.chkScrollbars = New System.Windows.Forms.CheckBox
        Me.chkMenuBar = New System.Windows.Forms.CheckBox
        Me.chkStatusBar = New System.Windows.Forms.CheckBox
        Me.chkToolBar = New System.Windows.Forms.CheckBox
        Me.chkResizable = New System.Windows.Forms.CheckBox
        Me.txtWindowName = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.PanWindow = New System.Windows.Forms.Panel
        Me.GroupBoxSettings = New System.Windows.Forms.GroupBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.cboTarget = New System.Windows.Forms.ComboBox
        Me.cboIFrameName = New System.Windows.Forms.ComboBox
        Me.panWindowName = New System.Windows.Forms.Panel
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtTitle = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.LmShadowLine3 = New LMUtilRes9.LMShadowLine
        Me.Panel8.SuspendLayout()
        Me.PanWindow.SuspendLayout()
        Me.GroupBoxSettings.SuspendLayout()
        Me.panWindowName.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageUtilList
        '
        Me.ImageUtilList.ImageStream = CType(resources.GetObject("ImageUtilList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageUtilList.TransparentColor = System.Drawing.Color.Magenta
        Me.ImageUtilList.Images.SetKeyName(0, "")
        Me.ImageUtilList.Images.SetKeyName(1, "")
        Me.ImageUtilList.Images.SetKeyName(2, "")
        Me.ImageUtilList.Images.SetKeyName(3, "")
        Me.ImageUtilList.Images.SetKeyName(4, "")
        Me.ImageUtilList.Images.SetKeyName(5, "")
        Me.ImageUtilList.Images.SetKeyName(6, "")
        '
        'Label43
        '
        resources.ApplyResources(Me.Label43, "Label43")
        Me.Label43.Name = "Label43"
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.butFile)
        Me.Panel8.Controls.Add(Me.lblAnchor)
        Me.Panel8.Controls.Add(Me.butAnchor)
        Me.Panel8.Controls.Add(Me.lblGadget)
        Me.Panel8.Controls.Add(Me.butGadget)
        Me.Panel8.Controls.Add(Me.lblEmail)
        Me.Panel8.Controls.Add(Me.lblUrl)
        Me.Panel8.Controls.Add(Me.lblFile)
        Me.Panel8.Controls.Add(Me.lblPage)
        Me.Panel8.Controls.Add(Me.butEmail)
        Me.Panel8.Controls.Add(Me.butURL)
        Me.Panel8.Controls.Add(Me.butPage)
        resources.ApplyResources(Me.Panel8, "Panel8")
        Me.Panel8.Name = "Panel8"
        '
        'butFile
        '
        resources.ApplyResources(Me.butFile, "butFile")
        Me.butFile.ImageList = Me.ImageUtilList
        Me.butFile.Name = "butFile"
        '
        'lblAnchor
        '
        resources.ApplyResources(Me.lblAnchor, "lblAnchor")
        Me.lblAnchor.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblAnchor.Name = "lblAnchor"
        '
        'butAnchor
        '
        resources.ApplyResources(Me.butAnchor, "butAnchor")
        Me.butAnchor.ImageList = Me.ImageUtilList
        Me.butAnchor.Name = "butAnchor"
        '
        'lblGadget
        '
        resources.ApplyResources(Me.lblGadget, "lblGadget")
        Me.lblGadget.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblGadget.Name = "lblGadget"
        '
        'butGadget
        '
        resources.ApplyResources(Me.butGadget, "butGadget")
        Me.butGadget.ImageList = Me.ImageUtilList
        Me.butGadget.Name = "butGadget"
        '
        'lblEmail
        '
        resources.ApplyResources(Me.lblEmail, "lblEmail")
        Me.lblEmail.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblEmail.Name = "lblEmail"
        '
        'lblUrl
        '
        resources.ApplyResources(Me.lblUrl, "lblUrl")
        Me.lblUrl.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblUrl.Name = "lblUrl"
        '
        'lblFile
        '
        resources.ApplyResources(Me.lblFile, "lblFile")
        Me.lblFile.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblFile.Name = "lblFile"
        '
        'lblPage
        '
        resources.ApplyResources(Me.lblPage, "lblPage")
        Me.lblPage.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblPage.Name = "lblPage"
        '
        'butEmail
        '
        resources.ApplyResources(Me.butEmail, "butEmail")
        Me.butEmail.ImageList = Me.ImageUtilList
        Me.butEmail.Name = "butEmail"
        '
        'butURL
        '
        resources.ApplyResources(Me.butURL, "butURL")
        Me.butURL.ImageList = Me.ImageUtilList
        Me.butURL.Name = "butURL"
        '
        'butPage
        '
        resources.ApplyResources(Me.butPage, "butPage")
        Me.butPage.ImageList = Me.ImageUtilList
        Me.butPage.Name = "butPage"
        '
        'butDelLink
        '
        resources.ApplyResources(Me.butDelLink, "butDelLink")
        Me.butDelLink.ImageList = Me.ImageUtilList
        Me.butDelLink.Name = "butDelLink"
        Me.ToolTip1.SetToolTip(Me.butDelLink, resources.GetString("butDelLink.ToolTip"))
        '
        'LmShadowLine1
        '
        resources.ApplyResources(Me.LmShadowLine1, "LmShadowLine1")
        Me.LmShadowLine1.Name = "LmShadowLine1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'txtLink
        '
        resources.ApplyResources(Me.txtLink, "txtLink")
        Me.txtLink.Name = "txtLink"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'txtDelay
        '
        resources.ApplyResources(Me.txtDelay, "txtDelay")
        Me.txtDelay.Name = "txtDelay"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'LmShadowLine2
        '
        resources.ApplyResources(Me.LmShadowLine2, "LmShadowLine2")
        Me.LmShadowLine2.Name = "LmShadowLine2"
        '
        'chkDimension
        '
        resources.ApplyResources(Me.chkDimension, "chkDimension")
        Me.chkDimension.Name = "chkDimension"
        '
        'txtWidth
        '
        resources.ApplyResources(Me.txtWidth, "txtWidth")
        Me.txtWidth.Name = "txtWidth"
        '
        'txtHeight
        '
        resources.ApplyResources(Me.txtHeight, "txtHeight")
        Me.txtHeight.Name = "txtHeight"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'chkScrollbars
        '
        Me.chkScrollbars.Checked = True
        Me.chkScrollbars.CheckState = System.Windows.Forms.CheckState.Checked
        resources.ApplyResources(Me.chkScrollbars, "chkScrollbars")
        Me.chkScrollbars.Name = "chkScrollbars"
        '
        'chkMenuBar
        '
        Me.chkMenuBar.Checked = True
        Me.chkMenuBar.CheckState = System.Windows.Forms.CheckState.Checked
        resources.ApplyResources(Me.chkMenuBar, "chkMenuBar")
        Me.chkMenuBar.Name = "chkMenuBar"
        '
        'chkStatusBar
        '
        Me.chkStatusBar.Checked = True
        Me.chkStatusBar.CheckState = System.Windows.Forms.CheckState.Checked
        resources.ApplyResources(Me.chkStatusBar, "chkStatusBar")
        Me.chkStatusBar.Name = "chkStatusBar"
        '
        'chkToolBar
        '
        Me.chkToolBar.Checked = True
        Me.chkToolBar.CheckState = System.Windows.Forms.CheckState.Checked
        resources.ApplyResources(Me.chkToolBar, "chkToolBar")
        Me.chkToolBar.Name = "chkToolBar"
        '
        'chkResizable
        '
        Me.chkResizable.Checked = True
        Me.chkResizable.CheckState = System.Windows.Forms.CheckState.Checked
        resources.ApplyResources(Me.chkResizable, "chkResizable")
        Me.chkResizable.Name = "chkResizable"
        '
        'txtWindowName
        '
        resources.ApplyResources(Me.txtWindowName, "txtWindowName")
        Me.txtWindowName.Name = "txtWindowName"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'PanWindow
        '
        Me.PanWindow.Controls.Add(Me.GroupBoxSettings)
        Me.PanWindow.Controls.Add(Me.Label15)
        Me.PanWindow.Controls.Add(Me.cboTarget)
        Me.PanWindow.Controls.Add(Me.cboIFrameName)
        Me.PanWindow.Controls.Add(Me.txtWindowName)
        Me.PanWindow.Controls.Add(Me.Label8)
        resources.ApplyResources(Me.PanWindow, "PanWindow")
        Me.PanWindow.Name = "PanWindow"
        '
        'GroupBoxSettings
        '
        Me.GroupBoxSettings.Controls.Add(Me.chkDimension)
        Me.GroupBoxSettings.Controls.Add(Me.chkMenuBar)
        Me.GroupBoxSettings.Controls.Add(Me.txtWidth)
        Me.GroupBoxSettings.Controls.Add(Me.chkResizable)
        Me.GroupBoxSettings.Controls.Add(Me.txtHeight)
        Me.GroupBoxSettings.Controls.Add(Me.chkToolBar)
        Me.GroupBoxSettings.Controls.Add(Me.Label6)
        Me.GroupBoxSettings.Controls.Add(Me.chkStatusBar)
        Me.GroupBoxSettings.Controls.Add(Me.Label7)
        Me.GroupBoxSettings.Controls.Add(Me.chkScrollbars)
        resources.ApplyResources(Me.GroupBoxSettings, "GroupBoxSettings")
        Me.GroupBoxSettings.Name = "GroupBoxSettings"
        Me.GroupBoxSettings.TabStop = False
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'cboTarget
        '
        Me.cboTarget.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTarget.FormattingEnabled = True
        Me.cboTarget.Items.AddRange(New Object() {resources.GetString("cboTarget.Items"), resources.GetString("cboTarget.Items1"), resources.GetString("cboTarget.Items2"), resources.GetString("cboTarget.Items3"), resources.GetString("cboTarget.Items4"), resources.GetString("cboTarget.Items5")})
        resources.ApplyResources(Me.cboTarget, "cboTarget")
        Me.cboTarget.Name = "cboTarget"
        '
        'cboIFrameName
        '
        Me.cboIFrameName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIFrameName.FormattingEnabled = True
        resources.ApplyResources(Me.cboIFrameName, "cboIFrameName")
        Me.cboIFrameName.Name = "cboIFrameName"
        '
        'panWindowName
        '
        Me.panWindowName.Controls.Add(Me.Label1)
        Me.panWindowName.Controls.Add(Me.LmShadowLine2)
        resources.ApplyResources(Me.panWindowName, "panWindowName")
        Me.panWindowName.Name = "panWindowName"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'txtTitle
        '
        resources.ApplyResources(Me.txtTitle, "txtTitle")
        Me.txtTitle.Name = "txtTitle"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'LmShadowLine3
        '
        resources.ApplyResources(Me.LmShadowLine3, "LmShadowLine3")
        Me.LmShadowLine3.Name = "LmShadowLine3"
        '
        'LMTabWCBranch
        '
        Me.Controls.Add(Me.panWindowName)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.LmShadowLine3)
        Me.Controls.Add(Me.txtTitle)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.PanWindow)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtDelay)
        Me.Controls.Add(Me.txtLink)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label43)
        Me.Controls.Add(Me.butDelLink)
        Me.Controls.Add(Me.Panel8)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.LmShadowLine1)
        resources.ApplyResources(Me, "$this")
        Me.Name = "LMTabWCBranch"
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.PanWindow.ResumeLayout(False)
        Me.PanWindow.PerformLayout()
        Me.GroupBoxSettings.ResumeLayout(False)
        Me.GroupBoxSettings.PerformLayout()
        Me.panWindowName.ResumeLayout(False)
        Me.panWindowName.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
