''' <summary>
''' File pickers of the program, one per kind of file, each with its file filter. A picker opens in
''' initialDir with filename proposed; the one-file pickers return the chosen file or "" when
''' cancelled, the several-files pickers the chosen files or Nothing when cancelled.
''' </summary>
Public Class ClassOpenFile
    Private Const IMAGES As String = "Images (*.jpg;*.jpeg;*.gif;*.png;*.bmp)|*.jpg;*.jpeg;*.gif;*.png;*.bmp|All files (*.*)|*.*"
    Private Const SOUNDS As String = "Sounds (*.mp3;*.wav;*.ogg;*.m4a;*.mid;*.wma)|*.mp3;*.wav;*.ogg;*.m4a;*.mid;*.wma|All files (*.*)|*.*"
    Private Const ANIMS As String = "Animations (*.gif)|*.gif|All files (*.*)|*.*"
    Private Const FLASH As String = "Flash (*.swf)|*.swf|All files (*.*)|*.*"
    Private Const FLASHVIDEO As String = "Videos (*.flv;*.mp4;*.mov;*.wmv;*.avi)|*.flv;*.mp4;*.mov;*.wmv;*.avi|All files (*.*)|*.*"
    Private Const HTML5VIDEO As String = "HTML5 videos (*.mp4;*.webm;*.ogv)|*.mp4;*.webm;*.ogv|All files (*.*)|*.*"
    Private Const PAGES As String = "Web pages (*.htm;*.html;*.php;*.asp)|*.htm;*.html;*.php;*.asp|All files (*.*)|*.*"
    Private Const LINKS As String = "All files (*.*)|*.*"
    Private Const PROJECTS As String = "Projects (*.lmp)|*.lmp|All files (*.*)|*.*"
    Private Const EXES As String = "Programs (*.exe)|*.exe|All files (*.*)|*.*"
    Private Const PODCASTS As String = "Podcasts (*.mp3;*.m4a;*.mp4)|*.mp3;*.m4a;*.mp4|All files (*.*)|*.*"

    Private Function Pick(ByVal parent As IWin32Window, ByVal filename As String, ByVal initialDir As String, ByVal filter As String, ByVal multi As Boolean) As String()
        Using dlg As New OpenFileDialog()
            dlg.Filter = filter
            dlg.Multiselect = multi
            dlg.CheckFileExists = True
            dlg.RestoreDirectory = True
            If initialDir <> "" Then dlg.InitialDirectory = initialDir
            If filename <> "" Then dlg.FileName = filename
            If dlg.ShowDialog(parent) <> DialogResult.OK Then Return Nothing
            Return dlg.FileNames
        End Using
    End Function

    Private Function PickOne(ByVal parent As IWin32Window, ByVal filename As String, ByVal initialDir As String, ByVal filter As String) As String
        Dim files() As String = Pick(parent, filename, initialDir, filter, False)
        If files Is Nothing OrElse files.Length = 0 Then Return ""
        Return files(0)
    End Function

    Public Function GetImageFile(ByVal parent As IWin32Window, ByVal filename As String, ByVal initialDir As String) As String
        Return PickOne(parent, filename, initialDir, IMAGES)
    End Function
    Public Function GetImageFiles(ByVal parent As IWin32Window, ByVal filename As String, ByVal initialDir As String, ByVal allowMulti As Boolean) As String()
        Return Pick(parent, filename, initialDir, IMAGES, allowMulti)
    End Function
    Public Function GetSoundFile(ByVal parent As IWin32Window, ByVal filename As String, ByVal initialDir As String) As String
        Return PickOne(parent, filename, initialDir, SOUNDS)
    End Function
    Public Function GetSoundFiles(ByVal parent As IWin32Window, ByVal filename As String, ByVal initialDir As String, ByVal allowMulti As Boolean) As String()
        Return Pick(parent, filename, initialDir, SOUNDS, allowMulti)
    End Function
    Public Function GetAnimFile(ByVal parent As IWin32Window, ByVal filename As String, ByVal initialDir As String) As String
        Return PickOne(parent, filename, initialDir, ANIMS)
    End Function
    Public Function GetAnimFiles(ByVal parent As IWin32Window, ByVal filename As String, ByVal initialDir As String, ByVal allowMulti As Boolean) As String()
        Return Pick(parent, filename, initialDir, ANIMS, allowMulti)
    End Function
    Public Function GetFlashFile(ByVal parent As IWin32Window, ByVal filename As String, ByVal initialDir As String) As String
        Return PickOne(parent, filename, initialDir, FLASH)
    End Function
    Public Function GetFlashFiles(ByVal parent As IWin32Window, ByVal filename As String, ByVal initialDir As String, ByVal allowMulti As Boolean) As String()
        Return Pick(parent, filename, initialDir, FLASH, allowMulti)
    End Function
    Public Function GetFlashVideoFile(ByVal parent As IWin32Window, ByVal filename As String, ByVal initialDir As String) As String
        Return PickOne(parent, filename, initialDir, FLASHVIDEO)
    End Function
    Public Function GetFlashVideoFiles(ByVal parent As IWin32Window, ByVal filename As String, ByVal initialDir As String, ByVal allowMulti As Boolean) As String()
        Return Pick(parent, filename, initialDir, FLASHVIDEO, allowMulti)
    End Function
    Public Function GetHTML5VideoFile(ByVal parent As IWin32Window, ByVal filename As String, ByVal initialDir As String) As String
        Return PickOne(parent, filename, initialDir, HTML5VIDEO)
    End Function
    Public Function GetHTML5VideoFiles(ByVal parent As IWin32Window, ByVal filename As String, ByVal initialDir As String, ByVal allowMulti As Boolean) As String()
        Return Pick(parent, filename, initialDir, HTML5VIDEO, allowMulti)
    End Function
    Public Function GetPageFile(ByVal parent As IWin32Window, ByVal filename As String, ByVal initialDir As String) As String
        Return PickOne(parent, filename, initialDir, PAGES)
    End Function
    Public Function GetPageFiles(ByVal parent As IWin32Window, ByVal filename As String, ByVal initialDir As String, ByVal allowMulti As Boolean) As String()
        Return Pick(parent, filename, initialDir, PAGES, allowMulti)
    End Function
    Public Function GetLinkFile(ByVal parent As IWin32Window, ByVal filename As String, ByVal initialDir As String) As String
        Return PickOne(parent, filename, initialDir, LINKS)
    End Function
    Public Function GetProjectFile(ByVal parent As IWin32Window, ByVal filename As String, ByVal initialDir As String) As String
        Return PickOne(parent, filename, initialDir, PROJECTS)
    End Function
    Public Function GetExeFile(ByVal parent As IWin32Window, ByVal filename As String, ByVal initialDir As String) As String
        Return PickOne(parent, filename, initialDir, EXES)
    End Function
    Public Function GetPodcastFile(ByVal parent As IWin32Window, ByVal filename As String, ByVal initialDir As String) As String
        Return PickOne(parent, filename, initialDir, PODCASTS)
    End Function
End Class
