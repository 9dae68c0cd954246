<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormTagHn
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormTagHn))
        Me.ButOK = New System.Windows.Forms.Button()
        Me.ButCancel = New System.Windows.Forms.Button()
        Me.chkUseProjectTagHn = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PanelTagHn = New System.Windows.Forms.Panel()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.ButPageH6 = New System.Windows.Forms.Button()
        Me.ImageUtilList = New System.Windows.Forms.ImageList(Me.components)
        Me.ButPageH1 = New System.Windows.Forms.Button()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.ButPageH5 = New System.Windows.Forms.Button()
        Me.ButPageH2 = New System.Windows.Forms.Button()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.ButPageH4 = New System.Windows.Forms.Button()
        Me.ButPageH3 = New System.Windows.Forms.Button()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ButPrjH6 = New System.Windows.Forms.Button()
        Me.ButPrjH1 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ButPrjH5 = New System.Windows.Forms.Button()
        Me.ButPrjH2 = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ButPrjH4 = New System.Windows.Forms.Button()
        Me.ButPrjH3 = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.PanelTagHn.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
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
        'chkUseProjectTagHn
        '
        Me.chkUseProjectTagHn.AccessibleDescription = Nothing
        Me.chkUseProjectTagHn.AccessibleName = Nothing
        resources.ApplyResources(Me.chkUseProjectTagHn, "chkUseProjectTagHn")
        Me.chkUseProjectTagHn.BackgroundImage = Nothing
        Me.chkUseProjectTagHn.Font = Nothing
        Me.chkUseProjectTagHn.Name = "chkUseProjectTagHn"
        '
        'Label3
        '
        Me.Label3.AccessibleDescription = Nothing
        Me.Label3.AccessibleName = Nothing
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Font = Nothing
        Me.Label3.Name = "Label3"
        '
        'Label4
        '
        Me.Label4.AccessibleDescription = Nothing
        Me.Label4.AccessibleName = Nothing
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Font = Nothing
        Me.Label4.Name = "Label4"
        '
        'PanelTagHn
        '
        Me.PanelTagHn.AccessibleDescription = Nothing
        Me.PanelTagHn.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelTagHn, "PanelTagHn")
        Me.PanelTagHn.BackgroundImage = Nothing
        Me.PanelTagHn.Controls.Add(Me.Label24)
        Me.PanelTagHn.Controls.Add(Me.ButPageH6)
        Me.PanelTagHn.Controls.Add(Me.ButPageH1)
        Me.PanelTagHn.Controls.Add(Me.Label21)
        Me.PanelTagHn.Controls.Add(Me.Label27)
        Me.PanelTagHn.Controls.Add(Me.ButPageH5)
        Me.PanelTagHn.Controls.Add(Me.ButPageH2)
        Me.PanelTagHn.Controls.Add(Me.Label22)
        Me.PanelTagHn.Controls.Add(Me.Label19)
        Me.PanelTagHn.Controls.Add(Me.ButPageH4)
        Me.PanelTagHn.Controls.Add(Me.ButPageH3)
        Me.PanelTagHn.Controls.Add(Me.Label23)
        Me.PanelTagHn.Font = Nothing
        Me.PanelTagHn.Name = "PanelTagHn"
        '
        'Label24
        '
        Me.Label24.AccessibleDescription = Nothing
        Me.Label24.AccessibleName = Nothing
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.Font = Nothing
        Me.Label24.Name = "Label24"
        '
        'ButPageH6
        '
        Me.ButPageH6.AccessibleDescription = Nothing
        Me.ButPageH6.AccessibleName = Nothing
        resources.ApplyResources(Me.ButPageH6, "ButPageH6")
        Me.ButPageH6.BackgroundImage = Nothing
        Me.ButPageH6.Font = Nothing
        Me.ButPageH6.ImageList = Me.ImageUtilList
        Me.ButPageH6.Name = "ButPageH6"
        Me.ButPageH6.UseVisualStyleBackColor = True
        '
        'ImageUtilList
        '
        Me.ImageUtilList.ImageStream = CType(resources.GetObject("ImageUtilList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageUtilList.TransparentColor = System.Drawing.Color.Fuchsia
        Me.ImageUtilList.Images.SetKeyName(0, "font.bmp")
        '
        'ButPageH1
        '
        Me.ButPageH1.AccessibleDescription = Nothing
        Me.ButPageH1.AccessibleName = Nothing
        resources.ApplyResources(Me.ButPageH1, "ButPageH1")
        Me.ButPageH1.BackgroundImage = Nothing
        Me.ButPageH1.Font = Nothing
        Me.ButPageH1.ImageList = Me.ImageUtilList
        Me.ButPageH1.Name = "ButPageH1"
        Me.ButPageH1.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.AccessibleDescription = Nothing
        Me.Label21.AccessibleName = Nothing
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Font = Nothing
        Me.Label21.Name = "Label21"
        '
        'Label27
        '
        Me.Label27.AccessibleDescription = Nothing
        Me.Label27.AccessibleName = Nothing
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.Font = Nothing
        Me.Label27.Name = "Label27"
        '
        'ButPageH5
        '
        Me.ButPageH5.AccessibleDescription = Nothing
        Me.ButPageH5.AccessibleName = Nothing
        resources.ApplyResources(Me.ButPageH5, "ButPageH5")
        Me.ButPageH5.BackgroundImage = Nothing
        Me.ButPageH5.Font = Nothing
        Me.ButPageH5.ImageList = Me.ImageUtilList
        Me.ButPageH5.Name = "ButPageH5"
        Me.ButPageH5.UseVisualStyleBackColor = True
        '
        'ButPageH2
        '
        Me.ButPageH2.AccessibleDescription = Nothing
        Me.ButPageH2.AccessibleName = Nothing
        resources.ApplyResources(Me.ButPageH2, "ButPageH2")
        Me.ButPageH2.BackgroundImage = Nothing
        Me.ButPageH2.Font = Nothing
        Me.ButPageH2.ImageList = Me.ImageUtilList
        Me.ButPageH2.Name = "ButPageH2"
        Me.ButPageH2.UseVisualStyleBackColor = True
        '
        'Label22
        '
        Me.Label22.AccessibleDescription = Nothing
        Me.Label22.AccessibleName = Nothing
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.Font = Nothing
        Me.Label22.Name = "Label22"
        '
        'Label19
        '
        Me.Label19.AccessibleDescription = Nothing
        Me.Label19.AccessibleName = Nothing
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Font = Nothing
        Me.Label19.Name = "Label19"
        '
        'ButPageH4
        '
        Me.ButPageH4.AccessibleDescription = Nothing
        Me.ButPageH4.AccessibleName = Nothing
        resources.ApplyResources(Me.ButPageH4, "ButPageH4")
        Me.ButPageH4.BackgroundImage = Nothing
        Me.ButPageH4.Font = Nothing
        Me.ButPageH4.ImageList = Me.ImageUtilList
        Me.ButPageH4.Name = "ButPageH4"
        Me.ButPageH4.UseVisualStyleBackColor = True
        '
        'ButPageH3
        '
        Me.ButPageH3.AccessibleDescription = Nothing
        Me.ButPageH3.AccessibleName = Nothing
        resources.ApplyResources(Me.ButPageH3, "ButPageH3")
        Me.ButPageH3.BackgroundImage = Nothing
        Me.ButPageH3.Font = Nothing
        Me.ButPageH3.ImageList = Me.ImageUtilList
        Me.ButPageH3.Name = "ButPageH3"
        Me.ButPageH3.UseVisualStyleBackColor = True
        '
        'Label23
        '
        Me.Label23.AccessibleDescription = Nothing
        Me.Label23.AccessibleName = Nothing
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.Font = Nothing
        Me.Label23.Name = "Label23"
        '
        'Panel1
        '
        Me.Panel1.AccessibleDescription = Nothing
        Me.Panel1.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BackgroundImage = Nothing
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.ButPrjH6)
        Me.Panel1.Controls.Add(Me.ButPrjH1)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.ButPrjH5)
        Me.Panel1.Controls.Add(Me.ButPrjH2)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.ButPrjH4)
        Me.Panel1.Controls.Add(Me.ButPrjH3)
        Me.Panel1.Controls.Add(Me.Label8)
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
        'ButPrjH6
        '
        Me.ButPrjH6.AccessibleDescription = Nothing
        Me.ButPrjH6.AccessibleName = Nothing
        resources.ApplyResources(Me.ButPrjH6, "ButPrjH6")
        Me.ButPrjH6.BackgroundImage = Nothing
        Me.ButPrjH6.Font = Nothing
        Me.ButPrjH6.ImageList = Me.ImageUtilList
        Me.ButPrjH6.Name = "ButPrjH6"
        Me.ButPrjH6.UseVisualStyleBackColor = True
        '
        'ButPrjH1
        '
        Me.ButPrjH1.AccessibleDescription = Nothing
        Me.ButPrjH1.AccessibleName = Nothing
        resources.ApplyResources(Me.ButPrjH1, "ButPrjH1")
        Me.ButPrjH1.BackgroundImage = Nothing
        Me.ButPrjH1.Font = Nothing
        Me.ButPrjH1.ImageList = Me.ImageUtilList
        Me.ButPrjH1.Name = "ButPrjH1"
        Me.ButPrjH1.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AccessibleDescription = Nothing
        Me.Label2.AccessibleName = Nothing
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Font = Nothing
        Me.Label2.Name = "Label2"
        '
        'Label5
        '
        Me.Label5.AccessibleDescription = Nothing
        Me.Label5.AccessibleName = Nothing
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Font = Nothing
        Me.Label5.Name = "Label5"
        '
        'ButPrjH5
        '
        Me.ButPrjH5.AccessibleDescription = Nothing
        Me.ButPrjH5.AccessibleName = Nothing
        resources.ApplyResources(Me.ButPrjH5, "ButPrjH5")
        Me.ButPrjH5.BackgroundImage = Nothing
        Me.ButPrjH5.Font = Nothing
        Me.ButPrjH5.ImageList = Me.ImageUtilList
        Me.ButPrjH5.Name = "ButPrjH5"
        Me.ButPrjH5.UseVisualStyleBackColor = True
        '
        'ButPrjH2
        '
        Me.ButPrjH2.AccessibleDescription = Nothing
        Me.ButPrjH2.AccessibleName = Nothing
        resources.ApplyResources(Me.ButPrjH2, "ButPrjH2")
        Me.ButPrjH2.BackgroundImage = Nothing
        Me.ButPrjH2.Font = Nothing
        Me.ButPrjH2.ImageList = Me.ImageUtilList
        Me.ButPrjH2.Name = "ButPrjH2"
        Me.ButPrjH2.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AccessibleDescription = Nothing
        Me.Label6.AccessibleName = Nothing
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Font = Nothing
        Me.Label6.Name = "Label6"
        '
        'Label7
        '
        Me.Label7.AccessibleDescription = Nothing
        Me.Label7.AccessibleName = Nothing
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Font = Nothing
        Me.Label7.Name = "Label7"
        '
        'ButPrjH4
        '
        Me.ButPrjH4.AccessibleDescription = Nothing
        Me.ButPrjH4.AccessibleName = Nothing
        resources.ApplyResources(Me.ButPrjH4, "ButPrjH4")
        Me.ButPrjH4.BackgroundImage = Nothing
        Me.ButPrjH4.Font = Nothing
        Me.ButPrjH4.ImageList = Me.ImageUtilList
        Me.ButPrjH4.Name = "ButPrjH4"
        Me.ButPrjH4.UseVisualStyleBackColor = True
        '
        'ButPrjH3
        '
        Me.ButPrjH3.AccessibleDescription = Nothing
        Me.ButPrjH3.AccessibleName = Nothing
        resources.ApplyResources(Me.ButPrjH3, "ButPrjH3")
        Me.ButPrjH3.BackgroundImage = Nothing
        Me.ButPrjH3.Font = Nothing
        Me.ButPrjH3.ImageList = Me.ImageUtilList
        Me.ButPrjH3.Name = "ButPrjH3"
        Me.ButPrjH3.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AccessibleDescription = Nothing
        Me.Label8.AccessibleName = Nothing
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Font = Nothing
        Me.Label8.Name = "Label8"
        '
        'FormTagHn
        '
        Me.AcceptButton = Me.ButOK
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Nothing
        Me.CancelButton = Me.ButCancel
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.PanelTagHn)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.ButCancel)
        Me.Controls.Add(Me.ButOK)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.chkUseProjectTagHn)
        Me.Font = Nothing
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = Nothing
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormTagHn"
        Me.ShowInTaskbar = False
        Me.PanelTagHn.ResumeLayout(False)
        Me.PanelTagHn.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ButOK As System.Windows.Forms.Button
    Friend WithEvents ButCancel As System.Windows.Forms.Button
    Friend WithEvents chkUseProjectTagHn As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PanelTagHn As System.Windows.Forms.Panel
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents ButPageH6 As System.Windows.Forms.Button
    Friend WithEvents ButPageH1 As System.Windows.Forms.Button
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents ButPageH5 As System.Windows.Forms.Button
    Friend WithEvents ButPageH2 As System.Windows.Forms.Button
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents ButPageH4 As System.Windows.Forms.Button
    Friend WithEvents ButPageH3 As System.Windows.Forms.Button
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ButPrjH6 As System.Windows.Forms.Button
    Friend WithEvents ButPrjH1 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ButPrjH5 As System.Windows.Forms.Button
    Friend WithEvents ButPrjH2 As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ButPrjH4 As System.Windows.Forms.Button
    Friend WithEvents ButPrjH3 As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ImageUtilList As System.Windows.Forms.ImageList
End Class
