' Shows the color picker for a COM caller and returns the choice through ByRef r, g and b. The
' picker opens fully expanded on the current color with the kernel's custom colors loaded. On OK,
' the edited custom colors go back to the kernel, the components are written back and Execute
' returns True; otherwise r, g and b stay as they were and it returns False.
Imports System.Runtime.InteropServices

<Microsoft.VisualBasic.ComClass("D6079839-13F5-42D4-B1FB-9D3E08BA0AB1", "618F7637-31BC-4EF9-BB63-DA885B108F88", "81E9FF71-65B0-4961-84C8-F8828ED09AE0")> _
Public Class ComChooseColor
    Public Const ClassId As String = "D6079839-13F5-42D4-B1FB-9D3E08BA0AB1"
    Public Const InterfaceId As String = "618F7637-31BC-4EF9-BB63-DA885B108F88"
    Public Const EventsId As String = "81E9FF71-65B0-4961-84C8-F8828ED09AE0"

    Public Function Execute(ByRef kernel As LMHypKernelWrp9.CLMKernel, ByRef r As Integer, ByRef g As Integer, ByRef b As Integer) As Boolean
        ' Color.FromArgb throws ArgumentException when r, g or b lies outside 0 to 255.
        Dim ret As Object = Drawing.Color.FromArgb(r, g, b)
        Dim Colors As System.Array

        Dim d As LMColorPicker = New LMColorPicker
        d.FullOpen = True
        d.AllowFullOpen = True
        d.AnyColor = True
        d.Color = ret
        d.m_kernel = kernel
        kernel.GetCustomColors(Colors)
        d.CustomColors = Colors
        If (d.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            kernel.SetCustomColors(d.CustomColors)
            r = d.Color.R
            g = d.Color.G
            b = d.Color.B
            Execute = True
        Else
            Execute = False
        End If
        d.Dispose()

    End Function

End Class
