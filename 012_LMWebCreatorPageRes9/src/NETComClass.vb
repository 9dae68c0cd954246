' Exposes a page object to a Windows Forms property grid and to COM clients through a wrapper
' class whose properties read from and write to the wrapped object in m_object. SetObject hands
' the object to the base class and Init hands over the kernel and the grid, and the getters and
' setters then work through m_object and m_kernel. When the grid asks for properties, a filtered
' descriptor list is built once, each entry is wrapped in ObjectPropertyDescriptor, and the list
' is cached in globalizedProps. Setters record undo state on the kernel, change the object, and
' then ask the kernel to reposition floating boxes or regenerate objects.
Imports LMHypKernelWrp9
Imports RalreRel
Imports LMHypPageWRP9
Imports System.Drawing.Design
Imports System.Resources
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Windows.Forms
<ComClass("F03FA227-A365-4C6C-9741-A33F55FFA0AC", "E861BF74-6CF3-4000-B00A-276C310A177D", "87A09140-F729-42E6-B11F-7C068C3701D7")> _
Public Class NETComClass
    Inherits ClassBasePropertiesObject
#Region " COM GUIDs "
    ' These  GUIDs provide the COM identity for this class 
    ' and its COM interfaces. If you change them, existing 
    ' clients will no longer be able to access the class.
    Public Const ClassId As String = "F03FA227-A365-4C6C-9741-A33F55FFA0AC"
    Public Const InterfaceId As String = "E861BF74-6CF3-4000-B00A-276C310A177D"
    Public Const EventsId As String = "87A09140-F729-42E6-B11F-7C068C3701D7"
    ''' <summary>
    ''' Looks up localized strings named under "LMWebCreatorPageRes9.strings" in the resources of
    ''' the assembly that defines the runtime type.
    ''' </summary>
    Public m_ResMan As ResourceManager = New System.Resources.ResourceManager("LMWebCreatorPageRes9.strings", Me.GetType().Assembly)
#End Region
    ''' <summary>
    ''' Passes the object to SetObjectBase and reports True in every case, so a caller cannot detect
    ''' failure from the result.
    ''' </summary>
    Public Function SetObject(ByRef obj As Object) As Boolean
        SetObjectBase(obj)
        Return True
    End Function
    Public Overrides Sub Init(ByVal _kernel As Object, ByVal _propertygrid As System.Windows.Forms.PropertyGrid)
        MyBase.Init(_kernel, _propertygrid)
    End Sub
    ''' <summary>
    ''' Builds the descriptor list only when globalizedProps is Nothing, and both overloads share
    ''' that cache, so the filter of whichever overload runs first applies to later calls of either.
    ''' This overload always leaves out IsFullWidth, LineBreak and IsChildsAlign. It leaves out
    ''' Width only while the kernel reports isjQueryMobileVersion.
    ''' </summary>
    Public Overloads Overrides Function DerivedClassGetPropertiesParam(ByVal attributes() As Attribute) As PropertyDescriptorCollection
        Dim baseDescriptors As PropertyDescriptorCollection
        Dim currentDescriptor As PropertyDescriptor
        If (globalizedProps Is Nothing) Then

            baseDescriptors = TypeDescriptor.GetProperties(Me, attributes, True)

            globalizedProps = New PropertyDescriptorCollection(Nothing)
            For Each currentDescriptor In baseDescriptors
                ' An empty branch drops the property. For example, Width with
                ' isjQueryMobileVersion false falls through to Else and is kept.
                If (m_kernel.isjQueryMobileVersion And currentDescriptor.Name = "Width") Then

                ElseIf (currentDescriptor.Name = "IsFullWidth") Then

                ElseIf (currentDescriptor.Name = "LineBreak") Then

                ElseIf (currentDescriptor.Name = "IsChildsAlign") Then

                Else
                    ' Wrapping binds each descriptor to the page object, so the read-only rules in
                    ' ObjectPropertyDescriptor apply in the grid.
                    globalizedProps.Add(New ObjectPropertyDescriptor(currentDescriptor, m_object))
                End If
            Next
        End If
        Return globalizedProps
    End Function
    ''' <summary>
    ''' Unlike the attribute overload, this one keeps LineBreak and IsChildsAlign and drops only
    ''' IsFullWidth, plus Width in the isjQueryMobileVersion case.
    ''' </summary>
    Public Overloads Overrides Function DerivedClassGetProperties() As PropertyDescriptorCollection
        Dim baseDescriptors As PropertyDescriptorCollection
        Dim currentDescriptor As PropertyDescriptor
        If (globalizedProps Is Nothing) Then

            baseDescriptors = TypeDescriptor.GetProperties(Me, True)

            globalizedProps = New PropertyDescriptorCollection(Nothing)
            For Each currentDescriptor In baseDescriptors
                If (m_kernel.isjQueryMobileVersion And currentDescriptor.Name = "Width") Then

                ElseIf (currentDescriptor.Name = "IsFullWidth") Then

                Else
                    globalizedProps.Add(New ObjectPropertyDescriptor(currentDescriptor, m_object))
                End If
            Next
        End If
        Return globalizedProps
    End Function
#Region "ILMObject"
    <Browsable(False)> Public Overloads ReadOnly Property [RollOver]() As String
        Get
            Return MyBase.RollOver
        End Get
    End Property
    ''' <summary>
    ''' Uses the object's floating value as an index into m_ResFloating to get the text shown.
    ''' </summary>
    <Browsable(False)> Public ReadOnly Property [Floating]() As String
        Get
            Return [m_ResFloating](m_object.floating)
        End Get
    End Property
    ''' <summary>
    ''' Gives True only for kDisplayBlock; every other display mode reads as False.
    ''' </summary>
    <Browsable(False)> Public ReadOnly Property [Display]() As Boolean
        Get
            If m_object.Display = EnumDisplay.kDisplayBlock Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property
    <Browsable(False)> Public ReadOnly Property [Margin]() As String
        Get
            Return m_object.margin
        End Get
    End Property
    <Browsable(False)> Public ReadOnly Property [Margin_Left]() As String
        Get
            Return m_object.margin_left
        End Get
    End Property
    <Browsable(False)> Public ReadOnly Property [Margin_Top]() As String
        Get
            Return m_object.margin_top
        End Get
    End Property
    <Browsable(False)> Public ReadOnly Property [Margin_Right]() As String
        Get
            Return m_object.margin_right
        End Get
    End Property
    <Browsable(False)> Public ReadOnly Property [Margin_Bottom]() As String
        Get
            Return m_object.margin_bottom
        End Get
    End Property
    <Browsable(True), GlobalizedCategory("CAT_CHILDREN_ALIGNMENT")> Public Overloads Overrides Property [Padding]() As Integer
        Get
            Return MyBase.Padding
        End Get
        Set(ByVal Value As Integer)
            ' The undo snapshot of the whole object is taken before the base setter changes it, so
            ' undo restores the previous padding. Boxes are then placed again so that neighbours
            ' follow the new spacing. The other padding setters repeat this order.
            m_kernel.PushUndoModifyObject(m_object, True)
            MyBase.Padding = Value
            m_kernel.PlaceFloatingBoxs()
        End Set
    End Property
    <Browsable(True), GlobalizedCategory("CAT_CHILDREN_ALIGNMENT")> Public Overloads Overrides Property [Padding_Left]() As Integer
        Get
            Return MyBase.Padding_Left
        End Get
        Set(ByVal Value As Integer)
            m_kernel.PushUndoModifyObject(m_object, True)
            MyBase.Padding_Left = Value
            m_kernel.PlaceFloatingBoxs()
        End Set
    End Property
    <Browsable(True), GlobalizedCategory("CAT_CHILDREN_ALIGNMENT")> Public Overloads Overrides Property [Padding_Top]() As Integer
        Get
            Return MyBase.Padding_Top
        End Get
        Set(ByVal Value As Integer)
            m_kernel.PushUndoModifyObject(m_object, True)
            MyBase.Padding_Top = Value
            m_kernel.PlaceFloatingBoxs()
        End Set
    End Property
    <Browsable(True), GlobalizedCategory("CAT_CHILDREN_ALIGNMENT")> Public Overloads Overrides Property [Padding_Right]() As Integer
        Get
            Return MyBase.Padding_Right
        End Get
        Set(ByVal Value As Integer)
            m_kernel.PushUndoModifyObject(m_object, True)
            MyBase.Padding_Right = Value
            m_kernel.PlaceFloatingBoxs()
        End Set
    End Property
    <Browsable(True), GlobalizedCategory("CAT_CHILDREN_ALIGNMENT")> Public Overloads Overrides Property [Padding_Bottom]() As Integer
        Get
            Return MyBase.Padding_Bottom
        End Get
        Set(ByVal Value As Integer)
            m_kernel.PushUndoModifyObject(m_object, True)
            MyBase.Padding_Bottom = Value
            m_kernel.PlaceFloatingBoxs()
        End Set
    End Property

    ''' <summary>
    ''' Hidden from the grid but reachable through COM. The undo entry stores the old boolean before
    ''' the change is tried. Any exception from the assignment, the grid refresh or the box
    ''' placement is swallowed, so the setter never throws.
    ''' </summary>
    <Browsable(False), TypeConverterAttribute(GetType(TrueFalseConverter)), GlobalizedCategory("CAT_DIMENSIONS")> Public Property [AutoHeight]() As Boolean
        Get
            Return m_object.autoheight
        End Get
        Set(ByVal Value As Boolean)
            Dim objectname As String
            objectname = m_object.ObjectName
            m_kernel.PushUndoPropertyBoolean(objectname, "autoheight", m_object.autoheight, True)
            Try
                m_object.autoheight = Value
                m_propertygrid.Refresh()
                m_kernel.PlaceFloatingBoxs()
            Catch
            End Try
        End Set
    End Property
    <GlobalizedCategory("CAT_DIMENSIONS")> Public Property [MinHeight]() As String
        Get
            Return m_object.min_height
        End Get
        Set(ByVal Value As String)
            Dim objectname As String
            Dim oldminheight = m_object.min_height
            objectname = m_object.ObjectName
            ' The old min_height is kept and recorded as the undo value once the new string has been
            ' assigned. A failed assignment pushes no undo entry and is passed on to the caller.
            Try
                m_object.min_height = Value
                m_kernel.PushUndoPropertyLong(objectname, "min_height", oldminheight, True)
                m_kernel.PlaceFloatingBoxs()
            Catch
                Throw
            End Try
        End Set
    End Property
    <Browsable(False)> Public ReadOnly Property [X]() As String
        Get
            Return m_object.x
        End Get
    End Property
    <Browsable(False)> Public ReadOnly Property [Y]() As String
        Get
            Return m_object.y
        End Get
    End Property
    <GlobalizedCategory("CAT_DIMENSIONS")> Public Overloads Property [Width]() As String
        Get
            Return MyBase.Width
        End Get
        Set(ByVal Value As String)
            Dim objectname As String
            Dim newheight, newwidth, newx, newy As Integer
            objectname = m_object.ObjectName
            Try
                ' With zero inputs, the first call fills newx, newy, newwidth and newheight from
                ' the element's current geometry. The second call converts them back to element
                ' values, with the new width string put in place of the full width. Only the
                ' resulting width is stored on the object.
                m_object.CalculElementToFullSize(0, 0, 0, 0, newx, newy, newwidth, newheight)
                m_object.CalculFullSizeToElement(newx, newy, Value, newheight, newx, newy, newwidth, newheight)
                ' The undo snapshot is pushed only after both conversions succeed, so a rejected
                ' width string leaves no undo entry.
                m_kernel.PushUndoModifyObject(m_object, True)
                m_object.w = newwidth
            Catch
                Throw
            End Try
            ' These calls run only when the conversion succeeded; a failure is passed on to the
            ' caller.
            m_kernel.ReflectSizeChange(objectname)
            m_kernel.RegenerateObjects()
        End Set
    End Property
    ''' <summary>
    ''' Follows the same two-step conversion as Width, but puts the new string in the height slot
    ''' and stores only the resulting height.
    ''' </summary>
    <GlobalizedCategory("CAT_DIMENSIONS")> Public Overloads Property [Height]() As String
        Get
            Return MyBase.Height
        End Get
        Set(ByVal Value As String)
            Dim objectname As String
            Dim newheight, newwidth, newx, newy As Integer
            objectname = m_object.ObjectName
            Try
                m_object.CalculElementToFullSize(0, 0, 0, 0, newx, newy, newwidth, newheight)
                m_object.CalculFullSizeToElement(newx, newy, newwidth, Value, newx, newy, newwidth, newheight)
                m_kernel.PushUndoModifyObject(m_object, True)
                m_object.h = newheight
            Catch
                Throw
            End Try
            ' These calls run after the Try only when the conversion succeeded.
            m_kernel.ReflectSizeChange(objectname)
            m_kernel.RegenerateObjects()
        End Set
    End Property
    ''' <summary>
    ''' Shown in the alignment category, but the attribute-filtered descriptor list leaves it out.
    ''' </summary>
    <GlobalizedCategory("CAT_CHILDREN_ALIGNMENT"), Browsable(True)> Public Overloads Overrides Property [IsChildsAlign]() As String
        Get
            Return MyBase.IsChildsAlign
        End Get
        Set(ByVal value As String)
            MyBase.IsChildsAlign = value
        End Set
    End Property
    <Browsable(False)> Public ReadOnly Property [Name]() As String
        Get
            Return MyBase.Name
        End Get
    End Property

    <Browsable(False)> Public ReadOnly Property [Clear]() As String
        Get
            Return MyBase.Clear
        End Get
    End Property

    <Browsable(False)> Public ReadOnly Property [Visible]() As Boolean
        Get
            Return MyBase.Visible
        End Get
    End Property
    <Browsable(False)> Public ReadOnly Property [PublishOnInternet]() As Boolean
        Get
            Return MyBase.Visible
        End Get
    End Property
    <Browsable(False)> Public ReadOnly Property [Delai_App]() As String
        Get
            Return MyBase.Delai_App
        End Get
    End Property
    <Browsable(False)> Public ReadOnly Property [Delai_DisApp]() As String
        Get
            Return MyBase.Delai_DisApp
        End Get
    End Property
    <Browsable(False)> Public ReadOnly Property [Maximize]() As Boolean
        Get
            Return m_object.IsMaximize
        End Get
    End Property
    ''' <summary>
    ''' Assignments are accepted and ignored; the value always comes from the base class.
    ''' </summary>
    <Browsable(False)> Public Overloads Property [Effect]() As String
        Get
            Return MyBase.Effect
        End Get
        Set(ByVal Value As String)

        End Set
    End Property
    <Browsable(False)> Public Overloads ReadOnly Property [ToolTip]() As String
        Get
            Return MyBase.ToolTip
        End Get
    End Property
#End Region
End Class

''' <summary>
''' Adds read-only rules that depend on the current page settings to the base globalized descriptor.
''' </summary>
Public Class ObjectPropertyDescriptor
    Inherits GlobalizedBaseObjectPropertyDescriptor
    Private m_kernel As CLMKernel
    Private m_object As CLMObject
    Public Sub New(ByRef basePropertyDescriptor As PropertyDescriptor, ByVal _object As CLMObject)
        MyBase.New(basePropertyDescriptor, _object)
        m_object = _object
        ' The kernel is obtained from the object itself rather than passed in.
        m_object.GetKernel(m_kernel)
    End Sub
    ''' <summary>
    ''' Reads the wrapped object as a CLMPage. The login, password, session time and password error
    ''' fields are read-only while IsPassword is False. When IsPassword is True, these cases fall
    ''' through to the base rule. Metatags is read-only exactly when UseProjectMeta is True, so the
    ''' page's own meta tags can only be edited when the project's are not used.
    ''' </summary>
    Public Overrides ReadOnly Property IsReadOnly() As Boolean
        Get
            Dim mypageobject As CLMPage
            mypageobject = m_object
            Select Case basePropertyDescriptor.Name
                Case "PageLogin"
                    If (mypageobject.IsPassword = False) Then
                        Return True
                    End If
                Case "PagePassword"
                    If (mypageobject.IsPassword = False) Then
                        Return True
                    End If
                Case "TimeSession"
                    If (mypageobject.IsPassword = False) Then
                        Return True
                    End If
                Case "PasswordPageError"
                    If (mypageobject.IsPassword = False) Then
                        Return True
                    End If
                Case "Metatags"
                    Return mypageobject.UseProjectMeta
            End Select
            ' Reached by any property not named above and by the password fields when IsPassword
            ' is True.
            Return MyBase.IsReadOnly
        End Get
    End Property
End Class
