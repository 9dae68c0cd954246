<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCManageNameAndAlt
    Inherits System.Windows.Forms.UserControl

    'UserControl remplace la méthode Dispose pour nettoyer la liste des composants.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UCManageNameAndAlt))
        Me.txtAlternate = New System.Windows.Forms.TextBox
        Me.lblAlternate = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtName = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.LmShadowLine1 = New LMUtilRes9.LMShadowLine
        Me.SuspendLayout()
        '
        'txtAlternate
        '
        resources.ApplyResources(Me.txtAlternate, "txtAlternate")
        Me.txtAlternate.Name = "txtAlternate"
        '
        'lblAlternate
        '
        resources.ApplyResources(Me.lblAlternate, "lblAlternate")
        Me.lblAlternate.Name = "lblAlternate"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'txtName
        '
        resources.ApplyResources(Me.txtName, "txtName")
        Me.txtName.Name = "txtName"
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.Name = "Label27"
        '
        'LmShadowLine1
        '
        resources.ApplyResources(Me.LmShadowLine1, "LmShadowLine1")
        Me.LmShadowLine1.Name = "LmShadowLine1"
        '
        'UCManageNameAndAlt
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.txtAlternate)
        Me.Controls.Add(Me.lblAlternate)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.LmShadowLine1)
        Me.Name = "UCManageNameAndAlt"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents txtAlternate As System.Windows.Forms.TextBox
    Friend WithEvents lblAlternate As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents LmShadowLine1 As LMUtilRes9.LMShadowLine

End Class
