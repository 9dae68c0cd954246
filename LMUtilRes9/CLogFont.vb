Imports System.Globalization

''' <summary>
''' A font as the engine keeps it (the LOGFONT fields the program uses) with its colour. Its text
''' form fontStr is "face height weight italic underline" (spaces of the face name written "~",
''' height negative in pixels, weight 400 normal / 700 bold); fontcolorStr adds the colour "#RRGGBB".
''' </summary>
Public Class CLogFont
    Public lfFaceName As String
    Public lfHeight As Integer
    Public lfWeight As Integer
    Public lfItalic As Byte
    Public lfUnderline As Byte
    Public col As Color = Color.Black

    Public Sub New(ByVal face As String, ByVal height As Integer, ByVal weight As Integer)
        lfFaceName = If(face, "").Replace(" ", "~")
        lfHeight = height
        lfWeight = weight
    End Sub

    Public Property fontStr() As String
        Get
            Return lfFaceName & " " & lfHeight & " " & lfWeight & " " & lfItalic & " " & lfUnderline
        End Get
        Set(ByVal value As String)
            Parse(value, False)
        End Set
    End Property

    Public Property fontcolorStr() As String
        Get
            Return fontStr & " #" & col.R.ToString("X2") & col.G.ToString("X2") & col.B.ToString("X2")
        End Get
        Set(ByVal value As String)
            Parse(value, True)
        End Set
    End Property

    ' Missing fields keep their value.
    Private Sub Parse(ByVal s As String, ByVal withColor As Boolean)
        Dim t() As String = If(s, "").Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
        If t.Length > 0 Then lfFaceName = t(0)
        If t.Length > 1 Then Integer.TryParse(t(1), NumberStyles.Integer, CultureInfo.InvariantCulture, lfHeight)
        If t.Length > 2 Then Integer.TryParse(t(2), NumberStyles.Integer, CultureInfo.InvariantCulture, lfWeight)
        If t.Length > 3 Then Byte.TryParse(t(3), NumberStyles.Integer, CultureInfo.InvariantCulture, lfItalic)
        If t.Length > 4 Then Byte.TryParse(t(4), NumberStyles.Integer, CultureInfo.InvariantCulture, lfUnderline)
        Dim rgb As Integer
        If withColor AndAlso t.Length > 5 AndAlso t(5).StartsWith("#") AndAlso _
           Integer.TryParse(t(5).Substring(1), NumberStyles.HexNumber, CultureInfo.InvariantCulture, rgb) Then
            col = Color.FromArgb(255, (rgb >> 16) And 255, (rgb >> 8) And 255, rgb And 255)
        End If
    End Sub

    ''' <summary>The font, sized in pixels (-lfHeight), so that Size is the CSS font-size in px.</summary>
    Public Function CreateFont() As Font
        Dim face As String = lfFaceName.Replace("~", " ").Trim(""""c)
        If face = "" Then face = FontFamily.GenericSansSerif.Name
        Dim style As FontStyle = FontStyle.Regular
        If lfWeight >= 700 Then style = style Or FontStyle.Bold
        If lfItalic <> 0 Then style = style Or FontStyle.Italic
        If lfUnderline <> 0 Then style = style Or FontStyle.Underline
        Dim size As Integer = Math.Abs(lfHeight)
        If size = 0 Then size = 16
        Return New Font(face, size, style, GraphicsUnit.Pixel)
    End Function
End Class
