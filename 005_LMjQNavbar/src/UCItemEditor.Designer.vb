<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCItemEditor
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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
    'Può essere modificato in Progettazione Windows Form.  
    'Non modificarlo nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.panDraw = New System.Windows.Forms.Panel
        Me.SuspendLayout()
        '
        'panDraw
        '
        Me.panDraw.BackColor = System.Drawing.Color.White
        Me.panDraw.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panDraw.Location = New System.Drawing.Point(0, 0)
        Me.panDraw.MinimumSize = New System.Drawing.Size(200, 200)
        Me.panDraw.Name = "panDraw"
        Me.panDraw.Size = New System.Drawing.Size(200, 200)
        Me.panDraw.TabIndex = 0
        '
        'UCItemEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.Controls.Add(Me.panDraw)
        Me.Name = "UCItemEditor"
        Me.Size = New System.Drawing.Size(200, 200)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panDraw As System.Windows.Forms.Panel

End Class
