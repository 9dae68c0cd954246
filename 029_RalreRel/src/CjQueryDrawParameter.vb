''' <summary>
''' Holds drawing settings as public fields with defaults and no behaviour of its own. Theme and
''' icon default to "None" and icon position to "left". Corners are rounded with radius 12. The
''' shadow is offset 0 horizontally and 2 vertically with blur 5, in gray 150,150,150 at alpha 128.
''' m_label and m_Icon start as Nothing and the margins as 0.
''' </summary>
Public Class CjQueryDrawParameter
    Public m_type As String = ""
    Public m_label As String
    Public m_data_theme As String = "None"
    Public m_data_icon As String = "None"
    Public m_data_iconpos As String = "left"
    Public m_data_inline As Boolean = False
    Public m_data_mini As Boolean = False
    Public m_data_iconshadow As Boolean = True
    Public m_data_shadow As Boolean = True
    Public m_data_roundedcorners As Boolean = True
    Public m_border_radius As Integer = 12
    Public m_shadow_hozizontal As Integer = 0
    Public m_shadow_vertical As Integer = 2
    Public m_shadow_blur As Integer = 5
    Public m_shadowcolor As Color = Color.FromArgb(128, 150, 150, 150)
    Public m_margin_top As Integer
    Public m_margin_bottom As Integer
    Public m_margin_left As Integer
    Public m_margin_right As Integer
    Public m_Icon As Bitmap
End Class
