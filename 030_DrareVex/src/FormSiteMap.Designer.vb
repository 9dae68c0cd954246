<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormSiteMap
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormSiteMap))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.TextWebSite = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.TabEntries = New System.Windows.Forms.TabPage
        Me.TabRSS = New System.Windows.Forms.TabPage
        Me.TabGeneral = New System.Windows.Forms.TabPage
        Me.Label1 = New System.Windows.Forms.Label
        Me.ButNewPage = New System.Windows.Forms.Button
        Me.ButItemLink = New System.Windows.Forms.Button
        Me.Label18 = New System.Windows.Forms.Label
        Me.ButItemEnclosure = New System.Windows.Forms.Button
        Me.LabelThumbnail = New System.Windows.Forms.Label
        Me.PanelItem = New System.Windows.Forms.Panel
        Me.LabelWebName = New System.Windows.Forms.Label
        Me.LabelLastMod = New System.Windows.Forms.Label
        Me.ComboboChangeFreq = New System.Windows.Forms.ComboBox
        Me.ComboPriority = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.ButOk = New System.Windows.Forms.Button
        Me.ButCancel = New System.Windows.Forms.Button
        Me.ImageUtilList = New System.Windows.Forms.ImageList(Me.components)
        Me.TreeView1 = New System.Windows.Forms.TreeView
        Me.Panel1.SuspendLayout()
        Me.PanelItem.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.AccessibleDescription = Nothing
        Me.Panel1.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BackgroundImage = Nothing
        Me.Panel1.Controls.Add(Me.TextWebSite)
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Font = Nothing
        Me.Panel1.Name = "Panel1"
        '
        'TextWebSite
        '
        Me.TextWebSite.AccessibleDescription = Nothing
        Me.TextWebSite.AccessibleName = Nothing
        resources.ApplyResources(Me.TextWebSite, "TextWebSite")
        Me.TextWebSite.BackgroundImage = Nothing
        Me.TextWebSite.Font = Nothing
        Me.TextWebSite.Name = "TextWebSite"
        '
        'Label16
        '
        Me.Label16.AccessibleDescription = Nothing
        Me.Label16.AccessibleName = Nothing
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Font = Nothing
        Me.Label16.Name = "Label16"
        '
        'TabEntries
        '
        Me.TabEntries.AccessibleDescription = Nothing
        Me.TabEntries.AccessibleName = Nothing
        resources.ApplyResources(Me.TabEntries, "TabEntries")
        Me.TabEntries.BackgroundImage = Nothing
        Me.TabEntries.Font = Nothing
        Me.TabEntries.Name = "TabEntries"
        '
        'TabRSS
        '
        Me.TabRSS.AccessibleDescription = Nothing
        Me.TabRSS.AccessibleName = Nothing
        resources.ApplyResources(Me.TabRSS, "TabRSS")
        Me.TabRSS.BackgroundImage = Nothing
        Me.TabRSS.Font = Nothing
        Me.TabRSS.Name = "TabRSS"
        '
        'TabGeneral
        '
        Me.TabGeneral.AccessibleDescription = Nothing
        Me.TabGeneral.AccessibleName = Nothing
        resources.ApplyResources(Me.TabGeneral, "TabGeneral")
        Me.TabGeneral.BackgroundImage = Nothing
        Me.TabGeneral.Font = Nothing
        Me.TabGeneral.Name = "TabGeneral"
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = Nothing
        Me.Label1.AccessibleName = Nothing
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Font = Nothing
        Me.Label1.Name = "Label1"
        '
        'ButNewPage
        '
        Me.ButNewPage.AccessibleDescription = Nothing
        Me.ButNewPage.AccessibleName = Nothing
        resources.ApplyResources(Me.ButNewPage, "ButNewPage")
        Me.ButNewPage.BackgroundImage = Nothing
        Me.ButNewPage.Font = Nothing
        Me.ButNewPage.ForeColor = System.Drawing.SystemColors.Control
        Me.ButNewPage.Name = "ButNewPage"
        '
        'ButItemLink
        '
        Me.ButItemLink.AccessibleDescription = Nothing
        Me.ButItemLink.AccessibleName = Nothing
        resources.ApplyResources(Me.ButItemLink, "ButItemLink")
        Me.ButItemLink.BackgroundImage = Nothing
        Me.ButItemLink.Font = Nothing
        Me.ButItemLink.ForeColor = System.Drawing.SystemColors.Control
        Me.ButItemLink.Name = "ButItemLink"
        '
        'Label18
        '
        Me.Label18.AccessibleDescription = Nothing
        Me.Label18.AccessibleName = Nothing
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Font = Nothing
        Me.Label18.Name = "Label18"
        '
        'ButItemEnclosure
        '
        Me.ButItemEnclosure.AccessibleDescription = Nothing
        Me.ButItemEnclosure.AccessibleName = Nothing
        resources.ApplyResources(Me.ButItemEnclosure, "ButItemEnclosure")
        Me.ButItemEnclosure.BackgroundImage = Nothing
        Me.ButItemEnclosure.Font = Nothing
        Me.ButItemEnclosure.ForeColor = System.Drawing.SystemColors.Control
        Me.ButItemEnclosure.Name = "ButItemEnclosure"
        '
        'LabelThumbnail
        '
        Me.LabelThumbnail.AccessibleDescription = Nothing
        Me.LabelThumbnail.AccessibleName = Nothing
        resources.ApplyResources(Me.LabelThumbnail, "LabelThumbnail")
        Me.LabelThumbnail.Font = Nothing
        Me.LabelThumbnail.Name = "LabelThumbnail"
        '
        'PanelItem
        '
        Me.PanelItem.AccessibleDescription = Nothing
        Me.PanelItem.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelItem, "PanelItem")
        Me.PanelItem.BackgroundImage = Nothing
        Me.PanelItem.Controls.Add(Me.LabelWebName)
        Me.PanelItem.Controls.Add(Me.LabelLastMod)
        Me.PanelItem.Controls.Add(Me.ComboboChangeFreq)
        Me.PanelItem.Controls.Add(Me.ComboPriority)
        Me.PanelItem.Controls.Add(Me.Label8)
        Me.PanelItem.Controls.Add(Me.Label1)
        Me.PanelItem.Controls.Add(Me.ButNewPage)
        Me.PanelItem.Controls.Add(Me.ButItemLink)
        Me.PanelItem.Controls.Add(Me.Label18)
        Me.PanelItem.Controls.Add(Me.ButItemEnclosure)
        Me.PanelItem.Controls.Add(Me.LabelThumbnail)
        Me.PanelItem.Font = Nothing
        Me.PanelItem.Name = "PanelItem"
        '
        'LabelWebName
        '
        Me.LabelWebName.AccessibleDescription = Nothing
        Me.LabelWebName.AccessibleName = Nothing
        resources.ApplyResources(Me.LabelWebName, "LabelWebName")
        Me.LabelWebName.Font = Nothing
        Me.LabelWebName.Name = "LabelWebName"
        '
        'LabelLastMod
        '
        Me.LabelLastMod.AccessibleDescription = Nothing
        Me.LabelLastMod.AccessibleName = Nothing
        resources.ApplyResources(Me.LabelLastMod, "LabelLastMod")
        Me.LabelLastMod.Font = Nothing
        Me.LabelLastMod.Name = "LabelLastMod"
        '
        'ComboboChangeFreq
        '
        Me.ComboboChangeFreq.AccessibleDescription = Nothing
        Me.ComboboChangeFreq.AccessibleName = Nothing
        resources.ApplyResources(Me.ComboboChangeFreq, "ComboboChangeFreq")
        Me.ComboboChangeFreq.BackgroundImage = Nothing
        Me.ComboboChangeFreq.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboboChangeFreq.Font = Nothing
        Me.ComboboChangeFreq.Items.AddRange(New Object() {resources.GetString("ComboboChangeFreq.Items"), resources.GetString("ComboboChangeFreq.Items1"), resources.GetString("ComboboChangeFreq.Items2"), resources.GetString("ComboboChangeFreq.Items3"), resources.GetString("ComboboChangeFreq.Items4"), resources.GetString("ComboboChangeFreq.Items5"), resources.GetString("ComboboChangeFreq.Items6")})
        Me.ComboboChangeFreq.Name = "ComboboChangeFreq"
        '
        'ComboPriority
        '
        Me.ComboPriority.AccessibleDescription = Nothing
        Me.ComboPriority.AccessibleName = Nothing
        resources.ApplyResources(Me.ComboPriority, "ComboPriority")
        Me.ComboPriority.BackgroundImage = Nothing
        Me.ComboPriority.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboPriority.Font = Nothing
        Me.ComboPriority.Items.AddRange(New Object() {resources.GetString("ComboPriority.Items"), resources.GetString("ComboPriority.Items1"), resources.GetString("ComboPriority.Items2"), resources.GetString("ComboPriority.Items3"), resources.GetString("ComboPriority.Items4"), resources.GetString("ComboPriority.Items5"), resources.GetString("ComboPriority.Items6"), resources.GetString("ComboPriority.Items7"), resources.GetString("ComboPriority.Items8"), resources.GetString("ComboPriority.Items9"), resources.GetString("ComboPriority.Items10")})
        Me.ComboPriority.Name = "ComboPriority"
        '
        'Label8
        '
        Me.Label8.AccessibleDescription = Nothing
        Me.Label8.AccessibleName = Nothing
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Font = Nothing
        Me.Label8.Name = "Label8"
        '
        'Panel2
        '
        Me.Panel2.AccessibleDescription = Nothing
        Me.Panel2.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.BackgroundImage = Nothing
        Me.Panel2.Controls.Add(Me.ButOk)
        Me.Panel2.Controls.Add(Me.ButCancel)
        Me.Panel2.Font = Nothing
        Me.Panel2.Name = "Panel2"
        '
        'ButOk
        '
        Me.ButOk.AccessibleDescription = Nothing
        Me.ButOk.AccessibleName = Nothing
        resources.ApplyResources(Me.ButOk, "ButOk")
        Me.ButOk.BackgroundImage = Nothing
        Me.ButOk.Font = Nothing
        Me.ButOk.Name = "ButOk"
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
        '
        'ImageUtilList
        '
        Me.ImageUtilList.ImageStream = CType(resources.GetObject("ImageUtilList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageUtilList.TransparentColor = System.Drawing.Color.Fuchsia
        Me.ImageUtilList.Images.SetKeyName(0, "")
        Me.ImageUtilList.Images.SetKeyName(1, "")
        Me.ImageUtilList.Images.SetKeyName(2, "")
        Me.ImageUtilList.Images.SetKeyName(3, "")
        Me.ImageUtilList.Images.SetKeyName(4, "")
        Me.ImageUtilList.Images.SetKeyName(5, "")
        Me.ImageUtilList.Images.SetKeyName(6, "")
        Me.ImageUtilList.Images.SetKeyName(7, "")
        Me.ImageUtilList.Images.SetKeyName(8, "")
        Me.ImageUtilList.Images.SetKeyName(9, "")
        Me.ImageUtilList.Images.SetKeyName(10, "")
        '
        'TreeView1
        '
        Me.TreeView1.AccessibleDescription = Nothing
        Me.TreeView1.AccessibleName = Nothing
        resources.ApplyResources(Me.TreeView1, "TreeView1")
        Me.TreeView1.BackgroundImage = Nothing
        Me.TreeView1.Font = Nothing
        Me.TreeView1.ItemHeight = 16
        Me.TreeView1.Name = "TreeView1"
        '
        'FormSiteMap
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.CancelButton = Me.ButCancel
        Me.Controls.Add(Me.TreeView1)
        Me.Controls.Add(Me.PanelItem)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Font = Nothing
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormSiteMap"
        Me.ShowInTaskbar = False
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.PanelItem.ResumeLayout(False)
        Me.PanelItem.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents TabEntries As System.Windows.Forms.TabPage
    Friend WithEvents TabRSS As System.Windows.Forms.TabPage
    Friend WithEvents TabGeneral As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ButNewPage As System.Windows.Forms.Button
    Friend WithEvents ButItemLink As System.Windows.Forms.Button
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents ButItemEnclosure As System.Windows.Forms.Button
    Friend WithEvents LabelThumbnail As System.Windows.Forms.Label
    Friend WithEvents PanelItem As System.Windows.Forms.Panel
    Friend WithEvents ImageUtilList As System.Windows.Forms.ImageList
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents ButOk As System.Windows.Forms.Button
    Friend WithEvents ButCancel As System.Windows.Forms.Button
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ComboPriority As System.Windows.Forms.ComboBox
    Friend WithEvents LabelLastMod As System.Windows.Forms.Label
    Friend WithEvents TextWebSite As System.Windows.Forms.TextBox
    Friend WithEvents ComboboChangeFreq As System.Windows.Forms.ComboBox
    Friend WithEvents LabelWebName As System.Windows.Forms.Label
End Class
