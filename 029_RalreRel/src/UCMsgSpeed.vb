''' <summary>
''' Drop-down speed picker. The caller reads TrackBarSpeed, range 0–100, default 50. m_service must
''' be set before a button is clicked.
''' </summary>
Public Class UCMsgSpeed
    Inherits System.Windows.Forms.Form

    Public m_service As System.Windows.Forms.Design.IWindowsFormsEditorService

    Sub New(ByRef kern As LMHypKernelWrp9.CLMKernel)

        ' Cet appel est requis par le Concepteur Windows Form.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().

        'Initialize (translate) all controls on the window
        VBHelpers.LMInitControls(Me.Controls, kern)
    End Sub

    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOK.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.m_service.CloseDropDown()
    End Sub

    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.m_service.CloseDropDown()
    End Sub

End Class
