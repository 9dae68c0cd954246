' Opens a category-specific file picker and keeps a remembered start folder for each category.
' Each method first reads the folder stored under a category key through
' ILMKernel.GetOpenFileInitialDirectory. It replaces that folder with the folder of the passed
' Filename when one can be derived, then shows the picker from the shared LMUtilRes9.ClassOpenFile
' instance. On a non-empty result it stores the first chosen path back under the same key.
' m_kernel must be assigned before any call, because every method casts it to ILMKernel; the link
' and page pickers instead start from ScnPath & "Pages" and store nothing.
Option Strict Off
Option Explicit On
Imports System.Windows.Forms
Imports LMHypKernelWrp9
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Public Class ClassOpenFile
    ''' <summary>
    ''' Supplies the remembered folders and ScnPath. If it is left Nothing, the cast yields Nothing
    ''' and the first member call on it in any method raises a NullReferenceException.
    ''' </summary>
    Public m_kernel As CLMKernel
    ''' <summary>
    ''' Created together with this object and reused by every method, so all dialogs go through one
    ''' picker instance.
    ''' </summary>
    Private OpenFile As LMUtilRes9.ClassOpenFile = New LMUtilRes9.ClassOpenFile
    ''' <summary>
    ''' Multi-select image picker. Unlike the other methods, it uses Filename's folder only when
    ''' Filename is non-empty and names an existing file. A stale or typed path therefore keeps the
    ''' remembered folder instead of redirecting the dialog.
    ''' </summary>
    Public Function GetImageFiles(ByVal parent As IWin32Window, ByRef Filename As String, ByVal allowMulti As Boolean, ByVal SameScnDrive As Boolean) As String()
        Dim Path As String
        Dim Files() As String
        'lecture du répertoire par défault
        Call CType(m_kernel, ILMKernel).GetOpenFileInitialDirectory("Path_Images", Path)
        If Filename <> "" Then
            ' Example: an existing "C:\Media\a.png" gives Path = "C:\Media". A missing file leaves
            ' Path as read from the kernel.
            If IO.File.Exists(Filename) Then
                Dim file As IO.FileInfo = New IO.FileInfo(Filename)
                ' For a root path such as "C:\", DirectoryName is Nothing. VB compares Nothing as
                ' equal to "", so Path is kept.
                If file.DirectoryName <> "" Then
                    Path = file.DirectoryName
                End If
            End If
        End If
        ' allowMulti is passed through unchanged, and the dialog opens at the Path chosen above.
        Files = OpenFile.GetImageFiles(parent, "", Path, allowMulti)
        ' A Nothing result returns before anything is stored, so the remembered folder changes
        ' only after a selection.
        If Files Is Nothing Then Return Nothing
        'memorisation du répertoire        
        Call CType(m_kernel, ILMKernel).SetOpenFileInitialDirectory("Path_Images", Files(0))
        Return Files
    End Function
    ''' <summary>
    ''' Single image picker. Filename is read inside Try/Catch with no existence check. An empty or
    ''' Nothing Filename makes the FileInfo constructor throw, the empty Catch swallows it, and the
    ''' kernel folder stays. A relative name such as "a.png" resolves against the process's current
    ''' directory, which then becomes Path.
    ''' </summary>
    Public Function GetImageFile(ByVal parent As IWin32Window, ByRef Filename As String, ByVal SameScnDrive As Boolean) As String
        Dim Path As String
        Dim Files() As String
        'lecture du répertoire par défault
        Call CType(m_kernel, ILMKernel).GetOpenFileInitialDirectory("Path_Images", Path)
        Try
            Dim file As IO.FileInfo = New IO.FileInfo(Filename)
            If file.DirectoryName <> "" Then
                Path = file.DirectoryName
            End If
        Catch
        End Try
        ' A one-element array only holds the single result; callers receive the string, not the
        ' array.
        ReDim Files(0)
        Files(0) = OpenFile.GetImageFile(parent, "", Path)
        ' An empty string from the picker returns "" and skips storing, leaving the remembered
        ' folder as it was.
        If Files(0) = "" Then Return ""
        'memorisation du répertoire        
        Call CType(m_kernel, ILMKernel).SetOpenFileInitialDirectory("Path_Images", Files(0))
        Return Files(0)
    End Function
    ''' <summary>
    ''' Sound counterpart of GetImageFiles under the key "Path_Sounds". Here Filename's folder is
    ''' taken even when the file does not exist, and invalid names are absorbed by the Try/Catch
    ''' instead of being checked first.
    ''' </summary>
    Public Function GetSoundFiles(ByVal parent As IWin32Window, ByRef Filename As String, ByVal allowMulti As Boolean, ByVal SameScnDrive As Boolean) As String()
        Dim Path As String
        Dim Files() As String
        'lecture du répertoire par défault
        Call CType(m_kernel, ILMKernel).GetOpenFileInitialDirectory("Path_Sounds", Path)
        Try
            Dim file As IO.FileInfo = New IO.FileInfo(Filename)
            If file.DirectoryName <> "" Then
                Path = file.DirectoryName
            End If
        Catch
        End Try
        Files = OpenFile.GetSoundFiles(parent, "", Path, allowMulti)
        ' Same early exit on Nothing as the image picker, so a call without a selection leaves
        ' "Path_Sounds" untouched.
        If Files Is Nothing Then Return Nothing
        'memorisation du répertoire        
        Call CType(m_kernel, ILMKernel).SetOpenFileInitialDirectory("Path_Sounds", Files(0))
        Return Files
    End Function
    ''' <summary>
    ''' Single sound picker, following the same folder rules as GetImageFile under "Path_Sounds".
    ''' </summary>
    Public Function GetSoundFile(ByVal parent As IWin32Window, ByRef Filename As String, ByVal SameScnDrive As Boolean) As String
        Dim Path As String
        Dim Files() As String
        'lecture du répertoire par défault
        Call CType(m_kernel, ILMKernel).GetOpenFileInitialDirectory("Path_Sounds", Path)
        Try
            Dim file As IO.FileInfo = New IO.FileInfo(Filename)
            If file.DirectoryName <> "" Then
                Path = file.DirectoryName
            End If
        Catch
        End Try
        ReDim Files(0)
        ' The picker result goes straight into the only slot; "" there means nothing was chosen.
        Files(0) = OpenFile.GetSoundFile(parent, "", Path)
        If Files(0) = "" Then Return ""
        'memorisation du répertoire        
        Call CType(m_kernel, ILMKernel).SetOpenFileInitialDirectory("Path_Sounds", Files(0))
        Return Files(0)
    End Function
    ''' <summary>
    ''' Animation multi picker under "Path_Animations", with the same steps and Filename handling as
    ''' GetSoundFiles.
    ''' </summary>
    Public Function GetAnimFiles(ByVal parent As IWin32Window, ByRef Filename As String, ByVal allowMulti As Boolean, ByVal SameScnDrive As Boolean) As String()
        Dim Path As String
        Dim Files() As String
        'lecture du répertoire par défault
        Call CType(m_kernel, ILMKernel).GetOpenFileInitialDirectory("Path_Animations", Path)
        Try
            Dim file As IO.FileInfo = New IO.FileInfo(Filename)
            If file.DirectoryName <> "" Then
                Path = file.DirectoryName
            End If
        Catch
        End Try
        Files = OpenFile.GetAnimFiles(parent, "", Path, allowMulti)
        If Files Is Nothing Then Return Nothing
        'memorisation du répertoire        
        Call CType(m_kernel, ILMKernel).SetOpenFileInitialDirectory("Path_Animations", Files(0))
        Return Files
    End Function
    ''' <summary>
    ''' Single animation picker under "Path_Animations". The key read and the key written are the
    ''' same, so the next call reopens where this one ended.
    ''' </summary>
    Public Function GetAnimFile(ByVal parent As IWin32Window, ByRef Filename As String, ByVal SameScnDrive As Boolean) As String
        Dim Path As String
        Dim Files() As String
        'lecture du répertoire par défault
        Call CType(m_kernel, ILMKernel).GetOpenFileInitialDirectory("Path_Animations", Path)
        Try
            Dim file As IO.FileInfo = New IO.FileInfo(Filename)
            If file.DirectoryName <> "" Then
                Path = file.DirectoryName
            End If
        Catch
        End Try
        ReDim Files(0)
        Files(0) = OpenFile.GetAnimFile(parent, "", Path)
        If Files(0) = "" Then Return ""
        'memorisation du répertoire        
        Call CType(m_kernel, ILMKernel).SetOpenFileInitialDirectory("Path_Animations", Files(0))
        Return Files(0)
    End Function
    ''' <summary>
    ''' Flash multi picker under "Path_Flash", with the same read–override–pick–store order as the
    ''' other multi pickers.
    ''' </summary>
    Public Function GetFlashFiles(ByVal parent As IWin32Window, ByRef Filename As String, ByVal allowMulti As Boolean, ByVal SameScnDrive As Boolean) As String()
        Dim Path As String
        Dim Files() As String
        'lecture du répertoire par défault
        Call CType(m_kernel, ILMKernel).GetOpenFileInitialDirectory("Path_Flash", Path)
        Try
            Dim file As IO.FileInfo = New IO.FileInfo(Filename)
            If file.DirectoryName <> "" Then
                Path = file.DirectoryName
            End If
        Catch
        End Try
        Files = OpenFile.GetFlashFiles(parent, "", Path, allowMulti)
        If Files Is Nothing Then Return Nothing
        'memorisation du répertoire        
        Call CType(m_kernel, ILMKernel).SetOpenFileInitialDirectory("Path_Flash", Files(0))
        Return Files
    End Function
    ''' <summary>
    ''' Single Flash picker under "Path_Flash".
    ''' </summary>
    Public Function GetFlashFile(ByVal parent As IWin32Window, ByRef Filename As String, ByVal SameScnDrive As Boolean) As String
        Dim Path As String
        Dim Files() As String
        'lecture du répertoire par défault
        Call CType(m_kernel, ILMKernel).GetOpenFileInitialDirectory("Path_Flash", Path)
        Try
            Dim file As IO.FileInfo = New IO.FileInfo(Filename)
            If file.DirectoryName <> "" Then
                Path = file.DirectoryName
            End If
        Catch
        End Try
        ReDim Files(0)
        Files(0) = OpenFile.GetFlashFile(parent, "", Path)
        If Files(0) = "" Then Return ""
        'memorisation du répertoire        
        Call CType(m_kernel, ILMKernel).SetOpenFileInitialDirectory("Path_Flash", Files(0))
        Return Files(0)
    End Function
    ''' <summary>
    ''' Flash video multi picker under "Path_FlashVideo".
    ''' </summary>
    Public Function GetFlashVideoFiles(ByVal parent As IWin32Window, ByRef Filename As String, ByVal allowMulti As Boolean, ByVal SameScnDrive As Boolean) As String()
        Dim Path As String
        Dim Files() As String
        'lecture du répertoire par défault
        Call CType(m_kernel, ILMKernel).GetOpenFileInitialDirectory("Path_FlashVideo", Path)
        Try
            Dim file As IO.FileInfo = New IO.FileInfo(Filename)
            If file.DirectoryName <> "" Then
                Path = file.DirectoryName
            End If
        Catch
        End Try
        Files = OpenFile.GetFlashVideoFiles(parent, "", Path, allowMulti)
        If Files Is Nothing Then Return Nothing
        'memorisation du répertoire        
        Call CType(m_kernel, ILMKernel).SetOpenFileInitialDirectory("Path_FlashVideo", Files(0))
        Return Files
    End Function
    ''' <summary>
    ''' Single Flash video picker under "Path_FlashVideo".
    ''' </summary>
    Public Function GetFlashVideoFile(ByVal parent As IWin32Window, ByRef Filename As String, ByVal SameScnDrive As Boolean) As String
        Dim Path As String
        Dim Files() As String
        'lecture du répertoire par défault
        Call CType(m_kernel, ILMKernel).GetOpenFileInitialDirectory("Path_FlashVideo", Path)
        Try
            ' The empty check avoids building a FileInfo for an empty name. Because VB compares
            ' Nothing as equal to "", a Nothing Filename is skipped here too. The Catch still
            ' covers other invalid names.
            If Filename <> "" Then
                Dim file As IO.FileInfo = New IO.FileInfo(Filename)
                If file.DirectoryName <> "" Then
                    Path = file.DirectoryName
                End If
            End If
        Catch
        End Try
        ReDim Files(0)
        Files(0) = OpenFile.GetFlashVideoFile(parent, "", Path)
        If Files(0) = "" Then Return ""
        'memorisation du répertoire        
        Call CType(m_kernel, ILMKernel).SetOpenFileInitialDirectory("Path_FlashVideo", Files(0))
        Return Files(0)
    End Function
    ''' <summary>
    ''' HTML5 video multi picker under "Path_HTML5Video".
    ''' </summary>
    Public Function GetHTML5VideoFiles(ByVal parent As IWin32Window, ByRef Filename As String, ByVal allowMulti As Boolean, ByVal SameScnDrive As Boolean) As String()
        Dim Path As String
        Dim Files() As String
        'lecture du répertoire par défault
        Call CType(m_kernel, ILMKernel).GetOpenFileInitialDirectory("Path_HTML5Video", Path)
        Try
            Dim file As IO.FileInfo = New IO.FileInfo(Filename)
            If file.DirectoryName <> "" Then
                Path = file.DirectoryName
            End If
        Catch
        End Try
        Files = OpenFile.GetHTML5VideoFiles(parent, "", Path, allowMulti)
        If Files Is Nothing Then Return Nothing
        'memorisation du répertoire        
        Call CType(m_kernel, ILMKernel).SetOpenFileInitialDirectory("Path_HTML5Video", Files(0))
        Return Files
    End Function
    ''' <summary>
    ''' Single HTML5 video picker under "Path_HTML5Video".
    ''' </summary>
    Public Function GetHTML5VideoFile(ByVal parent As IWin32Window, ByRef Filename As String, ByVal SameScnDrive As Boolean) As String
        Dim Path As String
        Dim Files() As String
        'lecture du répertoire par défault
        Call CType(m_kernel, ILMKernel).GetOpenFileInitialDirectory("Path_HTML5Video", Path)
        Try
            Dim file As IO.FileInfo = New IO.FileInfo(Filename)
            If file.DirectoryName <> "" Then
                Path = file.DirectoryName
            End If
        Catch
        End Try
        ReDim Files(0)
        Files(0) = OpenFile.GetHTML5VideoFile(parent, "", Path)
        If Files(0) = "" Then Return ""
        'memorisation du répertoire        
        Call CType(m_kernel, ILMKernel).SetOpenFileInitialDirectory("Path_HTML5Video", Files(0))
        Return Files(0)
    End Function
    ''' <summary>
    ''' Link picker that neither reads nor writes a kernel key. Every call starts from ScnPath &amp;
    ''' "Pages" unless Filename supplies a folder, so nothing carries over between calls.
    ''' </summary>
    Public Function GetLinkFile(ByVal parent As IWin32Window, ByRef Filename As String, ByVal SameScnDrive As Boolean) As String
        ' No separator is inserted. A ScnPath of "D:\Proj\" gives "D:\Proj\Pages", while "D:\Proj"
        ' would give "D:\ProjPages".
        Dim Path As String = CType(m_kernel, ILMKernel).ScnPath & "Pages"
        'lecture du répertoire par défault
        Try
            Dim file As IO.FileInfo = New IO.FileInfo(Filename)
            If file.DirectoryName <> "" Then
                Path = file.DirectoryName
            End If
        Catch
        End Try
        ' Declared directly with one slot, so no ReDim is needed.
        Dim Files(0) As String
        Files(0) = OpenFile.GetLinkFile(parent, "", Path)
        If Files(0) = "" Then Return ""
        Return Files(0)
    End Function
    ''' <summary>
    ''' Project picker under "Path_Projects", using the same steps as the single media pickers.
    ''' </summary>
    Public Function GetProjectFile(ByVal parent As IWin32Window, ByRef Filename As String, ByVal SameScnDrive As Boolean) As String
        Dim Path As String
        Dim Files() As String
        'lecture du répertoire par défault
        Call CType(m_kernel, ILMKernel).GetOpenFileInitialDirectory("Path_Projects", Path)
        Try
            Dim file As IO.FileInfo = New IO.FileInfo(Filename)
            If file.DirectoryName <> "" Then
                Path = file.DirectoryName
            End If
        Catch
        End Try
        ReDim Files(0)
        Files(0) = OpenFile.GetProjectFile(parent, "", Path)
        If Files(0) = "" Then Return ""
        'memorisation du répertoire        
        Call CType(m_kernel, ILMKernel).SetOpenFileInitialDirectory("Path_Projects", Files(0))
        Return Files(0)
    End Function
    ''' <summary>
    ''' Multi-select page picker. Like GetLinkFile, it starts from ScnPath &amp; "Pages" and stores
    ''' nothing, so a selection here does not change any remembered folder.
    ''' </summary>
    Public Function GetPageFiles(ByVal parent As IWin32Window, ByRef Filename As String, ByVal allowMulti As Boolean, ByVal SameScnDrive As Boolean) As String()
        Dim Path As String = CType(m_kernel, ILMKernel).ScnPath & "Pages"
        Dim Files() As String
        'lecture du répertoire par défault
        Try
            Dim file As IO.FileInfo = New IO.FileInfo(Filename)
            If file.DirectoryName <> "" Then
                Path = file.DirectoryName
            End If
        Catch
        End Try
        ' allowMulti is passed through; the result array is returned as given by the picker.
        Files = OpenFile.GetPageFiles(parent, "", Path, allowMulti)
        If Files Is Nothing Then Return Nothing
        Return Files
    End Function
    ''' <summary>
    ''' Single page picker with the same start folder and no storing.
    ''' </summary>
    Public Function GetPageFile(ByVal parent As IWin32Window, ByRef Filename As String, ByVal SameScnDrive As Boolean) As String
        Dim Path As String = CType(m_kernel, ILMKernel).ScnPath & "Pages"
        Dim Files(0) As String
        'lecture du répertoire par défault
        Try
            Dim file As IO.FileInfo = New IO.FileInfo(Filename)
            If file.DirectoryName <> "" Then
                Path = file.DirectoryName
            End If
        Catch
        End Try
        ' The picker opens at Path, which is the Pages folder unless Filename's folder replaced
        ' it.
        Files(0) = OpenFile.GetPageFile(parent, "", Path)
        If Files(0) = "" Then Return ""
        Return Files(0)
    End Function
    ''' <summary>
    ''' Executable picker under "Path_Exe".
    ''' </summary>
    Public Function GetExeFile(ByVal parent As IWin32Window, ByRef Filename As String, ByVal SameScnDrive As Boolean) As String
        Dim Path As String
        Dim Files() As String
        'lecture du répertoire par défault
        Call CType(m_kernel, ILMKernel).GetOpenFileInitialDirectory("Path_Exe", Path)
        Try
            Dim file As IO.FileInfo = New IO.FileInfo(Filename)
            If file.DirectoryName <> "" Then
                Path = file.DirectoryName
            End If
        Catch
        End Try
        ReDim Files(0)
        Files(0) = OpenFile.GetExeFile(parent, "", Path)
        ' An empty result returns "" before storing, so a call without a selection keeps the
        ' previous "Path_Exe" folder.
        If Files(0) = "" Then Return ""
        'memorisation du répertoire        
        Call CType(m_kernel, ILMKernel).SetOpenFileInitialDirectory("Path_Exe", Files(0))
        Return Files(0)
    End Function
    ''' <summary>
    ''' Podcast picker under "Path_Podcast".
    ''' </summary>
    Public Function GetPodcastFile(ByVal parent As IWin32Window, ByRef Filename As String, ByVal SameScnDrive As Boolean) As String
        Dim Path As String
        Dim Files() As String
        'lecture du répertoire par défault
        Call CType(m_kernel, ILMKernel).GetOpenFileInitialDirectory("Path_Podcast", Path)
        Try
            Dim file As IO.FileInfo = New IO.FileInfo(Filename)
            If file.DirectoryName <> "" Then
                Path = file.DirectoryName
            End If
        Catch
        End Try
        ReDim Files(0)
        Files(0) = OpenFile.GetPodcastFile(parent, "", Path)
        ' An empty result returns "" without storing, so "Path_Podcast" changes only when a file
        ' is chosen.
        If Files(0) = "" Then Return ""
        'memorisation du répertoire        
        Call CType(m_kernel, ILMKernel).SetOpenFileInitialDirectory("Path_Podcast", Files(0))
        Return Files(0)
    End Function
End Class
