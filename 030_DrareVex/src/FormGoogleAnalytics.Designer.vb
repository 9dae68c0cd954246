<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormGoogleAnalytics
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormGoogleAnalytics))
        Me.ButOK = New System.Windows.Forms.Button
        Me.ButCancel = New System.Windows.Forms.Button
        Me.TxtPrjGoogleAnalytics = New System.Windows.Forms.TextBox
        Me.TxtPageGoogleAnalytics = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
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
        'TxtPrjGoogleAnalytics
        '
        Me.TxtPrjGoogleAnalytics.AcceptsReturn = True
        Me.TxtPrjGoogleAnalytics.AcceptsTab = True
        Me.TxtPrjGoogleAnalytics.AccessibleDescription = Nothing
        Me.TxtPrjGoogleAnalytics.AccessibleName = Nothing
        resources.ApplyResources(Me.TxtPrjGoogleAnalytics, "TxtPrjGoogleAnalytics")
        Me.TxtPrjGoogleAnalytics.BackgroundImage = Nothing
        Me.TxtPrjGoogleAnalytics.Font = Nothing
        Me.TxtPrjGoogleAnalytics.Name = "TxtPrjGoogleAnalytics"
        '
        'TxtPageGoogleAnalytics
        '
        Me.TxtPageGoogleAnalytics.AcceptsReturn = True
        Me.TxtPageGoogleAnalytics.AcceptsTab = True
        Me.TxtPageGoogleAnalytics.AccessibleDescription = Nothing
        Me.TxtPageGoogleAnalytics.AccessibleName = Nothing
        resources.ApplyResources(Me.TxtPageGoogleAnalytics, "TxtPageGoogleAnalytics")
        Me.TxtPageGoogleAnalytics.BackgroundImage = Nothing
        Me.TxtPageGoogleAnalytics.Font = Nothing
        Me.TxtPageGoogleAnalytics.Name = "TxtPageGoogleAnalytics"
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
        'FormGoogleAnalytics
        '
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
        Me.Controls.Add(Me.TxtPageGoogleAnalytics)
        Me.Controls.Add(Me.TxtPrjGoogleAnalytics)
        Me.Font = Nothing
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = Nothing
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormGoogleAnalytics"
        Me.ShowInTaskbar = False
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ButOK As System.Windows.Forms.Button
    Friend WithEvents ButCancel As System.Windows.Forms.Button
    Friend WithEvents TxtPrjGoogleAnalytics As System.Windows.Forms.TextBox
    Friend WithEvents TxtPageGoogleAnalytics As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
End Class
