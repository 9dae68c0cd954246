<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormSelectSound
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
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
    Friend WithEvents ListView As System.Windows.Forms.ListView
    Friend WithEvents PanelLeft As System.Windows.Forms.Panel
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents ListBoxCategories As System.Windows.Forms.ListBox
    Friend WithEvents butStop As System.Windows.Forms.Button
    Friend WithEvents butPlay As System.Windows.Forms.Button
    Friend WithEvents ImageUtilList As System.Windows.Forms.ImageList
    Friend WithEvents PanelRight As System.Windows.Forms.Panel
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormSelectSound))
        Me.PanelRight = New System.Windows.Forms.Panel
        Me.butStop = New System.Windows.Forms.Button
        Me.ImageUtilList = New System.Windows.Forms.ImageList(Me.components)
        Me.butPlay = New System.Windows.Forms.Button
        Me.butOK = New System.Windows.Forms.Button
        Me.butCancel = New System.Windows.Forms.Button
        Me.PanelLeft = New System.Windows.Forms.Panel
        Me.ListBoxCategories = New System.Windows.Forms.ListBox
        Me.ListView = New System.Windows.Forms.ListView
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PanelRight.SuspendLayout()
        Me.PanelLeft.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelRight
        '
        Me.PanelRight.AccessibleDescription = Nothing
        Me.PanelRight.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelRight, "PanelRight")
        Me.PanelRight.BackgroundImage = Nothing
        Me.PanelRight.Controls.Add(Me.butStop)
        Me.PanelRight.Controls.Add(Me.butPlay)
        Me.PanelRight.Controls.Add(Me.butOK)
        Me.PanelRight.Controls.Add(Me.butCancel)
        Me.PanelRight.Font = Nothing
        Me.PanelRight.Name = "PanelRight"
        Me.ToolTip1.SetToolTip(Me.PanelRight, resources.GetString("PanelRight.ToolTip"))
        '
        'butStop
        '
        Me.butStop.AccessibleDescription = Nothing
        Me.butStop.AccessibleName = Nothing
        resources.ApplyResources(Me.butStop, "butStop")
        Me.butStop.BackgroundImage = Nothing
        Me.butStop.Font = Nothing
        Me.butStop.ImageList = Me.ImageUtilList
        Me.butStop.Name = "butStop"
        Me.ToolTip1.SetToolTip(Me.butStop, resources.GetString("butStop.ToolTip"))
        '
        'ImageUtilList
        '
        Me.ImageUtilList.ImageStream = CType(resources.GetObject("ImageUtilList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageUtilList.TransparentColor = System.Drawing.Color.Fuchsia
        Me.ImageUtilList.Images.SetKeyName(0, "")
        Me.ImageUtilList.Images.SetKeyName(1, "")
        '
        'butPlay
        '
        Me.butPlay.AccessibleDescription = Nothing
        Me.butPlay.AccessibleName = Nothing
        resources.ApplyResources(Me.butPlay, "butPlay")
        Me.butPlay.BackgroundImage = Nothing
        Me.butPlay.Font = Nothing
        Me.butPlay.ImageList = Me.ImageUtilList
        Me.butPlay.Name = "butPlay"
        Me.ToolTip1.SetToolTip(Me.butPlay, resources.GetString("butPlay.ToolTip"))
        '
        'butOK
        '
        Me.butOK.AccessibleDescription = Nothing
        Me.butOK.AccessibleName = Nothing
        resources.ApplyResources(Me.butOK, "butOK")
        Me.butOK.BackgroundImage = Nothing
        Me.butOK.Font = Nothing
        Me.butOK.Name = "butOK"
        Me.ToolTip1.SetToolTip(Me.butOK, resources.GetString("butOK.ToolTip"))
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
        Me.ToolTip1.SetToolTip(Me.butCancel, resources.GetString("butCancel.ToolTip"))
        '
        'PanelLeft
        '
        Me.PanelLeft.AccessibleDescription = Nothing
        Me.PanelLeft.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelLeft, "PanelLeft")
        Me.PanelLeft.BackgroundImage = Nothing
        Me.PanelLeft.Controls.Add(Me.ListBoxCategories)
        Me.PanelLeft.Font = Nothing
        Me.PanelLeft.Name = "PanelLeft"
        Me.ToolTip1.SetToolTip(Me.PanelLeft, resources.GetString("PanelLeft.ToolTip"))
        '
        'ListBoxCategories
        '
        Me.ListBoxCategories.AccessibleDescription = Nothing
        Me.ListBoxCategories.AccessibleName = Nothing
        resources.ApplyResources(Me.ListBoxCategories, "ListBoxCategories")
        Me.ListBoxCategories.BackgroundImage = Nothing
        Me.ListBoxCategories.Font = Nothing
        Me.ListBoxCategories.Name = "ListBoxCategories"
        Me.ToolTip1.SetToolTip(Me.ListBoxCategories, resources.GetString("ListBoxCategories.ToolTip"))
        '
        'ListView
        '
        Me.ListView.AccessibleDescription = Nothing
        Me.ListView.AccessibleName = Nothing
        resources.ApplyResources(Me.ListView, "ListView")
        Me.ListView.BackgroundImage = Nothing
        Me.ListView.Font = Nothing
        Me.ListView.HideSelection = False
        Me.ListView.LargeImageList = Me.ImageList
        Me.ListView.Name = "ListView"
        Me.ToolTip1.SetToolTip(Me.ListView, resources.GetString("ListView.ToolTip"))
        Me.ListView.UseCompatibleStateImageBehavior = False
        '
        'ImageList
        '
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.Magenta
        Me.ImageList.Images.SetKeyName(0, "")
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
        Me.ToolTip1.SetToolTip(Me.Splitter1, resources.GetString("Splitter1.ToolTip"))
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'FormSelectSound
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.CancelButton = Me.butCancel
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.ListView)
        Me.Controls.Add(Me.PanelLeft)
        Me.Controls.Add(Me.PanelRight)
        Me.Name = "FormSelectSound"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.PanelRight.ResumeLayout(False)
        Me.PanelLeft.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
