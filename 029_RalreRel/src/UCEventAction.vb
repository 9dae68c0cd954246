' A drop-down editor panel hosted by a Windows Forms editor service: Init passes the target
' object, subset and event name and description lists to the inner UcEventAction21 control and
' keeps the service, and OK or Cancel sets DialogResult and closes the drop-down.
Imports LMHypKernelWrp9
Public Class UCEventAction

    Public Sub New(ByRef kernel As CLMKernel)
        MyBase.New()

        InitializeComponent()
        ' LMInitControls runs after InitializeComponent so the Controls collection is already
        ' filled.
        LMInitControls(Controls, kernel)
    End Sub

    ''' <summary>
    ''' Set only by Init; both button handlers call CloseDropDown on it, so Init must run before the
    ''' panel is shown.
    ''' </summary>
    Public m_service As System.Windows.Forms.Design.IWindowsFormsEditorService

    Private Sub ButOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButOk.Click
        UcEventAction21.NotifyOK()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        m_service.CloseDropDown()
    End Sub

    Private Sub ButCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButCancel.Click
        ' Cancel skips NotifyOK on the inner control.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        m_service.CloseDropDown()
    End Sub
    Public Function Init(ByVal service As System.Windows.Forms.Design.IWindowsFormsEditorService, _
                         ByVal _object As Object, _
                         ByVal _subset As String, _
                         ByVal _ListEventsName() As String, _
                         ByVal _ListEventsDescription() As String) As Object
        UcEventAction21.Init(_object, _subset, _ListEventsName, _ListEventsDescription)
        m_service = service
        ' Init returns Nothing in every case.
        Return Nothing
    End Function

    Public Sub SaveToObject()
        ' The call is passed straight on to the inner control, which received the target object in
        ' Init.
        UcEventAction21.SaveToObject()
    End Sub
End Class
