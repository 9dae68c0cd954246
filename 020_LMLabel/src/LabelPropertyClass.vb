' Exposes a label's settings to a property grid, built from the kernel object and the label that
' owns it. The shadowing properties return the base values unchanged, but their Browsable(False)
' attribute hides link, tooltip, rollover and action entries from the grid, since a label takes no
' link or actions.
Imports RalreRel

Public Class LabelPropertyClass
    Inherits ClassBasePropertiesObject
    Dim m_Label As OBJLabel = Nothing

    ''' <summary>
    ''' SetObjectBase must receive the kernel object so the inherited properties can read it.
    ''' </summary>
    Public Sub New(ByVal objet As LMHypKernelWrp9.CLMObject, ByVal manobjet As KernelManageObject.CLMManageObject)
        MyBase.New()
        SetObjectBase(objet)
        m_Label = manobjet
    End Sub

    ''' <summary>
    ''' Each shadowed property here exists only to carry this attribute; the value still comes from
    ''' the base class.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
Public Shadows ReadOnly Property Link() As CLink
        Get
            Return MyBase.Link
        End Get
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public Shadows ReadOnly Property ToolTip() As String
        Get
            Return MyBase.ToolTip
        End Get
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public Shadows ReadOnly Property RollOver() As String
        Get
            Return MyBase.RollOver
        End Get
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public Shadows ReadOnly Property Event_Action() As String
        Get
            Return MyBase.Event_Action
        End Get
    End Property


End Class
