Imports System.ComponentModel
Imports RalreRel

''' <summary>
''' Property-grid model of a sound object. A sound has no link, tooltip, rollover or event actions,
''' so those inherited properties are hidden from the grid.
''' </summary>
Public Class SoundPropertyClass
    Inherits RalreRel.ClassBasePropertiesObject

    Public m_sound As OBJSnd = Nothing

    Public Sub New(ByVal objet As LMHypKernelWrp9.CLMObject, ByVal manobjet As KernelManageObject.CLMManageObject)
        MyBase.SetObjectBase(objet)
        m_sound = CType(manobjet, OBJSnd)
    End Sub

    <Browsable(False)>
    Public Shadows ReadOnly Property Link() As CLink
        Get
            Return MyBase.Link
        End Get
    End Property
    <Browsable(False)>
    Public Shadows ReadOnly Property ToolTip() As String
        Get
            Return MyBase.ToolTip
        End Get
    End Property
    <Browsable(False)>
    Public Shadows ReadOnly Property RollOver() As String
        Get
            Return MyBase.RollOver
        End Get
    End Property
    <Browsable(False)>
    Public Shadows ReadOnly Property Event_Action() As String
        Get
            Return MyBase.Event_Action
        End Get
    End Property
End Class
