Imports System.Globalization

''' <summary>
''' A font as the engine keeps it: the LOGFONT fields with its colour. Its text form fontStr is the
''' 13 numeric LOGFONT fields then the face name, comma-separated (height first, negative in pixels;
''' weight 400 normal / 700 bold; spaces of the face name written "~"); fontcolorStr puts the colour
''' R,G,B before the face name.
''' </summary>
Public Class CLogFont
    Public lfFaceName As String
    Public lfHeight As Integer
    Public lfWeight As Integer
    Public lfItalic As Byte
    Public lfUnderline As Byte
    Public col As Color = Color.Black
    ' width, escapement, orientation, (weight, italic, underline), strike-out, charset, out
    ' precision, clip precision, quality, pitch and family: kept as read.
    Private m_other() As Integer = {0, 0, 0, 0, 0, 0, 0, 0, 0, 3, 2, 0, 34}

    Public Sub New(ByVal face As String, ByVal height As Integer, ByVal weight As Integer)
        lfFaceName = If(face, "").Replace(" ", "~")
        lfHeight = height
        lfWeight = weight
    End Sub

    Private Function Fields() As String
        m_other(0) = lfHeight : m_other(4) = lfWeight : m_other(5) = lfItalic : m_other(6) = lfUnderline
        Return String.Join(",", m_other)
    End Function

    Public Property fontStr() As String
        Get
            Return Fields() & "," & lfFaceName
        End Get
        Set(ByVal value As String)
            Parse(value, False)
        End Set
    End Property

    Public Property fontcolorStr() As String
        Get
            Return Fields() & "," & col.R & "," & col.G & "," & col.B & "," & lfFaceName
        End Get
        Set(ByVal value As String)
            Parse(value, True)
        End Set
    End Property

    ' Missing fields keep their value.
    Private Sub Parse(ByVal s As String, ByVal withColor As Boolean)
        Dim t() As String = If(s, "").Split(","c)
        If t.Length < 2 Then Return
        lfFaceName = t(t.Length - 1)
        Dim n As Integer = Math.Min(13, t.Length - 1)
        For i As Integer = 0 To n - 1
            Integer.TryParse(t(i), NumberStyles.Integer, CultureInfo.InvariantCulture, m_other(i))
        Next
        lfHeight = m_other(0) : lfWeight = m_other(4) : lfItalic = CByte(m_other(5) And 255) : lfUnderline = CByte(m_other(6) And 255)
        Dim r, g, b As Integer
        If withColor AndAlso t.Length >= 17 AndAlso Integer.TryParse(t(13), r) AndAlso Integer.TryParse(t(14), g) AndAlso Integer.TryParse(t(15), b) Then
            col = Color.FromArgb(255, r And 255, g And 255, b And 255)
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
