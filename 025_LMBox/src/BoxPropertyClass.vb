Imports KernelManageObject
Imports LMHypKernelWrp9

''' <summary>
''' Property-grid view of a box. A box holds other elements, and its export takes the padding off
''' its size, so the padding and the alignment of its children are shown under the children
''' alignment category. Storage and undo stay in the base.
''' </summary>
Public Class BoxPropertyClass
    Inherits RalreRel.ClassBasePropertiesObject

    Dim m_box As OBJBox = Nothing

    Public Sub New(ByVal objet As CLMObject, ByVal manobjet As CLMManageObject)
        MyBase.SetObjectBase(objet)
        m_box = CType(manobjet, OBJBox)
    End Sub

    <System.ComponentModel.Browsable(True), RalreRel.GlobalizedCategory("CAT_CHILDREN_ALIGNMENT")> Public Overrides Property Padding() As Integer
        Get
            Return MyBase.Padding
        End Get
        Set(ByVal Value As Integer)
            MyBase.Padding = Value
        End Set
    End Property

    <System.ComponentModel.Browsable(True), RalreRel.GlobalizedCategory("CAT_CHILDREN_ALIGNMENT")> Public Overrides Property Padding_Left() As Integer
        Get
            Return MyBase.Padding_Left
        End Get
        Set(ByVal Value As Integer)
            MyBase.Padding_Left = Value
        End Set
    End Property

    <System.ComponentModel.Browsable(True), RalreRel.GlobalizedCategory("CAT_CHILDREN_ALIGNMENT")> Public Overrides Property Padding_Top() As Integer
        Get
            Return MyBase.Padding_Top
        End Get
        Set(ByVal Value As Integer)
            MyBase.Padding_Top = Value
        End Set
    End Property

    <System.ComponentModel.Browsable(True), RalreRel.GlobalizedCategory("CAT_CHILDREN_ALIGNMENT")> Public Overrides Property Padding_Right() As Integer
        Get
            Return MyBase.Padding_Right
        End Get
        Set(ByVal Value As Integer)
            MyBase.Padding_Right = Value
        End Set
    End Property

    <System.ComponentModel.Browsable(True), RalreRel.GlobalizedCategory("CAT_CHILDREN_ALIGNMENT")> Public Overrides Property Padding_Bottom() As Integer
        Get
            Return MyBase.Padding_Bottom
        End Get
        Set(ByVal Value As Integer)
            MyBase.Padding_Bottom = Value
        End Set
    End Property

    <System.ComponentModel.Browsable(True), RalreRel.GlobalizedCategory("CAT_CHILDREN_ALIGNMENT")> Public Overrides Property IsChildsAlign() As String
        Get
            Return MyBase.IsChildsAlign
        End Get
        Set(ByVal Value As String)
            MyBase.IsChildsAlign = Value
        End Set
    End Property

End Class
