Partial Class UCChooseColorInPalette
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ListBoxPalette As System.Windows.Forms.ListBox
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UCChooseColorInPalette))
        Me.ListBoxPalette = New System.Windows.Forms.ListBox
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.Panel6.SuspendLayout()
        Me.SuspendLayout()
        '
        'ListBoxPalette
        '
        resources.ApplyResources(Me.ListBoxPalette, "ListBoxPalette")
        Me.ListBoxPalette.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ListBoxPalette.Name = "ListBoxPalette"
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.ListBoxPalette)
        resources.ApplyResources(Me.Panel6, "Panel6")
        Me.Panel6.Name = "Panel6"
        '
        'UCChooseColorInPalette
        '
        Me.Controls.Add(Me.Panel6)
        resources.ApplyResources(Me, "$this")
        Me.Name = "UCChooseColorInPalette"
        Me.Panel6.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
