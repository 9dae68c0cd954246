<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormSiteOptimazationNew
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormSiteOptimazationNew))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.CheckedListBox1 = New System.Windows.Forms.CheckedListBox
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.ButCancel = New System.Windows.Forms.Button
        Me.ButClose = New System.Windows.Forms.Button
        Me.ButSelectAll = New System.Windows.Forms.Button
        Me.ButUnSelectAll = New System.Windows.Forms.Button
        Me.ButDelete = New System.Windows.Forms.Button
        Me.TDelete = New System.Windows.Forms.Label
        Me.TVerify = New System.Windows.Forms.Label
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.PanelInfo = New System.Windows.Forms.Panel
        Me.LabelReadOnly = New System.Windows.Forms.Label
        Me.TTerminated = New System.Windows.Forms.Label
        Me.TInfo = New System.Windows.Forms.Label
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker
        Me.Panel1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.PanelInfo.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.AccessibleDescription = Nothing
        Me.Panel1.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BackgroundImage = Nothing
        Me.Panel1.Controls.Add(Me.CheckedListBox1)
        Me.Panel1.Controls.Add(Me.Panel4)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Font = Nothing
        Me.Panel1.Name = "Panel1"
        '
        'CheckedListBox1
        '
        Me.CheckedListBox1.AccessibleDescription = Nothing
        Me.CheckedListBox1.AccessibleName = Nothing
        resources.ApplyResources(Me.CheckedListBox1, "CheckedListBox1")
        Me.CheckedListBox1.BackgroundImage = Nothing
        Me.CheckedListBox1.CheckOnClick = True
        Me.CheckedListBox1.Font = Nothing
        Me.CheckedListBox1.FormattingEnabled = True
        Me.CheckedListBox1.Name = "CheckedListBox1"
        Me.CheckedListBox1.Sorted = True
        '
        'Panel4
        '
        Me.Panel4.AccessibleDescription = Nothing
        Me.Panel4.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.BackgroundImage = Nothing
        Me.Panel4.Controls.Add(Me.Label1)
        Me.Panel4.Font = Nothing
        Me.Panel4.Name = "Panel4"
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = Nothing
        Me.Label1.AccessibleName = Nothing
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Font = Nothing
        Me.Label1.Name = "Label1"
        '
        'Panel2
        '
        Me.Panel2.AccessibleDescription = Nothing
        Me.Panel2.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.BackgroundImage = Nothing
        Me.Panel2.Controls.Add(Me.Panel3)
        Me.Panel2.Controls.Add(Me.ButSelectAll)
        Me.Panel2.Controls.Add(Me.ButUnSelectAll)
        Me.Panel2.Controls.Add(Me.ButDelete)
        Me.Panel2.Font = Nothing
        Me.Panel2.Name = "Panel2"
        '
        'Panel3
        '
        Me.Panel3.AccessibleDescription = Nothing
        Me.Panel3.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.BackgroundImage = Nothing
        Me.Panel3.Controls.Add(Me.ButCancel)
        Me.Panel3.Controls.Add(Me.ButClose)
        Me.Panel3.Font = Nothing
        Me.Panel3.Name = "Panel3"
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
        '
        'ButClose
        '
        Me.ButClose.AccessibleDescription = Nothing
        Me.ButClose.AccessibleName = Nothing
        resources.ApplyResources(Me.ButClose, "ButClose")
        Me.ButClose.BackgroundImage = Nothing
        Me.ButClose.Font = Nothing
        Me.ButClose.Name = "ButClose"
        '
        'ButSelectAll
        '
        Me.ButSelectAll.AccessibleDescription = Nothing
        Me.ButSelectAll.AccessibleName = Nothing
        resources.ApplyResources(Me.ButSelectAll, "ButSelectAll")
        Me.ButSelectAll.BackgroundImage = Nothing
        Me.ButSelectAll.Font = Nothing
        Me.ButSelectAll.Name = "ButSelectAll"
        Me.ButSelectAll.UseVisualStyleBackColor = True
        '
        'ButUnSelectAll
        '
        Me.ButUnSelectAll.AccessibleDescription = Nothing
        Me.ButUnSelectAll.AccessibleName = Nothing
        resources.ApplyResources(Me.ButUnSelectAll, "ButUnSelectAll")
        Me.ButUnSelectAll.BackgroundImage = Nothing
        Me.ButUnSelectAll.Font = Nothing
        Me.ButUnSelectAll.Name = "ButUnSelectAll"
        Me.ButUnSelectAll.UseVisualStyleBackColor = True
        '
        'ButDelete
        '
        Me.ButDelete.AccessibleDescription = Nothing
        Me.ButDelete.AccessibleName = Nothing
        resources.ApplyResources(Me.ButDelete, "ButDelete")
        Me.ButDelete.BackgroundImage = Nothing
        Me.ButDelete.Font = Nothing
        Me.ButDelete.Name = "ButDelete"
        Me.ButDelete.UseVisualStyleBackColor = True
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
        Me.PanelInfo.Controls.Add(Me.LabelReadOnly)
        Me.PanelInfo.Controls.Add(Me.TVerify)
        Me.PanelInfo.Controls.Add(Me.TTerminated)
        Me.PanelInfo.Controls.Add(Me.TInfo)
        Me.PanelInfo.Controls.Add(Me.TDelete)
        Me.PanelInfo.Font = Nothing
        Me.PanelInfo.Name = "PanelInfo"
        '
        'LabelReadOnly
        '
        Me.LabelReadOnly.AccessibleDescription = Nothing
        Me.LabelReadOnly.AccessibleName = Nothing
        resources.ApplyResources(Me.LabelReadOnly, "LabelReadOnly")
        Me.LabelReadOnly.Font = Nothing
        Me.LabelReadOnly.Name = "LabelReadOnly"
        '
        'TTerminated
        '
        Me.TTerminated.AccessibleDescription = Nothing
        Me.TTerminated.AccessibleName = Nothing
        resources.ApplyResources(Me.TTerminated, "TTerminated")
        Me.TTerminated.Font = Nothing
        Me.TTerminated.Name = "TTerminated"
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
        'FormSiteOptimazationNew
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.CancelButton = Me.ButCancel
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.PanelInfo)
        Me.Font = Nothing
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormSiteOptimazationNew"
        Me.ShowInTaskbar = False
        Me.Panel1.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.PanelInfo.ResumeLayout(False)
        Me.PanelInfo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ButDelete As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CheckedListBox1 As System.Windows.Forms.CheckedListBox
    Friend WithEvents ButUnSelectAll As System.Windows.Forms.Button
    Friend WithEvents ButSelectAll As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents PanelInfo As System.Windows.Forms.Panel
    Friend WithEvents TInfo As System.Windows.Forms.Label
    Friend WithEvents ButCancel As System.Windows.Forms.Button
    Friend WithEvents ButClose As System.Windows.Forms.Button
    Friend WithEvents TVerify As System.Windows.Forms.Label
    Friend WithEvents TDelete As System.Windows.Forms.Label
    Friend WithEvents TTerminated As System.Windows.Forms.Label
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents LabelReadOnly As System.Windows.Forms.Label
End Class
