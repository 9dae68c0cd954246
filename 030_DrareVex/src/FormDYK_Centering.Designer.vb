<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormDYK_Centering
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents chkDontShow As System.Windows.Forms.CheckBox
    Friend WithEvents butNo As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Label1 As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormDYK_Centering))
        Me.chkDontShow = New System.Windows.Forms.CheckBox
        Me.butNo = New System.Windows.Forms.Button
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Label1 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'chkDontShow
        '
        Me.chkDontShow.AccessibleDescription = Nothing
        Me.chkDontShow.AccessibleName = Nothing
        resources.ApplyResources(Me.chkDontShow, "chkDontShow")
        Me.chkDontShow.BackgroundImage = Nothing
        Me.chkDontShow.Font = Nothing
        Me.chkDontShow.Name = "chkDontShow"
        '
        'butNo
        '
        Me.butNo.AccessibleDescription = Nothing
        Me.butNo.AccessibleName = Nothing
        resources.ApplyResources(Me.butNo, "butNo")
        Me.butNo.BackgroundImage = Nothing
        Me.butNo.DialogResult = System.Windows.Forms.DialogResult.No
        Me.butNo.Font = Nothing
        Me.butNo.Name = "butNo"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.FromArgb(236, 233, 216)
        Me.ImageList1.Images.SetKeyName(0, "")
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = Nothing
        Me.Label1.AccessibleName = Nothing
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Font = Nothing
        Me.Label1.Name = "Label1"
        '
        'Button1
        '
        Me.Button1.AccessibleDescription = Nothing
        Me.Button1.AccessibleName = Nothing
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.BackgroundImage = Nothing
        Me.Button1.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.Button1.Font = Nothing
        Me.Button1.Name = "Button1"
        '
        'FormDYK_Centering
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.ControlBox = False
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.butNo)
        Me.Controls.Add(Me.chkDontShow)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = Nothing
        Me.MaximizeBox = False
        Me.Name = "FormDYK_Centering"
        Me.ShowInTaskbar = False
        Me.ResumeLayout(False)

    End Sub
End Class
