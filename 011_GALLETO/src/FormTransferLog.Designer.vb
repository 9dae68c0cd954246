Partial Class FormTransferLog
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormTransferLog))
        Me.lvwLog = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.butClose = New System.Windows.Forms.Button
        Me.butRetryAll = New System.Windows.Forms.Button
        Me.butRetrySelected = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'lvwLog
        '
        Me.lvwLog.AccessibleDescription = Nothing
        Me.lvwLog.AccessibleName = Nothing
        resources.ApplyResources(Me.lvwLog, "lvwLog")
        Me.lvwLog.BackgroundImage = Nothing
        Me.lvwLog.CausesValidation = False
        Me.lvwLog.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lvwLog.Font = Nothing
        Me.lvwLog.FullRowSelect = True
        Me.lvwLog.HideSelection = False
        Me.lvwLog.Name = "lvwLog"
        Me.lvwLog.UseCompatibleStateImageBehavior = False
        Me.lvwLog.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        resources.ApplyResources(Me.ColumnHeader1, "ColumnHeader1")
        '
        'ColumnHeader2
        '
        resources.ApplyResources(Me.ColumnHeader2, "ColumnHeader2")
        '
        'Panel1
        '
        Me.Panel1.AccessibleDescription = Nothing
        Me.Panel1.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BackgroundImage = Nothing
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Font = Nothing
        Me.Panel1.Name = "Panel1"
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = Nothing
        Me.Label1.AccessibleName = Nothing
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Font = Nothing
        Me.Label1.Name = "Label1"
        '
        'Panel3
        '
        Me.Panel3.AccessibleDescription = Nothing
        Me.Panel3.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.BackgroundImage = Nothing
        Me.Panel3.Controls.Add(Me.butClose)
        Me.Panel3.Controls.Add(Me.butRetryAll)
        Me.Panel3.Controls.Add(Me.butRetrySelected)
        Me.Panel3.Font = Nothing
        Me.Panel3.Name = "Panel3"
        '
        'butClose
        '
        Me.butClose.AccessibleDescription = Nothing
        Me.butClose.AccessibleName = Nothing
        resources.ApplyResources(Me.butClose, "butClose")
        Me.butClose.BackgroundImage = Nothing
        Me.butClose.Font = Nothing
        Me.butClose.Name = "butClose"
        '
        'butRetryAll
        '
        Me.butRetryAll.AccessibleDescription = Nothing
        Me.butRetryAll.AccessibleName = Nothing
        resources.ApplyResources(Me.butRetryAll, "butRetryAll")
        Me.butRetryAll.BackgroundImage = Nothing
        Me.butRetryAll.Font = Nothing
        Me.butRetryAll.Name = "butRetryAll"
        '
        'butRetrySelected
        '
        Me.butRetrySelected.AccessibleDescription = Nothing
        Me.butRetrySelected.AccessibleName = Nothing
        resources.ApplyResources(Me.butRetrySelected, "butRetrySelected")
        Me.butRetrySelected.BackgroundImage = Nothing
        Me.butRetrySelected.Font = Nothing
        Me.butRetrySelected.Name = "butRetrySelected"
        '
        'Panel2
        '
        Me.Panel2.AccessibleDescription = Nothing
        Me.Panel2.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.BackgroundImage = Nothing
        Me.Panel2.Controls.Add(Me.Panel3)
        Me.Panel2.Font = Nothing
        Me.Panel2.Name = "Panel2"
        '
        'FormTransferLog
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.lvwLog)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Font = Nothing
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormTransferLog"
        Me.ShowInTaskbar = False
        Me.Panel1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lvwLog As System.Windows.Forms.ListView
    Public WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents butClose As System.Windows.Forms.Button
    Friend WithEvents butRetryAll As System.Windows.Forms.Button
    Friend WithEvents butRetrySelected As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
End Class
