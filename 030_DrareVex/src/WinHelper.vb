Imports System.Runtime.InteropServices

''' <summary>
''' Win32 calls of the main window, declared as the window code calls them: the colour pipette
''' (GetDC, GetPixel, ReleaseDC), the simulated menu click (SetCursor, SetCursorPos, SendInput),
''' the document handed over by a second instance (WM_COPYDATA, ShowWindow, SetForegroundWindow),
''' the menu layout file (INI profile strings) and the printed page bitmap (DeleteObject). They
''' exist on Windows only.
''' </summary>
Module WinHelper

    Public Const WM_COPYDATA As Integer = &H4A
    Public Const WM_SYSCOMMAND As Integer = &H112
    Public Const SC_MINIMIZE As Integer = &HF020
    Public Const SC_RESTORE As Integer = &HF120

    Public Declare Function GetDC Lib "user32" (ByVal hwnd As Integer) As Integer
    Public Declare Function ReleaseDC Lib "user32" (ByVal hwnd As Integer, ByVal hdc As Integer) As Integer
    Public Declare Function GetPixel Lib "gdi32" (ByVal hdc As Integer, ByVal x As Integer, ByVal y As Integer) As Integer
    Public Declare Function DeleteObject Lib "gdi32" (ByVal hObject As Integer) As Integer
    Public Declare Function SetCursor Lib "user32" (ByVal hCursor As Integer) As Integer
    Public Declare Function SetCursorPos Lib "user32" (ByVal x As Integer, ByVal y As Integer) As Integer
    Public Declare Function ShowWindow Lib "user32" (ByVal hwnd As Integer, ByVal nCmdShow As Integer) As Integer
    Public Declare Function SetForegroundWindow Lib "user32" (ByVal hwnd As Integer) As Integer
    Public Declare Function SendInput Lib "user32" (ByVal nInputs As Integer, ByRef pInputs As usSendInputInfo_MouseEvent, ByVal cbSize As Integer) As Integer
    Public Declare Auto Function WritePrivateProfileString Lib "kernel32" (ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
    ''' <summary>The caller passes a space-filled string as the buffer and nSize its length.</summary>
    Public Declare Auto Function GetPrivateProfileString Lib "kernel32" (ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer

    Public Enum MouseEventFlags As Integer
        LEFTDOWN = &H2
        LEFTUP = &H4
    End Enum

    ''' <summary>MOUSEINPUT: 24 bytes, so an INPUT record is 28 bytes as SimulateClick passes.</summary>
    <StructLayout(LayoutKind.Sequential)>
    Public Structure usMouseInput
        Public dx As Integer
        Public dy As Integer
        Public mouseData As Integer
        Public dwFlags As Integer
        Public time As Integer
        Public dwExtraInfo As Integer
        Public Sub New(ByVal data As Integer, ByVal flags As MouseEventFlags)
            mouseData = data
            dwFlags = flags
        End Sub
    End Structure

    ''' <summary>INPUT record of type INPUT_MOUSE (0).</summary>
    <StructLayout(LayoutKind.Sequential)>
    Public Structure usSendInputInfo_MouseEvent
        Public type As Integer
        Public mi As usMouseInput
        Public Sub New(ByVal input As usMouseInput)
            type = 0
            mi = input
        End Sub
    End Structure

    ''' <summary>COPYDATASTRUCT of a WM_COPYDATA message.</summary>
    <StructLayout(LayoutKind.Sequential)>
    Public Structure CopyData
        Public dwData As IntPtr
        Public cbData As Integer
        Public lpData As IntPtr
    End Structure

End Module
