Imports System.ComponentModel

''' <summary>
''' Base of the classes shown in a property grid. The grid asks the object itself for its
''' properties (ICustomTypeDescriptor); they come from DerivedClassGetProperties*, which by default
''' wraps each property in a GlobalizedPropertyDescriptor so its name is read from the resources.
''' The list is built once and kept in globalizedProps; setting it to Nothing rebuilds it.
''' </summary>
Public Class GlobalizedObject
    Implements ICustomTypeDescriptor

    Public globalizedProps As PropertyDescriptorCollection

    Public Overridable Function DerivedClassGetPropertiesParam(ByVal attributes() As Attribute) As PropertyDescriptorCollection
        If globalizedProps Is Nothing Then
            globalizedProps = Globalize(TypeDescriptor.GetProperties(Me, attributes, True))
        End If
        Return globalizedProps
    End Function

    Public Overridable Function DerivedClassGetProperties() As PropertyDescriptorCollection
        If globalizedProps Is Nothing Then
            globalizedProps = Globalize(TypeDescriptor.GetProperties(Me, True))
        End If
        Return globalizedProps
    End Function

    Private Function Globalize(ByVal baseProps As PropertyDescriptorCollection) As PropertyDescriptorCollection
        Dim props As New PropertyDescriptorCollection(Nothing)
        For Each oProp As PropertyDescriptor In baseProps
            props.Add(New GlobalizedPropertyDescriptor(oProp))
        Next
        Return props
    End Function

    Public Function GetProperties(ByVal attributes() As Attribute) As PropertyDescriptorCollection Implements ICustomTypeDescriptor.GetProperties
        Return DerivedClassGetPropertiesParam(attributes)
    End Function

    Public Function GetProperties() As PropertyDescriptorCollection Implements ICustomTypeDescriptor.GetProperties
        Return DerivedClassGetProperties()
    End Function

    Public Function GetAttributes() As AttributeCollection Implements ICustomTypeDescriptor.GetAttributes
        Return TypeDescriptor.GetAttributes(Me, True)
    End Function

    Public Function GetClassName() As String Implements ICustomTypeDescriptor.GetClassName
        Return TypeDescriptor.GetClassName(Me, True)
    End Function

    Public Function GetComponentName() As String Implements ICustomTypeDescriptor.GetComponentName
        Return TypeDescriptor.GetComponentName(Me, True)
    End Function

    Public Function GetConverter() As TypeConverter Implements ICustomTypeDescriptor.GetConverter
        Return TypeDescriptor.GetConverter(Me, True)
    End Function

    Public Function GetDefaultEvent() As EventDescriptor Implements ICustomTypeDescriptor.GetDefaultEvent
        Return TypeDescriptor.GetDefaultEvent(Me, True)
    End Function

    Public Function GetDefaultProperty() As PropertyDescriptor Implements ICustomTypeDescriptor.GetDefaultProperty
        Return TypeDescriptor.GetDefaultProperty(Me, True)
    End Function

    Public Function GetEditor(ByVal editorBaseType As Type) As Object Implements ICustomTypeDescriptor.GetEditor
        Return TypeDescriptor.GetEditor(Me, editorBaseType, True)
    End Function

    Public Function GetEvents(ByVal attributes() As Attribute) As EventDescriptorCollection Implements ICustomTypeDescriptor.GetEvents
        Return TypeDescriptor.GetEvents(Me, attributes, True)
    End Function

    Public Function GetEvents() As EventDescriptorCollection Implements ICustomTypeDescriptor.GetEvents
        Return TypeDescriptor.GetEvents(Me, True)
    End Function

    Public Function GetPropertyOwner(ByVal pd As PropertyDescriptor) As Object Implements ICustomTypeDescriptor.GetPropertyOwner
        Return Me
    End Function
End Class
