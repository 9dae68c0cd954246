''' <summary>
''' Drop-down text editor of the property grid (the tooltip of an object). EditText is the text;
''' OK or Cancel sets DialogResult and closes the drop-down through m_service.
''' </summary>
Public Class UCStringEditor

    Public m_service As System.Windows.Forms.Design.IWindowsFormsEditorService

    Public Sub New(ByVal kernel As LMHypKernelWrp9.CLMKernel)
        MyBase.New()
        InitializeComponent()
        LMInitControls(Controls, kernel)
    End Sub

    Public Property EditText() As String
        Get
            Return Txt.Text
        End Get
        Set(ByVal value As String)
            Txt.Text = value
        End Set
    End Property

    Private Sub ButOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButOk.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        m_service.CloseDropDown()
    End Sub

    Private Sub ButCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        m_service.CloseDropDown()
    End Sub
End Class
