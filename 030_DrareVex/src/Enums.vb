''' <summary>Language of the engine's messages, passed to CLMKernel.Initialise (the /init run uses English).</summary>
Public Enum eLMLANGID As Integer
    LMLANGID_ENGLISH = 0
End Enum

''' <summary>Product asked of CLMLicence.IsValid by the demo dialog.</summary>
Public Enum etCreatorName As Integer
    notset = 0
    creatorpro = 1
End Enum

''' <summary>Side of the mobile margin/padding toolbars (FormApp.UpdateMargin, UpdatePadding).</summary>
Public Enum MARGIN_TYPE As Integer
    LEFT
    RIGHT
    TOP
    BOTTOM
End Enum

Public Enum PADDING_TYPE As Integer
    LEFT
    RIGHT
    TOP
    BOTTOM
End Enum
