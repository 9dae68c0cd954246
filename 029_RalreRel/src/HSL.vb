''' <summary>
''' Colour in hue, saturation and lightness. ToRGB takes the three as fractions from 0 to 1 (hue
''' is GetHue() / 360, saturation GetSaturation()), e.g. (0, 1, 0.5) gives pure red and
''' lightness 1 gives white.
''' </summary>
Public Class HSL
    Public Shared Function ToRGB(ByVal h As Single, ByVal s As Single, ByVal l As Double) As Color
        If s = 0 Then
            Dim grey As Integer = CInt(Math.Round(l * 255))
            Return Color.FromArgb(grey, grey, grey)
        End If
        Dim q As Double
        If l < 0.5 Then
            q = l * (1 + s)
        Else
            q = l + s - l * s
        End If
        Dim p As Double = 2 * l - q
        Return Color.FromArgb(CInt(Math.Round(HueToRGB(p, q, h + 1 / 3) * 255)), _
                              CInt(Math.Round(HueToRGB(p, q, h) * 255)), _
                              CInt(Math.Round(HueToRGB(p, q, h - 1 / 3) * 255)))
    End Function

    Private Shared Function HueToRGB(ByVal p As Double, ByVal q As Double, ByVal t As Double) As Double
        If t < 0 Then t += 1
        If t > 1 Then t -= 1
        If t < 1 / 6 Then Return p + (q - p) * 6 * t
        If t < 1 / 2 Then Return q
        If t < 2 / 3 Then Return p + (q - p) * (2 / 3 - t) * 6
        Return p
    End Function
End Class
