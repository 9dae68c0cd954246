''' <summary>
''' Asks for the web address of a media file or frame. The caller may fill txtURL before
''' ShowDialog and reads txtURL back when DialogResult is OK.
''' </summary>
Public Class FormURL

    Public Sub New(ByVal kern As LMHypKernelWrp9.CLMKernel)
        MyBase.New()
        InitializeComponent()
        LMInitControls(Me.Controls, kern)
    End Sub

    Private Sub FormURL_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        txtURL.SelectAll()
        txtURL.Focus()
    End Sub

End Class
