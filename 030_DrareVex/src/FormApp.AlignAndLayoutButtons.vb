Imports LMHypKernelWrp9

Partial Public Class FormApp
    Inherits System.Windows.Forms.Form

#Region "Align, centre, same size (format tab)"

    ' The format tab's buttons do what the document's C1 commands beside them do.
    Private Sub ribSelectAlignLeft_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ribSelectAlignLeft.Click
        AlignLeftItem_Click(sender, Nothing)
    End Sub

    Private Sub ribSelectAlignRight_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ribSelectAlignRight.Click
        AlignRightItem_Click(sender, Nothing)
    End Sub

    Private Sub ribSelectAlignTop_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ribSelectAlignTop.Click
        AlignTopItem_Click(sender, Nothing)
    End Sub

    Private Sub ribSelectAlignBottom_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ribSelectAlignBottom.Click
        AlignBottomItem_Click(sender, Nothing)
    End Sub

    Private Sub ribSelectAlignCenter_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ribSelectAlignCenter.Click
        C1AlignCenter_Click(sender, Nothing)
    End Sub

    Private Sub ribSelectAlignMiddle_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ribSelectAlignMiddle.Click
        C1AlignMiddle_Click(sender, Nothing)
    End Sub

    Private Sub ribSelectCenterHorz_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ribSelectCenterHorz.Click
        C1CenterHorz_Click(sender, Nothing)
    End Sub

    Private Sub ribSelectSameWidth_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ribSelectSameWidth.Click
        C1SameSizeWidth_Click(sender, Nothing)
    End Sub

    Private Sub ribSelectSameHeight_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ribSelectSameHeight.Click
        C1SameSizeHeight_Click(sender, Nothing)
    End Sub

    Private Sub ribSelectSameSizeBoth_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ribSelectSameSizeBoth.Click
        C1SameSizeBoth_Click(sender, Nothing)
    End Sub

#End Region

#Region "Mobile layout: margin bottom, padding, parent alignment, dimensions"

    Private Sub ribMarginBottom_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ribMarginBottom.ValueChanged
        UpdateMargin(MARGIN_TYPE.BOTTOM, Convert.ToInt32(ribMarginBottom.Value))
    End Sub

    Private Sub ribPaddingLeft_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ribPaddingLeft.ValueChanged
        UpdatePadding(PADDING_TYPE.LEFT, Convert.ToInt32(ribPaddingLeft.Value))
    End Sub

    Private Sub ribPaddingRight_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ribPaddingRight.ValueChanged
        UpdatePadding(PADDING_TYPE.RIGHT, Convert.ToInt32(ribPaddingRight.Value))
    End Sub

    Private Sub ribPaddingTop_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ribPaddingTop.ValueChanged
        UpdatePadding(PADDING_TYPE.TOP, Convert.ToInt32(ribPaddingTop.Value))
    End Sub

    Private Sub ribPaddingBottom_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ribPaddingBottom.ValueChanged
        UpdatePadding(PADDING_TYPE.BOTTOM, Convert.ToInt32(ribPaddingBottom.Value))
    End Sub

    ' Positions as in the content alignment of the parent (IsChildsAlign): none 0, left 1, centre 2, right 3.
    Private Sub ribParentAlignmentNone_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ribParentAlignmentNone.Click
        UpdateParentAlignment(0)
    End Sub

    Private Sub ribParentAlignmentLeft_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ribParentAlignmentLeft.Click
        UpdateParentAlignment(1)
    End Sub

    ''' <summary>
    ''' Centres the parent's content; the relative-alignment Center button too, which shows pressed
    ''' when the parent's content is centred (UpdateToolbarRelativeAlignment).
    ''' </summary>
    Private Sub ribParentAlignmentCenter_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ribParentAlignmentCenter.Click, ribRelativeAlignmentCenter.Click
        UpdateParentAlignment(2)
    End Sub

    Private Sub ribParentAlignmentRight_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ribParentAlignmentRight.Click
        UpdateParentAlignment(3)
    End Sub

    Private Sub ribWidth_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ribWidth.ValueChanged
        UpdateDimensions(0, Convert.ToInt32(ribWidth.Value))
    End Sub

    Private Sub ribHeight_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ribHeight.ValueChanged
        UpdateDimensions(1, Convert.ToInt32(ribHeight.Value))
    End Sub

    Private Sub ribDimensionsFullWidth_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ribDimensionsFullWidth.Click
        UpdateDimensions(2, If(ribDimensionsFullWidth.Pressed, 1, 0))
    End Sub

    Private Sub ribDimensionsAutoHeight_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ribDimensionsAutoHeight.Click
        UpdateDimensions(3, If(ribDimensionsAutoHeight.Pressed, 1, 0))
    End Sub

    ''' <summary>
    ''' Sets the width (0), height (1), full width (2) or auto height (3) of the selected objects
    ''' that take it (as UpdateToolbarDimensions enables the group), in one undo mark, like the
    ''' margin and padding toolbars.
    ''' </summary>
    Private Sub UpdateDimensions(ByVal what As Integer, ByVal value As Integer)
        If m_updatetoolbar Then Exit Sub
        Dim docform As FormDocument = DirectCast(ActiveMdiChild(), FormDocument)
        If docform Is Nothing OrElse docform.m_kernel Is Nothing Then Exit Sub
        If Not docform.m_kernel.isjQueryMobileVersion() Then Exit Sub
        Dim listselect() As String
        docform.m_kernel.GetListNameSelect(listselect)
        If listselect Is Nothing Then Exit Sub

        m_InEventDimensionsToolbar = True
        docform.m_kernel.UndoPropertyMarkBegin(True)
        For Each kname As String In listselect
            Dim obj As CLMObject
            docform.m_kernel.GetObjectFromName(kname, obj)
            If obj Is Nothing OrElse obj.dllname = "LMPAGE.DLL" Then Continue For
            docform.m_kernel.PushUndoModifyObject(obj, True)
            Select Case what
                Case 0
                    If obj.IsWidthResizable <> 0 Then obj.w = value
                Case 1
                    If obj.IsHeightResizable <> 0 Then obj.h = value
                Case 2
                    If obj.HasFullWidth = 1 Then obj.IsFullWidth = value
                Case 3
                    If obj.HasAutoHeight = 1 Then obj.autoheight = (value = 1)
            End Select
            docform.m_kernel.ReflectSizeChange(obj.objectname)
        Next
        docform.m_kernel.PlaceFloatingBoxs()
        docform.m_kernel.UndoPropertyMarkEnd(True)
        m_InEventDimensionsToolbar = False
    End Sub

#End Region

End Class
