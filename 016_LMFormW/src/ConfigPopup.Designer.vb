<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConfigPopup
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ConfigPopup))
        Me.EditTechnologyLabel = New System.Windows.Forms.Label()
        Me.EditTechnology = New System.Windows.Forms.ComboBox()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.CancelButton = New System.Windows.Forms.Button()
        Me.PanelDataform = New System.Windows.Forms.Panel()
        Me.SubjectLabel = New System.Windows.Forms.Label()
        Me.ToEmailLabel = New System.Windows.Forms.Label()
        Me.SerialNumberLabel = New System.Windows.Forms.Label()
        Me.ActivationEmailLabel = New System.Windows.Forms.Label()
        Me.Subject = New System.Windows.Forms.TextBox()
        Me.ToEmail = New System.Windows.Forms.TextBox()
        Me.SerialNumber = New System.Windows.Forms.TextBox()
        Me.ActivationEmail = New System.Windows.Forms.TextBox()
        Me.PanelEmail = New System.Windows.Forms.Panel()
        Me.EditUrl = New System.Windows.Forms.TextBox()
        Me.UrlDescriptionLabel = New System.Windows.Forms.Label()
        Me.PanelJs = New System.Windows.Forms.Panel()
        Me.JsDescriptionLabel = New System.Windows.Forms.Label()
        Me.EditJsCodeLabel = New System.Windows.Forms.Label()
        Me.EditJsCode = New System.Windows.Forms.TextBox()
        Me.PanelDataform.SuspendLayout()
        Me.PanelEmail.SuspendLayout()
        Me.PanelJs.SuspendLayout()
        Me.SuspendLayout()
        '
        'EditTechnologyLabel
        '
        resources.ApplyResources(Me.EditTechnologyLabel, "EditTechnologyLabel")
        Me.EditTechnologyLabel.Name = "EditTechnologyLabel"
        '
        'EditTechnology
        '
        Me.EditTechnology.FormattingEnabled = True
        resources.ApplyResources(Me.EditTechnology, "EditTechnology")
        Me.EditTechnology.Name = "EditTechnology"
        '
        'OkButton
        '
        resources.ApplyResources(Me.OkButton, "OkButton")
        Me.OkButton.Name = "OkButton"
        Me.OkButton.UseVisualStyleBackColor = True
        '
        'CancelButton
        '
        resources.ApplyResources(Me.CancelButton, "CancelButton")
        Me.CancelButton.Name = "CancelButton"
        Me.CancelButton.UseVisualStyleBackColor = True
        '
        'PanelDataform
        '
        Me.PanelDataform.Controls.Add(Me.SubjectLabel)
        Me.PanelDataform.Controls.Add(Me.ToEmailLabel)
        Me.PanelDataform.Controls.Add(Me.SerialNumberLabel)
        Me.PanelDataform.Controls.Add(Me.ActivationEmailLabel)
        Me.PanelDataform.Controls.Add(Me.Subject)
        Me.PanelDataform.Controls.Add(Me.ToEmail)
        Me.PanelDataform.Controls.Add(Me.SerialNumber)
        Me.PanelDataform.Controls.Add(Me.ActivationEmail)
        resources.ApplyResources(Me.PanelDataform, "PanelDataform")
        Me.PanelDataform.Name = "PanelDataform"
        '
        'SubjectLabel
        '
        resources.ApplyResources(Me.SubjectLabel, "SubjectLabel")
        Me.SubjectLabel.Name = "SubjectLabel"
        '
        'ToEmailLabel
        '
        resources.ApplyResources(Me.ToEmailLabel, "ToEmailLabel")
        Me.ToEmailLabel.Name = "ToEmailLabel"
        '
        'SerialNumberLabel
        '
        resources.ApplyResources(Me.SerialNumberLabel, "SerialNumberLabel")
        Me.SerialNumberLabel.Name = "SerialNumberLabel"
        '
        'ActivationEmailLabel
        '
        resources.ApplyResources(Me.ActivationEmailLabel, "ActivationEmailLabel")
        Me.ActivationEmailLabel.Name = "ActivationEmailLabel"
        '
        'Subject
        '
        resources.ApplyResources(Me.Subject, "Subject")
        Me.Subject.Name = "Subject"
        '
        'ToEmail
        '
        resources.ApplyResources(Me.ToEmail, "ToEmail")
        Me.ToEmail.Name = "ToEmail"
        '
        'SerialNumber
        '
        resources.ApplyResources(Me.SerialNumber, "SerialNumber")
        Me.SerialNumber.Name = "SerialNumber"
        '
        'ActivationEmail
        '
        resources.ApplyResources(Me.ActivationEmail, "ActivationEmail")
        Me.ActivationEmail.Name = "ActivationEmail"
        '
        'PanelEmail
        '
        Me.PanelEmail.Controls.Add(Me.EditUrl)
        Me.PanelEmail.Controls.Add(Me.UrlDescriptionLabel)
        resources.ApplyResources(Me.PanelEmail, "PanelEmail")
        Me.PanelEmail.Name = "PanelEmail"
        '
        'EditUrl
        '
        resources.ApplyResources(Me.EditUrl, "EditUrl")
        Me.EditUrl.Name = "EditUrl"
        '
        'UrlDescriptionLabel
        '
        resources.ApplyResources(Me.UrlDescriptionLabel, "UrlDescriptionLabel")
        Me.UrlDescriptionLabel.Name = "UrlDescriptionLabel"
        '
        'PanelJs
        '
        Me.PanelJs.Controls.Add(Me.JsDescriptionLabel)
        Me.PanelJs.Controls.Add(Me.EditJsCodeLabel)
        Me.PanelJs.Controls.Add(Me.EditJsCode)
        resources.ApplyResources(Me.PanelJs, "PanelJs")
        Me.PanelJs.Name = "PanelJs"
        '
        'JsDescriptionLabel
        '
        resources.ApplyResources(Me.JsDescriptionLabel, "JsDescriptionLabel")
        Me.JsDescriptionLabel.Name = "JsDescriptionLabel"
        '
        'EditJsCodeLabel
        '
        resources.ApplyResources(Me.EditJsCodeLabel, "EditJsCodeLabel")
        Me.EditJsCodeLabel.Name = "EditJsCodeLabel"
        '
        'EditJsCode
        '
        resources.ApplyResources(Me.EditJsCode, "EditJsCode")
        Me.EditJsCode.Name = "EditJsCode"
        '
        'ConfigPopup
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ControlBox = False
        Me.Controls.Add(Me.PanelJs)
        Me.Controls.Add(Me.PanelEmail)
        Me.Controls.Add(Me.PanelDataform)
        Me.Controls.Add(Me.CancelButton)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.EditTechnology)
        Me.Controls.Add(Me.EditTechnologyLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "ConfigPopup"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.PanelDataform.ResumeLayout(False)
        Me.PanelDataform.PerformLayout()
        Me.PanelEmail.ResumeLayout(False)
        Me.PanelEmail.PerformLayout()
        Me.PanelJs.ResumeLayout(False)
        Me.PanelJs.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents EditTechnologyLabel As System.Windows.Forms.Label
    Friend WithEvents EditTechnology As System.Windows.Forms.ComboBox
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend WithEvents CancelButton As System.Windows.Forms.Button
    Friend WithEvents PanelDataform As Panel
    Friend WithEvents PanelEmail As Panel
    Friend WithEvents PanelJs As Panel
    Friend WithEvents JsDescriptionLabel As Label
    Friend WithEvents EditJsCodeLabel As Label
    Friend WithEvents EditJsCode As TextBox
    Friend WithEvents UrlDescriptionLabel As Label
    Friend WithEvents EditUrl As TextBox
    Friend WithEvents SubjectLabel As Label
    Friend WithEvents ToEmailLabel As Label
    Friend WithEvents SerialNumberLabel As Label
    Friend WithEvents ActivationEmailLabel As Label
    Friend WithEvents Subject As TextBox
    Friend WithEvents ToEmail As TextBox
    Friend WithEvents SerialNumber As TextBox
    Friend WithEvents ActivationEmail As TextBox
End Class
