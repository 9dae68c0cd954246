Imports System.Drawing.Imaging
Imports System.IO
Imports System.Runtime.InteropServices

''' <summary>
''' A bitmap of the program (an image file, a thumbnail, a picture made by masks). It is Active when
''' it holds a picture; an image file that cannot be read gives an inactive CBmp, not an error.
''' Files are read into memory, so they are not kept open.
''' </summary>
Public Class CBmp
    Private m_bitmap As Bitmap
    Private m_transparent As Boolean
    Private m_transparentColor As Color

    Public Sub New()
    End Sub

    Public Sub New(ByVal filename As String)
        Try
            If filename <> "" AndAlso File.Exists(filename) Then
                Using ms As New MemoryStream(File.ReadAllBytes(filename))
                    Using img As Image = Image.FromStream(ms)
                        m_bitmap = New Bitmap(img)
                    End Using
                End Using
            End If
        Catch ex As Exception
            m_bitmap = Nothing
        End Try
    End Sub

    Public Sub New(ByVal w As Integer, ByVal h As Integer, ByVal format As PixelFormat)
        m_bitmap = New Bitmap(Math.Max(1, w), Math.Max(1, h), format)
    End Sub

    Public Function Active() As Boolean
        Return m_bitmap IsNot Nothing
    End Function

    Public ReadOnly Property Width() As Integer
        Get
            Return If(m_bitmap Is Nothing, 0, m_bitmap.Width)
        End Get
    End Property

    Public ReadOnly Property Height() As Integer
        Get
            Return If(m_bitmap Is Nothing, 0, m_bitmap.Height)
        End Get
    End Property

    ''' <summary>Drops the picture.</summary>
    Public Sub Clear()
        If m_bitmap IsNot Nothing Then m_bitmap.Dispose()
        m_bitmap = Nothing
    End Sub

    ''' <summary>Takes the picture of a GDI bitmap handle (HBITMAP).</summary>
    Public Sub FromHBitmap(ByVal hbmp As IntPtr)
        Clear()
        m_bitmap = Image.FromHbitmap(hbmp)
    End Sub

    ''' <summary>From now on the colour col is drawn transparent.</summary>
    Public Sub SetTransparentColorEnable(ByVal col As Color)
        m_transparent = True
        m_transparentColor = col
        If m_bitmap IsNot Nothing Then m_bitmap.MakeTransparent(col)
    End Sub

    ''' <summary>A copy of the picture (Nothing when inactive), which the caller owns.</summary>
    Public Function GetCopyBitmap() As Bitmap
        If m_bitmap Is Nothing Then Return Nothing
        Return New Bitmap(m_bitmap)
    End Function

    ''' <summary>A Graphics drawing into the picture.</summary>
    Public Function GetGraphics() As Graphics
        If m_bitmap Is Nothing Then Return Nothing
        Return Graphics.FromImage(m_bitmap)
    End Function

    ''' <summary>Draws the picture stretched to the rectangle.</summary>
    Public Sub Draw(ByVal graf As Graphics, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer)
        If m_bitmap Is Nothing Then Return
        graf.DrawImage(m_bitmap, x, y, w, h)
    End Sub

    ''' <summary>Draws the picture as large as fits in the rectangle, keeping its proportions, centred.</summary>
    Public Sub DrawBestFit(ByVal graf As Graphics, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer)
        If m_bitmap Is Nothing Then Return
        Dim r As Rectangle
        GetBmpBestFitRect(w, h, r)
        graf.DrawImage(m_bitmap, x + r.X, y + r.Y, r.Width, r.Height)
    End Sub

    ''' <summary>
    ''' The largest rectangle of the picture's proportions in w x h, centred: for a 400x200 picture in
    ''' 300x300, (0, 75, 300, 150). An inactive CBmp gives the whole w x h.
    ''' </summary>
    Public Sub GetBmpBestFitRect(ByVal w As Integer, ByVal h As Integer, ByRef r As Rectangle)
        r = New Rectangle(0, 0, w, h)
        If m_bitmap Is Nothing OrElse m_bitmap.Width = 0 OrElse m_bitmap.Height = 0 OrElse w <= 0 OrElse h <= 0 Then Return
        Dim sw As Double = w / m_bitmap.Width, sh As Double = h / m_bitmap.Height
        If sw > sh Then
            r.Width = CInt(Math.Floor(m_bitmap.Width * sh + 0.5))
            r.X = (w - r.Width) \ 2
        ElseIf sh > sw Then
            r.Height = CInt(Math.Floor(m_bitmap.Height * sw + 0.5))
            r.Y = (h - r.Height) \ 2
        End If
    End Sub

    ''' <summary>Scales the picture to w x h.</summary>
    Public Sub BitmapResize(ByVal w As Integer, ByVal h As Integer)
        If m_bitmap Is Nothing OrElse w <= 0 OrElse h <= 0 Then Return
        Dim bmp As New Bitmap(w, h, PixelFormat.Format32bppArgb)
        Using g As Graphics = Graphics.FromImage(bmp)
            g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            g.DrawImage(m_bitmap, 0, 0, w, h)
        End Using
        m_bitmap.Dispose()
        m_bitmap = bmp
    End Sub

    ''' <summary>Writes the picture to a file in the given format.</summary>
    Public Sub Export(ByVal filename As String, ByVal format As ImageFormat)
        If m_bitmap Is Nothing Then Return
        ' GDI+ takes the path as it is (no MONO_IOMAP), so the separators are the system's.
        m_bitmap.Save(filename.Replace("\"c, IO.Path.DirectorySeparatorChar), format)
    End Sub

    ''' <summary>
    ''' Makes a w x h picture from the source srcfilename (an image file, or "Value:n", a plain grey n)
    ''' coloured by the masks: where a mask image is light, the source takes the mask's colour, shaded
    ''' by the source's own lightness, with the colour's opacity (transparence, 0 to 1) and the
    ''' mask's lightness as its strength. Masks are applied in order.
    ''' </summary>
    Public Sub ApplyMaskColor(ByVal w As Integer, ByVal h As Integer, ByVal masks() As CMask, ByVal srcfilename As String)
        Clear()
        If w <= 0 OrElse h <= 0 Then Return
        Dim result() As Integer = Pixels(LoadScaled(srcfilename, w, h))
        If masks IsNot Nothing Then
            For Each mask As CMask In masks
                If mask Is Nothing Then Continue For
                Dim m() As Integer = Pixels(LoadScaled(mask.filename, w, h))
                Dim c As CMaskColor = mask.maskcolor
                For i As Integer = 0 To result.Length - 1
                    Dim strength As Double = Lightness(m(i)) * ((m(i) >> 24) And 255) / 255.0 * c.transparence
                    If strength <= 0 Then Continue For
                    Dim p As Integer = result(i)
                    Dim shade As Double = Lightness(p)
                    Dim r As Integer = Mix((p >> 16) And 255, c.r * shade, strength)
                    Dim g As Integer = Mix((p >> 8) And 255, c.g * shade, strength)
                    Dim b As Integer = Mix(p And 255, c.b * shade, strength)
                    result(i) = (p And &HFF000000) Or (r << 16) Or (g << 8) Or b
                Next
            Next
        End If
        m_bitmap = New Bitmap(w, h, PixelFormat.Format32bppArgb)
        Dim data As BitmapData = m_bitmap.LockBits(New Rectangle(0, 0, w, h), ImageLockMode.WriteOnly, PixelFormat.Format32bppArgb)
        Marshal.Copy(result, 0, data.Scan0, result.Length)
        m_bitmap.UnlockBits(data)
        If m_transparent Then m_bitmap.MakeTransparent(m_transparentColor)
    End Sub

    Private Shared Function Mix(ByVal a As Integer, ByVal b As Double, ByVal t As Double) As Integer
        Return CInt(Math.Max(0, Math.Min(255, a + (b - a) * t)))
    End Function

    Private Shared Function Lightness(ByVal argb As Integer) As Double
        Return (0.299 * ((argb >> 16) And 255) + 0.587 * ((argb >> 8) And 255) + 0.114 * (argb And 255)) / 255.0
    End Function

    ' The image file (or "Value:n" grey) scaled to w x h; an unreadable file gives white.
    Private Shared Function LoadScaled(ByVal source As String, ByVal w As Integer, ByVal h As Integer) As Bitmap
        Dim bmp As New Bitmap(w, h, PixelFormat.Format32bppArgb)
        Using g As Graphics = Graphics.FromImage(bmp)
            Dim grey As Integer
            If source IsNot Nothing AndAlso source.StartsWith("Value:") Then
                Integer.TryParse(source.Substring(6), grey)
                grey = Math.Max(0, Math.Min(255, grey))
                g.Clear(Color.FromArgb(255, grey, grey, grey))
            Else
                g.Clear(Color.White)
                Dim src As New CBmp(source)
                src.Draw(g, 0, 0, w, h)
                src.Clear()
            End If
        End Using
        Return bmp
    End Function

    Private Shared Function Pixels(ByVal bmp As Bitmap) As Integer()
        Dim data As BitmapData = bmp.LockBits(New Rectangle(0, 0, bmp.Width, bmp.Height), ImageLockMode.ReadOnly, PixelFormat.Format32bppArgb)
        Dim px(bmp.Width * bmp.Height - 1) As Integer
        Marshal.Copy(data.Scan0, px, 0, px.Length)
        bmp.UnlockBits(data)
        bmp.Dispose()
        Return px
    End Function
End Class

''' <summary>Colour of a mask: its palette name and, once looked up in the palette, its colour.</summary>
Public Class CMaskColor
    Public name As String = ""
    Public transparence As Double = 1
    Public r As Integer
    Public g As Integer
    Public b As Integer
End Class

''' <summary>A mask of a masked image: a mask image and the colour it gives.</summary>
Public Class CMask
    Public filename As String = ""
    Public maskcolor As New CMaskColor()
End Class
