<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMetaGenerator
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
    Friend WithEvents TextKeyWords As System.Windows.Forms.TextBox
    Friend WithEvents TextDescription As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextAuthor As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextLanguage As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextCreationDate As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMetaGenerator))
        Me.butOK = New System.Windows.Forms.Button
        Me.butCancel = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.TextKeyWords = New System.Windows.Forms.TextBox
        Me.TextDescription = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.TextAuthor = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.TextLanguage = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.TextCreationDate = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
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
        'TextKeyWords
        '
        Me.TextKeyWords.AccessibleDescription = Nothing
        Me.TextKeyWords.AccessibleName = Nothing
        resources.ApplyResources(Me.TextKeyWords, "TextKeyWords")
        Me.TextKeyWords.BackgroundImage = Nothing
        Me.TextKeyWords.Font = Nothing
        Me.TextKeyWords.Name = "TextKeyWords"
        '
        'TextDescription
        '
        Me.TextDescription.AccessibleDescription = Nothing
        Me.TextDescription.AccessibleName = Nothing
        resources.ApplyResources(Me.TextDescription, "TextDescription")
        Me.TextDescription.BackgroundImage = Nothing
        Me.TextDescription.Font = Nothing
        Me.TextDescription.Name = "TextDescription"
        '
        'Label2
        '
        Me.Label2.AccessibleDescription = Nothing
        Me.Label2.AccessibleName = Nothing
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Font = Nothing
        Me.Label2.Name = "Label2"
        '
        'TextAuthor
        '
        Me.TextAuthor.AccessibleDescription = Nothing
        Me.TextAuthor.AccessibleName = Nothing
        resources.ApplyResources(Me.TextAuthor, "TextAuthor")
        Me.TextAuthor.BackgroundImage = Nothing
        Me.TextAuthor.Font = Nothing
        Me.TextAuthor.Name = "TextAuthor"
        '
        'Label4
        '
        Me.Label4.AccessibleDescription = Nothing
        Me.Label4.AccessibleName = Nothing
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Font = Nothing
        Me.Label4.Name = "Label4"
        '
        'TextLanguage
        '
        Me.TextLanguage.AccessibleDescription = Nothing
        Me.TextLanguage.AccessibleName = Nothing
        resources.ApplyResources(Me.TextLanguage, "TextLanguage")
        Me.TextLanguage.BackgroundImage = Nothing
        Me.TextLanguage.Font = Nothing
        Me.TextLanguage.Name = "TextLanguage"
        '
        'Label5
        '
        Me.Label5.AccessibleDescription = Nothing
        Me.Label5.AccessibleName = Nothing
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Font = Nothing
        Me.Label5.Name = "Label5"
        '
        'TextCreationDate
        '
        Me.TextCreationDate.AccessibleDescription = Nothing
        Me.TextCreationDate.AccessibleName = Nothing
        resources.ApplyResources(Me.TextCreationDate, "TextCreationDate")
        Me.TextCreationDate.BackgroundImage = Nothing
        Me.TextCreationDate.Font = Nothing
        Me.TextCreationDate.Name = "TextCreationDate"
        '
        'Label6
        '
        Me.Label6.AccessibleDescription = Nothing
        Me.Label6.AccessibleName = Nothing
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Font = Nothing
        Me.Label6.Name = "Label6"
        '
        'Label7
        '
        Me.Label7.AccessibleDescription = Nothing
        Me.Label7.AccessibleName = Nothing
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Font = Nothing
        Me.Label7.Name = "Label7"
        '
        'FormMetaGenerator
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.TextCreationDate)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TextLanguage)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TextAuthor)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TextDescription)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextKeyWords)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.butCancel)
        Me.Controls.Add(Me.butOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormMetaGenerator"
        Me.ShowInTaskbar = False
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
