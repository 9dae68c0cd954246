Partial Class FormAnchorPageChooser
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents UcPageSelection1 As RalreRel.UCPageSelection
    Friend WithEvents butOK As System.Windows.Forms.Button
    Friend WithEvents butCancel As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lbObjects As System.Windows.Forms.ListBox
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents radOtherPage As System.Windows.Forms.RadioButton
    Friend WithEvents radCurrentPage As System.Windows.Forms.RadioButton
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents PanelBottom As System.Windows.Forms.Panel
    Friend WithEvents PanelRight As System.Windows.Forms.Panel
    Friend WithEvents PanelLeft As System.Windows.Forms.Panel
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
     Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormAnchorPageChooser))
        Me.UcPageSelection1 = New RalreRel.UCPageSelection
        Me.PanelBottom = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.butOK = New System.Windows.Forms.Button
        Me.butCancel = New System.Windows.Forms.Button
        Me.PanelRight = New System.Windows.Forms.Panel
        Me.lbObjects = New System.Windows.Forms.ListBox
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.radOtherPage = New System.Windows.Forms.RadioButton
        Me.radCurrentPage = New System.Windows.Forms.RadioButton
        Me.PanelLeft = New System.Windows.Forms.Panel
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.PanelBottom.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.PanelRight.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.PanelLeft.SuspendLayout()
        Me.SuspendLayout()
        '
        'UcPageSelection1
        '
        Me.UcPageSelection1.AccessibleDescription = Nothing
        Me.UcPageSelection1.AccessibleName = Nothing
        resources.ApplyResources(Me.UcPageSelection1, "UcPageSelection1")
        Me.UcPageSelection1.BackgroundImage = Nothing
        Me.UcPageSelection1.Name = "UcPageSelection1"
        Me.UcPageSelection1.PageName = Nothing
        '
        'PanelBottom
        '
        Me.PanelBottom.AccessibleDescription = Nothing
        Me.PanelBottom.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelBottom, "PanelBottom")
        Me.PanelBottom.BackgroundImage = Nothing
        Me.PanelBottom.Controls.Add(Me.Panel2)
        Me.PanelBottom.Font = Nothing
        Me.PanelBottom.Name = "PanelBottom"
        '
        'Panel2
        '
        Me.Panel2.AccessibleDescription = Nothing
        Me.Panel2.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.BackgroundImage = Nothing
        Me.Panel2.Controls.Add(Me.butOK)
        Me.Panel2.Controls.Add(Me.butCancel)
        Me.Panel2.Font = Nothing
        Me.Panel2.Name = "Panel2"
        '
        'butOK
        '
        Me.butOK.AccessibleDescription = Nothing
        Me.butOK.AccessibleName = Nothing
        resources.ApplyResources(Me.butOK, "butOK")
        Me.butOK.BackgroundImage = Nothing
        Me.butOK.Font = Nothing
        Me.butOK.Name = "butOK"
        '
        'butCancel
        '
        Me.butCancel.AccessibleDescription = Nothing
        Me.butCancel.AccessibleName = Nothing
        resources.ApplyResources(Me.butCancel, "butCancel")
        Me.butCancel.BackgroundImage = Nothing
        Me.butCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.butCancel.Font = Nothing
        Me.butCancel.Name = "butCancel"
        '
        'PanelRight
        '
        Me.PanelRight.AccessibleDescription = Nothing
        Me.PanelRight.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelRight, "PanelRight")
        Me.PanelRight.BackgroundImage = Nothing
        Me.PanelRight.Controls.Add(Me.lbObjects)
        Me.PanelRight.Controls.Add(Me.Panel5)
        Me.PanelRight.Font = Nothing
        Me.PanelRight.Name = "PanelRight"
        '
        'lbObjects
        '
        Me.lbObjects.AccessibleDescription = Nothing
        Me.lbObjects.AccessibleName = Nothing
        resources.ApplyResources(Me.lbObjects, "lbObjects")
        Me.lbObjects.BackgroundImage = Nothing
        Me.lbObjects.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.lbObjects.Font = Nothing
        Me.lbObjects.Name = "lbObjects"
        '
        'Panel5
        '
        Me.Panel5.AccessibleDescription = Nothing
        Me.Panel5.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel5, "Panel5")
        Me.Panel5.BackgroundImage = Nothing
        Me.Panel5.Controls.Add(Me.Label1)
        Me.Panel5.Font = Nothing
        Me.Panel5.Name = "Panel5"
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = Nothing
        Me.Label1.AccessibleName = Nothing
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Font = Nothing
        Me.Label1.Name = "Label1"
        '
        'Panel4
        '
        Me.Panel4.AccessibleDescription = Nothing
        Me.Panel4.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.BackgroundImage = Nothing
        Me.Panel4.Controls.Add(Me.radOtherPage)
        Me.Panel4.Controls.Add(Me.radCurrentPage)
        Me.Panel4.Font = Nothing
        Me.Panel4.Name = "Panel4"
        '
        'radOtherPage
        '
        Me.radOtherPage.AccessibleDescription = Nothing
        Me.radOtherPage.AccessibleName = Nothing
        resources.ApplyResources(Me.radOtherPage, "radOtherPage")
        Me.radOtherPage.BackgroundImage = Nothing
        Me.radOtherPage.Font = Nothing
        Me.radOtherPage.Name = "radOtherPage"
        '
        'radCurrentPage
        '
        Me.radCurrentPage.AccessibleDescription = Nothing
        Me.radCurrentPage.AccessibleName = Nothing
        resources.ApplyResources(Me.radCurrentPage, "radCurrentPage")
        Me.radCurrentPage.BackgroundImage = Nothing
        Me.radCurrentPage.Font = Nothing
        Me.radCurrentPage.Name = "radCurrentPage"
        '
        'PanelLeft
        '
        Me.PanelLeft.AccessibleDescription = Nothing
        Me.PanelLeft.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelLeft, "PanelLeft")
        Me.PanelLeft.BackgroundImage = Nothing
        Me.PanelLeft.Controls.Add(Me.UcPageSelection1)
        Me.PanelLeft.Controls.Add(Me.Panel4)
        Me.PanelLeft.Font = Nothing
        Me.PanelLeft.Name = "PanelLeft"
        '
        'Splitter1
        '
        Me.Splitter1.AccessibleDescription = Nothing
        Me.Splitter1.AccessibleName = Nothing
        resources.ApplyResources(Me.Splitter1, "Splitter1")
        Me.Splitter1.BackgroundImage = Nothing
        Me.Splitter1.Font = Nothing
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.TabStop = False
        '
        'FormAnchorPageChooser
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.CancelButton = Me.butCancel
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.PanelLeft)
        Me.Controls.Add(Me.PanelRight)
        Me.Controls.Add(Me.PanelBottom)
        Me.Name = "FormAnchorPageChooser"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.PanelBottom.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.PanelRight.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.PanelLeft.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
