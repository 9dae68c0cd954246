''' <summary>
''' A page of the project in the home page list of the project tab: shown by its file name, it
''' keeps the page's full path (GetFullname), which becomes the project's first page.
''' </summary>
Public Class PageItem
    Private m_fullname As String

    Public Sub New(ByVal fullname As String)
        m_fullname = fullname
    End Sub

    Public Function GetFullname() As String
        Return m_fullname
    End Function

    Public Overrides Function ToString() As String
        Return System.IO.Path.GetFileName(m_fullname)
    End Function
End Class
