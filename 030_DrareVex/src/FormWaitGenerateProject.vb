''' <summary>
''' Has no close box or taskbar entry; callers must close it themselves.
''' </summary>
Public Class FormWaitGenerateProject

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

End Class
