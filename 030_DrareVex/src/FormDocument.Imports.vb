Imports Microsoft.Win32

Imports LMComLib
Imports LMComLib.LMComLib
Imports SyreNix.Panel
Imports SyreNix.Panel.ToolUtil
Imports C1.Win.C1Command

Partial Public Class FormDocument
    Inherits System.Windows.Forms.Form

End Class
