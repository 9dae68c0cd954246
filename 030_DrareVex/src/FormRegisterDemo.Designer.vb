Partial Class FormRegisterDemo
	
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub
	
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Friend WithEvents ButCancel As System.Windows.Forms.Button
	Friend WithEvents ButOK As System.Windows.Forms.Button
	Friend WithEvents Label6 As System.Windows.Forms.Label
	Friend WithEvents TextEmail As System.Windows.Forms.TextBox
	Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
	Friend WithEvents CheckOptin As System.Windows.Forms.CheckBox
	Friend WithEvents Timer1 As System.Windows.Forms.Timer
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents Button1 As System.Windows.Forms.Button
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents Label7 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormRegisterDemo))
		Me.ButCancel = New System.Windows.Forms.Button()
		Me.ButOK = New System.Windows.Forms.Button()
		Me.Label6 = New System.Windows.Forms.Label()
		Me.TextEmail = New System.Windows.Forms.TextBox()
		Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
		Me.CheckOptin = New System.Windows.Forms.CheckBox()
		Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
		Me.Label1 = New System.Windows.Forms.Label()
		Me.TextBox1 = New System.Windows.Forms.TextBox()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.Button1 = New System.Windows.Forms.Button()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.Label5 = New System.Windows.Forms.Label()
		Me.Label7 = New System.Windows.Forms.Label()
		Me.SuspendLayout()
		'
		'ButCancel
		'
		Me.ButCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		resources.ApplyResources(Me.ButCancel, "ButCancel")
		Me.ButCancel.Name = "ButCancel"
		'
		'ButOK
		'
		resources.ApplyResources(Me.ButOK, "ButOK")
		Me.ButOK.Name = "ButOK"
		'
		'Label6
		'
		resources.ApplyResources(Me.Label6, "Label6")
		Me.Label6.Name = "Label6"
		'
		'TextEmail
		'
		Me.TextEmail.BackColor = System.Drawing.SystemColors.Info
		resources.ApplyResources(Me.TextEmail, "TextEmail")
		Me.TextEmail.Name = "TextEmail"
		'
		'LinkLabel2
		'
		resources.ApplyResources(Me.LinkLabel2, "LinkLabel2")
		Me.LinkLabel2.Name = "LinkLabel2"
		Me.LinkLabel2.TabStop = True
		Me.LinkLabel2.UseCompatibleTextRendering = True
		'
		'CheckOptin
		'
		resources.ApplyResources(Me.CheckOptin, "CheckOptin")
		Me.CheckOptin.Checked = True
		Me.CheckOptin.CheckState = System.Windows.Forms.CheckState.Checked
		Me.CheckOptin.Name = "CheckOptin"
		Me.CheckOptin.UseVisualStyleBackColor = True
		'
		'Timer1
		'
		Me.Timer1.Enabled = True
		Me.Timer1.Interval = 10000
		'
		'Label1
		'
		resources.ApplyResources(Me.Label1, "Label1")
		Me.Label1.Name = "Label1"
		'
		'TextBox1
		'
		resources.ApplyResources(Me.TextBox1, "TextBox1")
		Me.TextBox1.Name = "TextBox1"
		'
		'Label2
		'
		resources.ApplyResources(Me.Label2, "Label2")
		Me.Label2.Name = "Label2"
		'
		'Label3
		'
		resources.ApplyResources(Me.Label3, "Label3")
		Me.Label3.Name = "Label3"
		'
		'Button1
		'
		resources.ApplyResources(Me.Button1, "Button1")
		Me.Button1.Name = "Button1"
		'
		'Label4
		'
		resources.ApplyResources(Me.Label4, "Label4")
		Me.Label4.Name = "Label4"
		'
		'Label5
		'
		resources.ApplyResources(Me.Label5, "Label5")
		Me.Label5.Name = "Label5"
		'
		'Label7
		'
		resources.ApplyResources(Me.Label7, "Label7")
		Me.Label7.Name = "Label7"
		'
		'$this
		'
		resources.ApplyResources(Me, "$this")
		Me.Controls.Add(Me.Label7)
		Me.Controls.Add(Me.Label5)
		Me.Controls.Add(Me.Label4)
		Me.Controls.Add(Me.Button1)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.TextBox1)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.LinkLabel2)
		Me.Controls.Add(Me.Label6)
		Me.Controls.Add(Me.ButOK)
		Me.Controls.Add(Me.TextEmail)
		Me.Controls.Add(Me.CheckOptin)
		Me.Controls.Add(Me.ButCancel)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "FormRegisterDemo"
		Me.ShowInTaskbar = False
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	
End Class
