''' <summary>Text box of a file path or URL.</summary>
Public Class LMPathBox
    Inherits TextBox
End Class

''' <summary>Separator line of the panels: a dark line with a light one under it (beside it when upright).</summary>
Public Class LMShadowLine
    Inherits Control

    Public Sub New()
        SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        SetStyle(ControlStyles.Selectable, False)
        TabStop = False
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        If Width >= Height Then
            Dim y As Integer = Math.Max(0, Height \ 2 - 1)
            e.Graphics.DrawLine(SystemPens.ControlDark, 0, y, Width - 1, y)
            e.Graphics.DrawLine(SystemPens.ControlLightLight, 0, y + 1, Width - 1, y + 1)
        Else
            Dim x As Integer = Math.Max(0, Width \ 2 - 1)
            e.Graphics.DrawLine(SystemPens.ControlDark, x, 0, x, Height - 1)
            e.Graphics.DrawLine(SystemPens.ControlLightLight, x + 1, 0, x + 1, Height - 1)
        End If
    End Sub
End Class

''' <summary>Gives a small (22x22) image button the flat look of a toolbar button, lit under the mouse.</summary>
Public Class ButExtender
    Public Sub New(ByVal ctl As Control)
        Dim but As ButtonBase = TryCast(ctl, ButtonBase)
        If but Is Nothing Then Return
        but.FlatStyle = FlatStyle.Flat
        but.FlatAppearance.BorderSize = 0
        but.FlatAppearance.MouseOverBackColor = SystemColors.ControlLight
        but.FlatAppearance.MouseDownBackColor = SystemColors.ControlDark
    End Sub
End Class

''' <summary>
''' Chooser of a text position in a 3x3 grid. Position is the position code (0 centre, 1 centre
''' left, 2 top centre, 3 centre right, 4 bottom centre, 5 top left, 6 top right, 7 bottom left,
''' 8 bottom right). propImageList holds two pictures per grid cell, from top left to bottom
''' right: image 2*cell is the cell, image 2*cell+1 the cell chosen.
''' </summary>
Public Class LMTextPos
    Inherits UserControl

    ' Position code of each grid cell, top left to bottom right.
    Private Shared ReadOnly s_codes() As Integer = {5, 2, 6, 1, 0, 3, 7, 4, 8}
    Private m_position As Integer = 0
    Private m_imagelist As ImageList

    Public Sub New()
        SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        Size = New Size(3 * 18, 3 * 18)
    End Sub

    Public Property Position() As Integer
        Get
            Return m_position
        End Get
        Set(ByVal value As Integer)
            m_position = value
            Invalidate()
        End Set
    End Property

    Public ReadOnly Property propImageList() As ImageList
        Get
            If m_imagelist Is Nothing Then
                m_imagelist = New ImageList()
                m_imagelist.ImageSize = New Size(16, 16)
                m_imagelist.ColorDepth = ColorDepth.Depth32Bit
                For cell As Integer = 0 To 8
                    m_imagelist.Images.Add(CellImage(cell, False))
                    m_imagelist.Images.Add(CellImage(cell, True))
                Next
            End If
            Return m_imagelist
        End Get
    End Property

    ' A frame with a bar (the text) at the cell's place; filled when chosen.
    Private Shared Function CellImage(ByVal cell As Integer, ByVal chosen As Boolean) As Bitmap
        Dim bmp As New Bitmap(16, 16)
        Using g As Graphics = Graphics.FromImage(bmp)
            g.Clear(If(chosen, SystemColors.Highlight, SystemColors.Window))
            g.DrawRectangle(SystemPens.ControlDark, 0, 0, 15, 15)
            Dim x As Integer = 2 + (cell Mod 3) * 4
            Dim y As Integer = 3 + (cell \ 3) * 4
            g.FillRectangle(If(chosen, SystemBrushes.HighlightText, SystemBrushes.WindowText), x, y, 4, 2)
        End Using
        Return bmp
    End Function

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim cw As Integer = Width \ 3, ch As Integer = Height \ 3
        For cell As Integer = 0 To 8
            Dim idx As Integer = 2 * cell + If(s_codes(cell) = m_position, 1, 0)
            e.Graphics.DrawImage(propImageList.Images(idx), New Rectangle((cell Mod 3) * cw + 1, (cell \ 3) * ch + 1, cw - 2, ch - 2))
        Next
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        Dim col As Integer = Math.Min(2, Math.Max(0, e.X * 3 \ Math.Max(1, Width)))
        Dim row As Integer = Math.Min(2, Math.Max(0, e.Y * 3 \ Math.Max(1, Height)))
        Position = s_codes(row * 3 + col)
        MyBase.OnMouseDown(e)
    End Sub
End Class
