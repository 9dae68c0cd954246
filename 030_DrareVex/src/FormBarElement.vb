''' <summary>
''' Floating window that can hold the element properties (UCElement) instead of the docked list
''' panel. The main window moves the control in and out (SetUCtrlTabElementInPopup /
''' SetUCtrlTabElementInFormBarListElements); closing only hides the window, and the pin button
''' docks the properties back into the list panel.
''' </summary>
Public Class FormBarElement
    Inherits System.Windows.Forms.Form

    Private m_app As FormApp
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents butPin As System.Windows.Forms.Button
    Friend WithEvents PanelControlElement As System.Windows.Forms.Panel

    Public Sub New(ByVal app As FormApp)
        MyBase.New()
        m_app = app
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.lblTitle = New System.Windows.Forms.Label
        Me.butPin = New System.Windows.Forms.Button
        Me.PanelControlElement = New System.Windows.Forms.Panel
        Me.SuspendLayout()
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Height = 22
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblTitle.Name = "lblTitle"
        Me.butPin.Size = New System.Drawing.Size(60, 20)
        Me.butPin.Location = New System.Drawing.Point(336, 1)
        Me.butPin.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.butPin.Text = "Dock"
        Me.butPin.Name = "butPin"
        Me.PanelControlElement.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelControlElement.Name = "PanelControlElement"
        Me.ClientSize = New System.Drawing.Size(400, 520)
        Me.Controls.Add(Me.PanelControlElement)
        Me.Controls.Add(Me.butPin)
        Me.Controls.Add(Me.lblTitle)
        Me.butPin.BringToFront()
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "FormBarElement"
        Me.ResumeLayout(False)
    End Sub

    Private Sub butPin_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butPin.Click
        m_app.SetUCtrlTabElementInFormBarListElements()
    End Sub

    ''' <summary>
    ''' The window is reused: a user close only hides it. It closes for real with its owner.
    ''' </summary>
    Private Sub FormBarElement_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Hide()
        End If
    End Sub
End Class
