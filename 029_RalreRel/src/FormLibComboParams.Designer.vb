<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormLibComboParams
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormLibComboParams))
        Me.panTransValue = New System.Windows.Forms.Panel
        Me.txtTransp = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.panTransCheck = New System.Windows.Forms.Panel
        Me.chkTrans = New System.Windows.Forms.CheckBox
        Me.PanelBottom = New System.Windows.Forms.Panel
        Me.panTrans = New System.Windows.Forms.Panel
        Me.panLuminosity = New System.Windows.Forms.Panel
        Me.txtLum = New System.Windows.Forms.TextBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.TrackBar1 = New System.Windows.Forms.TrackBar
        Me.Label3 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.panFill = New System.Windows.Forms.Panel
        Me.PanelButtons = New System.Windows.Forms.Panel
        Me.ButCancel = New System.Windows.Forms.Button
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ButOK = New System.Windows.Forms.Button
        Me.PanelBack = New System.Windows.Forms.Panel
        Me.UCCPal = New RalreRel.UCChooseColorInPalette
        Me.panTransValue.SuspendLayout()
        Me.panTransCheck.SuspendLayout()
        Me.PanelBottom.SuspendLayout()
        Me.panTrans.SuspendLayout()
        Me.panLuminosity.SuspendLayout()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.PanelButtons.SuspendLayout()
        Me.PanelBack.SuspendLayout()
        Me.SuspendLayout()
        '
        'panTransValue
        '
        Me.panTransValue.AccessibleDescription = Nothing
        Me.panTransValue.AccessibleName = Nothing
        resources.ApplyResources(Me.panTransValue, "panTransValue")
        Me.panTransValue.BackgroundImage = Nothing
        Me.panTransValue.Controls.Add(Me.txtTransp)
        Me.panTransValue.Controls.Add(Me.Label2)
        Me.panTransValue.Controls.Add(Me.Label1)
        Me.panTransValue.Font = Nothing
        Me.panTransValue.Name = "panTransValue"
        '
        'txtTransp
        '
        Me.txtTransp.AccessibleDescription = Nothing
        Me.txtTransp.AccessibleName = Nothing
        resources.ApplyResources(Me.txtTransp, "txtTransp")
        Me.txtTransp.BackgroundImage = Nothing
        Me.txtTransp.Font = Nothing
        Me.txtTransp.Name = "txtTransp"
        '
        'Label2
        '
        Me.Label2.AccessibleDescription = Nothing
        Me.Label2.AccessibleName = Nothing
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Font = Nothing
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = Nothing
        Me.Label1.AccessibleName = Nothing
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Font = Nothing
        Me.Label1.Name = "Label1"
        '
        'panTransCheck
        '
        Me.panTransCheck.AccessibleDescription = Nothing
        Me.panTransCheck.AccessibleName = Nothing
        resources.ApplyResources(Me.panTransCheck, "panTransCheck")
        Me.panTransCheck.BackgroundImage = Nothing
        Me.panTransCheck.Controls.Add(Me.chkTrans)
        Me.panTransCheck.Font = Nothing
        Me.panTransCheck.Name = "panTransCheck"
        '
        'chkTrans
        '
        Me.chkTrans.AccessibleDescription = Nothing
        Me.chkTrans.AccessibleName = Nothing
        resources.ApplyResources(Me.chkTrans, "chkTrans")
        Me.chkTrans.BackgroundImage = Nothing
        Me.chkTrans.Font = Nothing
        Me.chkTrans.Name = "chkTrans"
        Me.chkTrans.UseVisualStyleBackColor = True
        '
        'PanelBottom
        '
        Me.PanelBottom.AccessibleDescription = Nothing
        Me.PanelBottom.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelBottom, "PanelBottom")
        Me.PanelBottom.BackgroundImage = Nothing
        Me.PanelBottom.Controls.Add(Me.panTrans)
        Me.PanelBottom.Controls.Add(Me.panLuminosity)
        Me.PanelBottom.Controls.Add(Me.Panel1)
        Me.PanelBottom.Font = Nothing
        Me.PanelBottom.Name = "PanelBottom"
        '
        'panTrans
        '
        Me.panTrans.AccessibleDescription = Nothing
        Me.panTrans.AccessibleName = Nothing
        resources.ApplyResources(Me.panTrans, "panTrans")
        Me.panTrans.BackgroundImage = Nothing
        Me.panTrans.Controls.Add(Me.panTransCheck)
        Me.panTrans.Controls.Add(Me.panTransValue)
        Me.panTrans.Font = Nothing
        Me.panTrans.Name = "panTrans"
        '
        'panLuminosity
        '
        Me.panLuminosity.AccessibleDescription = Nothing
        Me.panLuminosity.AccessibleName = Nothing
        resources.ApplyResources(Me.panLuminosity, "panLuminosity")
        Me.panLuminosity.BackgroundImage = Nothing
        Me.panLuminosity.Controls.Add(Me.txtLum)
        Me.panLuminosity.Controls.Add(Me.Panel2)
        Me.panLuminosity.Controls.Add(Me.LinkLabel1)
        Me.panLuminosity.Controls.Add(Me.TrackBar1)
        Me.panLuminosity.Controls.Add(Me.Label3)
        Me.panLuminosity.Font = Nothing
        Me.panLuminosity.Name = "panLuminosity"
        '
        'txtLum
        '
        Me.txtLum.AccessibleDescription = Nothing
        Me.txtLum.AccessibleName = Nothing
        resources.ApplyResources(Me.txtLum, "txtLum")
        Me.txtLum.BackgroundImage = Nothing
        Me.txtLum.Font = Nothing
        Me.txtLum.Name = "txtLum"
        '
        'Panel2
        '
        Me.Panel2.AccessibleDescription = Nothing
        Me.Panel2.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.BackgroundImage = Nothing
        Me.Panel2.Font = Nothing
        Me.Panel2.Name = "Panel2"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AccessibleDescription = Nothing
        Me.LinkLabel1.AccessibleName = Nothing
        resources.ApplyResources(Me.LinkLabel1, "LinkLabel1")
        Me.LinkLabel1.Font = Nothing
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabStop = True
        '
        'TrackBar1
        '
        Me.TrackBar1.AccessibleDescription = Nothing
        Me.TrackBar1.AccessibleName = Nothing
        resources.ApplyResources(Me.TrackBar1, "TrackBar1")
        Me.TrackBar1.BackgroundImage = Nothing
        Me.TrackBar1.Cursor = System.Windows.Forms.Cursors.Default
        Me.TrackBar1.Font = Nothing
        Me.TrackBar1.Maximum = 100
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.TickFrequency = 20
        Me.TrackBar1.Value = 50
        '
        'Label3
        '
        Me.Label3.AccessibleDescription = Nothing
        Me.Label3.AccessibleName = Nothing
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Font = Nothing
        Me.Label3.Name = "Label3"
        '
        'Panel1
        '
        Me.Panel1.AccessibleDescription = Nothing
        Me.Panel1.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BackgroundImage = Nothing
        Me.Panel1.Controls.Add(Me.panFill)
        Me.Panel1.Controls.Add(Me.PanelButtons)
        Me.Panel1.Font = Nothing
        Me.Panel1.Name = "Panel1"
        '
        'panFill
        '
        Me.panFill.AccessibleDescription = Nothing
        Me.panFill.AccessibleName = Nothing
        resources.ApplyResources(Me.panFill, "panFill")
        Me.panFill.BackgroundImage = Nothing
        Me.panFill.Font = Nothing
        Me.panFill.Name = "panFill"
        '
        'PanelButtons
        '
        Me.PanelButtons.AccessibleDescription = Nothing
        Me.PanelButtons.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelButtons, "PanelButtons")
        Me.PanelButtons.BackgroundImage = Nothing
        Me.PanelButtons.Controls.Add(Me.ButCancel)
        Me.PanelButtons.Controls.Add(Me.ButOK)
        Me.PanelButtons.Font = Nothing
        Me.PanelButtons.Name = "PanelButtons"
        '
        'ButCancel
        '
        Me.ButCancel.AccessibleDescription = Nothing
        Me.ButCancel.AccessibleName = Nothing
        resources.ApplyResources(Me.ButCancel, "ButCancel")
        Me.ButCancel.BackgroundImage = Nothing
        Me.ButCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButCancel.Font = Nothing
        Me.ButCancel.ImageList = Me.ImageList1
        Me.ButCancel.Name = "ButCancel"
        Me.ButCancel.UseVisualStyleBackColor = True
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Fuchsia
        Me.ImageList1.Images.SetKeyName(0, "ok_16x16.bmp")
        Me.ImageList1.Images.SetKeyName(1, "delete.gif")
        '
        'ButOK
        '
        Me.ButOK.AccessibleDescription = Nothing
        Me.ButOK.AccessibleName = Nothing
        resources.ApplyResources(Me.ButOK, "ButOK")
        Me.ButOK.BackgroundImage = Nothing
        Me.ButOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ButOK.Font = Nothing
        Me.ButOK.ImageList = Me.ImageList1
        Me.ButOK.Name = "ButOK"
        Me.ButOK.UseVisualStyleBackColor = True
        '
        'PanelBack
        '
        Me.PanelBack.AccessibleDescription = Nothing
        Me.PanelBack.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelBack, "PanelBack")
        Me.PanelBack.BackgroundImage = Nothing
        Me.PanelBack.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelBack.Controls.Add(Me.UCCPal)
        Me.PanelBack.Controls.Add(Me.PanelBottom)
        Me.PanelBack.Font = Nothing
        Me.PanelBack.Name = "PanelBack"
        '
        'UCCPal
        '
        Me.UCCPal.AccessibleDescription = Nothing
        Me.UCCPal.AccessibleName = Nothing
        resources.ApplyResources(Me.UCCPal, "UCCPal")
        Me.UCCPal.BackgroundImage = Nothing
        Me.UCCPal.Name = "UCCPal"
        '
        'FormLibComboParams
        '
        Me.AcceptButton = Me.ButOK
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Nothing
        Me.CancelButton = Me.ButCancel
        Me.Controls.Add(Me.PanelBack)
        Me.Font = Nothing
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = Nothing
        Me.Name = "FormLibComboParams"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.panTransValue.ResumeLayout(False)
        Me.panTransValue.PerformLayout()
        Me.panTransCheck.ResumeLayout(False)
        Me.panTransCheck.PerformLayout()
        Me.PanelBottom.ResumeLayout(False)
        Me.panTrans.ResumeLayout(False)
        Me.panLuminosity.ResumeLayout(False)
        Me.panLuminosity.PerformLayout()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.PanelButtons.ResumeLayout(False)
        Me.PanelBack.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UCCPal As UCChooseColorInPalette
    Friend WithEvents panTransValue As System.Windows.Forms.Panel
    Friend WithEvents txtTransp As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents panTransCheck As System.Windows.Forms.Panel
    Friend WithEvents chkTrans As System.Windows.Forms.CheckBox
    Friend WithEvents PanelBottom As System.Windows.Forms.Panel
    Friend WithEvents PanelButtons As System.Windows.Forms.Panel
    Friend WithEvents ButOK As System.Windows.Forms.Button
    Friend WithEvents ButCancel As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents PanelBack As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents panFill As System.Windows.Forms.Panel
    Friend WithEvents panLuminosity As System.Windows.Forms.Panel
    Friend WithEvents txtLum As System.Windows.Forms.TextBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents TrackBar1 As System.Windows.Forms.TrackBar
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents panTrans As System.Windows.Forms.Panel

End Class
