Partial Class FormSelectMenu
	Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ImageList As System.Windows.Forms.ImageList
    Friend WithEvents butOK As System.Windows.Forms.Button
    Friend WithEvents butCancel As System.Windows.Forms.Button
    Friend WithEvents butAdd As System.Windows.Forms.Button
    Friend WithEvents butDuplicate As System.Windows.Forms.Button
    Friend WithEvents butDelete As System.Windows.Forms.Button
    Friend WithEvents ImageUtilList As System.Windows.Forms.ImageList
    Friend WithEvents PanelRight As System.Windows.Forms.Panel
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents butImport As System.Windows.Forms.Button
    Public WithEvents ListBoxMenus As System.Windows.Forms.ListBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormSelectMenu))
        Me.PanelRight = New System.Windows.Forms.Panel
        Me.butImport = New System.Windows.Forms.Button
        Me.butDelete = New System.Windows.Forms.Button
        Me.butDuplicate = New System.Windows.Forms.Button
        Me.butAdd = New System.Windows.Forms.Button
        Me.butOK = New System.Windows.Forms.Button
        Me.butCancel = New System.Windows.Forms.Button
        Me.ImageUtilList = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ListBoxMenus = New System.Windows.Forms.ListBox
        Me.PanelRight.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelRight
        '
        Me.PanelRight.AccessibleDescription = Nothing
        Me.PanelRight.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelRight, "PanelRight")
        Me.PanelRight.BackgroundImage = Nothing
        Me.PanelRight.Controls.Add(Me.butImport)
        Me.PanelRight.Controls.Add(Me.butDelete)
        Me.PanelRight.Controls.Add(Me.butDuplicate)
        Me.PanelRight.Controls.Add(Me.butAdd)
        Me.PanelRight.Controls.Add(Me.butOK)
        Me.PanelRight.Controls.Add(Me.butCancel)
        Me.PanelRight.Font = Nothing
        Me.PanelRight.Name = "PanelRight"
        '
        'butImport
        '
        Me.butImport.AccessibleDescription = Nothing
        Me.butImport.AccessibleName = Nothing
        resources.ApplyResources(Me.butImport, "butImport")
        Me.butImport.BackgroundImage = Nothing
        Me.butImport.Font = Nothing
        Me.butImport.Name = "butImport"
        '
        'butDelete
        '
        Me.butDelete.AccessibleDescription = Nothing
        Me.butDelete.AccessibleName = Nothing
        resources.ApplyResources(Me.butDelete, "butDelete")
        Me.butDelete.BackgroundImage = Nothing
        Me.butDelete.Font = Nothing
        Me.butDelete.Name = "butDelete"
        '
        'butDuplicate
        '
        Me.butDuplicate.AccessibleDescription = Nothing
        Me.butDuplicate.AccessibleName = Nothing
        resources.ApplyResources(Me.butDuplicate, "butDuplicate")
        Me.butDuplicate.BackgroundImage = Nothing
        Me.butDuplicate.Font = Nothing
        Me.butDuplicate.Name = "butDuplicate"
        '
        'butAdd
        '
        Me.butAdd.AccessibleDescription = Nothing
        Me.butAdd.AccessibleName = Nothing
        resources.ApplyResources(Me.butAdd, "butAdd")
        Me.butAdd.BackgroundImage = Nothing
        Me.butAdd.Font = Nothing
        Me.butAdd.Name = "butAdd"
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
        Me.butCancel.Font = Nothing
        Me.butCancel.Name = "butCancel"
        '
        'ImageUtilList
        '
        Me.ImageUtilList.ImageStream = CType(resources.GetObject("ImageUtilList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageUtilList.TransparentColor = System.Drawing.Color.Fuchsia
        Me.ImageUtilList.Images.SetKeyName(0, "")
        Me.ImageUtilList.Images.SetKeyName(1, "")
        '
        'ImageList
        '
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.Magenta
        Me.ImageList.Images.SetKeyName(0, "")
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'ListBoxMenus
        '
        Me.ListBoxMenus.AccessibleDescription = Nothing
        Me.ListBoxMenus.AccessibleName = Nothing
        resources.ApplyResources(Me.ListBoxMenus, "ListBoxMenus")
        Me.ListBoxMenus.BackgroundImage = Nothing
        Me.ListBoxMenus.Font = Nothing
        Me.ListBoxMenus.Name = "ListBoxMenus"
        '
        'FormSelectMenu
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.ListBoxMenus)
        Me.Controls.Add(Me.PanelRight)
        Me.HelpButton = True
        Me.Name = "FormSelectMenu"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.PanelRight.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
