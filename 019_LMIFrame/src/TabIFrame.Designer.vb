Partial Class TabIFrame
    Inherits System.Windows.Forms.UserControl

    'UserControl remplace la méthode Dispose pour nettoyer la liste des composants.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents ComboSrolling As System.Windows.Forms.ComboBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PanelName As System.Windows.Forms.Panel
    Friend WithEvents UcManageNameAndAlt1 As RalreRel.UCManageNameAndAlt
    Friend WithEvents Label9 As System.Windows.Forms.Label

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TabIFrame))
        Me.ComboSrolling = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.butPage = New System.Windows.Forms.Button
        Me.ImageUtilList = New System.Windows.Forms.ImageList(Me.components)
        Me.butUrl = New System.Windows.Forms.Button
        Me.txtSrc = New LMUtilRes9.LMPathBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label9 = New System.Windows.Forms.Label
        Me.UcLibColorBackground = New RalreRel.UCLibColorCombo
        Me.PanelName = New System.Windows.Forms.Panel
        Me.UcManageNameAndAlt1 = New RalreRel.UCManageNameAndAlt
        Me.Panel1.SuspendLayout()
        Me.PanelName.SuspendLayout()
        Me.SuspendLayout()
        '
        'ComboSrolling
        '
        Me.ComboSrolling.AccessibleDescription = Nothing
        Me.ComboSrolling.AccessibleName = Nothing
        resources.ApplyResources(Me.ComboSrolling, "ComboSrolling")
        Me.ComboSrolling.BackgroundImage = Nothing
        Me.ComboSrolling.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboSrolling.Font = Nothing
        Me.ComboSrolling.FormattingEnabled = True
        Me.ComboSrolling.Items.AddRange(New Object() {resources.GetString("ComboSrolling.Items"), resources.GetString("ComboSrolling.Items1"), resources.GetString("ComboSrolling.Items2")})
        Me.ComboSrolling.Name = "ComboSrolling"
        '
        'Label5
        '
        Me.Label5.AccessibleDescription = Nothing
        Me.Label5.AccessibleName = Nothing
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Font = Nothing
        Me.Label5.Name = "Label5"
        '
        'butPage
        '
        Me.butPage.AccessibleDescription = Nothing
        Me.butPage.AccessibleName = Nothing
        resources.ApplyResources(Me.butPage, "butPage")
        Me.butPage.BackgroundImage = Nothing
        Me.butPage.Font = Nothing
        Me.butPage.ImageList = Me.ImageUtilList
        Me.butPage.Name = "butPage"
        '
        'ImageUtilList
        '
        Me.ImageUtilList.ImageStream = CType(resources.GetObject("ImageUtilList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageUtilList.TransparentColor = System.Drawing.Color.Fuchsia
        Me.ImageUtilList.Images.SetKeyName(0, "")
        Me.ImageUtilList.Images.SetKeyName(1, "")
        '
        'butUrl
        '
        Me.butUrl.AccessibleDescription = Nothing
        Me.butUrl.AccessibleName = Nothing
        resources.ApplyResources(Me.butUrl, "butUrl")
        Me.butUrl.BackgroundImage = Nothing
        Me.butUrl.Font = Nothing
        Me.butUrl.ImageList = Me.ImageUtilList
        Me.butUrl.Name = "butUrl"
        '
        'txtSrc
        '
        Me.txtSrc.AccessibleDescription = Nothing
        Me.txtSrc.AccessibleName = Nothing
        resources.ApplyResources(Me.txtSrc, "txtSrc")
        Me.txtSrc.BackgroundImage = Nothing
        Me.txtSrc.Font = Nothing
        Me.txtSrc.Name = "txtSrc"
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = Nothing
        Me.Label1.AccessibleName = Nothing
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Font = Nothing
        Me.Label1.Name = "Label1"
        '
        'Panel1
        '
        Me.Panel1.AccessibleDescription = Nothing
        Me.Panel1.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BackgroundImage = Nothing
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.txtSrc)
        Me.Panel1.Controls.Add(Me.butUrl)
        Me.Panel1.Controls.Add(Me.ComboSrolling)
        Me.Panel1.Controls.Add(Me.butPage)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.UcLibColorBackground)
        Me.Panel1.Font = Nothing
        Me.Panel1.Name = "Panel1"
        '
        'Label9
        '
        Me.Label9.AccessibleDescription = Nothing
        Me.Label9.AccessibleName = Nothing
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Font = Nothing
        Me.Label9.Name = "Label9"
        '
        'UcLibColorBackground
        '
        Me.UcLibColorBackground.AccessibleDescription = Nothing
        Me.UcLibColorBackground.AccessibleName = Nothing
        resources.ApplyResources(Me.UcLibColorBackground, "UcLibColorBackground")
        Me.UcLibColorBackground.BackgroundImage = Nothing
        Me.UcLibColorBackground.CheckBoxTrans = True
        Me.UcLibColorBackground.ComboOffsetX = 64
        Me.UcLibColorBackground.Couleur = "GlobalColor1"
        Me.UcLibColorBackground.HideTrans = False
        Me.UcLibColorBackground.LabelOffsetX = 0
        Me.UcLibColorBackground.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.UcLibColorBackground.MinimumSize = New System.Drawing.Size(20, 22)
        Me.UcLibColorBackground.Name = "UcLibColorBackground"
        Me.UcLibColorBackground.NoPalette = False
        Me.UcLibColorBackground.TransText = Nothing
        '
        'PanelName
        '
        Me.PanelName.AccessibleDescription = Nothing
        Me.PanelName.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelName, "PanelName")
        Me.PanelName.BackgroundImage = Nothing
        Me.PanelName.Controls.Add(Me.UcManageNameAndAlt1)
        Me.PanelName.Font = Nothing
        Me.PanelName.Name = "PanelName"
        '
        'UcManageNameAndAlt1
        '
        Me.UcManageNameAndAlt1.AccessibleDescription = Nothing
        Me.UcManageNameAndAlt1.AccessibleName = Nothing
        resources.ApplyResources(Me.UcManageNameAndAlt1, "UcManageNameAndAlt1")
        Me.UcManageNameAndAlt1.BackgroundImage = Nothing
        Me.UcManageNameAndAlt1.Font = Nothing
        Me.UcManageNameAndAlt1.Name = "UcManageNameAndAlt1"
        '
        'TabIFrame
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.PanelName)
        Me.Name = "TabIFrame"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.PanelName.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private components As System.ComponentModel.IContainer
    Friend WithEvents butUrl As System.Windows.Forms.Button
    Friend WithEvents txtSrc As LMUtilRes9.LMPathBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ImageUtilList As System.Windows.Forms.ImageList
    Friend WithEvents butPage As System.Windows.Forms.Button
    Public WithEvents UcLibColorBackground As RalreRel.UCLibColorCombo
    Friend WithEvents Label5 As System.Windows.Forms.Label
End Class
