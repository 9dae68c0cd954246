Imports LMUtilRes9

Partial Class LMTabAction
    Inherits System.Windows.Forms.UserControl

    'LMTabAction overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)

        RemoveHandler LbRollOver.CheckedItemsChanged, AddressOf RollOverCheckChanged

        RemoveHandler UcEventAction21.ActionsChange, AddressOf ActionsChange

        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer


    Friend WithEvents ImageUtilList As System.Windows.Forms.ImageList
    Friend WithEvents lbRollOver As LMCheckedListBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents LmShadowLine1 As LMShadowLine
    Friend WithEvents lblTitreRollOVer As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents LmShadowLine3 As LMShadowLine
    Friend WithEvents PanelRollOver As System.Windows.Forms.Panel
    Friend WithEvents UcEventAction21 As UCEventAction2
    Friend WithEvents PanelEventAction As System.Windows.Forms.Panel
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LMTabAction))
        Me.ImageUtilList = New System.Windows.Forms.ImageList(Me.components)
        Me.lblTitreRollOVer = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.LmShadowLine1 = New LMShadowLine()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.LmShadowLine3 = New LMShadowLine()
        Me.PanelRollOver = New System.Windows.Forms.Panel()
        Me.lbRollOver = New LMCheckedListBox()
        Me.PanelEventAction = New System.Windows.Forms.Panel()
        Me.UcEventAction21 = New UCEventAction2()
        Me.PanelRollOver.SuspendLayout()
        Me.PanelEventAction.SuspendLayout()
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
        'Label7
        '
        Me.Label7.AccessibleDescription = Nothing
        Me.Label7.AccessibleName = Nothing
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Font = Nothing
        Me.Label7.Name = "Label7"
        '
        'LmShadowLine1
        '
        Me.LmShadowLine1.AccessibleDescription = Nothing
        Me.LmShadowLine1.AccessibleName = Nothing
        resources.ApplyResources(Me.LmShadowLine1, "LmShadowLine1")
        Me.LmShadowLine1.BackgroundImage = Nothing
        Me.LmShadowLine1.Font = Nothing
        Me.LmShadowLine1.Name = "LmShadowLine1"
        '
        'Label9
        '
        Me.Label9.AccessibleDescription = Nothing
        Me.Label9.AccessibleName = Nothing
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Font = Nothing
        Me.Label9.Name = "Label9"
        '
        'LmShadowLine3
        '
        Me.LmShadowLine3.AccessibleDescription = Nothing
        Me.LmShadowLine3.AccessibleName = Nothing
        resources.ApplyResources(Me.LmShadowLine3, "LmShadowLine3")
        Me.LmShadowLine3.BackgroundImage = Nothing
        Me.LmShadowLine3.Font = Nothing
        Me.LmShadowLine3.Name = "LmShadowLine3"
        '
        'PanelRollOver
        '
        Me.PanelRollOver.AccessibleDescription = Nothing
        Me.PanelRollOver.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelRollOver, "PanelRollOver")
        Me.PanelRollOver.BackgroundImage = Nothing
        Me.PanelRollOver.Controls.Add(Me.lbRollOver)
        Me.PanelRollOver.Controls.Add(Me.lblTitreRollOVer)
        Me.PanelRollOver.Font = Nothing
        Me.PanelRollOver.Name = "PanelRollOver"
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
        'PanelEventAction
        '
        Me.PanelEventAction.AccessibleDescription = Nothing
        Me.PanelEventAction.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelEventAction, "PanelEventAction")
        Me.PanelEventAction.BackgroundImage = Nothing
        Me.PanelEventAction.Controls.Add(Me.UcEventAction21)
        Me.PanelEventAction.Font = Nothing
        Me.PanelEventAction.Name = "PanelEventAction"
        '
        'UcEventAction21
        '
        Me.UcEventAction21.AccessibleDescription = Nothing
        Me.UcEventAction21.AccessibleName = Nothing
        resources.ApplyResources(Me.UcEventAction21, "UcEventAction21")
        Me.UcEventAction21.BackgroundImage = Nothing
        Me.UcEventAction21.Name = "UcEventAction21"
        '
        'LMTabAction
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.LmShadowLine3)
        Me.Controls.Add(Me.LmShadowLine1)
        Me.Controls.Add(Me.PanelRollOver)
        Me.Controls.Add(Me.PanelEventAction)
        Me.Name = "LMTabAction"
        Me.PanelRollOver.ResumeLayout(False)
        Me.PanelEventAction.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
