''' <summary>What the tests that answer the program's dialogs share.</summary>
Public Module FormKit
    ''' <summary>Runs answer on the dialog of type T once it shows (the code's modal loop runs the timer).</summary>
    Public Sub WhenShown(Of T As Form)(ByVal answer As Action(Of T))
        WhenFormShown(Function(f) TypeOf f Is T, Sub(f) answer(DirectCast(f, T)))
    End Sub

    ''' <summary>Runs answer on the first visible form that matches (message boxes, file and input dialogs of Mono included).</summary>
    Public Sub WhenFormShown(ByVal match As Func(Of Form, Boolean), ByVal answer As Action(Of Form))
        Dim tm As New Timer()
        tm.Interval = 50
        AddHandler tm.Tick, Sub()
                                For Each f As Form In Application.OpenForms
                                    If f.Visible AndAlso match(f) Then
                                        tm.Stop()
                                        answer(f)
                                        Exit For
                                    End If
                                Next
                            End Sub
        tm.Start()
    End Sub

    Public Function Find(Of T As Control)(ByVal parent As Control, ByVal name As String) As T
        Return DirectCast(parent.Controls.Find(name, True)(0), T)
    End Function
End Module
