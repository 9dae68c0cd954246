' Wraps one kernel mask color, chosen by its index, as an object a PropertyGrid can edit. Each
' getter reads the color's red, green, blue, transparency and name from the kernel with
' GetMaskColorAt. Each setter reads the current values, changes one part and writes all of them
' back with SetMaskColorAt. When realtime is set, setters first push a palette undo step, and RGB
' and transparency changes then ask the kernel to regenerate objects. Property descriptors are
' wrapped in CPaletteColorPropertyDescriptor, so ColorName is editable only for indices 10 and up.
Imports System.ComponentModel
Imports System.Drawing.Design

<TypeConverter(GetType(ExpandableObjectConverter)), Editor(GetType(PaletteColorEditor), GetType(UITypeEditor))> _
Public Class CPaletteColor
    Inherits GlobalizedObject

    Private m_ResMan As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(CPaletteColor))
    ''' <summary>
    ''' Set while a setter writes the old name back after a rejected edit, so the nested ColorName
    ''' call skips the confirmation dialog for indices 10 and up.
    ''' </summary>
    Private m_skipWarn As Boolean = False
    Public m_kernel As LMHypKernelWrp9.CLMKernel
    Public m_propertygrid As System.Windows.Forms.PropertyGrid
    Private m_colorIndex As Integer
    Private m_control As System.Windows.Forms.Control
    Private m_realtime As Boolean
    ''' <summary>
    ''' Owning palette, used to raise its ColorChanged event after an RGB change.
    ''' </summary>
    Private m_cpal As CPalette

    ''' <summary>
    ''' Only stores its arguments; nothing is read from the kernel until a property is accessed.
    ''' </summary>
    Public Sub New(ByRef kernel As LMHypKernelWrp9.CLMKernel, ByRef propGrid As System.Windows.Forms.PropertyGrid, ByVal colorIndex As Integer, ByRef ctrl As System.Windows.Forms.Control, ByVal realtime As Boolean, ByRef cpal As CPalette)
        m_kernel = kernel
        m_propertygrid = propGrid
        m_colorIndex = colorIndex
        m_control = ctrl
        m_realtime = realtime
        m_cpal = cpal
    End Sub

    Public Overridable Sub GetEventsName(ByRef EventsName() As String)
        EventsName = Nothing
    End Sub

    Public Overridable Sub GetEventsDescription(ByRef EventsName() As String)
        EventsName = Nothing
    End Sub

    Public Overrides Function DerivedClassGetPropertiesParam(ByVal attributes() As Attribute) As PropertyDescriptorCollection
        ' The collection is cached in the inherited globalizedProps field. Once either overload
        ' has built it, both return that same collection and later attribute filters have no
        ' effect.
        If globalizedProps Is Nothing Then
            Dim baseProps As PropertyDescriptorCollection = TypeDescriptor.GetProperties(Me, attributes, True)
            globalizedProps = New PropertyDescriptorCollection(Nothing)
            ' Walks the base properties from last to first, so the wrapped collection holds them
            ' in the reverse of TypeDescriptor's order. Each one is tagged with this color's index
            ' for the read-only rule.
            For i As Integer = baseProps.Count - 1 To 0 Step -1
                Dim oProp As PropertyDescriptor = baseProps(i)
                globalizedProps.Add(New CPaletteColorPropertyDescriptor(oProp, m_colorIndex))
            Next
        End If
        Return globalizedProps
    End Function

    Public Overrides Function DerivedClassGetProperties() As PropertyDescriptorCollection
        If globalizedProps Is Nothing Then
            Dim baseProps As PropertyDescriptorCollection = TypeDescriptor.GetProperties(Me, True)
            globalizedProps = New PropertyDescriptorCollection(Nothing)
            For i As Integer = baseProps.Count - 1 To 0 Step -1
                Dim oProp As PropertyDescriptor = baseProps(i)
                globalizedProps.Add(New CPaletteColorPropertyDescriptor(oProp, m_colorIndex))
            Next
        End If
        Return globalizedProps
    End Function

    <Editor(GetType(PaletteColorEditor), GetType(UITypeEditor)), Browsable(False)> _
    Public Property ColorStr() As String
        Get
            ' Indices at or past the kernel's color count return an empty string instead of
            ' calling GetMaskColorAt.
            If m_colorIndex >= m_kernel.GetNMaskColor() Then
                Return ""
            End If
            Dim blue As Integer
            Dim colName As String
            Dim green As Integer, red As Integer, trans As Integer
            ' All five values come back through ByRef arguments; only the three color parts are
            ' formatted, for example "10, 20, 30".
            m_kernel.GetMaskColorAt(m_colorIndex, red, green, blue, trans, colName)
            Return CStr(red) & ", " & CStr(green) & ", " & CStr(blue)
        End Get
        Set(ByVal value As String)
            Dim blue As Integer
            Dim colName As String
            Dim green As Integer
            Dim pos1, pos2, pos3 As Object
            Dim red As Integer, trans As Integer
            ' Current transparency and name are read first so the write below keeps them
            ' unchanged.
            m_kernel.GetMaskColorAt(m_colorIndex, red, green, blue, trans, colName)
            ' Expects "r, g, b". For "10, 20, 30", pos1 is 3 and red is "10"; pos2 is 7 and green
            ' is Mid(value, 4, 3) = " 20"; blue is everything after pos2, " 30", and CInt ignores
            ' the leading spaces. A missing comma gives Mid a negative length, and it throws
            ' before anything is written.
            pos1 = InStr(value, ",")
            red = CInt(Mid(value, 1, pos1 - 1))
            pos2 = InStr(pos1 + 1, value, ",")
            green = CInt(Mid(value, pos1 + 1, pos2 - pos1 - 1))
            pos3 = InStr(pos2 + 1, value, ",")
            blue = CInt(Mid(value, pos2 + 1))
            If m_realtime Then
                m_kernel.PushUndoPalette(False)
            End If
            ' CByte throws OverflowException for parts outside 0 to 255, in which case the kernel
            ' color is not changed.
            m_kernel.SetMaskColorAt(m_colorIndex, CByte(red), CByte(green), CByte(blue), trans, colName)
            ' The control is repainted first; with realtime the kernel then regenerates objects,
            ' and the palette raises ColorChanged last.
            m_control.Refresh()
            If m_realtime Then
                m_kernel.RegenerateObjects()
            End If
            m_cpal.RaiseColorChange()
        End Set
    End Property

    <Browsable(False)> _
    Public ReadOnly Property ColorIndex() As Integer
        Get
            Return m_colorIndex
        End Get
    End Property

    Public Property Transparence() As String
        Get
            Dim blue As Integer
            Dim colName As String
            Dim green As Integer, red As Integer, trans As Integer
            m_kernel.GetMaskColorAt(m_colorIndex, red, green, blue, trans, colName)
            Return CStr(trans)
        End Get
        Set(ByVal value As String)
            Dim blue As Integer
            Dim colName As String
            Dim green As Integer, red As Integer, trans As Integer, newTrans As Integer
            m_kernel.GetMaskColorAt(m_colorIndex, red, green, blue, trans, colName)
            newTrans = 0
            ' When CInt cannot convert the text, the catch feeds the current value back through
            ' this setter. That call stores the unchanged transparency again and, with realtime,
            ' pushes undo and regenerates.
            Try
                newTrans = CInt(value)
            Catch ex As Exception
                Transparence = Transparence
                Exit Property
            End Try
            ' Clamped to 0 through 100, so "150" becomes 100 and "-5" becomes 0.
            If newTrans < 0 Then
                newTrans = 0
            End If
            If newTrans > 100 Then
                newTrans = 100
            End If
            If m_realtime Then
                m_kernel.PushUndoPalette(False)
            End If
            ' Only transparency changes; the RGB parts and name read above are written back as
            ' they were.
            m_kernel.SetMaskColorAt(m_colorIndex, CByte(red), CByte(green), CByte(blue), newTrans, colName)
            If m_realtime Then
                m_kernel.RegenerateObjects()
            End If
        End Set
    End Property

    Public Property ColorName() As String
        Get
            ' An index past the last kernel color returns the literal "BUG" instead of reading
            ' from the kernel.
            If m_colorIndex > m_kernel.GetNMaskColor() - 1 Then
                Return "BUG"
            End If
            Dim blue As Integer
            Dim colName As String
            Dim green As Integer, red As Integer, trans As Integer
            m_kernel.GetMaskColorAt(m_colorIndex, red, green, blue, trans, colName)
            ' The stored name is passed through VBHelpers.ConvertColorName before it is shown.
            Return VBHelpers.ConvertColorName(colName)
        End Get
        Set(ByVal value As String)
            Dim blue As Integer
            Dim colName As String
            Dim found As Boolean
            Dim green As Integer, i As Integer, red As Integer
            ' Any exception in this block, from the kernel or the dialogs, is swallowed by the
            ' empty Catch, and the setter ends with whatever was stored by then.
            Try
                ' An empty name is refused. After the message, the current name is written back
                ' with m_skipWarn set, so the nested call shows no confirmation, and then the
                ' setter leaves.
                If value = "" Then
                    MsgBox(m_ResMan.GetString("RES_EMPTY_COLORNAME"), MsgBoxStyle.Exclamation, m_ResMan.GetString("RES_ERROR"))
                    m_skipWarn = True
                    ColorName = ColorName
                    m_skipWarn = False
                    Exit Property
                End If
                ' Names are cut to their first 99 characters.
                value = Mid(value, 1, 99)
                Dim trans As Integer, answer As Integer
                ' Compares against every kernel color except this one, ignoring case. "Red"
                ' therefore clashes with an existing "RED", while keeping this color's own name is
                ' allowed.
                For i = 0 To m_kernel.GetNMaskColor() - 1
                    m_kernel.GetMaskColorAt(i, red, green, blue, trans, colName)
                    If Not (i = m_colorIndex) And colName.ToUpper() = value.ToUpper() Then
                        found = True
                    End If
                Next
                If found Then
                    MsgBox(m_ResMan.GetString("RES_COLORNAME_EXISTS"), MsgBoxStyle.Exclamation, m_ResMan.GetString("RES_ERROR"))
                    m_skipWarn = True
                    ColorName = ColorName
                    m_skipWarn = False
                    Exit Property
                End If
                ' Indices 10 and up need a Yes from the user; any other answer restores the
                ' current name.
                If m_colorIndex >= 10 And Not m_skipWarn Then
                    answer = MsgBox(m_ResMan.GetString("RES_USER_COLOR_CHANGE"), MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, m_ResMan.GetString("RES_WARNING"))
                    If answer <> MsgBoxResult.Yes Then
                        m_skipWarn = True
                        ColorName = ColorName
                        m_skipWarn = False
                        Exit Property
                    End If
                End If
                If m_realtime Then
                    m_kernel.PushUndoPalette(False)
                End If
                ' The color is re-read so RGB and transparency are written back unchanged
                ' alongside the new name.
                m_kernel.GetMaskColorAt(m_colorIndex, red, green, blue, trans, colName)
                m_kernel.SetMaskColorAt(m_colorIndex, CByte(red), CByte(green), CByte(blue), trans, value)
                ' After a rename only the control is repainted; the kernel is not asked to
                ' regenerate objects.
                m_control.Refresh()
            Catch ex As Exception
            End Try
        End Set
    End Property

    Public Overrides Function ToString() As String
        ' The collapsed grid row shows the RGB text.
        Return ColorStr
    End Function

End Class

Public Class CPaletteColorPropertyDescriptor
    Inherits GlobalizedPropertyDescriptor

    ''' <summary>
    ''' Index of the color whose property this descriptor wraps, used by the read-only rule.
    ''' </summary>
    Private m_colorIndex As Integer

    Public Sub New(ByRef basePropertyDescriptor As PropertyDescriptor, ByRef colorIndex As Integer)
        MyBase.New(basePropertyDescriptor)
        m_colorIndex = colorIndex
    End Sub

    Public Overrides ReadOnly Property IsReadOnly() As Boolean
        Get
            ' ColorName is read-only below index 10 and editable from 10 up, so index 3 is locked
            ' and index 12 is editable. Every other property keeps the wrapped descriptor's
            ' setting.
            Dim propName As String = basePropertyDescriptor.Name
            If propName = "ColorName" Then
                If m_colorIndex >= 10 Then
                    Return False
                End If
                Return True
            End If
            Return MyBase.IsReadOnly
        End Get
    End Property

End Class
