<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormChooseFont
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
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

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormChooseFont))
        Me.panFont = New System.Windows.Forms.Panel
        Me.ComboTextColor = New System.Windows.Forms.ComboBox
        Me.LabelColor = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.butCancel = New System.Windows.Forms.Button
        Me.butOK = New System.Windows.Forms.Button
        Me.cboFontFace = New System.Windows.Forms.ComboBox
        Me.cboFontSize = New System.Windows.Forms.ComboBox
        Me.Label52 = New System.Windows.Forms.Label
        Me.Label53 = New System.Windows.Forms.Label
        Me.chkItalic = New System.Windows.Forms.CheckBox
        Me.chkUnderline = New System.Windows.Forms.CheckBox
        Me.chkBold = New System.Windows.Forms.CheckBox
        Me.panFont.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'panFont
        '
        Me.panFont.AccessibleDescription = Nothing
        Me.panFont.AccessibleName = Nothing
        resources.ApplyResources(Me.panFont, "panFont")
        Me.panFont.BackgroundImage = Nothing
        Me.panFont.Controls.Add(Me.ComboTextColor)
        Me.panFont.Controls.Add(Me.LabelColor)
        Me.panFont.Controls.Add(Me.Panel1)
        Me.panFont.Controls.Add(Me.cboFontFace)
        Me.panFont.Controls.Add(Me.cboFontSize)
        Me.panFont.Controls.Add(Me.Label52)
        Me.panFont.Controls.Add(Me.Label53)
        Me.panFont.Controls.Add(Me.chkItalic)
        Me.panFont.Controls.Add(Me.chkUnderline)
        Me.panFont.Controls.Add(Me.chkBold)
        Me.panFont.Font = Nothing
        Me.panFont.Name = "panFont"
        '
        'ComboTextColor
        '
        Me.ComboTextColor.AccessibleDescription = Nothing
        Me.ComboTextColor.AccessibleName = Nothing
        resources.ApplyResources(Me.ComboTextColor, "ComboTextColor")
        Me.ComboTextColor.BackgroundImage = Nothing
        Me.ComboTextColor.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ComboTextColor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboTextColor.Font = Nothing
        Me.ComboTextColor.FormattingEnabled = True
        Me.ComboTextColor.Name = "ComboTextColor"
        '
        'LabelColor
        '
        Me.LabelColor.AccessibleDescription = Nothing
        Me.LabelColor.AccessibleName = Nothing
        resources.ApplyResources(Me.LabelColor, "LabelColor")
        Me.LabelColor.Font = Nothing
        Me.LabelColor.Name = "LabelColor"
        '
        'Panel1
        '
        Me.Panel1.AccessibleDescription = Nothing
        Me.Panel1.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BackgroundImage = Nothing
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Font = Nothing
        Me.Panel1.Name = "Panel1"
        '
        'Panel2
        '
        Me.Panel2.AccessibleDescription = Nothing
        Me.Panel2.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.BackgroundImage = Nothing
        Me.Panel2.Controls.Add(Me.butCancel)
        Me.Panel2.Controls.Add(Me.butOK)
        Me.Panel2.Font = Nothing
        Me.Panel2.Name = "Panel2"
        '
        'butCancel
        '
        Me.butCancel.AccessibleDescription = Nothing
        Me.butCancel.AccessibleName = Nothing
        resources.ApplyResources(Me.butCancel, "butCancel")
        Me.butCancel.BackgroundImage = Nothing
        Me.butCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.butCancel.Font = Nothing
        Me.butCancel.Name = "butCancel"
        '
        'butOK
        '
        Me.butOK.AccessibleDescription = Nothing
        Me.butOK.AccessibleName = Nothing
        resources.ApplyResources(Me.butOK, "butOK")
        Me.butOK.BackgroundImage = Nothing
        Me.butOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.butOK.Font = Nothing
        Me.butOK.Name = "butOK"
        '
        'cboFontFace
        '
        Me.cboFontFace.AccessibleDescription = Nothing
        Me.cboFontFace.AccessibleName = Nothing
        resources.ApplyResources(Me.cboFontFace, "cboFontFace")
        Me.cboFontFace.BackgroundImage = Nothing
        Me.cboFontFace.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFontFace.Font = Nothing
        Me.cboFontFace.FormattingEnabled = True
        Me.cboFontFace.Name = "cboFontFace"
        '
        'cboFontSize
        '
        Me.cboFontSize.AccessibleDescription = Nothing
        Me.cboFontSize.AccessibleName = Nothing
        resources.ApplyResources(Me.cboFontSize, "cboFontSize")
        Me.cboFontSize.BackgroundImage = Nothing
        Me.cboFontSize.Font = Nothing
        Me.cboFontSize.FormattingEnabled = True
        Me.cboFontSize.Items.AddRange(New Object() {resources.GetString("cboFontSize.Items"), resources.GetString("cboFontSize.Items1"), resources.GetString("cboFontSize.Items2"), resources.GetString("cboFontSize.Items3"), resources.GetString("cboFontSize.Items4"), resources.GetString("cboFontSize.Items5"), resources.GetString("cboFontSize.Items6"), resources.GetString("cboFontSize.Items7"), resources.GetString("cboFontSize.Items8"), resources.GetString("cboFontSize.Items9"), resources.GetString("cboFontSize.Items10"), resources.GetString("cboFontSize.Items11"), resources.GetString("cboFontSize.Items12"), resources.GetString("cboFontSize.Items13")})
        Me.cboFontSize.Name = "cboFontSize"
        '
        'Label52
        '
        Me.Label52.AccessibleDescription = Nothing
        Me.Label52.AccessibleName = Nothing
        resources.ApplyResources(Me.Label52, "Label52")
        Me.Label52.Font = Nothing
        Me.Label52.Name = "Label52"
        '
        'Label53
        '
        Me.Label53.AccessibleDescription = Nothing
        Me.Label53.AccessibleName = Nothing
        resources.ApplyResources(Me.Label53, "Label53")
        Me.Label53.Font = Nothing
        Me.Label53.Name = "Label53"
        '
        'chkItalic
        '
        Me.chkItalic.AccessibleDescription = Nothing
        Me.chkItalic.AccessibleName = Nothing
        resources.ApplyResources(Me.chkItalic, "chkItalic")
        Me.chkItalic.BackgroundImage = Nothing
        Me.chkItalic.Font = Nothing
        Me.chkItalic.Name = "chkItalic"
        Me.chkItalic.UseVisualStyleBackColor = True
        '
        'chkUnderline
        '
        Me.chkUnderline.AccessibleDescription = Nothing
        Me.chkUnderline.AccessibleName = Nothing
        resources.ApplyResources(Me.chkUnderline, "chkUnderline")
        Me.chkUnderline.BackgroundImage = Nothing
        Me.chkUnderline.Font = Nothing
        Me.chkUnderline.Name = "chkUnderline"
        Me.chkUnderline.UseVisualStyleBackColor = True
        '
        'chkBold
        '
        Me.chkBold.AccessibleDescription = Nothing
        Me.chkBold.AccessibleName = Nothing
        resources.ApplyResources(Me.chkBold, "chkBold")
        Me.chkBold.BackgroundImage = Nothing
        Me.chkBold.Font = Nothing
        Me.chkBold.Name = "chkBold"
        Me.chkBold.UseVisualStyleBackColor = True
        '
        'FormChooseFont
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.CancelButton = Me.butCancel
        Me.Controls.Add(Me.panFont)
        Me.Font = Nothing
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = Nothing
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormChooseFont"
        Me.panFont.ResumeLayout(False)
        Me.panFont.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panFont As System.Windows.Forms.Panel
    Friend WithEvents cboFontFace As System.Windows.Forms.ComboBox
    Friend WithEvents cboFontSize As System.Windows.Forms.ComboBox
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents chkItalic As System.Windows.Forms.CheckBox
    Friend WithEvents chkUnderline As System.Windows.Forms.CheckBox
    Friend WithEvents chkBold As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents butCancel As System.Windows.Forms.Button
    Friend WithEvents butOK As System.Windows.Forms.Button
    Friend WithEvents ComboTextColor As System.Windows.Forms.ComboBox
    Friend WithEvents LabelColor As System.Windows.Forms.Label
End Class
