' Extends the standard color dialog so it remembers its screen position and can have its RGB
' fields filled from code. HookProc watches the dialog's messages: it captures the handle and
' strips the caption help button at WM_INITDIALOG, restores the saved position on the first
' WM_ACTIVATE, and saves the position on each later WM_MOVE to a current-user registry key built
' from m_kernel. RunDialog first shows a FormDYK_Pipette form unless it reports DontShow. It then
' publishes this instance through ColorPickerState for as long as the base dialog runs. m_kernel
' must be assigned before showing the dialog.
Option Strict Off
Option Explicit On

Imports LMHypKernelWrp9
Imports LMUtilRes9
Imports Microsoft.Win32

Public Class LMColorPicker
    Inherits System.Windows.Forms.ColorDialog

    ''' <summary>
    ''' The "A" aliases are the ANSI entry points, so strings are marshalled as ANSI text.
    ''' </summary>
    Private Declare Function SetDlgItemText Lib "user32" Alias "SetDlgItemTextA" (ByVal hDlg As IntPtr, ByVal nIDDlgItem As Integer, ByVal lpString As String) As Integer
    Private Declare Function SetWindowText Lib "user32" Alias "SetWindowTextA" (ByVal hwnd As IntPtr, ByVal lpString As String) As Integer
    Private Declare Function GetWindowLong Lib "user32" Alias "GetWindowLongA" (ByVal hwnd As IntPtr, ByVal nIndex As Integer) As Integer
    Private Declare Function SetWindowLong Lib "user32" Alias "SetWindowLongA" (ByVal hwnd As IntPtr, ByVal nIndex As Integer, ByVal dwNewLong As Integer) As Integer
    Private Declare Function SetCapture Lib "user32" (ByVal hwnd As Object) As IntPtr
    Private Declare Function ReleaseCapture Lib "user32" () As Boolean
    Public Declare Function GetLastError Lib "kernel32" () As Integer

    Const GWL_EXSTYLE = (-20)
    Const WS_EX_CONTEXTHELP = &H400&

    ''' <summary>
    ''' Supplies the registry base path for the position methods and is passed to the pipette form;
    ''' SetColor does nothing while it is Nothing.
    ''' </summary>
    Public m_kernel As CLMKernel = Nothing

    ''' <summary>
    ''' Zero until WM_INITDIALOG arrives, so SetColor and the position methods only work on a dialog
    ''' that is open.
    ''' </summary>
    Private m_hwnd As System.IntPtr

    Const WM_INITDIALOG = &H110
    Const WM_MOVE = &H3
    Const WM_ACTIVATE = &H6
    Const WM_SHOWWINDOW = &H18
    Const WM_DESTROY = &H2
    Const WM_MOUSEMOVE = &H200
    Const WM_LBUTTONDOWN = &H201
    Const WM_LBUTTONUP = &H202
    Const ID_RED = &H2C2
    Const ID_GREEN = &H2C3
    Const ID_BLUE = &H2C4

    Private Declare Function SetWindowPos Lib "user32" Alias "SetWindowPos" (ByVal hwnd As Integer, ByVal hwndInsAfter As Integer, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer, ByVal flags As Integer) As Integer
    Public Declare Function GetWindowRect Lib "user32" Alias "GetWindowRect" (ByVal hwnd As Integer, ByRef lpRect As RECT) As Integer
    ''' <summary>
    ''' Field order matches the Win32 RECT that GetWindowRect fills: left, top, right, bottom.
    ''' </summary>
    Structure RECT
        Public Left As Integer
        Public Top As Integer
        Public Right As Integer
        Public Bottom As Integer
    End Structure

    Public Sub New()

    End Sub

    Public Sub HideCustomColors()

    End Sub

    ''' <summary>
    ''' Option Strict Off turns each byte into decimal text, so a channel value of 255 is written as
    ''' "255" into its edit control.
    ''' </summary>
    Public Sub SetColor(ByVal col As System.Drawing.Color)
        If m_kernel Is Nothing Then Exit Sub
        SetDlgItemText(m_hwnd, ID_RED, col.R)
        SetDlgItemText(m_hwnd, ID_GREEN, col.G)
        SetDlgItemText(m_hwnd, ID_BLUE, col.B)
    End Sub

    ''' <summary>
    ''' Every message, handled or not, is passed on to the base hook, so the dialog's normal
    ''' behaviour is kept.
    ''' </summary>
    Protected Overrides Function HookProc(ByVal hWnd As System.IntPtr, ByVal msg As Integer, ByVal wparam As System.IntPtr, ByVal lparam As System.IntPtr) As System.IntPtr

        ' Static locals in an instance method live per instance, so both flags are reset when
        ' the dialog is destroyed, ready for the next showing.
        Static LoadedAlready As Boolean = False

        Static OneTime As Boolean = True

        Select Case msg
            Case WM_INITDIALOG
                m_hwnd = hWnd

                Dim ExtendedStyle As Integer
                ExtendedStyle = GetWindowLong(m_hwnd, GWL_EXSTYLE)


                'Remove the style for the context sensitive "?" button in the dialog caption.
                ExtendedStyle = ExtendedStyle And Not WS_EX_CONTEXTHELP
                Call SetWindowLong(m_hwnd, GWL_EXSTYLE, ExtendedStyle)

            Case WM_ACTIVATE
                If LoadedAlready = False Then
                    Call LoadDialogPos()
                    LoadedAlready = True
                End If

            ' The first move after each showing only clears OneTime, so that move is never saved;
            ' later moves each rewrite the registry.
            Case WM_MOVE
                If OneTime = False Then
                    Call SaveDialogPos()
                Else
                    OneTime = False
                End If

            Case WM_DESTROY
                LoadedAlready = False
                OneTime = True
        End Select
        Return MyBase.HookProc(hWnd, msg, wparam, lparam)
    End Function

    Public Overrides Sub Reset()

        MyBase.Reset()
    End Sub

    Protected Overrides Function RunDialog(ByVal hwndOwner As System.IntPtr) As Boolean

        ' The pipette form is shown modally and disposed before the color dialog opens, so the two
        ' never appear together.
        Dim CustomCol As New FormDYK_Pipette(m_kernel)
        If CustomCol.DontShow = False Then
            CustomCol.ShowDialog()
        End If
        CustomCol.Dispose()

        ' Set before the modal base call so other code can reach the open dialog while it runs,
        ' and cleared once it returns.
        ColorPickerState.ColorPickerDlg = Me
        ColorPickerState.Open = True

        Dim res As Boolean = MyBase.RunDialog(hwndOwner)
        ColorPickerState.Open = False
        ColorPickerState.ColorPickerDlg = Nothing

        Return res
    End Function

    Public Sub SaveDialogPos()

        ' If the key is missing, regmac is Nothing; the resulting errors are skipped and nothing
        ' is stored.
        On Error Resume Next

        Dim regmac As RegistryKey
        Dim mon_pos As RECT
        Dim sRegKeyBase As String
        m_kernel.GetRegKeyBase(sRegKeyBase)
        sRegKeyBase = sRegKeyBase & "Environnement"

        regmac = Registry.CurrentUser.OpenSubKey(sRegKeyBase, True)

        GetWindowRect(m_hwnd.ToInt32(), mon_pos)

        regmac.SetValue("ColorPickerX", mon_pos.Left)
        regmac.SetValue("ColorPickerY", mon_pos.Top)
        regmac.Close()

    End Sub

    Public Sub LoadDialogPos()

        On Error Resume Next

        Dim mon_pos As RECT
        Dim reg As RegistryKey
        Dim lResult As Integer
        Dim sRegKeyBase As String
        m_kernel.GetRegKeyBase(sRegKeyBase)
        sRegKeyBase = sRegKeyBase & "Environnement"

        reg = Registry.CurrentUser.OpenSubKey(sRegKeyBase, False)

        Dim x As Integer
        Dim y As Integer
        ' A missing value comes back as Nothing, which Option Strict Off converts to 0.
        x = reg.GetValue("ColorPickerX")
        y = reg.GetValue("ColorPickerY")
        reg.Close()
        ' Both coordinates must be nonzero; for example, a saved x of 0 with y of 120 leaves the
        ' default placement.
        If Not (x = 0) And Not (y = 0) Then
            GetWindowRect(m_hwnd.ToInt32(), mon_pos)
            ' Flags 1 + 4 are SWP_NOSIZE and SWP_NOZORDER, so the zero size and insert-after
            ' arguments are ignored and only the position changes.
            lResult = SetWindowPos(m_hwnd.ToInt32(), 0, x, y, 0, 0, 1 + 4)
        End If
    End Sub

End Class

''' <summary>
''' Shared state that lets other code see whether a color picker is currently open and reach it.
''' </summary>
Public Module ColorPickerState
    Public Open As Boolean = False
    Public ColorPickerDlg As LMColorPicker
End Module
