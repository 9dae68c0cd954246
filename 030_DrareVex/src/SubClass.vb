''' <summary>
''' Hooks an existing window handle and routes each of its messages to the CallBackProc event.
''' </summary>
Public Class SubClass
    Inherits NativeWindow

    Public Event CallBackProc As CallBackProcEventHandler

    Public Sub New(handle As IntPtr)
        Me.AssignHandle(handle)
    End Sub

    Protected Overrides Sub WndProc(ByRef m As Message)
        ' No default processing happens unless a handler calls CallDefWndProc with the message.
        RaiseEvent CallBackProc(m)
    End Sub

    Public Sub CallDefWndProc(ByRef m As Message)
        MyBase.WndProc(m)
    End Sub

    Public Delegate Sub CallBackProcEventHandler(ByRef m As Message)
End Class
