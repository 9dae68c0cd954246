''' <summary>
''' Asks how the site is to be published: only the files changed since the last publication
''' (DialogResult OK), every file (Yes), or not at all (Cancel). ComDelta.CheckFTP turns the
''' answer into 1, 2 or 0.
''' </summary>
Public Class FormDelta

    Public lang As String
    Public slang As String

    Public Sub New(ByVal language As String, ByVal delta As ComDelta, ByVal kern As LMHypKernelWrp9.CLMKernel)
        MyBase.New()
        InitializeComponent()
        lang = language
        LMInitControls(Me.Controls, kern)
    End Sub

End Class
