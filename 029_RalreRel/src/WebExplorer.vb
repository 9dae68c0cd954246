' Supplies the property-grid plumbing for edited objects: descriptors that wrap the framework's
' own descriptors to give each property a display name read from resource files and to lock some
' properties depending on the state of the edited kernel object. Attribute classes carry the
' resource key and table that DisplayName looks up, and the category text that the grid shows.
' Type converters and a UI editor fill drop-down lists of effects and border frames from the
' parallel arrays of the first selected ClassBasePropertiesObject, paint border previews, and map
' booleans to localized words. CBrowserWindow exposes browser-window settings of a branch,
' checking input and calling PushUndoLink before each change.
Imports System
Imports System.ComponentModel
Imports System.IO
Imports System.Text
Imports System.Drawing
Imports System.Drawing.Design
Imports System.Resources
Imports System.ComponentModel.Design
Imports System.Windows.Forms
Imports System.ComponentModel.Design.Serialization
Imports System.Reflection
Imports System.Globalization
Imports System.Collections.Generic


''' <summary>
''' Wraps a framework PropertyDescriptor and forwards every member to it, except DisplayName, which
''' is resolved from resources, and Attributes, which labels category attributes with a table name
''' before returning them.
''' </summary>
Public Class GlobalizedPropertyDescriptor
    Inherits System.ComponentModel.PropertyDescriptor

  ''' <summary>
  ''' The wrapped descriptor; all forwarding members and the subclass read it, so it must not be
  ''' Nothing.
  ''' </summary>
  Public basePropertyDescriptor As PropertyDescriptor

  Public Sub New(ByRef basePropertyDescriptor As PropertyDescriptor)
    MyBase.New(basePropertyDescriptor)
    Me.basePropertyDescriptor = basePropertyDescriptor
  End Sub

  ''' <summary>
  ''' Returns the wrapped descriptor's own attribute collection, not a copy, after writing into it,
  ''' so the change is visible to anyone holding the same attribute objects.
  ''' </summary>
  Public Overrides ReadOnly Property Attributes() As System.ComponentModel.AttributeCollection
    Get

      Dim a As Attribute
      Dim baseAttributes As AttributeCollection = basePropertyDescriptor.Attributes

      ' On sauvegarde le nom du namespace dans un globalizedcategoryattribute s'il y en a un
      For Each a In baseAttributes
        ' Each GlobalizedCategoryAttribute is given the component's full type name, e.g. Foo.Bar
        ' for type Bar in namespace Foo, every time Attributes is read.
        If TypeOf a Is GlobalizedCategoryAttribute Then
          Dim g As GlobalizedCategoryAttribute = CType(a, GlobalizedCategoryAttribute)
          g.TableName = basePropertyDescriptor.ComponentType.Namespace + "." + basePropertyDescriptor.ComponentType.Name
        End If
      Next a

      Return baseAttributes
    End Get
  End Property


  ''' <summary>
  ''' This member and those below it that are not commented only pass the call through to
  ''' basePropertyDescriptor.
  ''' </summary>
  Public Overrides Function CanResetValue(ByVal component As Object) As Boolean
    Return (basePropertyDescriptor.CanResetValue(component))
  End Function

  Public Overrides ReadOnly Property ComponentType() As System.Type
    Get
      Return (basePropertyDescriptor.ComponentType)
    End Get
  End Property

  ''' <summary>
  ''' Caches the resolved display name; an empty string means it has not been computed yet.
  ''' </summary>
  Dim localizedName As String = ""
  Dim localizedDescription As String = "a"

  ''' <summary>
  ''' Resolution order for the resource table is the GlobalizedPropertyAttribute's Table, then the
  ''' component type's GlobalizedObjectAttribute, then Namespace.TypeName. The key is the
  ''' attribute's Name or else the base DisplayName, and a missing resource falls back to the base
  ''' DisplayName.
  ''' </summary>
  Public Overrides ReadOnly Property DisplayName() As String
    Get

      If localizedName <> "" Then
        Return (localizedName)
      End If

      Dim localString As String

      ' We won't find a resource file with an empty string.
      Dim resourceTable As String = ""
      Dim resourceName As String = ""
      Dim a As Attribute

      ' Only attributes of exactly this type match (no subclasses), and if several are present the
      ' last one read wins.
      For Each a In basePropertyDescriptor.Attributes

        ' First we check for a declared GlobalizedpropertyAttribute to specify
        ' our resource key.
        If a.GetType().Equals(GetType(GlobalizedPropertyAttribute)) Then

          Dim gpa As GlobalizedPropertyAttribute = CType(a, GlobalizedPropertyAttribute)

          resourceName = gpa.Name
          resourceTable = gpa.Table

        End If

      Next a

      ' If no GlobalizedPropertyAttribute was declared we just assume the
      ' Name is the resource key.

      If resourceTable.Length = 0 Then

        ' Only attributes declared directly on the component type are searched (inherit is False),
        ' and only the first one found is used.
        Dim goas() As GlobalizedObjectAttribute = CType((basePropertyDescriptor.ComponentType.GetCustomAttributes(GetType(GlobalizedObjectAttribute), False)), GlobalizedObjectAttribute())
        If (goas.Length > 0) Then
          resourceTable = goas(0).Table
        End If
      End If

      ' Last if we didn't declare any resource file table name, we assume the 
      ' default naming convention.
      If resourceTable.Length = 0 Then

        ' For a component type Bar in namespace Foo this gives the base name Foo.Bar, which
        ' ResourceManager looks up as the Foo.Bar.resources manifest resource in the type's
        ' assembly.
        resourceTable = basePropertyDescriptor.ComponentType.Namespace + "." + basePropertyDescriptor.ComponentType.Name

      End If

      If resourceName.Length = 0 Then

        resourceName = basePropertyDescriptor.DisplayName

      End If

      ' A new ResourceManager is built on each first call per descriptor. GetString throws when no
      ' resource set exists for the base name, and that is caught so localString stays Nothing; an
      ' unknown key simply returns Nothing.
      Dim resourceData As New System.Resources.ResourceManager(resourceTable, basePropertyDescriptor.ComponentType.Assembly)
      Try
        localString = resourceData.GetString(resourceName)
      Catch ex As Exception
      End Try

      ' Either branch stores a non-empty value in normal use, so later calls return the cached
      ' name without another resource lookup.
      If (localString Is Nothing) Then
        localizedName = basePropertyDescriptor.DisplayName
      Else
        localizedName = localString
      End If
      Return (localizedName)
    End Get
  End Property

  Public Overrides Function GetValue(ByVal component As Object) As Object

    Return (basePropertyDescriptor.GetValue(component))

  End Function


  Public Overrides ReadOnly Property IsReadOnly() As Boolean
    Get
      Return (basePropertyDescriptor.IsReadOnly)
    End Get
  End Property

  Public Overrides ReadOnly Property Name() As String
    Get
      Return (basePropertyDescriptor.Name)
    End Get
  End Property

  Public Overrides ReadOnly Property PropertyType() As System.Type
    Get
      Return (basePropertyDescriptor.PropertyType)
    End Get
  End Property

  Public Overrides Sub ResetValue(ByVal component As Object)

    basePropertyDescriptor.ResetValue(component)

  End Sub

  Public Overrides Function ShouldSerializeValue(ByVal component As Object) As Boolean

    Return (basePropertyDescriptor.ShouldSerializeValue(component))

  End Function

  Public Overrides Sub SetValue(ByVal component As Object, ByVal value As Object)

    basePropertyDescriptor.SetValue(component, value)

  End Sub 'SetValue
End Class


''' <summary>
''' A descriptor for properties of a kernel object whose read-only state depends on that object's
''' layout flags, on the kernel mode and on the selection count.
''' </summary>
Public Class GlobalizedBaseObjectPropertyDescriptor
  Inherits GlobalizedPropertyDescriptor


  ''' <summary>
  ''' Asks the object for its kernel through GetKernel; when the object is Nothing, m_kernel stays
  ''' Nothing and the kernel-dependent rules in IsReadOnly are skipped.
  ''' </summary>
  Sub New(ByRef basePropertyDescriptor As PropertyDescriptor, ByVal _object As LMHypKernelWrp9.CLMObject)
    MyBase.New(basePropertyDescriptor)
    m_object = _object
    If Not m_object Is Nothing Then
      m_object.GetKernel(m_kernel)
    End If

  End Sub
  Private m_kernel As LMHypKernelWrp9.CLMKernel

  Private m_object As LMHypKernelWrp9.CLMObject

  Public Overrides ReadOnly Property IsReadOnly() As Boolean
    Get
      ' Rules are checked in order and the first match returns True. For example, Width on an
      ' object whose IsMaximize is True is read-only before any other rule is looked at.
      If (basePropertyDescriptor.Name = "X" Or basePropertyDescriptor.Name = "Y" Or _
         basePropertyDescriptor.Name = "Width" Or basePropertyDescriptor.Name = "Height") _
         AndAlso m_object.IsMaximize = True Then
        Return True
      End If
      ' A non-zero floating value locks the position but leaves Width and Height editable.
      If basePropertyDescriptor.Name = "X" Or basePropertyDescriptor.Name = "Y" Then
        If m_object.floating <> 0 Then
          Return True
        End If
      End If
      ' With autoheight set, Height is locked while Width follows the other rules.
      If basePropertyDescriptor.Name = "Height" Then
        If m_object.autoheight = True Then
          Return True
        End If
      End If


      ' These rules apply only when the kernel reports isjQueryMobileVersion.
      If Not m_kernel Is Nothing AndAlso m_kernel.isjQueryMobileVersion Then
        If basePropertyDescriptor.Name = "Width" AndAlso m_object.IsFullWidth Then
          Return True
        End If

        If (basePropertyDescriptor.Name = "IsFullWidth" Or basePropertyDescriptor.Name = "Margin" Or basePropertyDescriptor.Name = "Margin_Right" _
          Or basePropertyDescriptor.Name = "Margin_Left" Or basePropertyDescriptor.Name = "Margin_Bottom" Or basePropertyDescriptor.Name = "Margin_Top") _
          AndAlso m_object.DockInParent Then
          Return True
        End If


        ' Floating is locked whenever DockInParent is set; the parent object fetched here does not
        ' affect the result.
        If basePropertyDescriptor.Name = "Floating" Then
          Dim parent As LMHypKernelWrp9.CLMObject = Nothing
          parent = CType(m_object.GetParentObject(), LMHypKernelWrp9.CLMObject)
          If m_object.DockInParent Then
            Return True
          End If
        End If

      End If





      ' With GetNSelect above 1, Name, Event_Action and any property edited by a CColorEditor are
      ' locked; otherwise the wrapped descriptor decides.
      If Not m_kernel Is Nothing Then
        If m_kernel.GetNSelect() > 1 Then
          If basePropertyDescriptor.Name = "Name" Then
            Return True

          End If

          If basePropertyDescriptor.Name = "Event_Action" Then
            Return True

          End If

          ' The editor is fetched from the wrapped descriptor, so the check follows the Editor
          ' attribute declared on the property.
          If TypeOf basePropertyDescriptor.GetEditor(GetType(UITypeEditor)) Is CColorEditor Then
            Return True
          End If

          Return MyBase.IsReadOnly
        Else
          Return MyBase.IsReadOnly
        End If

      End If


        ' Reached only when m_kernel is Nothing; MyBase.IsReadOnly is the wrapped descriptor's
        ' IsReadOnly.
        Return MyBase.IsReadOnly

    End Get

  End Property

End Class

''' <summary>
''' Marks a property with the resource key (Name) and resource base name (Table) that
''' GlobalizedPropertyDescriptor.DisplayName uses. An empty or unset Table makes DisplayName fall
''' back to the type-level table.
''' </summary>
Public Class GlobalizedPropertyAttribute
  Inherits Attribute

  Private resourceName As String
  Private resourceDescription As String
  Private resourceTable As String

  Public Sub New(ByVal name As String)
    resourceName = name
  End Sub

  Public Property Name() As String
    Get
      Return resourceName
    End Get
    Set(ByVal Value As String)
      resourceName = Value
    End Set
  End Property

  Public Property Description() As String
    Get
      Return resourceDescription
    End Get
    Set(ByVal Value As String)
      resourceDescription = Value
    End Set
  End Property

  Public Property Table() As String
    Get
      Return resourceTable
    End Get
    Set(ByVal Value As String)
      resourceTable = Value
    End Set
  End Property


  ''' <summary>
  ''' Sets all three values at once; the one-argument constructor leaves Description and Table as
  ''' Nothing.
  ''' </summary>
  Public Sub New(ByVal _Name As String, ByVal Description As String, ByVal Table As String)
    resourceName = _Name
    resourceDescription = Description
    resourceTable = Table
  End Sub 'New 

End Class

''' <summary>
''' Put on a class to give every property of that class a default resource base name, used when the
''' property has no table of its own.
''' </summary>
Public Class GlobalizedObjectAttribute
  Inherits Attribute

  Private resourceTable As String
  Public Sub New()

  End Sub
  ''' <summary>
  ''' Writes the same field as the Table setter.
  ''' </summary>
  Public Sub SetName(ByVal name As String)
    resourceTable = name
  End Sub


  Public Property Table() As String
    Get
      Return resourceTable
    End Get
    Set(ByVal Value As String)
      resourceTable = Value
    End Set
  End Property
End Class

''' <summary>
''' A category attribute whose text comes from a resource lookup made in the constructor instead of
''' the category value.
''' </summary>
Public Class GlobalizedCategoryAttribute
  Inherits System.ComponentModel.CategoryAttribute

  Private m_table As String
  Private m_catlocalize As String

  ''' <summary>
  ''' CategoryAttribute calls this once when Category is first read; the argument is ignored. If the
  ''' lookup returned Nothing, the base class keeps its own value, which is Misc for the
  ''' parameterless base constructor.
  ''' </summary>
  Protected Overrides Function GetLocalizedString(ByVal value As String) As String
    Return m_catlocalize
  End Function



  ''' <summary>
  ''' Looks the key up in the resources tied to ClassBasePropertiesObject.
  ''' </summary>
  Public Sub New(ByVal _cat As String)
    MyBase.New()
    Dim resources As ResourceManager
    resources = New ResourceManager(GetType(ClassBasePropertiesObject))
    m_catlocalize = resources.GetString(_cat)
  End Sub
  ''' <summary>
  ''' Looks the key up in the resources tied to the given type, so a category can come from another
  ''' class's resource file.
  ''' </summary>
  Public Sub New(ByVal _cat As String, ByVal _type As System.Type)
    MyBase.New()
    Dim resources As ResourceManager
    resources = New ResourceManager(_type)
    m_catlocalize = resources.GetString(_cat)
  End Sub


  ''' <summary>
  ''' Filled in by GlobalizedPropertyDescriptor.Attributes with the component's full type name.
  ''' </summary>
  Public Property TableName() As String
    Get
      Return m_table
    End Get
    Set(ByVal value As String)
      m_table = value
    End Set
  End Property
End Class

''' <summary>
''' Supplies the fixed drop-down list of effects for the effect property of a
''' ClassBasePropertiesObject.
''' </summary>
Public Class EffectList
  Inherits StringConverter

  'Client Description
  '===============================================================
  'Callback of datagrid property list 
  ' Indicates whether a complete list of valid values can be retrieved.
  ' Return true if you can return a standard set of values
  ' CLIENT MODIFICATION HERE TO ADD NEW EFFECT 
  '===============================================================
  Public Overloads Overrides Function GetStandardValuesSupported(ByVal context As ITypeDescriptorContext) As Boolean
    Return True
  End Function

  ' Indicates whether the list of standard values returned from 
  ' GetStandardValues is an exclusive list. Return true if you have a complete list of valid values otherwise false. 
  ' This can indicate whether we should allow free-form values 
  '===============================================================
  Public Overloads Overrides Function GetStandardValuesExclusive(ByVal context As ITypeDescriptorContext) As Boolean
    Return True
  End Function

  ''' <summary>
  ''' m_ListIDApp and m_ListEffects are parallel arrays: entry i of the result comes from
  ''' m_ListEffects(i) when m_ListIDApp(i) is not excluded.
  ''' </summary>
  Public Overloads Overrides Function GetStandardValues(ByVal context As ITypeDescriptorContext) As StandardValuesCollection
    ' CLIENT MODIFICATION HERE TO ADD NEW EFFECT 
    Dim a As ClassBasePropertiesObject
    ' With several objects selected the grid passes an array, and only its first element supplies
    ' the list.
    If TypeOf context.Instance Is Array Then
      Dim myarray As Array = CType(context.Instance, Array)

      a = CType(myarray(0), ClassBasePropertiesObject)
    Else
      a = CType(context.Instance, ClassBasePropertiesObject)
    End If

    Dim ListBox As String()

    ' Returns an empty collection when no effect names are loaded.
    If a.m_ListEffects Is Nothing Then
      Return New StandardValuesCollection(Nothing)
    End If
    Dim i As Integer
    Dim ubnd As Integer
    For i = 0 To UBound(a.m_ListIDApp)
      ' IDs 1 to 15, 23, 28 and 29 are left out. For IDs {3, 16, 23, 30}, only the effects at
      ' positions 1 and 3 are kept.
      If (a.m_ListIDApp(i) >= 1 And a.m_ListIDApp(i) <= 15) Or a.m_ListIDApp(i) = 23 Or a.m_ListIDApp(i) = 28 Or a.m_ListIDApp(i) = 29 Then

      Else

        If ListBox Is Nothing Then
          ubnd = 0
        Else
          ubnd = UBound(ListBox) + 1
        End If
        ' The array grows by one for each kept entry; if nothing is kept it stays Nothing and an
        ' empty collection results.
        ReDim Preserve ListBox(ubnd)
        ListBox(ubnd) = a.m_ListEffects(i)
      End If
    Next
    Return New StandardValuesCollection(ListBox)
  End Function

End Class


''' <summary>
''' Draws a small preview image of the selected border frame next to its name in the property grid.
''' </summary>
Public Class EditorBorderFrameList

  Inherits System.Drawing.Design.UITypeEditor
  Public Overloads Overrides Function GetPaintValueSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
    Return True
  End Function

  Public Overrides Sub PaintValue(ByVal e As PaintValueEventArgs)

    Dim a As ClassBasePropertiesObject
    ' As in the converters, a multi-selection array is reduced to its first object.
    If TypeOf e.Context.Instance Is Array Then
      Dim myarray As Array = CType(e.Context.Instance, Array)

      a = CType(myarray(0), ClassBasePropertiesObject)
    Else
      a = CType(e.Context.Instance, ClassBasePropertiesObject)
    End If

    Dim idsharedmemory As Integer = 0

    Dim j As Object
    ' Finds the index of the logical name equal to the painted value; if names repeat, the last
    ' match wins.
    For j = 0 To UBound(a.m_ListBorderLogicName)

      If e.Value = a.m_ListBorderLogicName(CInt(j)) Then
        idsharedmemory = CInt(j)

      End If

    Next
    Dim nomfichier As String
    ' Index 0 is treated the same as no match, so nothing is drawn for the first list entry.
    If idsharedmemory <> 0 Then

      ' The path, physical name and .jpg are joined as they are, so the path must end with its
      ' separator. For example, borders\ and f1 give borders\f1.jpg.
      nomfichier = a.m_ListBorderPath(idsharedmemory) + a.m_ListBorderPhysName(idsharedmemory) + ".jpg"
      GC.WaitForPendingFinalizers()
      Dim m_Bitmap As New Bitmap(nomfichier)

      m_Bitmap.MakeTransparent()

      e.Graphics.DrawImage(m_Bitmap, e.Bounds)
      ' Disposing right after drawing releases the file, which Bitmap keeps open while the object
      ' is alive.
      m_Bitmap.Dispose()
      m_Bitmap = Nothing

    End If

  End Sub
End Class
''' <summary>
''' Lists the logical border names as a fixed drop-down, with the same first-object rule used for
''' multi-selection.
''' </summary>
Public Class BorderFrameList
  Inherits StringConverter

  Public Overloads Overrides Function GetStandardValuesSupported(ByVal context As ITypeDescriptorContext) As Boolean
    Return True
  End Function

  Public Overloads Overrides Function GetStandardValuesExclusive(ByVal context As ITypeDescriptorContext) As Boolean
    Return True
  End Function

  Public Overloads Overrides Function GetStandardValues(ByVal context As ITypeDescriptorContext) As StandardValuesCollection

    Dim a As ClassBasePropertiesObject

    If TypeOf context.Instance Is Array Then
      Dim myarray As Array = CType(context.Instance, Array)

      a = CType(myarray(0), ClassBasePropertiesObject)
    Else
      a = CType(context.Instance, ClassBasePropertiesObject)
    End If

    ' The null check is on the physical-name array while the list returned is the logical-name
    ' array; both are expected to be loaded together.
    If a.m_ListBorderPhysName Is Nothing Then
      Return New StandardValuesCollection(Nothing)
    End If

    Return New StandardValuesCollection(a.m_ListBorderLogicName)
  End Function
End Class


''' <summary>
''' Shows booleans as the localized strings RES_BOOL_TRUE and RES_BOOL_FALSE and reads them back.
''' </summary>
Public Class TrueFalseConverter
  Inherits System.ComponentModel.BooleanConverter

  Private valtrue As String
  Private valfalse As String

  Public Overloads Overrides Function CanConvertFrom(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal sourceType As System.Type) As Boolean

    If sourceType Is GetType(String) Then
      Return True
    End If
    Return MyBase.CanConvertFrom(context, sourceType)
  End Function

  Public Overloads Overrides Function ConvertFrom(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object) As Object

    ' Only an exact match of the localized false text gives False; any other string, including an
    ' empty or misspelt one, converts to True.
    If TypeOf value Is String Then
      Dim s As String = CStr(value)
      If s = valfalse Then
        Return False
      Else
        Return True
      End If
    End If
    ' Always call base, even if you can't convert.
    Return MyBase.ConvertFrom(context, culture, value)

  End Function



  Public Overloads Overrides Function ConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object

    ' Only conversion to String of a real Boolean is localized; everything else goes to
    ' BooleanConverter.
    If destinationType Is GetType(String) AndAlso TypeOf value Is Boolean Then
      If value = False Then
        Return valfalse
      Else
        Return valtrue
      End If
    End If
    ' Always check the value parameter before using it. 
    ' Always call the base type, even if you can't convert.
    Return MyBase.ConvertTo(context, culture, value, destinationType)
  End Function

  ''' <summary>
  ''' Both strings are loaded once per converter instance from ClassBasePropertiesObject's resources
  ''' for the current UI culture.
  ''' </summary>
  Public Sub New()
    Dim resources As ResourceManager
    resources = New ResourceManager(GetType(ClassBasePropertiesObject))

    valtrue = resources.GetString("RES_BOOL_TRUE")
    valfalse = resources.GetString("RES_BOOL_FALSE")

  End Sub
End Class
''' <summary>
''' The exclusive flag stops free-text entry, so only values from a standard-values list can be
''' chosen.
''' </summary>
Public Class StringComboNoEditableConverter
  Inherits System.ComponentModel.StringConverter

  Public Overloads Overrides Function GetStandardValuesSupported(ByVal context As ITypeDescriptorContext) As Boolean
    Return True
  End Function

  Public Overloads Overrides Function GetStandardValuesExclusive(ByVal context As ITypeDescriptorContext) As Boolean
    Return True

  End Function

End Class
''' <summary>
''' Standard values are not supported, so the grid offers no drop-down list for these strings.
''' </summary>
Public Class FilenameNoEditableConverter
  Inherits System.ComponentModel.StringConverter

  Public Overloads Overrides Function GetStandardValuesSupported(ByVal context As ITypeDescriptorContext) As Boolean
    Return False
  End Function

  Public Overloads Overrides Function GetStandardValuesExclusive(ByVal context As ITypeDescriptorContext) As Boolean
    Return True

  End Function

End Class

''' <summary>
''' Edits the browser-window settings of a branch. m_kernel and m_branch must be set before any
''' property is used, because the constructor sets neither.
''' </summary>
<TypeConverter(GetType(CBrowserWindowExpandableObjectConverter))> _
Public Class CBrowserWindow
  Inherits GlobalizedObject
  ''' <summary>
  ''' Supplies the error-message and caption texts for the setters.
  ''' </summary>
  Private m_ResMan As New ResourceManager(GetType(CBrowserWindow))
  Public m_kernel As LMHypKernelWrp9.CLMKernel
  Public m_branch As LMHypKernelWrp9.CLMBranch


  <TypeConverter(GetType(TrueFalseConverter))> _
    Public Property BrowserStatus() As Boolean
    Get
      Return m_branch.BrowserStatus
    End Get

    Set(ByVal Value As Boolean)
      ' Every setter calls PushUndoLink on the branch before it changes anything; setters that
      ' reject input exit first, so nothing is pushed for them.
      m_kernel.PushUndoLink(m_branch, True)
      m_branch.BrowserStatus = Value
    End Set
  End Property

  <TypeConverter(GetType(TrueFalseConverter))> _
  Public Property BrowserMenuBar() As Boolean
    Get
      Return m_branch.BrowserMenuBar

    End Get

    Set(ByVal Value As Boolean)
      m_kernel.PushUndoLink(m_branch, True)
      m_branch.BrowserMenuBar = Value
    End Set
  End Property

  <TypeConverter(GetType(TrueFalseConverter))> _
  Public Property BrowserToolBar() As Boolean
    Get
      Return m_branch.BrowserToolBar

    End Get

    Set(ByVal Value As Boolean)
      m_kernel.PushUndoLink(m_branch, True)
      m_branch.BrowserToolBar = Value
    End Set
  End Property

  <TypeConverter(GetType(TrueFalseConverter))> _
    Public Property BrowserScrollBar() As Boolean
    Get
      Return m_branch.BrowserScrollBar

    End Get

    Set(ByVal Value As Boolean)
      m_kernel.PushUndoLink(m_branch, True)
      m_branch.BrowserScrollBar = Value
    End Set
  End Property

  <TypeConverter(GetType(TrueFalseConverter))> _
  Public Property BrowserResizeEnable() As Boolean
    Get
      Return m_branch.BrowserResizeEnable
    End Get

    Set(ByVal Value As Boolean)
      m_kernel.PushUndoLink(m_branch, True)
      m_branch.BrowserResizeEnable = Value
    End Set
  End Property

  <TypeConverter(GetType(TrueFalseConverter))> _
  Public Property BrowserSetDefaultWH() As Boolean
    Get
      Return m_branch.BrowserSetDefaultWH

    End Get

    Set(ByVal Value As Boolean)
      m_kernel.PushUndoLink(m_branch, True)
      m_branch.BrowserSetDefaultWH = Value
    End Set
  End Property

  ''' <summary>
  ''' Held as an Integer on the branch but shown as a String. Input must convert with CInt to a
  ''' value from 0 to 10000.
  ''' </summary>
  Public Property BrowserW() As String
    Get
      Return m_branch.BrowserW
    End Get

    Set(ByVal Value As String)
      Dim value1 As Integer
      Try
        ' Non-numeric text throws inside CInt and an out-of-range value throws on purpose; both
        ' end in the same message box and leave the branch unchanged. For example, 10001 is
        ' rejected and 250 is stored.
        value1 = CInt(Value)
        If value1 < 0 Or value1 > 10000 Then
          Throw New Exception("badwidth")
        End If
      Catch e As Exception
        MsgBox(m_ResMan.GetString("RES_URL_BAD_WIDTH"), MsgBoxStyle.Exclamation, m_ResMan.GetString("RES_ERROR"))
        Exit Property
      End Try


      m_kernel.PushUndoLink(m_branch, True)
      m_branch.BrowserW = value1
    End Set
  End Property

  ''' <summary>
  ''' Checked the same way as BrowserW: 0 to 10000 inclusive, otherwise a message and no change.
  ''' </summary>
  Public Property BrowserH() As String
    Get
      Return m_branch.BrowserH
    End Get

    Set(ByVal Value As String)
      Dim value1 As Integer
      Try
        value1 = CInt(Value)
        If value1 < 0 Or value1 > 10000 Then
          Throw New Exception("badheight")
        End If
      Catch e As Exception
        MsgBox(m_ResMan.GetString("RES_URL_BAD_HEIGHT"), MsgBoxStyle.Exclamation, m_ResMan.GetString("RES_ERROR"))
        Exit Property
      End Try


      m_kernel.PushUndoLink(m_branch, True)
      m_branch.BrowserH = value1
    End Set
  End Property

  Public Property BrowserWindowName() As String
    Get
      Return m_branch.BrowserWindowName
    End Get

    Set(ByVal Value As String)
      ' The name is checked by IsObjectNameValid against the kernel; a failure shows the
      ' invalid-name message and stores nothing.
      Dim gen As New VBHelpers
      If Not gen.IsObjectNameValid(m_kernel, Value) Then
        MsgBox(m_ResMan.GetString("RES_GENERAL_BAD_JAVASCRIPT_NAME"), MsgBoxStyle.Exclamation, m_ResMan.GetString("RES_ERROR"))
        Exit Property
      End If

      m_kernel.PushUndoLink(m_branch, True)
      m_branch.BrowserWindowName = Value
    End Set
  End Property


  ''' <summary>
  ''' An empty string is returned, so wherever this object is shown as text it shows nothing.
  ''' </summary>
  Public Overrides Function ToString() As String

    Return ""
  End Function

  Public Sub New()
  End Sub

End Class
