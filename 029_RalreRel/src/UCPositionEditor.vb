''' <summary>
''' Drop-down chooser of a text position (3x3 grid, TextPos.Position is the position code). OK or
''' Cancel sets DialogResult and closes the drop-down through m_service.
''' </summary>
Public Class UCPositionEditor

    Public m_service As System.Windows.Forms.Design.IWindowsFormsEditorService

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        LMInitControlsButton(Controls)
    End Sub

    Private Sub ButOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButOk.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        m_service.CloseDropDown()
    End Sub

    Private Sub ButCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        m_service.CloseDropDown()
    End Sub
End Class
