' Exposes the kernel's mask-color palette to a PropertyGrid as a list of editable rows. The
' constructor fills the collection with one CPaletteColor per kernel mask color. GetProperties
' then answers the grid with one CPalettePropertyDescriptor per entry, so each color appears as
' its own row. Each descriptor looks its entry up by position on every access and gives the grid
' the CPaletteColor object itself as the row value. Entries call RaiseColorChange after an RGB
' edit, which raises ColorChanged for anyone listening to the palette.
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Drawing.Design

Public Class CPalette
    Inherits System.Collections.CollectionBase
    Implements ICustomTypeDescriptor

    ''' <summary>
    ''' Raised with no arguments through RaiseColorChange; the CPaletteColor code calls it after a
    ''' new RGB string has been stored in the kernel.
    ''' </summary>
    Public Event ColorChanged()

    Public Sub RaiseColorChange()
        RaiseEvent ColorChanged()
    End Sub

    Private m_ResMan As System.Resources.ResourceManager
    Public m_kernel As LMHypKernelWrp9.CLMKernel
    Public m_propertygrid As System.Windows.Forms.PropertyGrid

    ''' <summary>
    ''' The kernel must be usable here because the loop below reads its mask-color count; a count of
    ''' zero leaves the palette empty.
    ''' </summary>
    Public Sub New(ByVal kernel As LMHypKernelWrp9.CLMKernel, ByVal propGrid As System.Windows.Forms.PropertyGrid)
        m_ResMan = New System.Resources.ResourceManager(GetType(CPaletteColor))

        m_kernel = kernel
        m_propertygrid = propGrid
        'Initialisieren der Elementenliste
        Dim paletteColor As CPaletteColor
        Dim cnt As Integer
        For cnt = 0 To m_kernel.GetNMaskColor() - 1
            ' The grid is passed to every entry both as its grid and as the control it refreshes
            ' after an edit. Realtime is on, and Me is passed so entries can raise ColorChanged.
            paletteColor = New CPaletteColor(kernel, m_propertygrid, cnt, m_propertygrid, True, Me)
            Add(paletteColor)
        Next
    End Sub

    Public Sub Add(ByVal paletteColor As CPaletteColor)
        List.Add(paletteColor)
    End Sub

    Public Sub Remove(ByVal paletteColor As CPaletteColor)
        List.Remove(paletteColor)
    End Sub

    Default Public Property Items(ByVal index As Integer) As CPaletteColor
        Get
            ' Items are cast back to CPaletteColor, so anything else stored through List fails
            ' here. An index outside 0 to Count - 1 makes CollectionBase throw
            ' ArgumentOutOfRangeException.
            Return CType(List.Item(index), CPaletteColor)
        End Get
        Set(ByVal value As CPaletteColor)
            List.Item(index) = value
        End Set
    End Property
#Region "Custom typedescriptor stuff"


    ''' <summary>
    ''' Each member from here to GetEvents forwards to TypeDescriptor with noCustomTypeDesc True.
    ''' That makes TypeDescriptor use the class's default metadata instead of calling back into this
    ''' ICustomTypeDescriptor implementation and recursing.
    ''' </summary>
    Public Function GetClassName() As String _
       Implements ICustomTypeDescriptor.GetClassName

        Return TypeDescriptor.GetClassName(Me, True)

    End Function


    Public Function GetAttributes() As AttributeCollection _
       Implements ICustomTypeDescriptor.GetAttributes

        Return TypeDescriptor.GetAttributes(Me, True)

    End Function


    Public Function GetComponentName() As String _
       Implements ICustomTypeDescriptor.GetComponentName

        Return TypeDescriptor.GetComponentName(Me, True)

    End Function


    Public Function GetConverter() As TypeConverter _
       Implements ICustomTypeDescriptor.GetConverter

        Return TypeDescriptor.GetConverter(Me, True)

    End Function


    Public Function GetDefaultEvent() As EventDescriptor _
       Implements ICustomTypeDescriptor.GetDefaultEvent

        Return TypeDescriptor.GetDefaultEvent(Me, True)

    End Function


    Public Function GetDefaultProperty() As PropertyDescriptor _
       Implements ICustomTypeDescriptor.GetDefaultProperty

        Return TypeDescriptor.GetDefaultProperty(Me, True)

    End Function


    Public Function GetEditor(ByVal editorBaseType As Type) As Object _
       Implements ICustomTypeDescriptor.GetEditor

        Return TypeDescriptor.GetEditor(Me, editorBaseType, True)

    End Function


    Public Function GetEvents(ByVal attributes() As Attribute) _
       As EventDescriptorCollection Implements ICustomTypeDescriptor.GetEvents

        Return TypeDescriptor.GetEvents(Me, attributes, True)

    End Function


    Public Function GetEvents() As EventDescriptorCollection _
       Implements ICustomTypeDescriptor.GetEvents

        Return TypeDescriptor.GetEvents(Me, True)

    End Function


    Public Function GetPropertyOwner(ByVal pd As PropertyDescriptor) _
       As Object Implements ICustomTypeDescriptor.GetPropertyOwner

        ' Descriptors read entries through the palette itself, so this collection is the owner of
        ' every property.
        Return Me

    End Function

    Public Function GetProperties(ByVal attributes() As Attribute) _
       As PropertyDescriptorCollection Implements ICustomTypeDescriptor.GetProperties


        ' The attribute filter is ignored; the same per-entry collection is returned whatever
        ' attributes are passed.
        Return Me.GetProperties

    End Function


    ' This is the one we're interested in. 
    Public Function GetProperties() As PropertyDescriptorCollection Implements ICustomTypeDescriptor.GetProperties
        Dim prop As Object
        Dim cnt As Object
        ' Built fresh on every call, so the rows track entries added or removed since the last
        ' request.
        Dim propCol As Object = New PropertyDescriptorCollection(Nothing)
        For cnt = 0 To List.Count - 1
            ' Entry n becomes a descriptor named "#n"; for example, the third color gets "#2".
            prop = New CPalettePropertyDescriptor(Me, CInt(cnt))
            propCol.Add(prop)
        Next

        Return propCol
    End Function


#End Region


End Class
' This class represents our custom property descriptor
Public Class CPalettePropertyDescriptor
    Inherits PropertyDescriptor

    ''' <summary>
    ''' Holds only the palette and a position, not the entry, so every member below re-reads the
    ''' entry at that index when asked.
    ''' </summary>
    Private collection As CPalette = Nothing
    Private index As Integer = - 1

    Public Sub New(ByVal coll As CPalette, ByVal idx As Integer)
        ' The base name is "#" plus the index, matching Name below; for index 7 both give "#7".
        MyBase.New(CStr("#" & idx.ToString), Nothing)

        Me.collection = coll
        Me.index = idx
    End Sub

    Public Overrides ReadOnly Property Attributes() As AttributeCollection
        Get
            ' An empty collection: the descriptor contributes no attributes of its own.
            Return New AttributeCollection(Nothing)
        End Get
    End Property

    Public Overrides Function CanResetValue(ByVal component As Object) _
       As Boolean
        Return True
    End Function

    Public Overrides ReadOnly Property ComponentType() As Type
        Get
            Return Me.collection.GetType()
        End Get
    End Property

    Public Overrides ReadOnly Property DisplayName() As String
        Get
            ' The row label is the entry's ColorName, so it follows renames, while Name stays
            ' "#index".
            Dim col As CPaletteColor = Me.collection.Items(Me.index)
            Return col.ColorName
        End Get
    End Property

    Public Overrides ReadOnly Property Description() As String
        Get
            Dim col As CPaletteColor = Me.collection.Items(Me.index)
            ' The description pane shows the entry's RGB text, such as "10, 20, 30".
            Return col.ColorStr
        End Get
    End Property

    Public Overrides Function GetValue(ByVal component As Object) _
       As Object
        ' The component argument is not consulted. The value is the CPaletteColor object itself,
        ' and the ExpandableObjectConverter on that class lets the grid expand it into its own
        ' properties.
        Return Me.collection.Items(Me.index)
    End Function

    Public Overrides ReadOnly Property IsReadOnly() As Boolean
        Get
            Return False
        End Get
    End Property

    Public Overrides ReadOnly Property Name() As String
        Get
            Return "#" + CStr(Me.index.ToString)
        End Get
    End Property

    Public Overrides ReadOnly Property PropertyType() As Type
        Get
            ' Taken from the entry's runtime type, so the grid uses that type's converter and
            ' editor attributes.
            Return Me.collection.Items(Me.index).GetType
        End Get
    End Property

    Public Overrides Sub ResetValue(ByVal component As Object)
    End Sub

    Public Overrides Function ShouldSerializeValue _
       (ByVal component As Object) As Boolean
        Return True
    End Function

    Public Overrides Sub SetValue(ByVal component As Object, _
       ByVal value As Object)
    End Sub

End Class
