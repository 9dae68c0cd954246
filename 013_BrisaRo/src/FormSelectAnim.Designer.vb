<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormSelectAnim
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents butOK As System.Windows.Forms.Button
    Friend WithEvents butCancel As System.Windows.Forms.Button
    Friend WithEvents ListView As System.Windows.Forms.ListView
    Friend WithEvents PanelLeft As System.Windows.Forms.Panel
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents ListBoxCategories As System.Windows.Forms.ListBox
    Friend WithEvents PanelRight As System.Windows.Forms.Panel
    Friend WithEvents ImageList As System.Windows.Forms.ImageList

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormSelectAnim))
        Me.PanelRight = New System.Windows.Forms.Panel()
        Me.butOK = New System.Windows.Forms.Button()
        Me.butCancel = New System.Windows.Forms.Button()
        Me.PanelLeft = New System.Windows.Forms.Panel()
        Me.ListBoxCategories = New System.Windows.Forms.ListBox()
        Me.ListView = New System.Windows.Forms.ListView()
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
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
        Me.PanelRight.Controls.Add(Me.butOK)
        Me.PanelRight.Controls.Add(Me.butCancel)
        Me.PanelRight.Font = Nothing
        Me.PanelRight.Name = "PanelRight"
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
        'PanelLeft
        '
        Me.PanelLeft.AccessibleDescription = Nothing
        Me.PanelLeft.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelLeft, "PanelLeft")
        Me.PanelLeft.BackgroundImage = Nothing
        Me.PanelLeft.Controls.Add(Me.ListBoxCategories)
        Me.PanelLeft.Font = Nothing
        Me.PanelLeft.Name = "PanelLeft"
        '
        'ListBoxCategories
        '
        Me.ListBoxCategories.AccessibleDescription = Nothing
        Me.ListBoxCategories.AccessibleName = Nothing
        resources.ApplyResources(Me.ListBoxCategories, "ListBoxCategories")
        Me.ListBoxCategories.BackgroundImage = Nothing
        Me.ListBoxCategories.Font = Nothing
        Me.ListBoxCategories.Name = "ListBoxCategories"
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
        Me.ListView.UseCompatibleStateImageBehavior = False
        '
        'ImageList
        '
        Me.ImageList.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
        resources.ApplyResources(Me.ImageList, "ImageList")
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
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
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'FormSelectAnim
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
        Me.HelpButton = True
        Me.Name = "FormSelectAnim"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.PanelRight.ResumeLayout(False)
        Me.PanelLeft.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
End Class
