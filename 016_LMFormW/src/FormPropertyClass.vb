' Wraps a form object for a property grid, deriving from ClassBasePropertiesObject and redeclaring
' inherited properties with Shadows or Overloads. Each getter simply returns the base value, so
' the attributes alone decide what the grid shows: Browsable(False) hides maximize, full width,
' timing delays, effect, link, tooltip, rollover and event action, and Browsable(True) shows
' Width, Height and Visible. The Width, Height and Effect setters are empty, so any edit made
' through this class is discarded.
Imports System
Imports System.Drawing.Drawing2D
Imports System.Drawing.Design
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Windows.Forms
Imports System.Windows.Forms.Design
Imports RalreRel
Imports KernelManageObject

Public Class FormPropertyClass
    Inherits ClassBasePropertiesObject

    Dim m_Form As CLMManageObject ' OBJFormW, or 028's OBJSimpleForm, which shares this class

    'May Rollover
    Public Sub New(ByVal objet As LMHypKernelWrp9.CLMObject, ByVal manobjet As KernelManageObject.CLMManageObject)
        ' The kernel object goes to the base class through SetObjectBase, and the managing object
        ' is kept in m_Form.
        Me.SetObjectBase(objet)
        m_Form = manobjet
    End Sub

    <Browsable(False)>
    Public Shadows ReadOnly Property Maximize() As Boolean
        Get
            Return MyBase.Maximize
        End Get
    End Property

    <GlobalizedCategory("CAT_DIMENSIONS"), Browsable(False)>
    Public Overloads ReadOnly Property IsFullWidth() As Boolean
        Get
            Return MyBase.IsFullWidth
        End Get
    End Property

    ''' <summary>
    ''' Width shows in the grid with a setter, but the setter does nothing, so the shown value
    ''' always comes back from MyBase.Width.
    ''' </summary>
    <Browsable(True)>
    Public Shadows Property Width() As String
        Get
            Return MyBase.Width
        End Get
        Set(ByVal value As String)
            'Ne sert à rien, déclaré car elle est virtuelle
        End Set
    End Property

    <Browsable(True)>
    Public Shadows Property Height() As String
        Get
            Return MyBase.Height
        End Get
        Set(ByVal value As String)
            'Ne sert à rien, déclaré car elle est virtuelle
        End Set
    End Property

    ''' <summary>
    ''' Visible is shown but read-only, so the grid can display it and cannot change it.
    ''' </summary>
    <Browsable(True)>
    Public Shadows ReadOnly Property Visible() As Boolean
        Get
            Return MyBase.Visible
        End Get
    End Property

    <Browsable(False)>
    Public Overloads ReadOnly Property Delai_App() As String
        Get
            Return MyBase.Delai_App
        End Get
    End Property

    <Browsable(False)>
    Public Overloads ReadOnly Property Delai_DisApp() As String
        Get
            Return MyBase.Delai_DisApp
        End Get
    End Property

    ''' <summary>
    ''' Effect is both hidden and, through its empty setter, unchangeable from this class.
    ''' </summary>
    <Browsable(False)>
    Public Overloads Property Effect() As String
        Get
            Return MyBase.Effect
        End Get
        Set(ByVal value As String)
            'Ne sert à rien, déclaré car elle est virtuelle
        End Set
    End Property

    <Browsable(False)>
    Public Overloads ReadOnly Property Link() As CLink
        Get
            Return MyBase.Link
        End Get
    End Property

    <Browsable(False)>
    Public Overloads ReadOnly Property ToolTip() As String
        Get
            Return MyBase.ToolTip
        End Get
    End Property

    <Browsable(False)>
    Public Overloads ReadOnly Property RollOver() As String
        Get
            Return MyBase.RollOver
        End Get
    End Property

    <Browsable(False)>
    Public Overloads ReadOnly Property Event_Action() As String
        Get
            Return MyBase.Event_Action
        End Get
    End Property

End Class
