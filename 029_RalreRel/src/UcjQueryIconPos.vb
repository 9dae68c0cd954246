Public Class UCjQueryIconPos

#Region "definitions"
   Private m_blnInitDone As Boolean = False
#End Region

    Public Event IconPositionChanged(ByVal position As String)
    Private m_Label As String = "Position:"


#Region "public"
    Public Property Label() As String
        Get
            Return m_Label
        End Get
        Set(ByVal value As String)
            m_Label = value
            Label3.Text = m_Label
        End Set
    End Property


    ''' <summary>
    ''' Fills the list once; repeated calls do nothing.
    ''' </summary>
    Public Sub Init()
        If m_blnInitDone Then Return
        'fill the combo
        FillComboIconPosition()


        ' Selected before the flag is set, so the default "top" raises no IconPositionChanged.
        ComboIconPos.SelectedItem = ComboIconPos.Items(0)

        m_blnInitDone = True
    End Sub
    'pass string
    Public Sub SelectIconPosition(ByVal itemsel As String)
        'create item object for browse
        If m_blnInitDone = False Then Return

        ' Ignored before Init. An unknown value keeps the current selection; a change of selection
        ' raises IconPositionChanged.
        For Each item As cItem In ComboIconPos.Items()
            If item.value = itemsel Then
                ComboIconPos.SelectedItem = item
                Return
            End If
        Next

        m_blnInitDone = True
    End Sub

    'class for each item
    Public Class cItem
        ''' <summary>
        ''' text is what the combo shows through ToString; value is the string reported to the host.
        ''' </summary>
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

    Dim ResMan As New Resources.ResourceManager("RalreRel.strings", Me.GetType().Assembly)

    Public Sub FillComboIconPosition()
        ComboIconPos.Items.Clear()
        ' The value strings are what the host receives, and item 0 is the default Init selects. A
        ' missing resource key leaves that item's caption blank.
        ComboIconPos.Items.Add(New cItem(ResMan.GetString("RES_ICON_POS_TOP"), "top"))
        ComboIconPos.Items.Add(New cItem(ResMan.GetString("RES_ICON_POS_BOTTOM"), "bottom"))
        ComboIconPos.Items.Add(New cItem(ResMan.GetString("RES_ICON_POS_LEFT"), "left"))
        ComboIconPos.Items.Add(New cItem(ResMan.GetString("RES_ICON_POS_RIGHT"), "right"))
        ComboIconPos.Items.Add(New cItem(ResMan.GetString("RES_ICON_POS_NO_TEXT"), "notext"))

    End Sub

    Private Sub cboIcon_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs)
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

        Try
            g.DrawImage(ImageListPicto.Images(e.Index), e.Bounds.X + 2, e.Bounds.Y + 2, 22, 22)
        Catch
        End Try
    End Sub

    Private Sub ComboIconPos_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboIconPos.SelectedIndexChanged
        ' Ignores changes made while Init is filling the list.
        If m_blnInitDone = False Then Return
        Dim item = DirectCast(ComboIconPos.SelectedItem, cItem)
        RaiseEvent IconPositionChanged(item.value)

    End Sub

End Class
