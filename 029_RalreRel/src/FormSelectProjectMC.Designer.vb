<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormSelectProjectMC
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormSelectProjectMC))
        Me.PanelProject = New System.Windows.Forms.Panel
        Me.LabelTitle = New System.Windows.Forms.Label
        Me.TextBoxFolder = New LMUtilRes9.LMPathBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.TextProjectName = New System.Windows.Forms.TextBox
        Me.BrowseButton = New System.Windows.Forms.Button
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.ButCancel = New System.Windows.Forms.Button
        Me.UCCreatePageMC = New RalreRel.UCCreatePageMC
        Me.PanelProject.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelProject
        '
        Me.PanelProject.Controls.Add(Me.LabelTitle)
        Me.PanelProject.Controls.Add(Me.TextBoxFolder)
        Me.PanelProject.Controls.Add(Me.Label8)
        Me.PanelProject.Controls.Add(Me.Label7)
        Me.PanelProject.Controls.Add(Me.TextProjectName)
        Me.PanelProject.Controls.Add(Me.BrowseButton)
        resources.ApplyResources(Me.PanelProject, "PanelProject")
        Me.PanelProject.Name = "PanelProject"
        '
        'LabelTitle
        '
        resources.ApplyResources(Me.LabelTitle, "LabelTitle")
        Me.LabelTitle.Name = "LabelTitle"
        '
        'TextBoxFolder
        '
        resources.ApplyResources(Me.TextBoxFolder, "TextBoxFolder")
        Me.TextBoxFolder.Name = "TextBoxFolder"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'TextProjectName
        '
        resources.ApplyResources(Me.TextProjectName, "TextProjectName")
        Me.TextProjectName.Name = "TextProjectName"
        '
        'BrowseButton
        '
        resources.ApplyResources(Me.BrowseButton, "BrowseButton")
        Me.BrowseButton.ImageList = Me.ImageList1
        Me.BrowseButton.Name = "BrowseButton"
        Me.BrowseButton.UseVisualStyleBackColor = True
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Fuchsia
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        '
        'FolderBrowserDialog1
        '
        resources.ApplyResources(Me.FolderBrowserDialog1, "FolderBrowserDialog1")
        '
        'ButCancel
        '
        Me.ButCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.ButCancel, "ButCancel")
        Me.ButCancel.Name = "ButCancel"
        Me.ButCancel.UseVisualStyleBackColor = True
        '
        'UCCreatePageMC
        '
        resources.ApplyResources(Me.UCCreatePageMC, "UCCreatePageMC")
        Me.UCCreatePageMC.Name = "UCCreatePageMC"
        '
        'FormSelectProjectMC
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButCancel
        Me.Controls.Add(Me.PanelProject)
        Me.Controls.Add(Me.ButCancel)
        Me.Controls.Add(Me.UCCreatePageMC)
        Me.MinimizeBox = False
        Me.Name = "FormSelectProjectMC"
        Me.ShowInTaskbar = False
        Me.PanelProject.ResumeLayout(False)
        Me.PanelProject.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PanelProject As System.Windows.Forms.Panel
    Friend WithEvents UCCreatePageMC As RalreRel.UCCreatePageMC
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents TextProjectName As System.Windows.Forms.TextBox
    Friend WithEvents BrowseButton As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ButCancel As System.Windows.Forms.Button
    Friend WithEvents LabelTitle As System.Windows.Forms.Label
    Friend WithEvents TextBoxFolder As LMUtilRes9.LMPathBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
End Class
