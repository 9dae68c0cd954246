' Exposes a header object's editable settings to a property grid, with each member marked
' Browsable to show or hide it. The constructor passes the wrapped object to SetObjectBase and
' keeps the second argument in m_Header. The height setters work through the base class's m_object
' and m_kernel: they first push an undo entry holding the current value, then assign the new
' value, then ask the kernel to re-place floating boxes. The padding and child-alignment members
' defer entirely to the base class. Margin, float, position and width members are replaced by
' hidden read-only constants.
Imports System.ComponentModel.Design.Serialization
Imports System.CodeDom.Compiler
Imports System.Configuration.Provider
Imports System.Drawing
Imports RalreRel

Public Class HeaderPropertyClass
    Inherits ClassBasePropertiesObject

    Private m_Header As OBJHeader = Nothing

    Sub New(ByVal objet As LMHypKernelWrp9.CLMObject, ByVal manobjet As KernelManageObject.CLMManageObject)
        SetObjectBase(objet)
        m_Header = manobjet
    End Sub

#Region "Properties"

#Region "Alignement"
    <System.ComponentModel.Browsable(True)> _
    Public Property AutoHeight() As Boolean
        Get
            Return m_object.autoheight
        End Get
        Set(ByVal Value As Boolean)
            Dim Titre As String = m_object.objectname

            ' The undo entry records the value before the change, so undoing restores it. It is
            ' pushed before the Try, so it stays recorded even if the assignment below throws.
            m_kernel.PushUndoPropertyBoolean(Titre, "autoheight", m_object.autoheight, True)

            ' Errors from the assignment or from the re-layout are swallowed, so the setter never
            ' raises an exception to the grid. After a failure, the getter simply shows whatever
            ' value m_object still holds.
            Try
                m_object.autoheight = Value
                ' Floating boxes are re-placed after every height change so that their positions
                ' follow the header's new height.
                m_kernel.PlaceFloatingBoxs()
            Catch
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Hidden from the grid despite its category attribute. Code can still set it, and the setter
    ''' then follows the same undo, assign and re-layout sequence as AutoHeight.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    <RalreRel.GlobalizedCategory("CAT_DIMENSIONS")> _
    Public Property MinHeight() As String
        Get
            Return m_object.min_height
        End Get
        Set(ByVal Value As String)
            Dim Titre As String = m_object.objectname

            m_kernel.PushUndoPropertyLong(Titre, "min_height", m_object.min_height, True)

            Try
                m_object.min_height = Value
                m_kernel.PlaceFloatingBoxs()
            Catch
            End Try
        End Set
    End Property
#End Region

#Region "Alignement"
#Region "Padding"
    ''' <summary>
    ''' These padding overrides add nothing but attributes: they make the values visible under the
    ''' child-alignment category, and every read and write goes straight to the base implementation.
    ''' </summary>
    <System.ComponentModel.Browsable(True)> _
       <RalreRel.GlobalizedCategory("CAT_CHILDREN_ALIGNMENT")> _
       Public Overrides Property Padding() As Integer
        Get
            Return MyBase.Padding
        End Get
        Set(ByVal Value As Integer)
            MyBase.Padding = Value
        End Set
    End Property
    <System.ComponentModel.Browsable(True)> _
       <RalreRel.GlobalizedCategory("CAT_CHILDREN_ALIGNMENT")> _
       Public Overrides Property Padding_Left() As Integer
        Get
            Return MyBase.Padding_Left
        End Get
        Set(ByVal Value As Integer)
            MyBase.Padding_Left = Value
        End Set
    End Property
    <System.ComponentModel.Browsable(True)> _
       <RalreRel.GlobalizedCategory("CAT_CHILDREN_ALIGNMENT")> _
       Public Overrides Property Padding_Top() As Integer
        Get
            Return MyBase.Padding_Top
        End Get
        Set(ByVal Value As Integer)
            MyBase.Padding_Top = Value
        End Set
    End Property

    <System.ComponentModel.Browsable(True)> _
       <RalreRel.GlobalizedCategory("CAT_CHILDREN_ALIGNMENT")> _
       Public Overrides Property Padding_Right() As Integer
        Get
            Return MyBase.Padding_Right
        End Get
        Set(ByVal Value As Integer)
            MyBase.Padding_Right = Value
        End Set
    End Property


    <System.ComponentModel.Browsable(True)> _
       <RalreRel.GlobalizedCategory("CAT_CHILDREN_ALIGNMENT")> _
       Public Overrides Property Padding_Bottom() As Integer
        Get
            Return MyBase.Padding_Bottom
        End Get
        Set(ByVal Value As Integer)
            MyBase.Padding_Bottom = Value
        End Set
    End Property
#End Region
#Region "Margin"
    ''' <summary>
    ''' Also redeclared only to attach grid attributes. Both the value and its validation come from
    ''' the base class.
    ''' </summary>
    <System.ComponentModel.Browsable(True)> _
        <RalreRel.GlobalizedCategory("CAT_CHILDREN_ALIGNMENT")> _
        Public Overrides Property IsChildsAlign() As String
        Get
            Return MyBase.IsChildsAlign
        End Get
        Set(ByVal Value As String)
            MyBase.IsChildsAlign = Value
        End Set
    End Property
#End Region
#Region " Cacher toutes ces propriétés"

    ''' <summary>
    ''' Each member in this region is read-only, hidden, and returns an empty string or False. The
    ''' grid therefore offers no margin, clear or floating settings for a header.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
        Public ReadOnly Property Margin() As String
        Get
            Return ""
        End Get
    End Property
    <System.ComponentModel.Browsable(False)> _
        Public ReadOnly Property Margin_Left() As String
        Get
            Return ""
        End Get
    End Property
    <System.ComponentModel.Browsable(False)> _
        Public ReadOnly Property Margin_Top() As String
        Get
            Return ""
        End Get
    End Property
    <System.ComponentModel.Browsable(False)> _
        Public ReadOnly Property Margin_Right() As String
        Get
            Return ""
        End Get
    End Property
    <System.ComponentModel.Browsable(False)> _
        Public ReadOnly Property Margin_Bottom() As String
        Get
            Return ""
        End Get
    End Property
    <System.ComponentModel.Browsable(False)> _
        Public ReadOnly Property Clear() As String
        Get
            Return ""
        End Get
    End Property
    <System.ComponentModel.Browsable(False)> _
        Public ReadOnly Property Floating() As String
        Get
            Return ""
        End Get
    End Property
#End Region
#End Region
#Region "Dimensions"
    ''' <summary>
    ''' Position and width are likewise fixed and hidden, since a header's placement is left to the
    ''' kernel's layout.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
       Public ReadOnly Property X() As String
        Get
            Return ""
        End Get
    End Property
    <System.ComponentModel.Browsable(False)> _
        Public ReadOnly Property Y() As String
        Get
            Return ""
        End Get
    End Property
    <System.ComponentModel.Browsable(False)> _
        Public ReadOnly Property Width() As String
        Get
            Return ""
        End Get
    End Property
    ''' <summary>
    ''' IsFullWidth and Maximize always report False and cannot be set through this class.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property IsFullWidth() As Boolean
        Get
            Return False
        End Get
    End Property
    <System.ComponentModel.Browsable(False)> _
     Public ReadOnly Property Maximize() As Boolean
        Get
            Return False
        End Get
    End Property
#End Region
#End Region
    
End Class
