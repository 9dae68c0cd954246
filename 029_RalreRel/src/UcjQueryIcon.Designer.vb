<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCjQueryIcon
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UCjQueryIcon))
        Me.ComboIcon = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.ImageListPicto = New System.Windows.Forms.ImageList(Me.components)
        Me.SuspendLayout()
        '
        'ComboIcon
        '
        Me.ComboIcon.Dock = System.Windows.Forms.DockStyle.Right
        Me.ComboIcon.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ComboIcon.DropDownHeight = 200
        Me.ComboIcon.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboIcon.FormattingEnabled = True
        Me.ComboIcon.IntegralHeight = False
        Me.ComboIcon.ItemHeight = 26
        Me.ComboIcon.Location = New System.Drawing.Point(100, 0)
        Me.ComboIcon.Name = "ComboIcon"
        Me.ComboIcon.Size = New System.Drawing.Size(121, 32)
        Me.ComboIcon.TabIndex = 113
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(0, 3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(31, 13)
        Me.Label2.TabIndex = 112
        Me.Label2.Text = "Icon:"
        '
        'ImageListPicto
        '
        Me.ImageListPicto.ImageStream = CType(resources.GetObject("ImageListPicto.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListPicto.TransparentColor = System.Drawing.Color.Magenta
        Me.ImageListPicto.Images.SetKeyName(0, "none.png")
        Me.ImageListPicto.Images.SetKeyName(1, "arrow-l.png")
        Me.ImageListPicto.Images.SetKeyName(2, "arrow-r.png")
        Me.ImageListPicto.Images.SetKeyName(3, "arrow-u.png")
        Me.ImageListPicto.Images.SetKeyName(4, "arrow-d.png")
        Me.ImageListPicto.Images.SetKeyName(5, "delete.png")
        Me.ImageListPicto.Images.SetKeyName(6, "plus.png")
        Me.ImageListPicto.Images.SetKeyName(7, "minus.png")
        Me.ImageListPicto.Images.SetKeyName(8, "check.png")
        Me.ImageListPicto.Images.SetKeyName(9, "gear.png")
        Me.ImageListPicto.Images.SetKeyName(10, "refresh.png")
        Me.ImageListPicto.Images.SetKeyName(11, "foward.png")
        Me.ImageListPicto.Images.SetKeyName(12, "back.png")
        Me.ImageListPicto.Images.SetKeyName(13, "grid.png")
        Me.ImageListPicto.Images.SetKeyName(14, "star.png")
        Me.ImageListPicto.Images.SetKeyName(15, "alert.png")
        Me.ImageListPicto.Images.SetKeyName(16, "info.png")
        Me.ImageListPicto.Images.SetKeyName(17, "home.png")
        Me.ImageListPicto.Images.SetKeyName(18, "search.png")
        '
        'UCjQueryIcon
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ComboIcon)
        Me.Controls.Add(Me.Label2)
        Me.Name = "UCjQueryIcon"
        Me.Size = New System.Drawing.Size(221, 32)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ComboIcon As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ImageListPicto As System.Windows.Forms.ImageList

End Class
