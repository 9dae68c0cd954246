''' <summary>What the tests that answer the program's dialogs share.</summary>
Public Module FormKit
    ''' <summary>Runs answer on the dialog of type T once it shows (the code's modal loop runs the timer).</summary>
    Public Sub WhenShown(Of T As Form)(ByVal answer As Action(Of T))
        Dim tm As New Timer()
        tm.Interval = 50
        AddHandler tm.Tick, Sub()
                                For Each f As Form In Application.OpenForms
                                    If TypeOf f Is T AndAlso f.Visible Then
                                        tm.Stop()
                                        answer(DirectCast(f, T))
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
