Partial Class LMTabRollOver
#Region " Code généré par le Concepteur Windows Form "
    'La méthode Dispose remplace la méthode Dispose de la classe de base pour nettoyer la liste des composants.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        RemoveHandler lbRollOver.CheckedItemsChanged, AddressOf RollOverCheckChanged
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ImageUtilList As System.Windows.Forms.ImageList
    Friend WithEvents lbRollOver As LMCheckedListBox
    Friend WithEvents lblTitreRollOVer As System.Windows.Forms.Label


    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LMTabRollOver))
        Me.ImageUtilList = New System.Windows.Forms.ImageList(Me.components)
        Me.lblTitreRollOVer = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lbRollOver = New LMCheckedListBox
        Me.SuspendLayout()
        '
        'ImageUtilList
        '
        Me.ImageUtilList.ImageStream = CType(resources.GetObject("ImageUtilList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageUtilList.TransparentColor = System.Drawing.Color.Fuchsia
        Me.ImageUtilList.Images.SetKeyName(0, "")
        Me.ImageUtilList.Images.SetKeyName(1, "")
        '
        'lblTitreRollOVer
        '
        Me.lblTitreRollOVer.AccessibleDescription = Nothing
        Me.lblTitreRollOVer.AccessibleName = Nothing
        resources.ApplyResources(Me.lblTitreRollOVer, "lblTitreRollOVer")
        Me.lblTitreRollOVer.Font = Nothing
        Me.lblTitreRollOVer.Name = "lblTitreRollOVer"
        '
        'Panel1
        '
        Me.Panel1.AccessibleDescription = Nothing
        Me.Panel1.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BackgroundImage = Nothing
        Me.Panel1.Font = Nothing
        Me.Panel1.Name = "Panel1"
        '
        'lbRollOver
        '
        Me.lbRollOver.AccessibleDescription = Nothing
        Me.lbRollOver.AccessibleName = Nothing
        resources.ApplyResources(Me.lbRollOver, "lbRollOver")
        Me.lbRollOver.BackgroundImage = Nothing
        Me.lbRollOver.CheckOnClick = True
        Me.lbRollOver.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.lbRollOver.Font = Nothing
        Me.lbRollOver.Name = "lbRollOver"
        '
        'LMTabRollOver
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.lbRollOver)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lblTitreRollOVer)
        Me.MinimumSize = New System.Drawing.Size(295, 168)
        Me.Name = "LMTabRollOver"
        Me.ResumeLayout(False)

    End Sub
#End Region


    Friend WithEvents Panel1 As System.Windows.Forms.Panel
End Class
