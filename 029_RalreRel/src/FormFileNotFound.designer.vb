<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormFileNotFound
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents butOK As System.Windows.Forms.Button
    Friend WithEvents butCancel As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextFileNotFile As LMUtilRes9.LMPathBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextPageName As LMUtilRes9.LMPathBox
    Friend WithEvents TextObjectName As LMUtilRes9.LMPathBox
    Friend WithEvents radDelete As System.Windows.Forms.RadioButton
    Friend WithEvents radStop As System.Windows.Forms.RadioButton
    Friend WithEvents radIgnore As System.Windows.Forms.RadioButton

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormFileNotFound))
        Me.butOK = New System.Windows.Forms.Button
        Me.butCancel = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.TextFileNotFile = New LMUtilRes9.LMPathBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.TextPageName = New LMUtilRes9.LMPathBox
        Me.TextObjectName = New LMUtilRes9.LMPathBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.radDelete = New System.Windows.Forms.RadioButton
        Me.radStop = New System.Windows.Forms.RadioButton
        Me.radIgnore = New System.Windows.Forms.RadioButton
        Me.SuspendLayout()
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
        'Label1
        '
        Me.Label1.AccessibleDescription = Nothing
        Me.Label1.AccessibleName = Nothing
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Font = Nothing
        Me.Label1.Name = "Label1"
        '
        'TextFileNotFile
        '
        Me.TextFileNotFile.AccessibleDescription = Nothing
        Me.TextFileNotFile.AccessibleName = Nothing
        resources.ApplyResources(Me.TextFileNotFile, "TextFileNotFile")
        Me.TextFileNotFile.BackgroundImage = Nothing
        Me.TextFileNotFile.Font = Nothing
        Me.TextFileNotFile.Name = "TextFileNotFile"
        '
        'Label2
        '
        Me.Label2.AccessibleDescription = Nothing
        Me.Label2.AccessibleName = Nothing
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Font = Nothing
        Me.Label2.Name = "Label2"
        '
        'TextPageName
        '
        Me.TextPageName.AccessibleDescription = Nothing
        Me.TextPageName.AccessibleName = Nothing
        resources.ApplyResources(Me.TextPageName, "TextPageName")
        Me.TextPageName.BackgroundImage = Nothing
        Me.TextPageName.Font = Nothing
        Me.TextPageName.Name = "TextPageName"
        '
        'TextObjectName
        '
        Me.TextObjectName.AccessibleDescription = Nothing
        Me.TextObjectName.AccessibleName = Nothing
        resources.ApplyResources(Me.TextObjectName, "TextObjectName")
        Me.TextObjectName.BackgroundImage = Nothing
        Me.TextObjectName.Font = Nothing
        Me.TextObjectName.Name = "TextObjectName"
        '
        'Label3
        '
        Me.Label3.AccessibleDescription = Nothing
        Me.Label3.AccessibleName = Nothing
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Font = Nothing
        Me.Label3.Name = "Label3"
        '
        'Label4
        '
        Me.Label4.AccessibleDescription = Nothing
        Me.Label4.AccessibleName = Nothing
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Font = Nothing
        Me.Label4.Name = "Label4"
        '
        'Label5
        '
        Me.Label5.AccessibleDescription = Nothing
        Me.Label5.AccessibleName = Nothing
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Font = Nothing
        Me.Label5.Name = "Label5"
        '
        'radDelete
        '
        Me.radDelete.AccessibleDescription = Nothing
        Me.radDelete.AccessibleName = Nothing
        resources.ApplyResources(Me.radDelete, "radDelete")
        Me.radDelete.BackgroundImage = Nothing
        Me.radDelete.Checked = True
        Me.radDelete.Font = Nothing
        Me.radDelete.Name = "radDelete"
        Me.radDelete.TabStop = True
        '
        'radStop
        '
        Me.radStop.AccessibleDescription = Nothing
        Me.radStop.AccessibleName = Nothing
        resources.ApplyResources(Me.radStop, "radStop")
        Me.radStop.BackgroundImage = Nothing
        Me.radStop.Font = Nothing
        Me.radStop.Name = "radStop"
        '
        'radIgnore
        '
        Me.radIgnore.AccessibleDescription = Nothing
        Me.radIgnore.AccessibleName = Nothing
        resources.ApplyResources(Me.radIgnore, "radIgnore")
        Me.radIgnore.BackgroundImage = Nothing
        Me.radIgnore.Font = Nothing
        Me.radIgnore.Name = "radIgnore"
        '
        'FormFileNotFound
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.ControlBox = False
        Me.Controls.Add(Me.radIgnore)
        Me.Controls.Add(Me.radStop)
        Me.Controls.Add(Me.radDelete)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TextObjectName)
        Me.Controls.Add(Me.TextPageName)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextFileNotFile)
        Me.Controls.Add(Me.butOK)
        Me.Controls.Add(Me.butCancel)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormFileNotFound"
        Me.ShowInTaskbar = False
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
