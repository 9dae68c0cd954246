Public Class UCjQueryIcon

#Region "definitions"
    Private m_blnInitDone As Boolean = False
#End Region

    Public Event IconChanged(ByVal icon As String)
    Private m_Label As String = "Image:"


#Region "public"
    Public Property Label() As String
        Get
            Return m_Label
        End Get
        Set(ByVal value As String)
            m_Label = value
            Label2.Text = m_Label
        End Set
    End Property

    ''' <summary>
    ''' Fills the list once. No item is selected afterwards, so the combo stays blank until
    ''' SelectIcon runs or the user picks one.
    ''' </summary>
    Public Sub Init()
        If m_blnInitDone Then Return
        'fill the combo
        FillComboIcon()
        m_blnInitDone = True
    End Sub
    'pass string
    Public Sub SelectIcon(ByVal itemsel As String)
        'create item object for browse
        If m_blnInitDone = False Then Return

        ' Ignored before Init. An unknown value keeps the current selection; a change of selection
        ' raises IconChanged.
        For Each item As cItem In ComboIcon.Items()
            If item.value = itemsel Then
                ComboIcon.SelectedItem = item
                Return
            End If
        Next

        m_blnInitDone = True
    End Sub

    'class for each item
    Public Class cItem
        Public text, value As String
        'override tostring() funtion of objet cItem 
        Public Overrides Function ToString() As String
            Return text
        End Function
        Public Sub New(ByVal t As String, ByVal v As String)
            text = t
            value = v
        End Sub
    End Class

#End Region


    ''' <summary>
    ''' Order must match image keys 0 to 18 in ImageListPicto, because DrawItem picks the image by
    ''' item index. Text is empty, so only the icon shows.
    ''' </summary>
    Private Sub FillComboIcon()
        ComboIcon.Items.Clear()
        ComboIcon.Items.Add(New cItem("", "None"))
        ComboIcon.Items.Add(New cItem("", "arrow-l"))
        ComboIcon.Items.Add(New cItem("", "arrow-r"))
        ComboIcon.Items.Add(New cItem("", "arrow-u"))
        ComboIcon.Items.Add(New cItem("", "arrow-d"))
        ComboIcon.Items.Add(New cItem("", "delete"))
        ComboIcon.Items.Add(New cItem("", "plus"))
        ComboIcon.Items.Add(New cItem("", "minus"))
        ComboIcon.Items.Add(New cItem("", "check"))
        ComboIcon.Items.Add(New cItem("", "gear"))
        ComboIcon.Items.Add(New cItem("", "refresh"))
        ComboIcon.Items.Add(New cItem("", "foward"))
        ComboIcon.Items.Add(New cItem("", "back"))
        ComboIcon.Items.Add(New cItem("", "grid"))
        ComboIcon.Items.Add(New cItem("", "star"))
        ComboIcon.Items.Add(New cItem("", "alert"))
        ComboIcon.Items.Add(New cItem("", "info"))
        ComboIcon.Items.Add(New cItem("", "home"))
        ComboIcon.Items.Add(New cItem("", "search"))
    End Sub

    ''' <summary>
    ''' Rows are 26 pixels high. A 22-pixel image at offset 2 leaves 2 pixels above and below (2 +
    ''' 22 + 2 = 26).
    ''' </summary>
    Private Sub cboIcon_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles ComboIcon.DrawItem
        'draw images, lines, ugly gray, whatever and text in the combo
        Dim g As System.Drawing.Graphics = e.Graphics

        ' Must always draw the background,
        ' because the item has a transparent background

        e.DrawBackground()
        ' == -1 occurs when control is sorted,
        ' and all items are being redrawn

        If e.Index = -1 Then Exit Sub

        Dim mybrush As SolidBrush


        'If the ComboBox.DrawItem event occurs when 
        'the item is selected in the ComboBox control
        ' then specify a different background color

        If (e.State And DrawItemState.Selected) <> 0 Then
            mybrush = System.Drawing.SystemBrushes.HighlightText
        Else
            mybrush = System.Drawing.SystemBrushes.WindowText
        End If

        ' If the ComboBox is disabled the items are drawn with a graytext brushed
        If Me.Enabled = False Then
            mybrush = New SolidBrush(Color.FromArgb(255, 192, 192, 192))
        End If

        Dim item = DirectCast(ComboIcon.Items(e.Index), cItem)
        ' Text starts at 30, six pixels past the image's right edge at 24. Y + 7 roughly centres a
        ' 13-pixel line in the row: (26 - 13) / 2 = 6.5.
        g.DrawString(item.text, ComboIcon.Font, mybrush, _
                      e.Bounds.X + 30, e.Bounds.Y + 7)
        If Me.Enabled = False Then mybrush.Dispose()


        Try
            ' An item with no image at its index is drawn without one instead of throwing.
            g.DrawImage(ImageListPicto.Images(e.Index), e.Bounds.X + 2, e.Bounds.Y + 2, 22, 22)
        Catch
        End Try

    End Sub

    Private Sub ComboIcon_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboIcon.SelectedIndexChanged
        If m_blnInitDone = False Then Return
        Dim item = DirectCast(ComboIcon.SelectedItem, cItem)
        RaiseEvent IconChanged(item.value)

    End Sub

    
End Class
