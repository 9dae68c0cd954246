Partial Class FormSelectProject
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Friend WithEvents ImageList As System.Windows.Forms.ImageList
    Friend WithEvents butOK As System.Windows.Forms.Button
    Friend WithEvents butCancel As System.Windows.Forms.Button
    Friend WithEvents ListView As System.Windows.Forms.ListView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents butNewFolder As System.Windows.Forms.Button
    Friend WithEvents PanelRight As System.Windows.Forms.Panel
    Friend WithEvents PanelBottom As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextProjectName As System.Windows.Forms.TextBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cboExt As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormSelectProject))
        Me.PanelRight = New System.Windows.Forms.Panel
        Me.butOK = New System.Windows.Forms.Button
        Me.butCancel = New System.Windows.Forms.Button
        Me.butNewFolder = New System.Windows.Forms.Button
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Label1 = New System.Windows.Forms.Label
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.ListView = New System.Windows.Forms.ListView
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.PanelBottom = New System.Windows.Forms.Panel
        Me.Label4 = New System.Windows.Forms.Label
        Me.cboExt = New System.Windows.Forms.ComboBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.TextProjectName = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PanelRight.SuspendLayout()
        Me.PanelBottom.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelRight
        '
        Me.PanelRight.AccessibleDescription = Nothing
        Me.PanelRight.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelRight, "PanelRight")
        Me.PanelRight.BackgroundImage = Nothing
        Me.PanelRight.Controls.Add(Me.butOK)
        Me.PanelRight.Controls.Add(Me.butCancel)
        Me.PanelRight.Font = Nothing
        Me.PanelRight.Name = "PanelRight"
        Me.ToolTip1.SetToolTip(Me.PanelRight, resources.GetString("PanelRight.ToolTip"))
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
        Me.butCancel.Font = Nothing
        Me.butCancel.Name = "butCancel"
        Me.ToolTip1.SetToolTip(Me.butCancel, resources.GetString("butCancel.ToolTip"))
        '
        'butNewFolder
        '
        Me.butNewFolder.AccessibleDescription = Nothing
        Me.butNewFolder.AccessibleName = Nothing
        resources.ApplyResources(Me.butNewFolder, "butNewFolder")
        Me.butNewFolder.BackgroundImage = Nothing
        Me.butNewFolder.Cursor = System.Windows.Forms.Cursors.Default
        Me.butNewFolder.Font = Nothing
        Me.butNewFolder.ImageList = Me.ImageList1
        Me.butNewFolder.Name = "butNewFolder"
        Me.ToolTip1.SetToolTip(Me.butNewFolder, resources.GetString("butNewFolder.ToolTip"))
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Fuchsia
        Me.ImageList1.Images.SetKeyName(0, "open.bmp")
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = Nothing
        Me.Label1.AccessibleName = Nothing
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Font = Nothing
        Me.Label1.ImageList = Me.ImageList
        Me.Label1.Name = "Label1"
        Me.ToolTip1.SetToolTip(Me.Label1, resources.GetString("Label1.ToolTip"))
        '
        'ImageList
        '
        Me.ImageList.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
        resources.ApplyResources(Me.ImageList, "ImageList")
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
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
        Me.ListView.MultiSelect = False
        Me.ListView.Name = "ListView"
        Me.ToolTip1.SetToolTip(Me.ListView, resources.GetString("ListView.ToolTip"))
        Me.ListView.UseCompatibleStateImageBehavior = False
        '
        'FolderBrowserDialog1
        '
        resources.ApplyResources(Me.FolderBrowserDialog1, "FolderBrowserDialog1")
        Me.FolderBrowserDialog1.RootFolder = System.Environment.SpecialFolder.MyComputer
        '
        'PanelBottom
        '
        Me.PanelBottom.AccessibleDescription = Nothing
        Me.PanelBottom.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelBottom, "PanelBottom")
        Me.PanelBottom.BackgroundImage = Nothing
        Me.PanelBottom.Controls.Add(Me.Label4)
        Me.PanelBottom.Controls.Add(Me.cboExt)
        Me.PanelBottom.Controls.Add(Me.Panel2)
        Me.PanelBottom.Controls.Add(Me.TextProjectName)
        Me.PanelBottom.Controls.Add(Me.Label3)
        Me.PanelBottom.Controls.Add(Me.butNewFolder)
        Me.PanelBottom.Controls.Add(Me.Label1)
        Me.PanelBottom.Font = Nothing
        Me.PanelBottom.Name = "PanelBottom"
        Me.ToolTip1.SetToolTip(Me.PanelBottom, resources.GetString("PanelBottom.ToolTip"))
        '
        'Label4
        '
        Me.Label4.AccessibleDescription = Nothing
        Me.Label4.AccessibleName = Nothing
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Font = Nothing
        Me.Label4.Name = "Label4"
        Me.ToolTip1.SetToolTip(Me.Label4, resources.GetString("Label4.ToolTip"))
        '
        'cboExt
        '
        Me.cboExt.AccessibleDescription = Nothing
        Me.cboExt.AccessibleName = Nothing
        resources.ApplyResources(Me.cboExt, "cboExt")
        Me.cboExt.BackgroundImage = Nothing
        Me.cboExt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExt.Font = Nothing
        Me.cboExt.Items.AddRange(New Object() {resources.GetString("cboExt.Items"), resources.GetString("cboExt.Items1"), resources.GetString("cboExt.Items2"), resources.GetString("cboExt.Items3")})
        Me.cboExt.Name = "cboExt"
        Me.ToolTip1.SetToolTip(Me.cboExt, resources.GetString("cboExt.ToolTip"))
        '
        'Panel2
        '
        Me.Panel2.AccessibleDescription = Nothing
        Me.Panel2.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.BackgroundImage = Nothing
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel2.Font = Nothing
        Me.Panel2.Name = "Panel2"
        Me.ToolTip1.SetToolTip(Me.Panel2, resources.GetString("Panel2.ToolTip"))
        '
        'TextProjectName
        '
        Me.TextProjectName.AccessibleDescription = Nothing
        Me.TextProjectName.AccessibleName = Nothing
        resources.ApplyResources(Me.TextProjectName, "TextProjectName")
        Me.TextProjectName.BackgroundImage = Nothing
        Me.TextProjectName.Font = Nothing
        Me.TextProjectName.Name = "TextProjectName"
        Me.ToolTip1.SetToolTip(Me.TextProjectName, resources.GetString("TextProjectName.ToolTip"))
        '
        'Label3
        '
        Me.Label3.AccessibleDescription = Nothing
        Me.Label3.AccessibleName = Nothing
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Font = Nothing
        Me.Label3.ImageList = Me.ImageList
        Me.Label3.Name = "Label3"
        Me.ToolTip1.SetToolTip(Me.Label3, resources.GetString("Label3.ToolTip"))
        '
        'Panel1
        '
        Me.Panel1.AccessibleDescription = Nothing
        Me.Panel1.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BackgroundImage = Nothing
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Font = Nothing
        Me.Panel1.Name = "Panel1"
        Me.ToolTip1.SetToolTip(Me.Panel1, resources.GetString("Panel1.ToolTip"))
        '
        'Label2
        '
        Me.Label2.AccessibleDescription = Nothing
        Me.Label2.AccessibleName = Nothing
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Font = Nothing
        Me.Label2.Name = "Label2"
        Me.ToolTip1.SetToolTip(Me.Label2, resources.GetString("Label2.ToolTip"))
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'FormSelectProject
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.ListView)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.PanelRight)
        Me.Controls.Add(Me.PanelBottom)
        Me.MinimizeBox = False
        Me.Name = "FormSelectProject"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.PanelRight.ResumeLayout(False)
        Me.PanelBottom.ResumeLayout(False)
        Me.PanelBottom.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
