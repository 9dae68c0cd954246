''' <summary>
''' Property-grid view of a navbar. Each button carries its own link (set in the tab), and the
''' height follows the captured bar, so the object's link, tooltip, rollover, action and height
''' are not shown.
''' </summary>
Public Class jQNavbarPropertyClass
    Inherits RalreRel.ClassBasePropertiesObject

    Dim m_jQNavbar As OBJjQNavbar = Nothing

    Sub New(ByVal objet As LMHypKernelWrp9.CLMObject, ByVal manobjet As KernelManageObject.CLMManageObject)
        MyBase.SetObjectBase(objet)
        m_jQNavbar = CType(manobjet, OBJjQNavbar)
    End Sub

    <System.ComponentModel.BrowsableAttribute(False)> _
    Public ReadOnly Overloads Property Link() As RalreRel.CLink
        Get
            Return MyBase.Link
        End Get
    End Property
    <System.ComponentModel.BrowsableAttribute(False)> _
    Public ReadOnly Overloads Property ToolTip() As String
        Get
            Return MyBase.ToolTip
        End Get
    End Property
    <System.ComponentModel.BrowsableAttribute(False)> _
    Public ReadOnly Overloads Property RollOver() As String
        Get
            Return MyBase.RollOver
        End Get
    End Property
    <System.ComponentModel.BrowsableAttribute(False)> _
    Public ReadOnly Overloads Property Event_Action() As String
        Get
            Return MyBase.Event_Action
        End Get
    End Property
    <System.ComponentModel.BrowsableAttribute(False)> _
    Public ReadOnly Overloads Property Height() As String
        Get
            Return MyBase.Height
        End Get
    End Property
End Class
