<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormUnhandledException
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
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents ButTerminate As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents TextBoxStack As System.Windows.Forms.TextBox
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormUnhandledException))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.cboxReportBug = New System.Windows.Forms.CheckBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.ButIgnore = New System.Windows.Forms.Button
        Me.ButTerminate = New System.Windows.Forms.Button
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.TextBoxStack = New System.Windows.Forms.TextBox
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.PanelHand = New System.Windows.Forms.Panel
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.AccessibleDescription = Nothing
        Me.Panel1.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BackgroundImage = Nothing
        Me.Panel1.Controls.Add(Me.cboxReportBug)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Font = Nothing
        Me.Panel1.Name = "Panel1"
        '
        'cboxReportBug
        '
        Me.cboxReportBug.AccessibleDescription = Nothing
        Me.cboxReportBug.AccessibleName = Nothing
        resources.ApplyResources(Me.cboxReportBug, "cboxReportBug")
        Me.cboxReportBug.BackgroundImage = Nothing
        Me.cboxReportBug.Checked = True
        Me.cboxReportBug.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cboxReportBug.Font = Nothing
        Me.cboxReportBug.Name = "cboxReportBug"
        Me.cboxReportBug.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.AccessibleDescription = Nothing
        Me.Panel2.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.BackgroundImage = Nothing
        Me.Panel2.Controls.Add(Me.ButIgnore)
        Me.Panel2.Controls.Add(Me.ButTerminate)
        Me.Panel2.Font = Nothing
        Me.Panel2.Name = "Panel2"
        '
        'ButIgnore
        '
        Me.ButIgnore.AccessibleDescription = Nothing
        Me.ButIgnore.AccessibleName = Nothing
        resources.ApplyResources(Me.ButIgnore, "ButIgnore")
        Me.ButIgnore.BackgroundImage = Nothing
        Me.ButIgnore.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButIgnore.Font = Nothing
        Me.ButIgnore.Name = "ButIgnore"
        '
        'ButTerminate
        '
        Me.ButTerminate.AccessibleDescription = Nothing
        Me.ButTerminate.AccessibleName = Nothing
        resources.ApplyResources(Me.ButTerminate, "ButTerminate")
        Me.ButTerminate.BackgroundImage = Nothing
        Me.ButTerminate.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ButTerminate.Font = Nothing
        Me.ButTerminate.Name = "ButTerminate"
        '
        'Panel3
        '
        Me.Panel3.AccessibleDescription = Nothing
        Me.Panel3.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.BackgroundImage = Nothing
        Me.Panel3.Controls.Add(Me.TextBoxStack)
        Me.Panel3.Controls.Add(Me.Panel4)
        Me.Panel3.Font = Nothing
        Me.Panel3.Name = "Panel3"
        '
        'TextBoxStack
        '
        Me.TextBoxStack.AccessibleDescription = Nothing
        Me.TextBoxStack.AccessibleName = Nothing
        resources.ApplyResources(Me.TextBoxStack, "TextBoxStack")
        Me.TextBoxStack.BackgroundImage = Nothing
        Me.TextBoxStack.Font = Nothing
        Me.TextBoxStack.Name = "TextBoxStack"
        Me.TextBoxStack.ReadOnly = True
        '
        'Panel4
        '
        Me.Panel4.AccessibleDescription = Nothing
        Me.Panel4.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.BackgroundImage = Nothing
        Me.Panel4.Controls.Add(Me.Label1)
        Me.Panel4.Controls.Add(Me.PanelHand)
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
        'PanelHand
        '
        Me.PanelHand.AccessibleDescription = Nothing
        Me.PanelHand.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelHand, "PanelHand")
        Me.PanelHand.BackgroundImage = Nothing
        Me.PanelHand.Font = Nothing
        Me.PanelHand.Name = "PanelHand"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Fuchsia
        Me.ImageList1.Images.SetKeyName(0, "hand2.bmp")
        '
        'FormUnhandledException
        '
        Me.AcceptButton = Me.ButTerminate
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Nothing
        Me.CancelButton = Me.ButTerminate
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.Font = Nothing
        Me.Name = "FormUnhandledException"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelHand As System.Windows.Forms.Panel
    Friend WithEvents ButIgnore As System.Windows.Forms.Button
    Friend WithEvents cboxReportBug As System.Windows.Forms.CheckBox

End Class
