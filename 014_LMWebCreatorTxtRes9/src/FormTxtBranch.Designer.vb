<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormTxtBranch
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents LmTabBranch1 As RalreRel.LMTabBranch
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ButOk As System.Windows.Forms.Button
    Friend WithEvents ButCancel As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabLink As System.Windows.Forms.TabPage
    Friend WithEvents TabAction As System.Windows.Forms.TabPage
    Friend WithEvents LmTabAction As RalreRel.LMTabAction
    Friend WithEvents ImageUtilList As System.Windows.Forms.ImageList
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormTxtBranch))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.ButOk = New System.Windows.Forms.Button
        Me.ButCancel = New System.Windows.Forms.Button
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabLink = New System.Windows.Forms.TabPage
        Me.TabAction = New System.Windows.Forms.TabPage
        Me.LmTabAction = New RalreRel.LMTabAction
        Me.ImageUtilList = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabLink.SuspendLayout()
        Me.TabAction.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.AccessibleDescription = Nothing
        Me.Panel1.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BackgroundImage = Nothing
        Me.Panel1.Controls.Add(Me.ButOk)
        Me.Panel1.Controls.Add(Me.ButCancel)
        Me.Panel1.Font = Nothing
        Me.Panel1.Name = "Panel1"
        Me.ToolTip1.SetToolTip(Me.Panel1, resources.GetString("Panel1.ToolTip"))
        '
        'ButOk
        '
        Me.ButOk.AccessibleDescription = Nothing
        Me.ButOk.AccessibleName = Nothing
        resources.ApplyResources(Me.ButOk, "ButOk")
        Me.ButOk.BackgroundImage = Nothing
        Me.ButOk.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ButOk.Font = Nothing
        Me.ButOk.Name = "ButOk"
        Me.ToolTip1.SetToolTip(Me.ButOk, resources.GetString("ButOk.ToolTip"))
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
        Me.ToolTip1.SetToolTip(Me.ButCancel, resources.GetString("ButCancel.ToolTip"))
        '
        'TabControl1
        '
        Me.TabControl1.AccessibleDescription = Nothing
        Me.TabControl1.AccessibleName = Nothing
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.BackgroundImage = Nothing
        Me.TabControl1.Controls.Add(Me.TabLink)
        Me.TabControl1.Controls.Add(Me.TabAction)
        Me.TabControl1.Font = Nothing
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.ToolTip1.SetToolTip(Me.TabControl1, resources.GetString("TabControl1.ToolTip"))
        '
        'TabLink
        '
        Me.TabLink.AccessibleDescription = Nothing
        Me.TabLink.AccessibleName = Nothing
        resources.ApplyResources(Me.TabLink, "TabLink")
        Me.TabLink.BackgroundImage = Nothing
        Me.TabLink.Controls.Add(Me.LmTabBranch1)
        Me.TabLink.Font = Nothing
        Me.TabLink.Name = "TabLink"
        Me.ToolTip1.SetToolTip(Me.TabLink, resources.GetString("TabLink.ToolTip"))
        '
        'TabAction
        '
        Me.TabAction.AccessibleDescription = Nothing
        Me.TabAction.AccessibleName = Nothing
        resources.ApplyResources(Me.TabAction, "TabAction")
        Me.TabAction.BackgroundImage = Nothing
        Me.TabAction.Controls.Add(Me.LmTabAction)
        Me.TabAction.Font = Nothing
        Me.TabAction.Name = "TabAction"
        Me.ToolTip1.SetToolTip(Me.TabAction, resources.GetString("TabAction.ToolTip"))
        '
        'LmTabAction
        '
        Me.LmTabAction.AccessibleDescription = Nothing
        Me.LmTabAction.AccessibleName = Nothing
        resources.ApplyResources(Me.LmTabAction, "LmTabAction")
        Me.LmTabAction.BackgroundImage = Nothing
        Me.LmTabAction.Name = "LmTabAction"
        Me.ToolTip1.SetToolTip(Me.LmTabAction, resources.GetString("LmTabAction.ToolTip"))
        '
        'ImageUtilList
        '
        Me.ImageUtilList.ImageStream = CType(resources.GetObject("ImageUtilList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageUtilList.TransparentColor = System.Drawing.Color.Fuchsia
        Me.ImageUtilList.Images.SetKeyName(0, "")
        '
        'FormTxtBranch
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormTxtBranch"
        Me.ShowInTaskbar = False
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.Panel1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabLink.ResumeLayout(False)
        Me.TabAction.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
