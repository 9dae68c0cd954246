<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCProgress
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UCProgress))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblFilename = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblCurrentTime = New System.Windows.Forms.Label
        Me.lblCurrentBytes = New System.Windows.Forms.Label
        Me.pbCurrent = New System.Windows.Forms.ProgressBar
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lblAllFiles = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.lblAllTime = New System.Windows.Forms.Label
        Me.lblAllBytes = New System.Windows.Forms.Label
        Me.pbAll = New System.Windows.Forms.ProgressBar
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.butAbort = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.lblAvgSpeed = New System.Windows.Forms.Label
        Me.lblCurrentSpeed = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.ButClose = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblFilename)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.lblCurrentTime)
        Me.GroupBox1.Controls.Add(Me.lblCurrentBytes)
        Me.GroupBox1.Controls.Add(Me.pbCurrent)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'lblFilename
        '
        resources.ApplyResources(Me.lblFilename, "lblFilename")
        Me.lblFilename.Name = "lblFilename"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'lblCurrentTime
        '
        resources.ApplyResources(Me.lblCurrentTime, "lblCurrentTime")
        Me.lblCurrentTime.Name = "lblCurrentTime"
        '
        'lblCurrentBytes
        '
        resources.ApplyResources(Me.lblCurrentBytes, "lblCurrentBytes")
        Me.lblCurrentBytes.Name = "lblCurrentBytes"
        '
        'pbCurrent
        '
        resources.ApplyResources(Me.pbCurrent, "pbCurrent")
        Me.pbCurrent.Name = "pbCurrent"
        Me.pbCurrent.Value = 25
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblAllFiles)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.lblAllTime)
        Me.GroupBox2.Controls.Add(Me.lblAllBytes)
        Me.GroupBox2.Controls.Add(Me.pbAll)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label4)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'lblAllFiles
        '
        resources.ApplyResources(Me.lblAllFiles, "lblAllFiles")
        Me.lblAllFiles.Name = "lblAllFiles"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'lblAllTime
        '
        resources.ApplyResources(Me.lblAllTime, "lblAllTime")
        Me.lblAllTime.Name = "lblAllTime"
        '
        'lblAllBytes
        '
        resources.ApplyResources(Me.lblAllBytes, "lblAllBytes")
        Me.lblAllBytes.Name = "lblAllBytes"
        '
        'pbAll
        '
        resources.ApplyResources(Me.pbAll, "pbAll")
        Me.pbAll.Name = "pbAll"
        Me.pbAll.Value = 75
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'butAbort
        '
        resources.ApplyResources(Me.butAbort, "butAbort")
        Me.butAbort.Name = "butAbort"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lblAvgSpeed)
        Me.GroupBox3.Controls.Add(Me.lblCurrentSpeed)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.Label6)
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'lblAvgSpeed
        '
        resources.ApplyResources(Me.lblAvgSpeed, "lblAvgSpeed")
        Me.lblAvgSpeed.Name = "lblAvgSpeed"
        '
        'lblCurrentSpeed
        '
        resources.ApplyResources(Me.lblCurrentSpeed, "lblCurrentSpeed")
        Me.lblCurrentSpeed.Name = "lblCurrentSpeed"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'ButClose
        '
        resources.ApplyResources(Me.ButClose, "ButClose")
        Me.ButClose.Name = "ButClose"
        Me.ButClose.TabStop = False
        '
        'UCProgress
        '
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ButClose)
        Me.Controls.Add(Me.butAbort)
        resources.ApplyResources(Me, "$this")
        Me.Name = "UCProgress"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents pbCurrent As System.Windows.Forms.ProgressBar
    Friend WithEvents pbAll As System.Windows.Forms.ProgressBar
    Friend WithEvents lblCurrentBytes As System.Windows.Forms.Label
    Friend WithEvents lblCurrentTime As System.Windows.Forms.Label
    Friend WithEvents lblAllTime As System.Windows.Forms.Label
    Friend WithEvents lblAllBytes As System.Windows.Forms.Label
    Friend WithEvents lblAllFiles As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblCurrentSpeed As System.Windows.Forms.Label
    Friend WithEvents lblAvgSpeed As System.Windows.Forms.Label
    Friend WithEvents butAbort As System.Windows.Forms.Button
    Friend WithEvents ButClose As System.Windows.Forms.Button
    Friend WithEvents lblFilename As System.Windows.Forms.Label

End Class
