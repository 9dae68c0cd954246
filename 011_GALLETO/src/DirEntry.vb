''' <summary>
''' A local file or folder to upload: its name relative to the upload root (also its remote
''' name), its full local path, size and date (DATE_FORMAT text, compared by the date filter).
''' </summary>
Public Class DirEntry
    Public filename As String = ""
    Public fullpath As String = ""
    Public dType As DirEntryType
    Public lSize As Long
    Public sDate As String = ""
End Class
