' Exposes a kernel object's properties for display, together with its managed counterpart cast to
' OBJFlv, while hiding the inherited link, tooltip, rollover and event-action properties.
Imports LMHypKernelWrp9
Imports System.Runtime.InteropServices
Imports RalreRel
Imports System.ComponentModel
Imports KernelManageObject
Public Class VideoPropertyClass
    Inherits RalreRel.ClassBasePropertiesObject

    Public m_video As OBJFlv = Nothing

    ''' <summary>
    ''' Me.GetType() is the runtime type, so a subclass in another assembly would look up the
    ''' strings in that assembly.
    ''' </summary>
    Public m_ResMan As System.Resources.ResourceManager = New System.Resources.ResourceManager("BrisaRo.strings", Me.GetType().Assembly)


    Public Sub New(ByVal objet As LMHypKernelWrp9.CLMObject, ByVal manobjet As KernelManageObject.CLMManageObject)
        MyBase.SetObjectBase(objet)
        ' CType throws InvalidCastException unless manobjet is an OBJFlv or Nothing.
        m_video = CType(manobjet, OBJFlv)

    End Sub

    ''' <summary>
    ''' Shadowing with Browsable(False) keeps each base value readable in code but removes it from
    ''' property grids.
    ''' </summary>
    <Browsable(False)> _
    Public Shadows ReadOnly Property Link() As CLink
        Get
            Return MyBase.Link
        End Get
    End Property
    <Browsable(False)> _
    Public Shadows ReadOnly Property ToolTip() As String
        Get
            Return MyBase.ToolTip
        End Get
    End Property
    <Browsable(False)> _
    Public Shadows ReadOnly Property RollOver() As String
        Get
            Return MyBase.RollOver
        End Get
    End Property
    <Browsable(False)> _
    Public Shadows ReadOnly Property Event_Action() As String
        Get
            Return MyBase.Event_Action
        End Get
    End Property
End Class
