Partial Class FormRegLogin

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    ' Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextSERIALNO1 As System.Windows.Forms.TextBox
    Friend WithEvents TextEmail As System.Windows.Forms.TextBox
    Friend WithEvents TextSERIALNO3 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TextSERIALNO2 As System.Windows.Forms.TextBox
    Friend WithEvents ButOK As System.Windows.Forms.Button
    Friend WithEvents ButCancel As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormRegLogin))
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.TextSERIALNO1 = New System.Windows.Forms.TextBox
        Me.TextEmail = New System.Windows.Forms.TextBox
        Me.TextSERIALNO3 = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.TextSERIALNO2 = New System.Windows.Forms.TextBox
        Me.ButOK = New System.Windows.Forms.Button
        Me.ButCancel = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Label6
        '
        Me.Label6.AccessibleDescription = Nothing
        Me.Label6.AccessibleName = Nothing
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Font = Nothing
        Me.Label6.Name = "Label6"
        '
        'Label3
        '
        Me.Label3.AccessibleDescription = Nothing
        Me.Label3.AccessibleName = Nothing
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Font = Nothing
        Me.Label3.Name = "Label3"
        '
        'TextSERIALNO1
        '
        Me.TextSERIALNO1.AccessibleDescription = Nothing
        Me.TextSERIALNO1.AccessibleName = Nothing
        resources.ApplyResources(Me.TextSERIALNO1, "TextSERIALNO1")
        Me.TextSERIALNO1.BackColor = System.Drawing.SystemColors.Window
        Me.TextSERIALNO1.BackgroundImage = Nothing
        Me.TextSERIALNO1.Font = Nothing
        Me.TextSERIALNO1.Name = "TextSERIALNO1"
        '
        'TextEmail
        '
        Me.TextEmail.AccessibleDescription = Nothing
        Me.TextEmail.AccessibleName = Nothing
        resources.ApplyResources(Me.TextEmail, "TextEmail")
        Me.TextEmail.BackColor = System.Drawing.SystemColors.Window
        Me.TextEmail.BackgroundImage = Nothing
        Me.TextEmail.Font = Nothing
        Me.TextEmail.Name = "TextEmail"
        '
        'TextSERIALNO3
        '
        Me.TextSERIALNO3.AccessibleDescription = Nothing
        Me.TextSERIALNO3.AccessibleName = Nothing
        resources.ApplyResources(Me.TextSERIALNO3, "TextSERIALNO3")
        Me.TextSERIALNO3.BackColor = System.Drawing.SystemColors.Window
        Me.TextSERIALNO3.BackgroundImage = Nothing
        Me.TextSERIALNO3.Font = Nothing
        Me.TextSERIALNO3.Name = "TextSERIALNO3"
        '
        'Label5
        '
        Me.Label5.AccessibleDescription = Nothing
        Me.Label5.AccessibleName = Nothing
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label9
        '
        Me.Label9.AccessibleDescription = Nothing
        Me.Label9.AccessibleName = Nothing
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'TextSERIALNO2
        '
        Me.TextSERIALNO2.AccessibleDescription = Nothing
        Me.TextSERIALNO2.AccessibleName = Nothing
        resources.ApplyResources(Me.TextSERIALNO2, "TextSERIALNO2")
        Me.TextSERIALNO2.BackColor = System.Drawing.SystemColors.Window
        Me.TextSERIALNO2.BackgroundImage = Nothing
        Me.TextSERIALNO2.Font = Nothing
        Me.TextSERIALNO2.Name = "TextSERIALNO2"
        '
        'ButOK
        '
        Me.ButOK.AccessibleDescription = Nothing
        Me.ButOK.AccessibleName = Nothing
        resources.ApplyResources(Me.ButOK, "ButOK")
        Me.ButOK.BackgroundImage = Nothing
        Me.ButOK.Font = Nothing
        Me.ButOK.Name = "ButOK"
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
        'Label1
        '
        Me.Label1.AccessibleDescription = Nothing
        Me.Label1.AccessibleName = Nothing
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Font = Nothing
        Me.Label1.Name = "Label1"
        '
        'FormRegLogin
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ButOK)
        Me.Controls.Add(Me.ButCancel)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextSERIALNO1)
        Me.Controls.Add(Me.TextEmail)
        Me.Controls.Add(Me.TextSERIALNO3)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.TextSERIALNO2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormRegLogin"
        Me.ShowInTaskbar = False
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
