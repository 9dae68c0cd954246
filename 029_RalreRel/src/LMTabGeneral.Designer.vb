<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LMTabGeneral
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents LmShadowLine1 As LMUtilRes9.LMShadowLine
    Friend WithEvents LmShadowLine3 As LMUtilRes9.LMShadowLine

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LMTabGeneral))
        Me.lblApparitionDisparition = New System.Windows.Forms.Label
        Me.txtName = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.butPlayEffectApp = New System.Windows.Forms.Button
        Me.ImageUtilList = New System.Windows.Forms.ImageList(Me.components)
        Me.panApparitionPreview = New System.Windows.Forms.Panel
        Me.cboApparitionEffect = New System.Windows.Forms.ComboBox
        Me.lblApEffect = New System.Windows.Forms.Label
        Me.txtApparitionDelay = New System.Windows.Forms.TextBox
        Me.lblApDelay = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtDisparitionDelay = New System.Windows.Forms.TextBox
        Me.lblDispDelay = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.LmShadowLine1 = New LMUtilRes9.LMShadowLine
        Me.LmShadowLine3 = New LMUtilRes9.LMShadowLine
        Me.LabelInitialState = New System.Windows.Forms.Label
        Me.LmShadowLine4 = New LMUtilRes9.LMShadowLine
        Me.chkDisplayAppear = New System.Windows.Forms.CheckBox
        Me.PanelDelayEffect = New System.Windows.Forms.Panel
        Me.cboFrameBorder = New System.Windows.Forms.ComboBox
        Me.LabelFrame = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblAlternate = New System.Windows.Forms.Label
        Me.txtAlternate = New System.Windows.Forms.TextBox
        Me.PanelDelayEffect.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblApparitionDisparition
        '
        Me.lblApparitionDisparition.AccessibleDescription = Nothing
        Me.lblApparitionDisparition.AccessibleName = Nothing
        resources.ApplyResources(Me.lblApparitionDisparition, "lblApparitionDisparition")
        Me.lblApparitionDisparition.Font = Nothing
        Me.lblApparitionDisparition.Name = "lblApparitionDisparition"
        Me.ToolTip1.SetToolTip(Me.lblApparitionDisparition, resources.GetString("lblApparitionDisparition.ToolTip"))
        '
        'txtName
        '
        Me.txtName.AccessibleDescription = Nothing
        Me.txtName.AccessibleName = Nothing
        resources.ApplyResources(Me.txtName, "txtName")
        Me.txtName.BackgroundImage = Nothing
        Me.txtName.Font = Nothing
        Me.txtName.Name = "txtName"
        Me.ToolTip1.SetToolTip(Me.txtName, resources.GetString("txtName.ToolTip"))
        '
        'Label27
        '
        Me.Label27.AccessibleDescription = Nothing
        Me.Label27.AccessibleName = Nothing
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.Font = Nothing
        Me.Label27.Name = "Label27"
        Me.ToolTip1.SetToolTip(Me.Label27, resources.GetString("Label27.ToolTip"))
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
        'butPlayEffectApp
        '
        Me.butPlayEffectApp.AccessibleDescription = Nothing
        Me.butPlayEffectApp.AccessibleName = Nothing
        resources.ApplyResources(Me.butPlayEffectApp, "butPlayEffectApp")
        Me.butPlayEffectApp.BackgroundImage = Nothing
        Me.butPlayEffectApp.Font = Nothing
        Me.butPlayEffectApp.ImageList = Me.ImageUtilList
        Me.butPlayEffectApp.Name = "butPlayEffectApp"
        Me.ToolTip1.SetToolTip(Me.butPlayEffectApp, resources.GetString("butPlayEffectApp.ToolTip"))
        '
        'ImageUtilList
        '
        Me.ImageUtilList.ImageStream = CType(resources.GetObject("ImageUtilList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageUtilList.TransparentColor = System.Drawing.Color.Fuchsia
        Me.ImageUtilList.Images.SetKeyName(0, "")
        Me.ImageUtilList.Images.SetKeyName(1, "")
        '
        'panApparitionPreview
        '
        Me.panApparitionPreview.AccessibleDescription = Nothing
        Me.panApparitionPreview.AccessibleName = Nothing
        resources.ApplyResources(Me.panApparitionPreview, "panApparitionPreview")
        Me.panApparitionPreview.BackgroundImage = Nothing
        Me.panApparitionPreview.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panApparitionPreview.Font = Nothing
        Me.panApparitionPreview.Name = "panApparitionPreview"
        Me.ToolTip1.SetToolTip(Me.panApparitionPreview, resources.GetString("panApparitionPreview.ToolTip"))
        '
        'cboApparitionEffect
        '
        Me.cboApparitionEffect.AccessibleDescription = Nothing
        Me.cboApparitionEffect.AccessibleName = Nothing
        resources.ApplyResources(Me.cboApparitionEffect, "cboApparitionEffect")
        Me.cboApparitionEffect.BackgroundImage = Nothing
        Me.cboApparitionEffect.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboApparitionEffect.Font = Nothing
        Me.cboApparitionEffect.Name = "cboApparitionEffect"
        Me.ToolTip1.SetToolTip(Me.cboApparitionEffect, resources.GetString("cboApparitionEffect.ToolTip"))
        '
        'lblApEffect
        '
        Me.lblApEffect.AccessibleDescription = Nothing
        Me.lblApEffect.AccessibleName = Nothing
        resources.ApplyResources(Me.lblApEffect, "lblApEffect")
        Me.lblApEffect.Font = Nothing
        Me.lblApEffect.Name = "lblApEffect"
        Me.ToolTip1.SetToolTip(Me.lblApEffect, resources.GetString("lblApEffect.ToolTip"))
        '
        'txtApparitionDelay
        '
        Me.txtApparitionDelay.AccessibleDescription = Nothing
        Me.txtApparitionDelay.AccessibleName = Nothing
        resources.ApplyResources(Me.txtApparitionDelay, "txtApparitionDelay")
        Me.txtApparitionDelay.BackgroundImage = Nothing
        Me.txtApparitionDelay.Font = Nothing
        Me.txtApparitionDelay.Name = "txtApparitionDelay"
        Me.ToolTip1.SetToolTip(Me.txtApparitionDelay, resources.GetString("txtApparitionDelay.ToolTip"))
        '
        'lblApDelay
        '
        Me.lblApDelay.AccessibleDescription = Nothing
        Me.lblApDelay.AccessibleName = Nothing
        resources.ApplyResources(Me.lblApDelay, "lblApDelay")
        Me.lblApDelay.Font = Nothing
        Me.lblApDelay.Name = "lblApDelay"
        Me.ToolTip1.SetToolTip(Me.lblApDelay, resources.GetString("lblApDelay.ToolTip"))
        '
        'Label3
        '
        Me.Label3.AccessibleDescription = Nothing
        Me.Label3.AccessibleName = Nothing
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Font = Nothing
        Me.Label3.Name = "Label3"
        Me.ToolTip1.SetToolTip(Me.Label3, resources.GetString("Label3.ToolTip"))
        '
        'txtDisparitionDelay
        '
        Me.txtDisparitionDelay.AccessibleDescription = Nothing
        Me.txtDisparitionDelay.AccessibleName = Nothing
        resources.ApplyResources(Me.txtDisparitionDelay, "txtDisparitionDelay")
        Me.txtDisparitionDelay.BackgroundImage = Nothing
        Me.txtDisparitionDelay.Font = Nothing
        Me.txtDisparitionDelay.Name = "txtDisparitionDelay"
        Me.ToolTip1.SetToolTip(Me.txtDisparitionDelay, resources.GetString("txtDisparitionDelay.ToolTip"))
        '
        'lblDispDelay
        '
        Me.lblDispDelay.AccessibleDescription = Nothing
        Me.lblDispDelay.AccessibleName = Nothing
        resources.ApplyResources(Me.lblDispDelay, "lblDispDelay")
        Me.lblDispDelay.Font = Nothing
        Me.lblDispDelay.Name = "lblDispDelay"
        Me.ToolTip1.SetToolTip(Me.lblDispDelay, resources.GetString("lblDispDelay.ToolTip"))
        '
        'Label8
        '
        Me.Label8.AccessibleDescription = Nothing
        Me.Label8.AccessibleName = Nothing
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Font = Nothing
        Me.Label8.Name = "Label8"
        Me.ToolTip1.SetToolTip(Me.Label8, resources.GetString("Label8.ToolTip"))
        '
        'LmShadowLine1
        '
        Me.LmShadowLine1.AccessibleDescription = Nothing
        Me.LmShadowLine1.AccessibleName = Nothing
        resources.ApplyResources(Me.LmShadowLine1, "LmShadowLine1")
        Me.LmShadowLine1.BackgroundImage = Nothing
        Me.LmShadowLine1.Font = Nothing
        Me.LmShadowLine1.Name = "LmShadowLine1"
        Me.ToolTip1.SetToolTip(Me.LmShadowLine1, resources.GetString("LmShadowLine1.ToolTip"))
        '
        'LmShadowLine3
        '
        Me.LmShadowLine3.AccessibleDescription = Nothing
        Me.LmShadowLine3.AccessibleName = Nothing
        resources.ApplyResources(Me.LmShadowLine3, "LmShadowLine3")
        Me.LmShadowLine3.BackgroundImage = Nothing
        Me.LmShadowLine3.Font = Nothing
        Me.LmShadowLine3.Name = "LmShadowLine3"
        Me.ToolTip1.SetToolTip(Me.LmShadowLine3, resources.GetString("LmShadowLine3.ToolTip"))
        '
        'LabelInitialState
        '
        Me.LabelInitialState.AccessibleDescription = Nothing
        Me.LabelInitialState.AccessibleName = Nothing
        resources.ApplyResources(Me.LabelInitialState, "LabelInitialState")
        Me.LabelInitialState.Font = Nothing
        Me.LabelInitialState.Name = "LabelInitialState"
        Me.ToolTip1.SetToolTip(Me.LabelInitialState, resources.GetString("LabelInitialState.ToolTip"))
        '
        'LmShadowLine4
        '
        Me.LmShadowLine4.AccessibleDescription = Nothing
        Me.LmShadowLine4.AccessibleName = Nothing
        resources.ApplyResources(Me.LmShadowLine4, "LmShadowLine4")
        Me.LmShadowLine4.BackgroundImage = Nothing
        Me.LmShadowLine4.Font = Nothing
        Me.LmShadowLine4.Name = "LmShadowLine4"
        Me.ToolTip1.SetToolTip(Me.LmShadowLine4, resources.GetString("LmShadowLine4.ToolTip"))
        '
        'chkDisplayAppear
        '
        Me.chkDisplayAppear.AccessibleDescription = Nothing
        Me.chkDisplayAppear.AccessibleName = Nothing
        resources.ApplyResources(Me.chkDisplayAppear, "chkDisplayAppear")
        Me.chkDisplayAppear.BackgroundImage = Nothing
        Me.chkDisplayAppear.Font = Nothing
        Me.chkDisplayAppear.Name = "chkDisplayAppear"
        Me.ToolTip1.SetToolTip(Me.chkDisplayAppear, resources.GetString("chkDisplayAppear.ToolTip"))
        '
        'PanelDelayEffect
        '
        Me.PanelDelayEffect.AccessibleDescription = Nothing
        Me.PanelDelayEffect.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelDelayEffect, "PanelDelayEffect")
        Me.PanelDelayEffect.BackgroundImage = Nothing
        Me.PanelDelayEffect.Controls.Add(Me.cboFrameBorder)
        Me.PanelDelayEffect.Controls.Add(Me.LabelFrame)
        Me.PanelDelayEffect.Controls.Add(Me.Label2)
        Me.PanelDelayEffect.Controls.Add(Me.lblApEffect)
        Me.PanelDelayEffect.Controls.Add(Me.cboApparitionEffect)
        Me.PanelDelayEffect.Controls.Add(Me.lblDispDelay)
        Me.PanelDelayEffect.Controls.Add(Me.Label3)
        Me.PanelDelayEffect.Controls.Add(Me.lblApparitionDisparition)
        Me.PanelDelayEffect.Controls.Add(Me.lblApDelay)
        Me.PanelDelayEffect.Controls.Add(Me.butPlayEffectApp)
        Me.PanelDelayEffect.Controls.Add(Me.panApparitionPreview)
        Me.PanelDelayEffect.Controls.Add(Me.LmShadowLine3)
        Me.PanelDelayEffect.Controls.Add(Me.txtApparitionDelay)
        Me.PanelDelayEffect.Controls.Add(Me.txtDisparitionDelay)
        Me.PanelDelayEffect.Font = Nothing
        Me.PanelDelayEffect.Name = "PanelDelayEffect"
        Me.ToolTip1.SetToolTip(Me.PanelDelayEffect, resources.GetString("PanelDelayEffect.ToolTip"))
        '
        'cboFrameBorder
        '
        Me.cboFrameBorder.AccessibleDescription = Nothing
        Me.cboFrameBorder.AccessibleName = Nothing
        resources.ApplyResources(Me.cboFrameBorder, "cboFrameBorder")
        Me.cboFrameBorder.BackgroundImage = Nothing
        Me.cboFrameBorder.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboFrameBorder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFrameBorder.Font = Nothing
        Me.cboFrameBorder.Name = "cboFrameBorder"
        Me.ToolTip1.SetToolTip(Me.cboFrameBorder, resources.GetString("cboFrameBorder.ToolTip"))
        '
        'LabelFrame
        '
        Me.LabelFrame.AccessibleDescription = Nothing
        Me.LabelFrame.AccessibleName = Nothing
        resources.ApplyResources(Me.LabelFrame, "LabelFrame")
        Me.LabelFrame.Font = Nothing
        Me.LabelFrame.Name = "LabelFrame"
        Me.ToolTip1.SetToolTip(Me.LabelFrame, resources.GetString("LabelFrame.ToolTip"))
        '
        'lblAlternate
        '
        Me.lblAlternate.AccessibleDescription = Nothing
        Me.lblAlternate.AccessibleName = Nothing
        resources.ApplyResources(Me.lblAlternate, "lblAlternate")
        Me.lblAlternate.Font = Nothing
        Me.lblAlternate.Name = "lblAlternate"
        Me.ToolTip1.SetToolTip(Me.lblAlternate, resources.GetString("lblAlternate.ToolTip"))
        '
        'txtAlternate
        '
        Me.txtAlternate.AccessibleDescription = Nothing
        Me.txtAlternate.AccessibleName = Nothing
        resources.ApplyResources(Me.txtAlternate, "txtAlternate")
        Me.txtAlternate.BackgroundImage = Nothing
        Me.txtAlternate.Font = Nothing
        Me.txtAlternate.Name = "txtAlternate"
        Me.ToolTip1.SetToolTip(Me.txtAlternate, resources.GetString("txtAlternate.ToolTip"))
        '
        'LMTabGeneral
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.txtAlternate)
        Me.Controls.Add(Me.lblAlternate)
        Me.Controls.Add(Me.PanelDelayEffect)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.LmShadowLine1)
        Me.Controls.Add(Me.LabelInitialState)
        Me.Controls.Add(Me.chkDisplayAppear)
        Me.Controls.Add(Me.LmShadowLine4)
        Me.Name = "LMTabGeneral"
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.PanelDelayEffect.ResumeLayout(False)
        Me.PanelDelayEffect.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents panApparitionPreview As System.Windows.Forms.Panel
    Friend WithEvents cboApparitionEffect As System.Windows.Forms.ComboBox
    Friend WithEvents txtApparitionDelay As System.Windows.Forms.TextBox
    Friend WithEvents txtDisparitionDelay As System.Windows.Forms.TextBox
    Friend WithEvents lblApparitionDisparition As System.Windows.Forms.Label
    Friend WithEvents lblApEffect As System.Windows.Forms.Label
    Friend WithEvents lblApDelay As System.Windows.Forms.Label
    Friend WithEvents lblDispDelay As System.Windows.Forms.Label
    Friend WithEvents butPlayEffectApp As System.Windows.Forms.Button
    Friend WithEvents ImageUtilList As System.Windows.Forms.ImageList
    Friend WithEvents LmShadowLine4 As LMUtilRes9.LMShadowLine
    Friend WithEvents chkDisplayAppear As System.Windows.Forms.CheckBox
    Public WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents PanelDelayEffect As System.Windows.Forms.Panel
    Friend WithEvents LabelInitialState As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents LabelFrame As System.Windows.Forms.Label
    Friend WithEvents cboFrameBorder As System.Windows.Forms.ComboBox
    Friend WithEvents lblAlternate As System.Windows.Forms.Label
    Public WithEvents txtAlternate As System.Windows.Forms.TextBox
End Class
