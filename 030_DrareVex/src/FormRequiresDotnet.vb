''' <summary>
''' Shown by the application's unhandled-exception handler when a part of the .NET Framework the
''' program needs (System.Core, System.Enterprise...) is missing: it says so and the program ends.
''' </summary>
Public Class FormRequiresDotnet
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents butOK As System.Windows.Forms.Button

    Public Sub New()
        MyBase.New()
        Me.lblMessage = New System.Windows.Forms.Label
        Me.butOK = New System.Windows.Forms.Button
        Me.lblMessage.Location = New System.Drawing.Point(16, 16)
        Me.lblMessage.Size = New System.Drawing.Size(360, 60)
        Me.lblMessage.Text = "This program needs the Microsoft .NET Framework 4.8, which is missing or incomplete on this computer. Please install it, then start the program again."
        Me.butOK.Location = New System.Drawing.Point(301, 84)
        Me.butOK.Size = New System.Drawing.Size(75, 24)
        Me.butOK.Text = "OK"
        Me.butOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.AcceptButton = Me.butOK
        Me.ClientSize = New System.Drawing.Size(392, 120)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.butOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Name = "FormRequiresDotnet"
        Me.Text = "Microsoft .NET Framework"
    End Sub
End Class
