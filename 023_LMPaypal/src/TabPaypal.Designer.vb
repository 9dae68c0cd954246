<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TabPaypal
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PanelName = New System.Windows.Forms.Panel
        Me.UcManageNameAndAlt1 = New RalreRel.UCManageNameAndAlt
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblButType = New System.Windows.Forms.Label
        Me.ComboButType = New System.Windows.Forms.ComboBox
        Me.lblEmail = New System.Windows.Forms.Label
        Me.TextEmail = New System.Windows.Forms.TextBox
        Me.lblProductName = New System.Windows.Forms.Label
        Me.TextProductName = New System.Windows.Forms.TextBox
        Me.lblPrice = New System.Windows.Forms.Label
        Me.TextPrice = New System.Windows.Forms.TextBox
        Me.lblCurrency = New System.Windows.Forms.Label
        Me.ComboCurrency = New System.Windows.Forms.ComboBox
        Me.chkMoreThanOne = New System.Windows.Forms.CheckBox
        Me.PanelName.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelName
        '
        Me.PanelName.Controls.Add(Me.UcManageNameAndAlt1)
        Me.PanelName.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelName.Location = New System.Drawing.Point(0, 0)
        Me.PanelName.Name = "PanelName"
        Me.PanelName.Size = New System.Drawing.Size(340, 126)
        Me.PanelName.TabIndex = 0
        '
        'UcManageNameAndAlt1
        '
        Me.UcManageNameAndAlt1.Location = New System.Drawing.Point(8, 8)
        Me.UcManageNameAndAlt1.Name = "UcManageNameAndAlt1"
        Me.UcManageNameAndAlt1.Size = New System.Drawing.Size(324, 110)
        Me.UcManageNameAndAlt1.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblButType)
        Me.Panel1.Controls.Add(Me.ComboButType)
        Me.Panel1.Controls.Add(Me.lblEmail)
        Me.Panel1.Controls.Add(Me.TextEmail)
        Me.Panel1.Controls.Add(Me.lblProductName)
        Me.Panel1.Controls.Add(Me.TextProductName)
        Me.Panel1.Controls.Add(Me.lblPrice)
        Me.Panel1.Controls.Add(Me.TextPrice)
        Me.Panel1.Controls.Add(Me.lblCurrency)
        Me.Panel1.Controls.Add(Me.ComboCurrency)
        Me.Panel1.Controls.Add(Me.chkMoreThanOne)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Name = "Panel1"
        Me.Panel1.TabIndex = 1
        '
        'lblButType
        '
        Me.lblButType.AutoSize = True
        Me.lblButType.Location = New System.Drawing.Point(12, 15)
        Me.lblButType.Name = "lblButType"
        Me.lblButType.Text = "Button:"
        '
        'ComboButType
        '
        Me.ComboButType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboButType.Items.AddRange(New Object() {"Buy now", "Add to cart", "View cart"})
        Me.ComboButType.Location = New System.Drawing.Point(130, 12)
        Me.ComboButType.Name = "ComboButType"
        Me.ComboButType.Size = New System.Drawing.Size(200, 21)
        Me.ComboButType.TabIndex = 0
        '
        'lblEmail
        '
        Me.lblEmail.AutoSize = True
        Me.lblEmail.Location = New System.Drawing.Point(12, 45)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Text = "PayPal e-mail:"
        '
        'TextEmail
        '
        Me.TextEmail.Location = New System.Drawing.Point(130, 42)
        Me.TextEmail.Name = "TextEmail"
        Me.TextEmail.Size = New System.Drawing.Size(200, 20)
        Me.TextEmail.TabIndex = 1
        '
        'lblProductName
        '
        Me.lblProductName.AutoSize = True
        Me.lblProductName.Location = New System.Drawing.Point(12, 75)
        Me.lblProductName.Name = "lblProductName"
        Me.lblProductName.Text = "Item name:"
        '
        'TextProductName
        '
        Me.TextProductName.Location = New System.Drawing.Point(130, 72)
        Me.TextProductName.Name = "TextProductName"
        Me.TextProductName.Size = New System.Drawing.Size(200, 20)
        Me.TextProductName.TabIndex = 2
        '
        'lblPrice
        '
        Me.lblPrice.AutoSize = True
        Me.lblPrice.Location = New System.Drawing.Point(12, 105)
        Me.lblPrice.Name = "lblPrice"
        Me.lblPrice.Text = "Price:"
        '
        'TextPrice
        '
        Me.TextPrice.Location = New System.Drawing.Point(130, 102)
        Me.TextPrice.Name = "TextPrice"
        Me.TextPrice.Size = New System.Drawing.Size(90, 20)
        Me.TextPrice.TabIndex = 3
        '
        'lblCurrency
        '
        Me.lblCurrency.AutoSize = True
        Me.lblCurrency.Location = New System.Drawing.Point(12, 135)
        Me.lblCurrency.Name = "lblCurrency"
        Me.lblCurrency.Text = "Currency:"
        '
        'ComboCurrency
        '
        Me.ComboCurrency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboCurrency.Items.AddRange(New Object() {"AUD", "BRL", "CAD", "CHF", "CZK", "DKK", "EUR", "GBP", "HKD", "HUF", "ILS", "JPY", "MXN", "NOK", "NZD", "PHP", "PLN", "SEK", "SGD", "THB", "TWD", "USD"})
        Me.ComboCurrency.Location = New System.Drawing.Point(130, 132)
        Me.ComboCurrency.Name = "ComboCurrency"
        Me.ComboCurrency.Size = New System.Drawing.Size(90, 21)
        Me.ComboCurrency.TabIndex = 4
        '
        'chkMoreThanOne
        '
        Me.chkMoreThanOne.AutoSize = True
        Me.chkMoreThanOne.Location = New System.Drawing.Point(15, 165)
        Me.chkMoreThanOne.Name = "chkMoreThanOne"
        Me.chkMoreThanOne.TabIndex = 5
        Me.chkMoreThanOne.Text = "The buyer can change the quantity"
        '
        'TabPaypal
        '
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.PanelName)
        Me.Name = "TabPaypal"
        Me.Size = New System.Drawing.Size(340, 330)
        Me.PanelName.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelName As System.Windows.Forms.Panel
    Friend WithEvents UcManageNameAndAlt1 As RalreRel.UCManageNameAndAlt
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblButType As System.Windows.Forms.Label
    Friend WithEvents ComboButType As System.Windows.Forms.ComboBox
    Friend WithEvents lblEmail As System.Windows.Forms.Label
    Friend WithEvents TextEmail As System.Windows.Forms.TextBox
    Friend WithEvents lblProductName As System.Windows.Forms.Label
    Friend WithEvents TextProductName As System.Windows.Forms.TextBox
    Friend WithEvents lblPrice As System.Windows.Forms.Label
    Friend WithEvents TextPrice As System.Windows.Forms.TextBox
    Friend WithEvents lblCurrency As System.Windows.Forms.Label
    Friend WithEvents ComboCurrency As System.Windows.Forms.ComboBox
    Friend WithEvents chkMoreThanOne As System.Windows.Forms.CheckBox

End Class
