Imports LMHypKernelWrp9

''' <summary>
''' One button of the navbar: its caption, theme, icon, active flag and the link it opens. Saved by
''' OBJjQNavbar as one "[item ...]" line.
''' </summary>
Public Class jQNavItem
    Public m_caption As String
    ' Any value but "None" gives the button the bar's own theme (data-theme = object name).
    Public m_data_theme As String
    Public m_data_icon As String
    Public m_active As Boolean
    Public m_branch As CLMBranch

    Public Sub New(ByVal kernel As CLMKernel)
        Init()
    End Sub

    Public Sub New(ByVal kernel As CLMKernel, ByVal caption As String)
        Init()
        m_caption = caption
    End Sub

    ''' <summary>
    ''' An item with no caption, the bar's theme, no icon, not active and no link.
    ''' </summary>
    Public Sub Init()
        m_caption = ""
        m_data_theme = ""
        m_data_icon = "None"
        m_active = False
        m_branch = New CLMBranchClass
    End Sub

    ''' <summary>
    ''' Copies every setting of item; the link is copied into this item's own branch.
    ''' </summary>
    Public Sub CopyFrom(ByVal item As jQNavItem)
        m_caption = item.m_caption
        m_data_theme = item.m_data_theme
        m_data_icon = item.m_data_icon
        m_active = item.m_active
        item.m_branch.CopyTo(m_branch)
    End Sub
End Class
