<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormSiteOptimazation
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents PanelInfo As System.Windows.Forms.Panel
    Friend WithEvents TInfo As System.Windows.Forms.Label
    Friend WithEvents ButCancel As System.Windows.Forms.Button
    Friend WithEvents ButOK As System.Windows.Forms.Button
    Friend WithEvents TRead As System.Windows.Forms.Label
    Friend WithEvents TVerify As System.Windows.Forms.Label
    Friend WithEvents TDelete As System.Windows.Forms.Label
    Friend WithEvents TTerminated As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormSiteOptimazation))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.ButCancel = New System.Windows.Forms.Button
        Me.ButOK = New System.Windows.Forms.Button
        Me.TDelete = New System.Windows.Forms.Label
        Me.TVerify = New System.Windows.Forms.Label
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.PanelInfo = New System.Windows.Forms.Panel
        Me.TTerminated = New System.Windows.Forms.Label
        Me.TRead = New System.Windows.Forms.Label
        Me.TInfo = New System.Windows.Forms.Label
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker
        Me.PanelLeft = New System.Windows.Forms.Panel
        Me.PanelRight = New System.Windows.Forms.Panel
        Me.Panel1.SuspendLayout()
        Me.PanelInfo.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.AccessibleDescription = Nothing
        Me.Panel1.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BackgroundImage = Nothing
        Me.Panel1.Controls.Add(Me.CheckBox1)
        Me.Panel1.Controls.Add(Me.ButCancel)
        Me.Panel1.Controls.Add(Me.ButOK)
        Me.Panel1.Font = Nothing
        Me.Panel1.Name = "Panel1"
        '
        'CheckBox1
        '
        Me.CheckBox1.AccessibleDescription = Nothing
        Me.CheckBox1.AccessibleName = Nothing
        resources.ApplyResources(Me.CheckBox1, "CheckBox1")
        Me.CheckBox1.BackgroundImage = Nothing
        Me.CheckBox1.Font = Nothing
        Me.CheckBox1.Name = "CheckBox1"
        '
        'ButCancel
        '
        Me.ButCancel.AccessibleDescription = Nothing
        Me.ButCancel.AccessibleName = Nothing
        resources.ApplyResources(Me.ButCancel, "ButCancel")
        Me.ButCancel.BackgroundImage = Nothing
        Me.ButCancel.Font = Nothing
        Me.ButCancel.Name = "ButCancel"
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
        'TDelete
        '
        Me.TDelete.AccessibleDescription = Nothing
        Me.TDelete.AccessibleName = Nothing
        resources.ApplyResources(Me.TDelete, "TDelete")
        Me.TDelete.Font = Nothing
        Me.TDelete.Name = "TDelete"
        '
        'TVerify
        '
        Me.TVerify.AccessibleDescription = Nothing
        Me.TVerify.AccessibleName = Nothing
        resources.ApplyResources(Me.TVerify, "TVerify")
        Me.TVerify.Font = Nothing
        Me.TVerify.Name = "TVerify"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.AccessibleDescription = Nothing
        Me.ProgressBar1.AccessibleName = Nothing
        resources.ApplyResources(Me.ProgressBar1, "ProgressBar1")
        Me.ProgressBar1.BackgroundImage = Nothing
        Me.ProgressBar1.Font = Nothing
        Me.ProgressBar1.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Step = 1
        Me.ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        '
        'PanelInfo
        '
        Me.PanelInfo.AccessibleDescription = Nothing
        Me.PanelInfo.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelInfo, "PanelInfo")
        Me.PanelInfo.BackgroundImage = Nothing
        Me.PanelInfo.Controls.Add(Me.TTerminated)
        Me.PanelInfo.Controls.Add(Me.TRead)
        Me.PanelInfo.Controls.Add(Me.TInfo)
        Me.PanelInfo.Controls.Add(Me.TVerify)
        Me.PanelInfo.Controls.Add(Me.TDelete)
        Me.PanelInfo.Font = Nothing
        Me.PanelInfo.Name = "PanelInfo"
        '
        'TTerminated
        '
        Me.TTerminated.AccessibleDescription = Nothing
        Me.TTerminated.AccessibleName = Nothing
        resources.ApplyResources(Me.TTerminated, "TTerminated")
        Me.TTerminated.Font = Nothing
        Me.TTerminated.Name = "TTerminated"
        '
        'TRead
        '
        Me.TRead.AccessibleDescription = Nothing
        Me.TRead.AccessibleName = Nothing
        resources.ApplyResources(Me.TRead, "TRead")
        Me.TRead.Font = Nothing
        Me.TRead.Name = "TRead"
        '
        'TInfo
        '
        Me.TInfo.AccessibleDescription = Nothing
        Me.TInfo.AccessibleName = Nothing
        resources.ApplyResources(Me.TInfo, "TInfo")
        Me.TInfo.Font = Nothing
        Me.TInfo.Name = "TInfo"
        '
        'BackgroundWorker1
        '
        Me.BackgroundWorker1.WorkerReportsProgress = True
        Me.BackgroundWorker1.WorkerSupportsCancellation = True
        '
        'PanelLeft
        '
        Me.PanelLeft.AccessibleDescription = Nothing
        Me.PanelLeft.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelLeft, "PanelLeft")
        Me.PanelLeft.BackgroundImage = Nothing
        Me.PanelLeft.Font = Nothing
        Me.PanelLeft.Name = "PanelLeft"
        '
        'PanelRight
        '
        Me.PanelRight.AccessibleDescription = Nothing
        Me.PanelRight.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelRight, "PanelRight")
        Me.PanelRight.BackgroundImage = Nothing
        Me.PanelRight.Font = Nothing
        Me.PanelRight.Name = "PanelRight"
        '
        'FormSiteOptimazation
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.PanelInfo)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.PanelRight)
        Me.Controls.Add(Me.PanelLeft)
        Me.Controls.Add(Me.Panel1)
        Me.Font = Nothing
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = Nothing
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormSiteOptimazation"
        Me.ShowInTaskbar = False
        Me.Panel1.ResumeLayout(False)
        Me.PanelInfo.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents PanelLeft As System.Windows.Forms.Panel
    Friend WithEvents PanelRight As System.Windows.Forms.Panel
End Class
