Partial Public Class FormTrace

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Appends text with no separator; callers supply their own line breaks.
    ''' </summary>
    Public Sub Log(ByVal str As String)
        TextBox1.Text = TextBox1.Text & str
    End Sub

End Class
