Partial Class TabHeader
    Inherits System.Windows.Forms.UserControl

    'UserControl remplace la méthode Dispose pour nettoyer la liste des composants.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ImageUtilList As System.Windows.Forms.ImageList
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents UcManageNameAndAlt1 As RalreRel.UCManageNameAndAlt
    Friend WithEvents HeaderGradient As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents UcLibBackgroundColor2 As RalreRel.UCLibColorCombo
    Friend WithEvents cbBodyGradientStyle As System.Windows.Forms.ComboBox
    Public WithEvents UcLibBackgroundColor1 As RalreRel.UCLibColorCombo
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents chkOverlap As System.Windows.Forms.CheckBox

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TabHeader))
        Me.ImageUtilList = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.UcManageNameAndAlt1 = New RalreRel.UCManageNameAndAlt
        Me.HeaderGradient = New System.Windows.Forms.Panel
        Me.Label7 = New System.Windows.Forms.Label
        Me.UcLibBackgroundColor2 = New RalreRel.UCLibColorCombo
        Me.cbBodyGradientStyle = New System.Windows.Forms.ComboBox
        Me.UcLibBackgroundColor1 = New RalreRel.UCLibColorCombo
        Me.Label4 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.chkOverlap = New System.Windows.Forms.CheckBox
        Me.Panel2.SuspendLayout()
        Me.HeaderGradient.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageUtilList
        '
        Me.ImageUtilList.ImageStream = CType(resources.GetObject("ImageUtilList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageUtilList.TransparentColor = System.Drawing.Color.Fuchsia
        Me.ImageUtilList.Images.SetKeyName(0, "")
        Me.ImageUtilList.Images.SetKeyName(1, "")
        Me.ImageUtilList.Images.SetKeyName(2, "")
        Me.ImageUtilList.Images.SetKeyName(3, "")
        Me.ImageUtilList.Images.SetKeyName(4, "")
        Me.ImageUtilList.Images.SetKeyName(5, "")
        '
        'Panel2
        '
        Me.Panel2.AccessibleDescription = Nothing
        Me.Panel2.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.BackgroundImage = Nothing
        Me.Panel2.Controls.Add(Me.UcManageNameAndAlt1)
        Me.Panel2.Font = Nothing
        Me.Panel2.Name = "Panel2"
        Me.ToolTip1.SetToolTip(Me.Panel2, resources.GetString("Panel2.ToolTip"))
        '
        'UcManageNameAndAlt1
        '
        Me.UcManageNameAndAlt1.AccessibleDescription = Nothing
        Me.UcManageNameAndAlt1.AccessibleName = Nothing
        resources.ApplyResources(Me.UcManageNameAndAlt1, "UcManageNameAndAlt1")
        Me.UcManageNameAndAlt1.BackgroundImage = Nothing
        Me.UcManageNameAndAlt1.Font = Nothing
        Me.UcManageNameAndAlt1.Name = "UcManageNameAndAlt1"
        Me.ToolTip1.SetToolTip(Me.UcManageNameAndAlt1, resources.GetString("UcManageNameAndAlt1.ToolTip"))
        '
        'HeaderGradient
        '
        Me.HeaderGradient.AccessibleDescription = Nothing
        Me.HeaderGradient.AccessibleName = Nothing
        resources.ApplyResources(Me.HeaderGradient, "HeaderGradient")
        Me.HeaderGradient.BackgroundImage = Nothing
        Me.HeaderGradient.Controls.Add(Me.Label7)
        Me.HeaderGradient.Controls.Add(Me.UcLibBackgroundColor2)
        Me.HeaderGradient.Controls.Add(Me.cbBodyGradientStyle)
        Me.HeaderGradient.Font = Nothing
        Me.HeaderGradient.Name = "HeaderGradient"
        Me.ToolTip1.SetToolTip(Me.HeaderGradient, resources.GetString("HeaderGradient.ToolTip"))
        '
        'Label7
        '
        Me.Label7.AccessibleDescription = Nothing
        Me.Label7.AccessibleName = Nothing
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Font = Nothing
        Me.Label7.Name = "Label7"
        Me.ToolTip1.SetToolTip(Me.Label7, resources.GetString("Label7.ToolTip"))
        '
        'UcLibBackgroundColor2
        '
        Me.UcLibBackgroundColor2.AccessibleDescription = Nothing
        Me.UcLibBackgroundColor2.AccessibleName = Nothing
        resources.ApplyResources(Me.UcLibBackgroundColor2, "UcLibBackgroundColor2")
        Me.UcLibBackgroundColor2.BackgroundImage = Nothing
        Me.UcLibBackgroundColor2.CheckBoxTrans = False
        Me.UcLibBackgroundColor2.ComboOffsetX = 64
        Me.UcLibBackgroundColor2.Couleur = "GlobalColor1"
        Me.UcLibBackgroundColor2.HideTrans = False
        Me.UcLibBackgroundColor2.LabelOffsetX = 0
        Me.UcLibBackgroundColor2.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.UcLibBackgroundColor2.MinimumSize = New System.Drawing.Size(20, 22)
        Me.UcLibBackgroundColor2.Name = "UcLibBackgroundColor2"
        Me.UcLibBackgroundColor2.NoPalette = False
        Me.ToolTip1.SetToolTip(Me.UcLibBackgroundColor2, resources.GetString("UcLibBackgroundColor2.ToolTip"))
        Me.UcLibBackgroundColor2.TransText = Nothing
        '
        'cbBodyGradientStyle
        '
        Me.cbBodyGradientStyle.AccessibleDescription = Nothing
        Me.cbBodyGradientStyle.AccessibleName = Nothing
        resources.ApplyResources(Me.cbBodyGradientStyle, "cbBodyGradientStyle")
        Me.cbBodyGradientStyle.BackgroundImage = Nothing
        Me.cbBodyGradientStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbBodyGradientStyle.Font = Nothing
        Me.cbBodyGradientStyle.FormattingEnabled = True
        Me.cbBodyGradientStyle.Items.AddRange(New Object() {resources.GetString("cbBodyGradientStyle.Items"), resources.GetString("cbBodyGradientStyle.Items1"), resources.GetString("cbBodyGradientStyle.Items2"), resources.GetString("cbBodyGradientStyle.Items3"), resources.GetString("cbBodyGradientStyle.Items4")})
        Me.cbBodyGradientStyle.Name = "cbBodyGradientStyle"
        Me.ToolTip1.SetToolTip(Me.cbBodyGradientStyle, resources.GetString("cbBodyGradientStyle.ToolTip"))
        '
        'UcLibBackgroundColor1
        '
        Me.UcLibBackgroundColor1.AccessibleDescription = Nothing
        Me.UcLibBackgroundColor1.AccessibleName = Nothing
        resources.ApplyResources(Me.UcLibBackgroundColor1, "UcLibBackgroundColor1")
        Me.UcLibBackgroundColor1.BackgroundImage = Nothing
        Me.UcLibBackgroundColor1.CheckBoxTrans = False
        Me.UcLibBackgroundColor1.ComboOffsetX = 64
        Me.UcLibBackgroundColor1.Couleur = "GlobalColor1"
        Me.UcLibBackgroundColor1.HideTrans = False
        Me.UcLibBackgroundColor1.LabelOffsetX = 0
        Me.UcLibBackgroundColor1.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.UcLibBackgroundColor1.MinimumSize = New System.Drawing.Size(20, 22)
        Me.UcLibBackgroundColor1.Name = "UcLibBackgroundColor1"
        Me.UcLibBackgroundColor1.NoPalette = False
        Me.ToolTip1.SetToolTip(Me.UcLibBackgroundColor1, resources.GetString("UcLibBackgroundColor1.ToolTip"))
        Me.UcLibBackgroundColor1.TransText = Nothing
        '
        'Label4
        '
        Me.Label4.AccessibleDescription = Nothing
        Me.Label4.AccessibleName = Nothing
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Font = Nothing
        Me.Label4.Name = "Label4"
        Me.ToolTip1.SetToolTip(Me.Label4, resources.GetString("Label4.ToolTip"))
        '
        'Panel1
        '
        Me.Panel1.AccessibleDescription = Nothing
        Me.Panel1.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BackgroundImage = Nothing
        Me.Panel1.Controls.Add(Me.chkOverlap)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.UcLibBackgroundColor1)
        Me.Panel1.Controls.Add(Me.HeaderGradient)
        Me.Panel1.Font = Nothing
        Me.Panel1.Name = "Panel1"
        Me.ToolTip1.SetToolTip(Me.Panel1, resources.GetString("Panel1.ToolTip"))
        '
        'chkOverlap
        '
        Me.chkOverlap.AccessibleDescription = Nothing
        Me.chkOverlap.AccessibleName = Nothing
        resources.ApplyResources(Me.chkOverlap, "chkOverlap")
        Me.chkOverlap.BackgroundImage = Nothing
        Me.chkOverlap.Font = Nothing
        Me.chkOverlap.Name = "chkOverlap"
        Me.ToolTip1.SetToolTip(Me.chkOverlap, resources.GetString("chkOverlap.ToolTip"))
        Me.chkOverlap.UseVisualStyleBackColor = True
        '
        'TabHeader
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Name = "TabHeader"
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.Panel2.ResumeLayout(False)
        Me.HeaderGradient.ResumeLayout(False)
        Me.HeaderGradient.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
