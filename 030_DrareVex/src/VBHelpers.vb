Imports System.Runtime.InteropServices

Module VBHelpers

    Public g_isPro As Boolean = True

    'Constantes pour les id des contrôles de la toolbar
    Public Const TTB_PRESET = 0
    Public Const TTB_BOLD = 1
    Public Const TTB_ITALIC = 2
    Public Const TTB_UNDERLINE = 3
    Public Const TTB_COLOR = 4
    Public Const TTB_FONT = 5
    Public Const TTB_FONTSIZE = 6
    Public Const TTB_BULLET = 7
    Public Const TTB_BULLETNUM = 8
    Public Const TTB_ALIGNMENT = 9
    Public Const TTB_TABULATE = 10
    ''' <summary>
    ''' Value 11 is not assigned, so the ids are not a contiguous range.
    ''' </summary>
    Public Const TTB_CUT = 12
    Public Const TTB_COPY = 13
    Public Const TTB_PASTE = 14
    Public Const TTB_UNDO = 15
    Public Const TTB_DELETE = 16
    Public Const TTB_SELECTALL = 17
    Public Const TTB_NEXTLINK = 18
    Public Const TTB_RESETTEXT = 19

    'Mutex pour empêcher que la Db29560.ini soit utilisée par plusieurs instances de l'application à la fois
    Private Const INFINITE = &HFFFF  'time at an infinite amount of time for the mutex relenquishing time out.
    Private mutex As Integer = 0
    Private Declare Function CreateMutex Lib "kernel32" Alias "CreateMutexA" (ByVal lpMutexAttributes As Integer, ByVal bInitialOwner As Integer, ByVal lpName As String) As Integer
    Private Declare Function WaitForSingleObject Lib "kernel32" (ByVal hHandle As Integer, ByVal dwMilliseconds As Integer) As Integer
    Private Declare Function CloseHandle Lib "kernel32" (ByVal hObject As Integer) As Integer
    Private Declare Function OpenMutex Lib "kernel32" Alias "OpenMutexA" (ByVal dwDesiredAccess As Integer, ByVal bInheritHandle As Integer, ByVal lpName As String) As Integer
    Private Declare Function ReleaseMutex Lib "kernel32" (ByVal hMutex As Integer) As Integer
    Private Declare Unicode Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringW" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As System.Text.StringBuilder, ByVal nSize As Integer, ByVal lpFileName As String) As Integer

    'Fonction qui vérifie si du contenu est disponible dans le presse-papier dans un format quelconque
    Public Function GetClipboardPasteInfo(ByVal clipboardFormatID As String) As Boolean
        Dim dataObj As IDataObject

        Try
            dataObj = Clipboard.GetDataObject()
        Catch 'erreur possible si une autre application accède au presse-papier à ce moment-là
            Return False
        End Try
        ' An empty clipboard can give no data object at all (Mono): nothing to paste.
        If dataObj Is Nothing Then Return False

        'Vérifie si le format original est disponible
        If dataObj.GetDataPresent(clipboardFormatID) Then Return True

        'Vérifie si du texte brut est disponible
        If dataObj.GetDataPresent(DataFormats.Text) Then Return True
        If dataObj.GetDataPresent(DataFormats.OemText) Then Return True
        If dataObj.GetDataPresent(DataFormats.UnicodeText) Then Return True

        'Vérifie si un fichier ou une image est disponible
        If dataObj.GetDataPresent(DataFormats.FileDrop) Then Return True
        ' Any one of these formats is enough, so the order of the checks does not change the
        ' result.
        If dataObj.GetDataPresent(DataFormats.SymbolicLink) Then Return True
        If dataObj.GetDataPresent(DataFormats.Bitmap) Then Return True
        If dataObj.GetDataPresent(DataFormats.Dib) Then Return True
        If dataObj.GetDataPresent(DataFormats.EnhancedMetafile) Then Return True
        If dataObj.GetDataPresent(DataFormats.Html) Then Return True
        If dataObj.GetDataPresent(DataFormats.MetafilePict) Then Return True
        If dataObj.GetDataPresent(DataFormats.Riff) Then Return True
        If dataObj.GetDataPresent(DataFormats.Rtf) Then Return True
        If dataObj.GetDataPresent(DataFormats.Tiff) Then Return True
        If dataObj.GetDataPresent(DataFormats.WaveAudio) Then Return True

        ' Returns False only when neither the requested format nor any listed fallback format
        ' is present.
        Return False
    End Function

    'Permet d'ouvrir une URL dans le navigateur Web
    Public Sub FireURL(ByVal url As String)

        Dim sDefaultBrowser As String = GetDefaultBrowser()

        ' Without a browser path there is no executable to start, so the user is told and
        ' nothing runs.
        If sDefaultBrowser = String.Empty Then
            MsgBox("Could not launch URL. Please reinstall your default browser, something is wrong with your Windows configuration.")
            Exit Sub
        End If

        ' The browser executable is started directly, with the URL as its only argument.
        Dim pi As New ProcessStartInfo(sDefaultBrowser, url)
        ' Shell execute is needed for the "runas" verb set in the fallback below to take
        ' effect.
        pi.UseShellExecute = True

        ' Attempt to launch the process.

        Try
            Process.Start(pi)
        Catch ex1 As Exception
            ' The second attempt asks Windows for elevation; if it also fails, the first error
            ' is the one shown.
            Try
                ' Re-attempt to launch this process with elevated privilege (this is normal).
                pi.Verb = "runas"
                Process.Start(pi)
            Catch ex2 As Exception
                MsgBox("Could not fire URL. Message: " + ex1.Message)
            End Try
        End Try

    End Sub

    'Permet de savoir quel est le navigateur par défaut sur le système
    Private Function GetDefaultBrowser() As String
        Dim browser As String = String.Empty
        Dim key As Microsoft.Win32.RegistryKey = Nothing

        Try
            ' The default value of this key, opened read-only, is the command line Windows
            ' runs for http links.
            key = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey("HTTP\shell\open\command", False)
            If key Is Nothing Then Return String.Empty

            ' Quotes are stripped and case lowered so the ".exe" search below matches however
            ' the registry writes the path.
            browser = key.GetValue(Nothing).ToString().ToLower().Replace("""", "")

            ' A value already ending in exe has no arguments to strip.
            If Not browser.EndsWith("exe") AndAlso browser.LastIndexOf(".exe") >= 0 Then
                ' Example: c:\apps\web.exe -url %1 becomes c:\apps\web.exe, keeping the text
                ' through the last ".exe".
                browser = browser.Substring(0, browser.LastIndexOf(".exe") + 4)
            End If

        Finally
            ' OpenSubKey gives Nothing when the key is missing, so Close runs only on an
            ' opened key.
            If key IsNot Nothing Then
                key.Close()
            End If
        End Try

        Return browser
    End Function
End Module
