Imports LMHypKernelWrp9
Imports MivaVel.UCItemEditor

''' <summary>
''' One row of the listview: a category (divider) or an item with its caption, count bubble, icon,
''' image and links (the left one for the row, the right one for the split button). OBJjQListview
''' saves, copies and exports these fields; the item editor edits copies of them.
''' </summary>
Public Class jQListItem
    Public m_caption As String = ""
    Public m_itemType As ITEM_TYPE = ITEM_TYPE.ITEM
    Public m_bubbleCount As Integer = 0
    Public m_bubbleVisible As Boolean = False
    Public m_data_icon As String = "None"
    Public m_imgVisible As Boolean = False
    Public m_imgSrc As String = ""
    Public m_branchLeft As CLMBranch = New CLMBranchClass
    Public m_branchRight As CLMBranch = New CLMBranchClass

    Public Sub New(ByVal kernel As CLMKernel, Optional ByVal itemType As ITEM_TYPE = ITEM_TYPE.ITEM, Optional ByVal caption As String = "")
        m_itemType = itemType
        m_caption = caption
    End Sub

    Public Sub CopyFrom(ByVal item As jQListItem)
        m_caption = item.m_caption
        m_itemType = item.m_itemType
        m_bubbleCount = item.m_bubbleCount
        m_bubbleVisible = item.m_bubbleVisible
        m_data_icon = item.m_data_icon
        m_imgVisible = item.m_imgVisible
        m_imgSrc = item.m_imgSrc
        item.m_branchLeft.CopyTo(m_branchLeft)
        item.m_branchRight.CopyTo(m_branchRight)
    End Sub
End Class
