''' <summary>
''' Edits the custom code of the current page: the code written into the page's head and the code
''' written at the end of its body when the page's HTML is generated. OK keeps the page for undo,
''' stores both codes on the page object and tells the kernel the page changed.
''' </summary>
Public Class FormEditCode
    Inherits System.Windows.Forms.Form

    Private m_kernel As LMHypKernelWrp9.CLMKernel
    ''' <summary>The page object (late bound: its HeadCode and BodyCode members).</summary>
    Private m_page As Object
    Friend WithEvents lblHead As System.Windows.Forms.Label
    Friend WithEvents txtHead As System.Windows.Forms.TextBox
    Friend WithEvents lblBody As System.Windows.Forms.Label
    Friend WithEvents txtBody As System.Windows.Forms.TextBox
    Friend WithEvents butOK As System.Windows.Forms.Button
    Friend WithEvents butCancel As System.Windows.Forms.Button

    Public Sub New(ByVal kernel As LMHypKernelWrp9.CLMKernel)
        MyBase.New()
        m_kernel = kernel
        InitializeComponent()
        Dim page As LMHypKernelWrp9.CLMObject = Nothing
        m_kernel.GetObjectFromName(m_kernel.GetPageObjectName(), page)
        m_page = page
        txtHead.Text = m_page.HeadCode
        txtBody.Text = m_page.BodyCode
    End Sub

    Private Sub InitializeComponent()
        Me.lblHead = New System.Windows.Forms.Label
        Me.txtHead = New System.Windows.Forms.TextBox
        Me.lblBody = New System.Windows.Forms.Label
        Me.txtBody = New System.Windows.Forms.TextBox
        Me.butOK = New System.Windows.Forms.Button
        Me.butCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        Me.lblHead.Location = New System.Drawing.Point(12, 9)
        Me.lblHead.Size = New System.Drawing.Size(560, 18)
        Me.lblHead.Text = "Code inserted in the page header (<head>):"
        Me.txtHead.Location = New System.Drawing.Point(12, 30)
        Me.txtHead.Size = New System.Drawing.Size(560, 150)
        Me.lblBody.Location = New System.Drawing.Point(12, 189)
        Me.lblBody.Size = New System.Drawing.Size(560, 18)
        Me.lblBody.Text = "Code inserted at the end of the page body (<body>):"
        Me.txtBody.Location = New System.Drawing.Point(12, 210)
        Me.txtBody.Size = New System.Drawing.Size(560, 150)
        For Each t As System.Windows.Forms.TextBox In New System.Windows.Forms.TextBox() {Me.txtHead, Me.txtBody}
            t.Multiline = True
            t.ScrollBars = System.Windows.Forms.ScrollBars.Both
            t.WordWrap = False
            t.AcceptsReturn = True
            t.AcceptsTab = True
            t.Font = New System.Drawing.Font("Courier New", 9.0!)
        Next
        Me.butOK.Location = New System.Drawing.Point(416, 372)
        Me.butOK.Size = New System.Drawing.Size(75, 24)
        Me.butOK.Text = "OK"
        Me.butCancel.Location = New System.Drawing.Point(497, 372)
        Me.butCancel.Size = New System.Drawing.Size(75, 24)
        Me.butCancel.Text = "Cancel"
        Me.butCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelButton = Me.butCancel
        Me.ClientSize = New System.Drawing.Size(584, 408)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblHead, Me.txtHead, Me.lblBody, Me.txtBody, Me.butOK, Me.butCancel})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "FormEditCode"
        Me.Text = "Custom code of the page"
        Me.ResumeLayout(False)
    End Sub

    Private Sub butOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butOK.Click
        If txtHead.Text <> m_page.HeadCode Or txtBody.Text <> m_page.BodyCode Then
            m_kernel.PushUndoPageChange()
            m_page.HeadCode = txtHead.Text
            m_page.BodyCode = txtBody.Text
            m_kernel.ReflectPropertyChange(m_kernel.GetPageObjectName())
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
