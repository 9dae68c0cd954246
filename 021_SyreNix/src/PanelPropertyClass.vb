' Exposes a panel's layout settings to a property grid, grouped into categories by their
' attributes. AutoHeight and MinHeight write straight to the underlying object. Each first pushes
' an undo entry holding the old value, then asks the kernel to re-place floating boxes. The
' padding, child-alignment and docking properties only re-declare base properties so they show in
' the grid, and pass reads and writes through unchanged.
Imports KernelManageObject
Imports LMHypKernelWrp9

Public Class PanelPropertyClass
    Inherits RalreRel.ClassBasePropertiesObject

    Dim m_panel As OBJPanel = Nothing

    Public Sub New(ByVal objet As CLMObject, ByVal manobjet As CLMManageObject)
        MyBase.SetObjectBase(objet)
        ' CType raises InvalidCastException if manobjet is a different managed type, while Nothing
        ' is stored as Nothing.
        m_panel = CType(manobjet, OBJPanel)
    End Sub

    <System.ComponentModel.TypeConverter(GetType(RalreRel.TrueFalseConverter))> _
    <RalreRel.GlobalizedCategory("CAT_DIMENSIONS")> Public Property AutoHeight() As Boolean
        Get
            Return m_object.autoheight
        End Get
        Set(ByVal Value As Boolean)
            Dim name As String = m_object.objectname
            ' The undo entry is pushed before the Try and captures the value still in place, so it
            ' exists even when the assignment below throws.
            m_kernel.PushUndoPropertyBoolean(name, "autoheight", m_object.autoheight, True)
            Try
                m_object.autoheight = Value
                ' The grid is refreshed so other rows show the new value. Any exception from here
                ' or from the placement call is discarded by the empty Catch.
                Me.m_propertygrid.Refresh()
                m_kernel.PlaceFloatingBoxs()
            Catch
            End Try
        End Set
    End Property

    <RalreRel.GlobalizedCategory("CAT_DIMENSIONS")> Public Property MinHeight() As String
        Get
            Return CStr(m_object.min_height)
        End Get
        Set(ByVal Value As String)
            Dim name As String = m_object.objectname
            m_kernel.PushUndoPropertyLong(name, "min_height", m_object.min_height, True)
            Try
                ' CInt rounds halves to even, so "12.5" gives 12 and "13.5" gives 14. Non-numeric
                ' text throws, the Catch drops it, and min_height keeps its value although an undo
                ' entry was already pushed.
                m_object.min_height = CInt(Value)
                ' Unlike AutoHeight, this setter does not refresh the property grid.
                m_kernel.PlaceFloatingBoxs()
            Catch
            End Try
        End Set
    End Property

    ''' <summary>
    ''' This and each override below calls only the base member and exists to mark the property
    ''' browsable under a grid category.
    ''' </summary>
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

    <System.ComponentModel.Browsable(True), RalreRel.GlobalizedCategory("CAT_ALIGNMENT")> Public Overrides Property DockInParent() As String
        Get
            Return MyBase.DockInParent
        End Get
        Set(ByVal Value As String)
            MyBase.DockInParent = Value
        End Set
    End Property

End Class
