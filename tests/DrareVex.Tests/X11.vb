Imports System.Runtime.InteropServices

''' <summary>Finds and closes top-level windows on the X server the tests run in (through libX11).</summary>
Friend Module X11
    Private Declare Function XOpenDisplay Lib "libX11.so.6" (ByVal name As IntPtr) As IntPtr
    Private Declare Function XCloseDisplay Lib "libX11.so.6" (ByVal d As IntPtr) As Integer
    Private Declare Function XDefaultRootWindow Lib "libX11.so.6" (ByVal d As IntPtr) As IntPtr
    Private Declare Function XQueryTree Lib "libX11.so.6" (ByVal d As IntPtr, ByVal w As IntPtr, ByRef root As IntPtr, ByRef parent As IntPtr, ByRef children As IntPtr, ByRef n As Integer) As Integer
    Private Declare Function XFetchName Lib "libX11.so.6" (ByVal d As IntPtr, ByVal w As IntPtr, ByRef name As IntPtr) As Integer
    Private Declare Function XFree Lib "libX11.so.6" (ByVal p As IntPtr) As Integer
    Private Declare Function XInternAtom Lib "libX11.so.6" (ByVal d As IntPtr, ByVal name As String, ByVal onlyIfExists As Boolean) As IntPtr
    Private Declare Function XSendEvent Lib "libX11.so.6" (ByVal d As IntPtr, ByVal w As IntPtr, ByVal propagate As Boolean, ByVal mask As IntPtr, ByVal ev As IntPtr()) As Integer
    Private Declare Function XSync Lib "libX11.so.6" (ByVal d As IntPtr, ByVal discard As Boolean) As Integer
    Private Delegate Function ErrorHandler(ByVal d As IntPtr, ByVal ev As IntPtr) As Integer
    Private Declare Function XSetErrorHandler Lib "libX11.so.6" (ByVal handler As ErrorHandler) As IntPtr
    Private Declare Function XSetErrorHandler Lib "libX11.so.6" (ByVal handler As IntPtr) As IntPtr

    ' A window that goes away while it is looked at gives an X error; ignore it instead of ending.
    Private ReadOnly s_ignore As ErrorHandler = Function(d, ev) 0

    ''' <summary>The window titled title, or IntPtr.Zero when none shows within the time given.</summary>
    Public Function WaitForWindow(ByVal title As String, ByVal seconds As Integer) As IntPtr
        Dim deadline As Date = Now.AddSeconds(seconds)
        Do
            Dim w As IntPtr = WithDisplay(Function(d) Find(d, XDefaultRootWindow(d), title))
            If w <> IntPtr.Zero Then Return w
            Threading.Thread.Sleep(250)
        Loop While Now < deadline
        Return IntPtr.Zero
    End Function

    ''' <summary>Asks the window to close, as a window manager's close button does (WM_DELETE_WINDOW).</summary>
    Public Sub Close(ByVal w As IntPtr)
        WithDisplay(Function(d)
                        Dim ev(23) As IntPtr ' XClientMessageEvent: every field takes one long here
                        ev(0) = New IntPtr(33) ' ClientMessage
                        ev(3) = d
                        ev(4) = w
                        ev(5) = XInternAtom(d, "WM_PROTOCOLS", False)
                        ev(6) = New IntPtr(32)
                        ev(7) = XInternAtom(d, "WM_DELETE_WINDOW", False)
                        XSendEvent(d, w, False, IntPtr.Zero, ev)
                        Return IntPtr.Zero
                    End Function)
    End Sub

    Private Function WithDisplay(ByVal work As Func(Of IntPtr, IntPtr)) As IntPtr
        Dim d As IntPtr = XOpenDisplay(IntPtr.Zero)
        If d = IntPtr.Zero Then Return IntPtr.Zero
        Dim previous As IntPtr = XSetErrorHandler(s_ignore)
        Try
            Return work(d)
        Finally
            XSync(d, False)
            XSetErrorHandler(previous)
            XCloseDisplay(d)
        End Try
    End Function

    Private Function Find(ByVal d As IntPtr, ByVal w As IntPtr, ByVal title As String) As IntPtr
        Dim name As IntPtr
        If XFetchName(d, w, name) <> 0 AndAlso name <> IntPtr.Zero Then
            Dim s As String = Marshal.PtrToStringAnsi(name)
            XFree(name)
            If s = title Then Return w
        End If
        Dim root, parent, children As IntPtr
        Dim n As Integer
        If XQueryTree(d, w, root, parent, children, n) = 0 Then Return IntPtr.Zero
        Try
            For i As Integer = 0 To n - 1
                Dim found As IntPtr = Find(d, Marshal.ReadIntPtr(children, i * IntPtr.Size), title)
                If found <> IntPtr.Zero Then Return found
            Next
        Finally
            If children <> IntPtr.Zero Then XFree(children)
        End Try
        Return IntPtr.Zero
    End Function
End Module
