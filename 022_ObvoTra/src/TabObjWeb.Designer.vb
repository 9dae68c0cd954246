<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TabObjWeb
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents TextCode As System.Windows.Forms.TextBox
    Friend WithEvents ButClear As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TabObjWeb))
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.ButClear = New System.Windows.Forms.Button
        Me.TextCode = New System.Windows.Forms.TextBox
        Me.PanelTop = New System.Windows.Forms.Panel
        Me.PanelBottom = New System.Windows.Forms.Panel
        Me.PanelName = New System.Windows.Forms.Panel
        Me.UcManageNameAndAlt1 = New RalreRel.UCManageNameAndAlt
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.PanelTop.SuspendLayout()
        Me.PanelBottom.SuspendLayout()
        Me.PanelName.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'ButClear
        '
        resources.ApplyResources(Me.ButClear, "ButClear")
        Me.ButClear.Name = "ButClear"
        '
        'TextCode
        '
        resources.ApplyResources(Me.TextCode, "TextCode")
        Me.TextCode.Name = "TextCode"
        '
        'PanelTop
        '
        Me.PanelTop.Controls.Add(Me.Label1)
        Me.PanelTop.Controls.Add(Me.Label3)
        resources.ApplyResources(Me.PanelTop, "PanelTop")
        Me.PanelTop.Name = "PanelTop"
        '
        'PanelBottom
        '
        Me.PanelBottom.Controls.Add(Me.ButClear)
        resources.ApplyResources(Me.PanelBottom, "PanelBottom")
        Me.PanelBottom.Name = "PanelBottom"
        '
        'PanelName
        '
        Me.PanelName.Controls.Add(Me.UcManageNameAndAlt1)
        resources.ApplyResources(Me.PanelName, "PanelName")
        Me.PanelName.Name = "PanelName"
        '
        'UcManageNameAndAlt1
        '
        resources.ApplyResources(Me.UcManageNameAndAlt1, "UcManageNameAndAlt1")
        Me.UcManageNameAndAlt1.Name = "UcManageNameAndAlt1"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.TextCode)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'TabObjWeb
        '
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.PanelBottom)
        Me.Controls.Add(Me.PanelTop)
        Me.Controls.Add(Me.PanelName)
        resources.ApplyResources(Me, "$this")
        Me.Name = "TabObjWeb"
        Me.PanelTop.ResumeLayout(False)
        Me.PanelBottom.ResumeLayout(False)
        Me.PanelName.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelTop As System.Windows.Forms.Panel
    Friend WithEvents PanelBottom As System.Windows.Forms.Panel
    Friend WithEvents PanelName As System.Windows.Forms.Panel
    Friend WithEvents UcManageNameAndAlt1 As RalreRel.UCManageNameAndAlt
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel

End Class
