<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TabjQButton
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla utilizzando l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TabjQButton))
        Me.txtRaised = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.CheckInline = New System.Windows.Forms.CheckBox()
        Me.CheckShadow = New System.Windows.Forms.CheckBox()
        Me.CheckRoundedCorners = New System.Windows.Forms.CheckBox()
        Me.CheckDisabled = New System.Windows.Forms.CheckBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.CheckIconShadow = New System.Windows.Forms.CheckBox()
        Me.CheckMini = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.UcStyleCSS1 = New RalreRel.UCjQueryCSSSwatchs()
        Me.UcManageNameAndAlt1 = New RalreRel.UCManageNameAndAlt()
        Me.UCjQueryIcon = New RalreRel.UCjQueryIcon()
        Me.UCjQueryIconPos = New RalreRel.UCjQueryIconPos()
        Me.SuspendLayout()
        '
        'txtRaised
        '
        resources.ApplyResources(Me.txtRaised, "txtRaised")
        Me.txtRaised.Name = "txtRaised"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'CheckInline
        '
        resources.ApplyResources(Me.CheckInline, "CheckInline")
        Me.CheckInline.Name = "CheckInline"
        Me.CheckInline.UseVisualStyleBackColor = True
        '
        'CheckShadow
        '
        resources.ApplyResources(Me.CheckShadow, "CheckShadow")
        Me.CheckShadow.Name = "CheckShadow"
        Me.CheckShadow.UseVisualStyleBackColor = True
        '
        'CheckRoundedCorners
        '
        resources.ApplyResources(Me.CheckRoundedCorners, "CheckRoundedCorners")
        Me.CheckRoundedCorners.Name = "CheckRoundedCorners"
        Me.CheckRoundedCorners.UseVisualStyleBackColor = True
        '
        'CheckDisabled
        '
        resources.ApplyResources(Me.CheckDisabled, "CheckDisabled")
        Me.CheckDisabled.Name = "CheckDisabled"
        Me.CheckDisabled.UseVisualStyleBackColor = True
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'CheckIconShadow
        '
        resources.ApplyResources(Me.CheckIconShadow, "CheckIconShadow")
        Me.CheckIconShadow.Name = "CheckIconShadow"
        Me.CheckIconShadow.UseVisualStyleBackColor = True
        '
        'CheckMini
        '
        resources.ApplyResources(Me.CheckMini, "CheckMini")
        Me.CheckMini.Name = "CheckMini"
        Me.CheckMini.UseVisualStyleBackColor = True
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'UcStyleCSS1
        '
        Me.UcStyleCSS1.Label = "Color Palette:"
        resources.ApplyResources(Me.UcStyleCSS1, "UcStyleCSS1")
        Me.UcStyleCSS1.Name = "UcStyleCSS1"
        '
        'UcManageNameAndAlt1
        '
        resources.ApplyResources(Me.UcManageNameAndAlt1, "UcManageNameAndAlt1")
        Me.UcManageNameAndAlt1.Name = "UcManageNameAndAlt1"
        '
        'UCjQueryIcon
        '
        resources.ApplyResources(Me.UCjQueryIcon, "UCjQueryIcon")
        Me.UCjQueryIcon.Label = "Image:"
        Me.UCjQueryIcon.Name = "UCjQueryIcon"
        '
        'UCjQueryIconPos
        '
        Me.UCjQueryIconPos.Label = "Position:"
        resources.ApplyResources(Me.UCjQueryIconPos, "UCjQueryIconPos")
        Me.UCjQueryIconPos.Name = "UCjQueryIconPos"
        '
        'TabjQButton
        '
        Me.Controls.Add(Me.UCjQueryIconPos)
        Me.Controls.Add(Me.UCjQueryIcon)
        Me.Controls.Add(Me.UcStyleCSS1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.UcManageNameAndAlt1)
        Me.Controls.Add(Me.CheckIconShadow)
        Me.Controls.Add(Me.CheckMini)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.CheckDisabled)
        Me.Controls.Add(Me.CheckRoundedCorners)
        Me.Controls.Add(Me.CheckShadow)
        Me.Controls.Add(Me.CheckInline)
        Me.Controls.Add(Me.txtRaised)
        Me.Controls.Add(Me.Label6)
        resources.ApplyResources(Me, "$this")
        Me.Name = "TabjQButton"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtRaised As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents CheckInline As System.Windows.Forms.CheckBox
    Friend WithEvents CheckShadow As System.Windows.Forms.CheckBox
    Friend WithEvents CheckRoundedCorners As System.Windows.Forms.CheckBox
    Friend WithEvents CheckDisabled As System.Windows.Forms.CheckBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents CheckIconShadow As System.Windows.Forms.CheckBox
    Friend WithEvents CheckMini As System.Windows.Forms.CheckBox
    Friend WithEvents UcManageNameAndAlt1 As RalreRel.UCManageNameAndAlt
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents UCjQueryIcon As RalreRel.UCjQueryIcon
    Friend WithEvents UCjQueryIconPos As RalreRel.UCjQueryIconPos
    Friend WithEvents UcStyleCSS1 As RalreRel.UCjQueryCSSSwatchs

End Class
