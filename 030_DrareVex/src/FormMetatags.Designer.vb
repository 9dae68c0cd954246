<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMetatags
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMetatags))
        Me.ButOK = New System.Windows.Forms.Button()
        Me.ButCancel = New System.Windows.Forms.Button()
        Me.ButPrjMetaGenerator = New System.Windows.Forms.Button()
        Me.TxtPrjMetagtags = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkUseProjectMetatags = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ButPageMetaGenerator = New System.Windows.Forms.Button()
        Me.TxtPageMetagtags = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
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
        'ButPrjMetaGenerator
        '
        Me.ButPrjMetaGenerator.AccessibleDescription = Nothing
        Me.ButPrjMetaGenerator.AccessibleName = Nothing
        resources.ApplyResources(Me.ButPrjMetaGenerator, "ButPrjMetaGenerator")
        Me.ButPrjMetaGenerator.BackgroundImage = Nothing
        Me.ButPrjMetaGenerator.Font = Nothing
        Me.ButPrjMetaGenerator.Name = "ButPrjMetaGenerator"
        '
        'TxtPrjMetagtags
        '
        Me.TxtPrjMetagtags.AcceptsReturn = True
        Me.TxtPrjMetagtags.AcceptsTab = True
        Me.TxtPrjMetagtags.AccessibleDescription = Nothing
        Me.TxtPrjMetagtags.AccessibleName = Nothing
        resources.ApplyResources(Me.TxtPrjMetagtags, "TxtPrjMetagtags")
        Me.TxtPrjMetagtags.BackgroundImage = Nothing
        Me.TxtPrjMetagtags.Font = Nothing
        Me.TxtPrjMetagtags.Name = "TxtPrjMetagtags"
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = Nothing
        Me.Label1.AccessibleName = Nothing
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Font = Nothing
        Me.Label1.Name = "Label1"
        '
        'chkUseProjectMetatags
        '
        Me.chkUseProjectMetatags.AccessibleDescription = Nothing
        Me.chkUseProjectMetatags.AccessibleName = Nothing
        resources.ApplyResources(Me.chkUseProjectMetatags, "chkUseProjectMetatags")
        Me.chkUseProjectMetatags.BackgroundImage = Nothing
        Me.chkUseProjectMetatags.Font = Nothing
        Me.chkUseProjectMetatags.Name = "chkUseProjectMetatags"
        '
        'Label2
        '
        Me.Label2.AccessibleDescription = Nothing
        Me.Label2.AccessibleName = Nothing
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Font = Nothing
        Me.Label2.Name = "Label2"
        '
        'ButPageMetaGenerator
        '
        Me.ButPageMetaGenerator.AccessibleDescription = Nothing
        Me.ButPageMetaGenerator.AccessibleName = Nothing
        resources.ApplyResources(Me.ButPageMetaGenerator, "ButPageMetaGenerator")
        Me.ButPageMetaGenerator.BackgroundImage = Nothing
        Me.ButPageMetaGenerator.Font = Nothing
        Me.ButPageMetaGenerator.Name = "ButPageMetaGenerator"
        '
        'TxtPageMetagtags
        '
        Me.TxtPageMetagtags.AcceptsReturn = True
        Me.TxtPageMetagtags.AcceptsTab = True
        Me.TxtPageMetagtags.AccessibleDescription = Nothing
        Me.TxtPageMetagtags.AccessibleName = Nothing
        resources.ApplyResources(Me.TxtPageMetagtags, "TxtPageMetagtags")
        Me.TxtPageMetagtags.BackgroundImage = Nothing
        Me.TxtPageMetagtags.Font = Nothing
        Me.TxtPageMetagtags.Name = "TxtPageMetagtags"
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
        'FormMetatags
        '
        Me.AcceptButton = Me.ButOK
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Nothing
        Me.CancelButton = Me.ButCancel
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.ButCancel)
        Me.Controls.Add(Me.ButOK)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.chkUseProjectMetatags)
        Me.Controls.Add(Me.TxtPageMetagtags)
        Me.Controls.Add(Me.ButPageMetaGenerator)
        Me.Controls.Add(Me.ButPrjMetaGenerator)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TxtPrjMetagtags)
        Me.Controls.Add(Me.Label1)
        Me.Font = Nothing
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = Nothing
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormMetatags"
        Me.ShowInTaskbar = False
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ButOK As System.Windows.Forms.Button
    Friend WithEvents ButCancel As System.Windows.Forms.Button
    Friend WithEvents ButPrjMetaGenerator As System.Windows.Forms.Button
    Friend WithEvents TxtPrjMetagtags As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkUseProjectMetatags As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ButPageMetaGenerator As System.Windows.Forms.Button
    Friend WithEvents TxtPageMetagtags As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
End Class
