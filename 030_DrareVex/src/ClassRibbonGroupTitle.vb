' Paints a ribbon group's caption itself instead of through its label. Changing the text or the
' container flag invalidates the group so the Paint handler redraws it, and the label only lends
' its font while its own text is cleared.
Imports Elegant.Ui
Imports System.Windows.Forms

Public Class ClassRibbonGroupTitle
    Private WithEvents m_item As Elegant.Ui.RibbonGroup
    Private m_img As Image = Nothing
    Private m_label As Elegant.Ui.Label = Nothing
    Private m_isContainer As Boolean = False
    Private m_text As String = ""
    Public Property IsContainer() As Boolean
        Get
            Return m_isContainer
        End Get
        Set(ByVal value As Boolean)
            m_isContainer = value
            m_item.Invalidate()
        End Set
    End Property
    Public Property Text() As String
        Get
            Return m_text
        End Get
        Set(ByVal value As String)
            m_text = value
            m_item.Invalidate()
            m_label.Text = ""
        End Set
    End Property
    Public Sub New(ByVal item As Elegant.Ui.RibbonGroup, ByVal lbl As Elegant.Ui.Label, ByVal img As Image)
        m_item = item
        m_label = lbl
        m_img = img
        m_item.Invalidate()
    End Sub

    ''' <summary>
    ''' Draws the caption in a 15-pixel-high box at (3,3), 18 pixels narrower than the group,
    ''' trimmed at a word with an ellipsis; for containers the image sits 7 pixels from the right
    ''' edge. An empty caption skips all drawing.
    ''' </summary>
    Private Sub m_item_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles m_item.Paint
        If m_text = "" Then Exit Sub
        m_label.Text = ""
        Dim sf As New StringFormat
        sf.Trimming = StringTrimming.EllipsisWord
        e.Graphics.DrawString(m_text, m_label.Font, Brushes.Black, New Rectangle(3, 3, m_item.Width - 18, 15), sf)
        sf.Dispose()
        If m_isContainer Then
            Dim sizx As Integer = e.Graphics.MeasureString(m_item.Tag, m_item.Font).Width
            If sizx > m_item.Width - 20 Then
                sizx = m_item.Width - 20
            End If
            e.Graphics.DrawImage(m_img, m_item.Width - 7 - m_img.Width, 4)
        End If
    End Sub
End Class
