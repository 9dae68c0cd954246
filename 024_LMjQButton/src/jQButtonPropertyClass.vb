''' <summary>
''' Exposes the button to the property grid through RalreRel.ClassBasePropertiesObject, mainly to
''' hide entries: every member here carries Browsable(False), so the grid lists none of the link,
''' tooltip, rollover, event, position, size, margin or floating entries defined here. The four
''' Overloads properties pass the base values through unchanged, while the rest return an empty
''' string and hold no value of their own. The constructor binds both the host object and the owning
''' OBJjQButton.
''' </summary>
Public Class jQButtonPropertyClass
    Inherits RalreRel.ClassBasePropertiesObject

    ''' <summary>
    ''' Owner set in New; an argument that is not an OBJjQButton makes the CType there throw.
    ''' </summary>
    Dim m_jQButton As OBJjQButton = Nothing

    Sub New(ByVal objet As LMHypKernelWrp9.CLMObject, ByVal manobjet As KernelManageObject.CLMManageObject)

        ' Set first so the pass-through properties below read from this host object.
        MyBase.SetObjectBase(objet)

        m_jQButton = CType(manobjet, OBJjQButton)

    End Sub

    ''' <summary>
    ''' Overloads replaces the inherited Link by name and signature, so the hiding attribute applies
    ''' while the value still comes from the base.
    ''' </summary>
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

    ''' <summary>
    ''' Read-only and hidden, returning an empty string; the same pattern repeats for every property
    ''' down to Margin_Bottom, so none can be edited from the grid.
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False)> _
    Public ReadOnly Property Effect() As String
        Get
            Return ""
        End Get
    End Property
    <System.ComponentModel.BrowsableAttribute(False)> _
    Public ReadOnly Property Delai_App() As String
        Get
            Return ""
        End Get
    End Property
    <System.ComponentModel.BrowsableAttribute(False)> _
    Public ReadOnly Property Delai_DisApp() As String
        Get
            Return ""
        End Get
    End Property
    <System.ComponentModel.BrowsableAttribute(False)> _
    Public ReadOnly Property X() As String
        Get
            Return ""
        End Get
    End Property
    <System.ComponentModel.BrowsableAttribute(False)> _
    Public ReadOnly Property Y() As String
        Get
            Return ""
        End Get
    End Property
    <System.ComponentModel.BrowsableAttribute(False)> _
    Public ReadOnly Property Width() As String
        Get
            Return ""
        End Get
    End Property
    <System.ComponentModel.BrowsableAttribute(False)> _
    Public ReadOnly Property Height() As String
        Get
            Return ""
        End Get
    End Property
    <System.ComponentModel.BrowsableAttribute(False)> _
    Public ReadOnly Property Clear() As String
        Get
            Return ""
        End Get
    End Property
    <System.ComponentModel.BrowsableAttribute(False)> _
    Public ReadOnly Property Floating() As String
        Get
            Return ""
        End Get
    End Property
    <System.ComponentModel.BrowsableAttribute(False)> _
    Public ReadOnly Property Maximize() As String
        Get
            Return ""
        End Get
    End Property
    <System.ComponentModel.BrowsableAttribute(False)> _
    Public ReadOnly Property Margin() As String
        Get
            Return ""
        End Get
    End Property
    <System.ComponentModel.BrowsableAttribute(False)> _
    Public ReadOnly Property Margin_Left() As String
        Get
            Return ""
        End Get
    End Property
    <System.ComponentModel.BrowsableAttribute(False)> _
    Public ReadOnly Property Margin_Top() As String
        Get
            Return ""
        End Get
    End Property
    <System.ComponentModel.BrowsableAttribute(False)> _
    Public ReadOnly Property Margin_Right() As String
        Get
            Return ""
        End Get
    End Property
    <System.ComponentModel.BrowsableAttribute(False)> _
    Public ReadOnly Property Margin_Bottom() As String
        Get
            Return ""
        End Get
    End Property

End Class
