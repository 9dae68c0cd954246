' Wraps one kernel layout object and exposes its name, position and size, floating, clear and
' alignment, margins, padding, docking, visibility, appearance timing, effect and links as
' properties for a PropertyGrid. Most setters follow one sequence: push an undo entry to the
' kernel with the old value, write the new value to m_object, ask the kernel to reflect the
' change, and re-place floating boxes when the layout may move. Choice-style properties convert
' between localized display strings and the numeric codes stored on the object through parallel
' string arrays filled in Init. m_object must be set, for example by SetObjectBase, before Init
' runs, because Init reads its branches. The property list shown in the grid is built once,
' filtered by a mode-dependent exclusion list, and cached.
Imports System.ComponentModel
Imports System.Drawing.Design

Public Class ClassBasePropertiesObject
    Inherits GlobalizedObject
    ''' <summary>
    ''' Looks up localized strings by this class's type; every message box and every choice label in
    ''' this class comes from it.
    ''' </summary>
    Dim m_ResMan As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ClassBasePropertiesObject))
    Dim vbhelper As VBHelpers = New VBHelpers

    ''' <summary>
    ''' Kernel and object handles shared by every property below; Init sets m_kernel and
    ''' SetObjectBase sets m_object.
    ''' </summary>
    Public m_kernel As LMHypKernelWrp9.CLMKernel
    Public m_object As LMHypKernelWrp9.CLMObject
    Public m_propertygrid As PropertyGrid
    ''' <summary>
    ''' VB array bounds are upper bounds, so m_ResFloating(2) has three slots, 0..2, and m_ResAlign
    ''' and m_ResClear have four, 0..3. Each slot index is the numeric code stored on the object,
    ''' and Init fills the slots.
    ''' </summary>
    Public m_ResFloating(2) As String
    Public m_ResAlign(3) As String
    Public m_ResClear(3) As String
    ''' <summary>
    ''' Stays Nothing until the first Init asks the kernel for the list; after that Init skips the
    ''' kernel call, so each instance loads the list once.
    ''' </summary>
    Public m_ListEffects() As String = Nothing
    ''' <summary>
    ''' The four border arrays are filled together by one kernel call in Init, and that call happens
    ''' only while m_ListBorderPhysName is still Nothing.
    ''' </summary>
    Public m_ListBorderPhysName() As String = Nothing
    Public m_ListBorderLogicName() As String = Nothing
    Public m_ListBorderExtention() As String = Nothing
    Public m_ListBorderPath() As String = Nothing
    ''' <summary>
    ''' Parallel to m_ListEffects: the effect id at index i has the display name m_ListEffects(i).
    ''' Effect depends on this pairing.
    ''' </summary>
    Public m_ListIDApp() As Integer
    ''' <summary>
    ''' Stores the object and appends one CLink per branch to m_Links. It does not clear m_Links
    ''' first, whereas Init empties it before rebuilding. Links created here get no Kernel
    ''' reference.
    ''' </summary>
    Public Sub SetObjectBase(ByRef obj As Object)

        Dim branch As LMHypKernelWrp9.CLMBranch
        Dim i As Object

        m_object = obj
        'gets branch data
        For i = 0 To m_object.NBranch - 1
            m_object.GetBranch(i, branch)

            Dim link As CLink
            'link object is a class containing branch information and kernel pointer
            link = New CLink   'create an instance of link
            link.m_netobject = Me
            link.branch = branch         'branch information
            link.Objet = obj            'pointer to kernel is there
            m_Links.Add(link)       'ad an entry in the arraylist containing links object
        Next

    End Sub 'SetObjectBase

    ''' <summary>
    ''' Must run after m_object is set, since the branch loop at the end reads m_object.NBranch.
    ''' Init fills the localized choice arrays that the Floating, Clear, IsChildsAlign and
    ''' DockInParent getters index into, so before Init those getters return Nothing.
    ''' </summary>
    Overridable Sub Init(ByVal kernel As Object, ByVal propertygrid As PropertyGrid)

        'make a pointer to kernel object to work with kernel function
        'meta world as a pointer to popertygrid
        m_kernel = kernel
        m_propertygrid = propertygrid

        Dim link As CLink       'a variable able to get links information
        Dim branch As LMHypKernelWrp9.CLMBranch
        Dim i As Object

        'If the list of effects is not initialized do
        'get the list of effect from kernel
        If m_ListEffects Is Nothing Then _
            m_kernel.GetListEffectApp(m_ListIDApp, m_ListEffects)

        If m_ListBorderPhysName Is Nothing Then
            ' A single kernel call fills the physical name, logical name, path and extension lists
            ' as parallel arrays.
            m_kernel.GetListBorderFrames(m_ListBorderPhysName, m_ListBorderLogicName, _
                m_ListBorderPath, m_ListBorderExtention)
        End If

        ' Index 0 of each choice array is RES_NONE, which matches the numeric code 0 stored for
        ' "none" on the object.
        m_ResFloating(0) = m_ResMan.GetString("RES_NONE")
        m_ResFloating(1) = m_ResMan.GetString("RES_LEFT")
        m_ResFloating(2) = m_ResMan.GetString("RES_RIGHT")


        m_ResClear(0) = m_ResMan.GetString("RES_NONE")
        m_ResClear(1) = m_ResMan.GetString("RES_LEFT")
        m_ResClear(2) = m_ResMan.GetString("RES_RIGHT")
        m_ResClear(3) = m_ResMan.GetString("RES_BOTH")

        m_ResAlign(0) = m_ResMan.GetString("RES_NONE")
        m_ResAlign(1) = m_ResMan.GetString("RES_LEFT")
        ' For alignment, index 2 is center and index 3 is right. In m_ResFloating, by contrast,
        ' index 2 is right.
        m_ResAlign(2) = m_ResMan.GetString("RES_CENTER")
        m_ResAlign(3) = m_ResMan.GetString("RES_RIGHT")

        'Ok, made it the first time in the constructor, gives unpredictable values then placed here
        m_ResImageSizing(0) = m_ResMan.GetString("RES_IMG_SIZE_NONE")
        m_ResImageSizing(1) = m_ResMan.GetString("RES_IMG_SIZE_BESTFIT")
        m_ResImageSizing(2) = m_ResMan.GetString("RES_IMG_SIZE_FILL")
        m_ResImageSizing(3) = m_ResMan.GetString("RES_IMG_SIZE_ZOOM")

        m_ResDockInParent(0) = m_ResMan.GetString("RES_DOCK_IN_PARENT_NONE")
        m_ResDockInParent(1) = m_ResMan.GetString("RES_DOCK_IN_PARENT_TOP")
        m_ResDockInParent(2) = m_ResMan.GetString("RES_DOCK_IN_PARENT_BOTTOM")

        ' Clearing first means that calling Init again rebuilds the link list rather than
        ' duplicating it. Unlike SetObjectBase, each link here also receives the kernel.
        Links.Clear()                               'empty the array list
        For i = 0 To m_object.NBranch - 1           'for each branches
            m_object.GetBranch(i, branch)        'get branch information

            link = New CLink                        'add info to a link object
            link.m_netobject = Me
            link.branch = branch
            link.Objet = m_object
            link.Kernel = m_kernel

            m_Links.Add(link)                       'add this link in the arraylist
        Next

    End Sub 'Init


    '*************************************************************************
    'Derived classes must add code in a simmilar way to set properties view
    '*************************************************************************

    Public Overridable Function getExcludedProperties() As List(Of String)
        Dim listExclude As New List(Of String)
        If m_kernel.isjQueryMobileVersion() Then
            listExclude.Add("AspectRatio")
            listExclude.Add("Maximize")

            'DO NOT REMOVE.
            'Not visible option in widget menu.
            'applicationAndDisappearanceToolStripMenuItem_Click.
            listExclude.Add("Delai_DisApp")
            listExclude.Add("Delai_App")
            listExclude.Add("Effect")

            'Banners.
            listExclude.Add("X")
            listExclude.Add("Y")
            'End Banners.

            'Paragraph functional properties.
            listExclude.Add("Clear")
            listExclude.Add("Padding")
            listExclude.Add("Margin")
            'End Paragraph functional properties.
        Else
            listExclude.Add("IsFullWidth")
            listExclude.Add("IsChildsAlign")
            listExclude.Add("ImageSizing")
            listExclude.Add("DockInParent")
            listExclude.Add("LineBreak")
        End If
        Return listExclude
    End Function

    ''' <summary>
    ''' Builds the descriptor collection only on the first call and caches it in globalizedProps.
    ''' Later calls return the cached set, whatever attributes they pass, so the attribute filter
    ''' and the exclusion list only take effect once. Each kept property is wrapped in a
    ''' GlobalizedBaseObjectPropertyDescriptor bound to m_object.
    ''' </summary>
    Public Overrides Function DerivedClassGetPropertiesParam(ByVal attributes() As System.Attribute) As System.ComponentModel.PropertyDescriptorCollection
        Dim originalProps As PropertyDescriptorCollection

        If Me.globalizedProps Is Nothing Then
            'Here, originalProps is a collection of type PropertyDescriptorCollection that holds the properties  
            originalProps = TypeDescriptor.GetProperties(Me, attributes, True)
            Me.globalizedProps = New PropertyDescriptorCollection(Nothing)

            Dim listExclude As List(Of String) = getExcludedProperties()

            For Each oProp As PropertyDescriptor In originalProps
                ' The match is an exact, case-sensitive comparison, so the exclusion entries must
                ' spell property names exactly as declared.
                If listExclude.Contains(oProp.Name) = False Then
                    Me.globalizedProps.Add(New GlobalizedBaseObjectPropertyDescriptor(oProp, Me.m_object))
                End If
            Next
        End If
        Return MyBase.globalizedProps
    End Function

    ''' <summary>
    ''' Same as the attribute-filtered version, but without an attribute filter. Both methods share
    ''' the one globalizedProps cache, so whichever runs first decides the contents.
    ''' </summary>
    Public Overrides Function DerivedClassGetProperties() As System.ComponentModel.PropertyDescriptorCollection
        Dim originalProps As PropertyDescriptorCollection
        If Me.globalizedProps Is Nothing Then
            'Here, originalProps is a collection of type PropertyDescriptorCollection that holds the properties  
            originalProps = TypeDescriptor.GetProperties(Me, True)
            Me.globalizedProps = New PropertyDescriptorCollection(Nothing)

            Dim listExclude As List(Of String) = getExcludedProperties()

            For Each oProp As PropertyDescriptor In originalProps
                If listExclude.Contains(oProp.Name) = False Then
                    Me.globalizedProps.Add(New GlobalizedBaseObjectPropertyDescriptor(oProp, Me.m_object))
                End If
            Next
        End If
        Return MyBase.globalizedProps
    End Function

    ''' <summary>
    ''' The setter rejects a name, showing a message and changing nothing, in this order: empty
    ''' string, name refused by IsObjectNameValid, name the kernel reports as existing (-1), or the
    ''' literal "Page".
    ''' </summary>
    <GlobalizedCategory("CAT_OPTIONS")> _
    Overridable Property Name() As String
        Get
            Return m_object.objectname
        End Get
        Set(ByVal Value As String)
            If (Value = "") Then
                MsgBox(m_ResMan.GetString("RES_GENERAL_EMPTY_NAME"), MsgBoxStyle.Exclamation, m_ResMan.GetString("RES_ERROR"))
                Exit Property
            End If

            If Not vbhelper.IsObjectNameValid(m_kernel, Value) Then
                MsgBox(m_ResMan.GetString("RES_GENERAL_BAD_JAVASCRIPT_NAME"), MsgBoxStyle.Exclamation, m_ResMan.GetString("RES_ERROR"))
                Exit Property
            End If

            If m_kernel.IsObjectNameExist(Value) = -1 Or Value = "Page" Then
                MsgBox(m_ResMan.GetString("RES_GENERAL_BAD_NAME_EXISTS"), MsgBoxStyle.Exclamation, m_ResMan.GetString("RES_ERROR"))
                Exit Property
            End If
            ' Order matters: the undo entry and ObjectNameChanged need the old name, which is read
            ' before objectname is overwritten. The kernel is notified last, with both names.
            Dim stroldname As String
            stroldname = m_object.objectname
            m_kernel.PushUndoPropertyBSTR(Value, "ObjectName", stroldname, True)
            m_object.ObjectNameChanged(stroldname, Value)
            m_object.objectname = Value
            m_kernel.NotifyObjectNameChanged(stroldname, Value)
        End Set
    End Property

    ''' <summary>
    ''' True places the object at 0,0 with the kernel's width and height. False restores the
    ''' object's default size and lets the kernel choose a position for that size.
    ''' </summary>
    <TypeConverter(GetType(TrueFalseConverter)), GlobalizedCategory("CAT_OPTIONS")> _
    Property Maximize() As Boolean
        Get
            Return m_object.IsMaximize
        End Get
        Set(ByVal Value As Boolean)

            Dim strname As String = m_object.objectname

            ' The undo snapshot of the whole object is taken before any coordinate changes, so one
            ' undo restores x, y, w, h and the maximize flag together.
            m_kernel.PushUndoModifyObject(m_object, True)
            Try
                Dim w, h, x, y As Integer

                'if the object is maximize then returns to normal
                'else maximize object. If object is giving it maximizes size
                'then put it in x=0, y=0
                If Value = True Then
                    x = 0
                    y = 0
                    m_kernel.GetWH(w, h)
                Else
                    m_object.GetDefaultWH(w, h)
                    m_kernel.GetDefaultPosition(x, y, w, h)
                End If

                m_object.IsMaximize = Value
                m_object.x = x
                m_object.y = y
                m_object.w = w
                m_object.h = h
                m_kernel.ReflectSizeChange(m_object.objectname)
                If (m_object.floating <> 0) Then m_kernel.PlaceFloatingBoxs()

            Catch
            End Try

        End Set
    End Property

    ''' <summary>
    ''' The getter indexes m_ResFloating by the stored code, so the code must stay within 0..2. For
    ''' example, floating = 2 shows the RES_RIGHT string.
    ''' </summary>
    <GlobalizedCategory("CAT_ALIGNMENT"), TypeConverter(GetType(FloatingChoice))> _
    Property Floating() As String
        Get
            Return m_ResFloating(m_object.floating)
        End Get
        Set(ByVal Value As String)

            m_kernel.PushUndoModifyObject(m_object, True)
            ' A string that matches no choice leaves floating unchanged, but the undo entry has
            ' already been pushed and the relayout below still runs.
            Select Case Value
                Case m_ResFloating(0) : m_object.floating = 0
                Case m_ResFloating(1) : m_object.floating = 1
                Case m_ResFloating(2) : m_object.floating = 2
            End Select

            ' A floating object resets its parent's child alignment to code 0 (RES_NONE). This
            ' requires GetParentObject to return an object.
            If (m_object.floating <> 0) Then
                Dim objet As LMHypKernelWrp9.CLMObject = m_object.GetParentObject()
                objet.IsChildsAlign = 0
            End If
            m_kernel.ReflectSizeChange(m_object.objectname)
            m_kernel.PlaceFloatingBoxs()

        End Set
    End Property

    ''' <summary>
    ''' Codes 0..3 map to none, left, right and both. The getter requires the stored code to be in
    ''' that range.
    ''' </summary>
    <TypeConverter(GetType(ClearChoice)), GlobalizedCategory("CAT_ALIGNMENT")> _
    Property [Clear]() As String
        Get
            Return m_ResClear(m_object.clear)
        End Get
        Set(ByVal Value As String)

            m_kernel.PushUndoModifyObject(m_object, True)
            Select Case Value
                Case m_ResClear(0) : m_object.clear = 0
                Case m_ResClear(1) : m_object.clear = 1
                Case m_ResClear(2) : m_object.clear = 2
                Case m_ResClear(3) : m_object.clear = 3
            End Select

            m_kernel.ReflectSizeChange(m_object.objectname)
            If (m_object.floating <> 0) Then m_kernel.PlaceFloatingBoxs()

        End Set
    End Property

    ''' <summary>
    ''' A simplified view of clear: any non-zero code reads as True. Setting True writes 3, the
    ''' RES_BOTH code, and setting False writes 0. For example, clear = 1 (left) reads True; setting
    ''' True again changes it to 3.
    ''' </summary>
    <TypeConverter(GetType(TrueFalseConverter))> _
    <GlobalizedCategory("CAT_ALIGNMENT")> _
    Public Property LineBreak() As Boolean
        Get
            Return (m_object.clear <> 0)
        End Get
        Set(ByVal value As Boolean)
            m_kernel.PushUndoModifyObject(m_object, True)
            Dim cleararg As Integer = 0
            If (value) Then
                cleararg = 3
            End If
            m_object.clear = cleararg
            m_kernel.ReflectSizeChange(m_object.objectname)
            If (m_object.floating <> 0) Then m_kernel.PlaceFloatingBoxs()
        End Set
    End Property

    ''' <summary>
    ''' Hidden from the grid. Only the stored value 1 reads as True, and every other value reads as
    ''' False.
    ''' </summary>
    <Browsable(False)> _
    Property Display() As Boolean
        Get
            If m_object.display = 1 Then Return True Else Return False
        End Get
        Set(ByVal Value As Boolean)

            Dim strname As String = m_object.objectname
            m_kernel.PushUndoPropertyLong(strname, "display", m_object.display, True)
            Try
                If Value = True Then
                    m_object.display = 1
                Else
                    m_object.display = 0
                End If
                m_kernel.ReflectSizeChange(m_object.objectname)
                If (m_object.floating <> 0) Then m_kernel.PlaceFloatingBoxs()
            Catch
            End Try

        End Set
    End Property

    ''' <summary>
    ''' Each margin setter pushes the old value under its own property name, writes the new value,
    ''' reflects a size change, and re-places floating boxes only when this object floats.
    ''' </summary>
    <GlobalizedCategory("CAT_ALIGNMENT")> _
    Public Property Margin() As String
        Get
            Return m_object.margin
        End Get
        Set(ByVal value As String)
            Dim strname As String = m_object.objectname
            ' The undo entry stores the value before assignment, so undo restores the previous
            ' margin.
            m_kernel.PushUndoPropertyLong(strname, "MARGIN", m_object.margin, True)
            Try
                m_object.margin = value
                m_kernel.ReflectSizeChange(m_object.objectname)
                If (m_object.floating <> 0) Then m_kernel.PlaceFloatingBoxs()
            Catch
            End Try
        End Set
    End Property

    <GlobalizedCategory("CAT_ALIGNMENT")> _
    Public Property Margin_Left() As String
        Get
            Return m_object.margin_left
        End Get
        Set(ByVal value As String)
            Dim strname As String = m_object.objectname
            m_kernel.PushUndoPropertyLong(strname, "MARGIN_LEFT", m_object.margin_left, True)
            Try
                m_object.margin_left = value
                m_kernel.ReflectSizeChange(m_object.objectname)
                If (m_object.floating <> 0) Then m_kernel.PlaceFloatingBoxs()
            Catch
            End Try
        End Set
    End Property

    <GlobalizedCategory("CAT_ALIGNMENT")> _
    Public Property Margin_Top() As String
        Get
            Return m_object.margin_top
        End Get
        Set(ByVal value As String)
            Dim strname As String = m_object.objectname
            m_kernel.PushUndoPropertyLong(strname, "MARGIN_TOP", m_object.margin_top, True)
            Try
                m_object.margin_top = value
                m_kernel.ReflectSizeChange(m_object.objectname)
                If (m_object.floating <> 0) Then m_kernel.PlaceFloatingBoxs()
            Catch
            End Try
        End Set
    End Property

    <GlobalizedCategory("CAT_ALIGNMENT")> _
    Public Property Margin_Right() As String
        Get
            Return m_object.margin_right
        End Get
        Set(ByVal value As String)
            Dim strname As String = m_object.objectname
            m_kernel.PushUndoPropertyLong(strname, "MARGIN_RIGHT", m_object.margin_right, True)
            Try
                m_object.margin_right = value
                m_kernel.ReflectSizeChange(m_object.objectname)
                If (m_object.floating <> 0) Then m_kernel.PlaceFloatingBoxs()
            Catch
            End Try
        End Set
    End Property

    <GlobalizedCategory("CAT_ALIGNMENT")> _
    Public Property Margin_Bottom() As String
        Get
            Return m_object.margin_bottom
        End Get
        Set(ByVal value As String)
            Dim strname As String = m_object.objectname
            m_kernel.PushUndoPropertyLong(strname, "MARGIN_BOTTOM", m_object.margin_bottom, True)
            Try
                m_object.margin_bottom = value
                m_kernel.ReflectSizeChange(m_object.objectname)
                If (m_object.floating <> 0) Then m_kernel.PlaceFloatingBoxs()
            Catch
            End Try
        End Set
    End Property

    'Padding properties. (CAT_CHILDREN_ALIGNMENT)
    '"New" property created to prevent override conflicts. If the new property must be overriden in some class then create the property "Padding2" in these extended classes.
    <GlobalizedCategory("CAT_CHILDREN_ALIGNMENT"), Browsable(False)> _
    Public Overridable Property Padding() As Integer
        Get
            Return m_object.padding
        End Get
        Set(ByVal value As Integer)
            Dim strname As String = m_object.objectname
            ' The undo entry is pushed before the assignment so that it captures the old padding.
            m_kernel.PushUndoPropertyBSTR(strname, "padding", m_object.padding, True)
            Try
                m_object.padding = value
                m_kernel.ReflectPropertyChange(m_object.objectname)
                If (m_object.ChildCount > 0) Then
                    m_kernel.PlaceFloatingBoxs()
                End If
            Catch ex As Exception
            End Try
        End Set
    End Property

    <GlobalizedCategory("CAT_CHILDREN_ALIGNMENT"), Browsable(False)> _
    Public Overridable Property Padding_Left() As Integer
        Get
            Return m_object.padding_left
        End Get
        Set(ByVal value As Integer)
            Dim strname As String = m_object.objectname
            m_kernel.PushUndoPropertyBSTR(strname, "padding_left", m_object.padding_left, True)
            Try
                m_object.padding_left = value
                m_kernel.ReflectPropertyChange(m_object.objectname)
                If (m_object.ChildCount > 0) Then
                    m_kernel.PlaceFloatingBoxs()
                End If
            Catch ex As Exception
            End Try
        End Set
    End Property

    <GlobalizedCategory("CAT_CHILDREN_ALIGNMENT"), Browsable(False)> _
    Public Overridable Property Padding_Top() As Integer
        Get
            Return m_object.padding_top
        End Get
        Set(ByVal value As Integer)
            Dim strname As String = m_object.objectname
            m_kernel.PushUndoPropertyBSTR(strname, "padding_top", m_object.padding_top, True)
            Try
                m_object.padding_top = value
                m_kernel.ReflectPropertyChange(m_object.objectname)
                If (m_object.ChildCount > 0) Then
                    m_kernel.PlaceFloatingBoxs()
                End If
            Catch ex As Exception
            End Try
        End Set
    End Property

    <GlobalizedCategory("CAT_CHILDREN_ALIGNMENT"), Browsable(False)> _
    Public Overridable Property Padding_Right() As Integer
        Get
            Return m_object.padding_right
        End Get
        Set(ByVal value As Integer)
            Dim strname As String = m_object.objectname
            m_kernel.PushUndoPropertyBSTR(strname, "padding_right", m_object.padding_right, True)
            Try
                m_object.padding_right = value
                m_kernel.ReflectPropertyChange(m_object.objectname)
                ' Unlike the other padding sides, right padding also triggers a size change in
                ' addition to the property change.
                m_kernel.ReflectSizeChange(m_object.objectname)
                If (m_object.ChildCount > 0) Then
                    m_kernel.PlaceFloatingBoxs()
                End If
            Catch ex As Exception
            End Try
        End Set
    End Property

    <GlobalizedCategory("CAT_CHILDREN_ALIGNMENT"), Browsable(False)> _
    Public Overridable Property Padding_Bottom() As Integer
        Get
            Return m_object.padding_bottom
        End Get
        Set(ByVal value As Integer)
            Dim strname As String = m_object.objectname
            m_kernel.PushUndoPropertyBSTR(strname, "padding_bottom", m_object.padding_bottom, True)
            Try
                m_object.padding_bottom = value
                m_kernel.ReflectPropertyChange(m_object.objectname)
                If (m_object.ChildCount > 0) Then
                    m_kernel.PlaceFloatingBoxs()
                End If
            Catch ex As Exception
            End Try
        End Set
    End Property

    ''' <summary>
    ''' The getter converts the stored element box into its full-size box and returns only the x of
    ''' the result. Because x is read from that conversion, it can differ from the raw m_object.x.
    ''' </summary>
    <GlobalizedCategory("CAT_DIMENSIONS")> _
    Public Property X() As String
        Get
            Dim lx, y, h, w As Integer
            m_object.CalculElementToFullSize(0, 0, 0, 0, lx, y, w, h)
            Return lx
        End Get
        Set(ByVal Value As String)
            ' Maximized objects keep their 0,0 placement and kernel size, so X, Y, Width and
            ' Height edits are ignored while maximized.
            If m_object.IsMaximize Then Exit Property

            Dim strname As String = m_object.objectname
            m_kernel.PushUndoModifyObject(m_object, True)
            Try
                Dim x, y, h, w As Integer
                ' The current full-size box is read first, so only x is replaced before converting
                ' back to element coordinates. Only the converted x is stored. For example, Value
                ' "120" becomes full-size x 120 with the current y, w and h.
                m_object.CalculElementToFullSize(0, 0, 0, 0, x, y, w, h)
                ' CInt rounds to even on .5, so "12.5" becomes 12. Non-numeric text throws and
                ' lands in the Catch below, which shows the bad-left message.
                m_object.CalculFullSizeToElement(CInt(Value), y, w, h, x, y, w, h)
                m_object.x = x

                m_kernel.ReflectSizeChange(m_object.objectname)
                If (m_object.floating <> 0) Then m_kernel.PlaceFloatingBoxs()

            Catch
                MsgBox(m_ResMan.GetString("RES_GENERAL_BAD_LEFT"), MsgBoxStyle.Exclamation, m_ResMan.GetString("RES_ERROR"))
            End Try
        End Set
    End Property

    <GlobalizedCategory("CAT_DIMENSIONS")> _
    Public Property Y() As String
        Get
            Dim x, ly, h, w As Integer
            m_object.CalculElementToFullSize(0, 0, 0, 0, x, ly, w, h)
            Return ly
        End Get
        Set(ByVal Value As String)
            If m_object.IsMaximize Then Exit Property

            Dim strname As String = m_object.objectname
            m_kernel.PushUndoModifyObject(m_object, True)
            Try
                Dim x, y, h, w As Integer
                m_object.CalculElementToFullSize(0, 0, 0, 0, x, y, w, h)
                ' Same round trip as X, with the parsed value replacing the full-size y and only
                ' the converted y written back.
                m_object.CalculFullSizeToElement(x, CInt(Value), w, h, x, y, w, h)
                m_object.y = y

                m_kernel.ReflectSizeChange(m_object.objectname)
                If (m_object.floating <> 0) Then m_kernel.PlaceFloatingBoxs()

            Catch
                MsgBox(m_ResMan.GetString("RES_GENERAL_BAD_TOP"), MsgBoxStyle.Exclamation, m_ResMan.GetString("RES_ERROR"))
            End Try
        End Set
    End Property

    <GlobalizedCategory("CAT_DIMENSIONS")> _
    Public Property Width() As String
        Get
            Dim x, y, h, w As Integer
            m_object.CalculElementToFullSize(0, 0, 0, 0, x, y, w, h)
            Return w
        End Get
        Set(ByVal Value As String)
            If m_object.IsMaximize Then Exit Property

            Dim strname As String = m_object.objectname
            ' When this object is the page itself, a page-level undo entry is pushed as well as
            ' the object snapshot, so undo also reverts the page change.
            If Name = m_kernel.GetPageObjectName Then
                m_kernel.PushUndoPageChange()
            End If
            m_kernel.PushUndoModifyObject(m_object, True)
            Try
                Dim x, y, h, w As Integer
                m_object.CalculElementToFullSize(0, 0, 0, 0, x, y, w, h)
                ' Replaces only the full-size width before converting back, then stores just the
                ' converted w.
                m_object.CalculFullSizeToElement(x, y, CInt(Value), h, x, y, w, h)
                m_object.w = w

                m_kernel.ReflectSizeChange(m_object.objectname)
                If (m_object.floating <> 0) Then m_kernel.PlaceFloatingBoxs()

            Catch
                MsgBox(m_ResMan.GetString("RES_GENERAL_BAD_WIDTH"), MsgBoxStyle.Exclamation, m_ResMan.GetString("RES_ERROR"))
            End Try
        End Set
    End Property

    <GlobalizedCategory("CAT_DIMENSIONS")> _
    Public Property Height() As String
        Get
            Dim x, y, h, w As Integer
            m_object.CalculElementToFullSize(0, 0, 0, 0, x, y, w, h)
            Return h
        End Get
        Set(ByVal Value As String)
            If m_object.IsMaximize Then Exit Property

            Dim strname As String = m_object.objectname
            m_kernel.PushUndoModifyObject(m_object, True)
            Try
                Dim x, y, h, w As Integer
                m_object.CalculElementToFullSize(0, 0, 0, 0, x, y, w, h)
                ' Replaces only the full-size height, then stores just the converted h. Parse
                ' failures show the bad-height message.
                m_object.CalculFullSizeToElement(x, y, w, CInt(Value), x, y, w, h)
                m_object.h = h
                m_kernel.ReflectSizeChange(m_object.objectname)
                If (m_object.floating <> 0) Then m_kernel.PlaceFloatingBoxs()

            Catch
                MsgBox(m_ResMan.GetString("RES_GENERAL_BAD_HEIGHT"), MsgBoxStyle.Exclamation, m_ResMan.GetString("RES_ERROR"))
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Codes 0..3 are none, left, center and right. Changing the alignment also rewrites every
    ''' child's floating value, which is why the whole change is grouped between
    ''' UndoPropertyMarkBegin and UndoPropertyMarkEnd as one undo step.
    ''' </summary>
    <GlobalizedCategory("CAT_OPTIONS"), Browsable(False), TypeConverter(GetType(AlignChoice))> _
    Public Overridable Property IsChildsAlign() As String
        Get
            Return m_ResAlign(m_object.IsChildsAlign)
        End Get
        Set(ByVal Value As String)
            m_kernel.UndoPropertyMarkBegin(True)
            m_kernel.PushUndoModifyObject(m_object, True)

            ' If Value matches no choice, lp_FLOAT keeps its default NONE (0), IsChildsAlign stays
            ' as it was, and every child gets floating 0.
            Dim lp_FLOAT As FLOAT
            Dim i As Object
            Dim astr_ChildsName() As String
            Dim lobj As LMHypKernelWrp9.CLMObject
            m_object.GetChildsName(astr_ChildsName)
            ' None, left and center all make children float LEFT (1); only right makes them float
            ' RIGHT (2). For example, choosing center stores IsChildsAlign = 2 and sets each
            ' child's floating to 1.
            Select Case Value
                Case m_ResAlign(0)
                    m_object.IsChildsAlign = 0
                    lp_FLOAT = FLOAT.LEFT
                Case m_ResAlign(1)
                    m_object.IsChildsAlign = 1
                    lp_FLOAT = FLOAT.LEFT
                Case m_ResAlign(2)
                    m_object.IsChildsAlign = 2
                    lp_FLOAT = FLOAT.LEFT
                Case m_ResAlign(3)
                    m_object.IsChildsAlign = 3
                    lp_FLOAT = FLOAT.RIGHT
            End Select

            For i = 0 To UBound(astr_ChildsName)
                m_kernel.GetObjectFromName(astr_ChildsName(i), lobj)
                ' Child names that the kernel cannot resolve are skipped. Each resolved child gets
                ' its own undo snapshot inside the grouped mark.
                If Not lobj Is Nothing Then
                    m_kernel.PushUndoModifyObject(lobj, True)
                    lobj.floating = lp_FLOAT
                End If
            Next
            ' The undo group is closed before the relayout calls, so layout effects are not
            ' recorded as part of this step.
            m_kernel.UndoPropertyMarkEnd(True)
            m_kernel.ReflectSizeChange(m_object.objectname)
            m_kernel.PlaceFloatingBoxs()
        End Set
    End Property

    ''' <summary>
    ''' Codes 0..2 are none, top and bottom, and a string that matches no choice becomes 0. Like
    ''' IsChildsAlign, the object and any siblings it changes form one undo group.
    ''' </summary>
    <GlobalizedCategory("CAT_ALIGNMENT"), Browsable(False), TypeConverter(GetType(DockInParentChoice))> _
    Public Overridable Property DockInParent() As String
        Get
            Return m_ResDockInParent(m_object.DockInParent)
        End Get
        Set(ByVal Value As String)
            m_kernel.UndoPropertyMarkBegin(True)
            m_kernel.PushUndoModifyObject(m_object, True)

            If True Then
                Dim hlp_DockInParent As Integer
                hlp_DockInParent = 0
                Select Case Value
                    Case m_ResDockInParent(0)
                        hlp_DockInParent = 0
                    Case m_ResDockInParent(1)
                        hlp_DockInParent = 1
                    Case m_ResDockInParent(2)
                        hlp_DockInParent = 2
                End Select
                ' Docking forces the object to float (code 1) and to be full width, and zeros all
                ' five margin values.
                If hlp_DockInParent <> 0 Then
                    'OK, we are docking object, so we can remove other objects from this dock place
                    m_object.floating = 1
                    ' -1 is stored as the "on" value. The IsFullWidth getter treats any non-zero
                    ' value as True.
                    m_object.IsFullWidth = -1
                    'change padding (move layer) if one of the layers is docking
                    m_object.margin = 0
                    m_object.margin_bottom = 0
                    m_object.margin_left = 0
                    m_object.margin_right = 0
                    m_object.margin_top = 0
                    Dim ldt_PObject As LMHypKernelWrp9.CLMObject
                    Dim astr_ChildsName() As String
                    ldt_PObject = m_object.GetParentObject
                    ' Siblings are the parent's children. This requires a parent and a non-empty
                    ' name array for UBound.
                    ldt_PObject.GetChildsName(astr_ChildsName)
                    Dim lobj_Child As LMHypKernelWrp9.CLMObject
                    Dim li_Count As Integer
                    For li_Count = 0 To UBound(astr_ChildsName)
                        m_kernel.GetObjectFromName(astr_ChildsName(li_Count), lobj_Child)
                        ' Only one object may hold each dock position: any sibling already docked
                        ' at the same code is reset to 0 with its own undo snapshot.
                        If Not lobj_Child Is Nothing AndAlso lobj_Child.DockInParent = hlp_DockInParent Then
                            m_kernel.PushUndoModifyObject(lobj_Child, True)
                            lobj_Child.DockInParent = 0
                        End If
                    Next
                End If
                ' Assigned after the sibling loop. If this object's own name is among the parent's
                ' children, the loop's reset of it is overwritten here.
                m_object.DockInParent = hlp_DockInParent

            End If
            m_kernel.UndoPropertyMarkEnd(True)
            m_kernel.ReflectSizeChange(m_object.objectname)
            m_kernel.PlaceFloatingBoxs()

        End Set
    End Property

    ''' <summary>
    ''' Reads any non-zero stored value as True. The setter changes x, y and w only, and h is never
    ''' written.
    ''' </summary>
    <TypeConverter(GetType(TrueFalseConverter)), GlobalizedCategory("CAT_DIMENSIONS")> _
    Public Property IsFullWidth() As Boolean
        Get
            Return m_object.IsFullWidth <> 0
        End Get
        Set(ByVal Value As Boolean)

            Dim strname As String = m_object.objectname
            m_kernel.PushUndoModifyObject(m_object, True)
            Try
                Dim w, h, x, y As Integer

                'if full width then stretch the object horizontally,
                'else restore its previous width
                If Value = True Then
                    x = 0
                    y = m_object.y
                    m_kernel.GetWH(w, h)
                    h = m_object.h
                    m_object.prev_h = m_object.h
                    m_object.prev_w = m_object.w
                Else
                    ' Turning it off restores prev_w, the width saved the last time full width was
                    ' turned on. x is still its default 0 here, and y keeps the current vertical
                    ' position.
                    y = m_object.y
                    w = m_object.prev_w
                End If

                ' VB converts True to -1 and False to 0 when storing the Boolean into the numeric
                ' field.
                m_object.IsFullWidth = Value
                m_object.x = x
                m_object.y = y
                m_object.w = w

                m_kernel.ReflectSizeChange(m_object.objectname)
                If (m_object.floating <> 0) Then m_kernel.PlaceFloatingBoxs()

            Catch
            End Try

        End Set
    End Property

    ''' <summary>
    ''' Edits the object's initial visibility rather than its current display state; Display is the
    ''' separate property for that.
    ''' </summary>
    <TypeConverter(GetType(TrueFalseConverter)), GlobalizedCategory("CAT_APPEARDISAPPEAR")> _
    Public Property Visible() As Boolean
        Get
            Return m_object.IsInitialyVisible
        End Get
        Set(ByVal Value As Boolean)
            Dim str_Name As String = m_object.objectname
            m_kernel.PushUndoPropertyBoolean(str_Name, "IsInitialyVisible", m_object.IsInitialyVisible, True)
            Try
                m_object.IsInitialyVisible = Value
                m_kernel.ReflectSizeChange(m_object.objectname)
                If (m_object.floating <> 0) Then m_kernel.PlaceFloatingBoxs()
            Catch
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Hidden from the grid. Only the flag and its undo entry change, and no relayout runs.
    ''' </summary>
    <TypeConverter(GetType(TrueFalseConverter)), GlobalizedCategory("CAT_APPEARDISAPPEAR"), Browsable(False)> _
    Public Property PublishOnInternet() As Boolean
        Get
            Return m_object.PublishOnInternet
        End Get
        Set(ByVal Value As Boolean)
            Dim str_Name As String = m_object.objectname
            m_kernel.PushUndoPropertyBoolean(str_Name, "PublishOnInternet", m_object.PublishOnInternet, True)
            m_object.PublishOnInternet = Value
        End Set
    End Property

    ''' <summary>
    ''' The undo entry is pushed before parsing, so it is recorded even when CDbl rejects the text.
    ''' CDbl uses the current culture, so "1,5" parses as 1.5 where the comma is the decimal
    ''' separator.
    ''' </summary>
    <GlobalizedCategory("CAT_APPEARDISAPPEAR")> _
    Property Delai_App() As String
        Get
            Return m_object.DelayApp
        End Get
        Set(ByVal Value As String)
            Dim strname As String = m_object.objectname
            m_kernel.PushUndoPropertyDouble(strname, "DelayApp", m_object.DelayApp, True)
            Try
                m_object.DelayApp = CDbl(Value)
            Catch
                MsgBox(m_ResMan.GetString("RES_GENERAL_BAD_APP_DELAY"), MsgBoxStyle.Exclamation, m_ResMan.GetString("RES_ERROR"))
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as Delai_App, applied to the disappearance delay stored in DelayDisp.
    ''' </summary>
    <GlobalizedCategory("CAT_APPEARDISAPPEAR")> _
    Property Delai_DisApp() As String
        Get
            Return m_object.DelayDisp
        End Get
        Set(ByVal Value As String)
            Dim strname As String = m_object.objectname
            m_kernel.PushUndoPropertyDouble(strname, "DelayDisp", m_object.DelayDisp, True)
            Try
                m_object.DelayDisp = CDbl(Value)
            Catch
                MsgBox(m_ResMan.GetString("RES_GENERAL_BAD_DISP_DELAY"), MsgBoxStyle.Exclamation, m_ResMan.GetString("RES_ERROR"))
            End Try
        End Set
    End Property

    ''' <summary>
    ''' The getter searches m_ListIDApp for the object's effect id and returns the name at the same
    ''' index. An unknown id falls back to the first effect name. The setter does the reverse lookup
    ''' and pushes no undo entry.
    ''' </summary>
    <TypeConverter(GetType(EffectList)), GlobalizedCategory("CAT_APPEARDISAPPEAR")> _
    Public Property Effect() As String
        Get
            Dim i As Object
            'Translates the effect type into its string representation
            For i = 0 To UBound(m_ListIDApp)
                If m_object.EffectAppId = m_ListIDApp(i) Then
                    Return m_ListEffects(i)
                End If
            Next i
            Return m_ListEffects(0)
        End Get
        Set(ByVal Value As String)
            Dim i As Object
            'Translates the string representation into the effect type
            For i = 0 To UBound(m_ListEffects)
                ' An unmatched string leaves EffectAppId unchanged, because the loop ends without
                ' assigning.
                If Value = m_ListEffects(i) Then
                    m_object.EffectAppId = m_ListIDApp(i)
                    Exit For
                End If
            Next i
        End Set
    End Property

    ''' <summary>
    ''' Holds one CLink per branch of m_object, built by SetObjectBase or Init. Link and Links both
    ''' read from this collection.
    ''' </summary>
    Public m_Links As New CLinkCollection

    ''' <summary>
    ''' Exposes only the first link. Reads return Nothing when the collection is empty, and writes
    ''' are ignored in that case.
    ''' </summary>
    <Browsable(False), GlobalizedCategory("CAT_LINKSACTIONS"), Editor(GetType(CLinkEditor), GetType(UITypeEditor))> _
    Property Link() As CLink
        Get
            If m_Links.Count = 0 Then
                Return Nothing
            Else
                Return m_Links(0)
            End If
        End Get
        Set(ByVal Value As CLink)
            If m_Links.Count = 0 Then
                Exit Property
            End If
            m_Links(0) = Value
        End Set
    End Property

    <Browsable(False), GlobalizedCategory("CAT_LINKSACTIONS"), Editor(GetType(CLinksEditor), GetType(UITypeEditor)), TypeConverter(GetType(CLinkCollectionConverter))> _
    ReadOnly Property Links() As CLinkCollection
        Get
            Return m_Links
        End Get

    End Property

    <Editor(GetType(CToolTipEditor), GetType(UITypeEditor)), GlobalizedCategory("CAT_LINKSACTIONS"), Browsable(False)> _
    Public Property ToolTip() As String
        Get
            Return m_object.TextToolTip
        End Get
        Set(ByVal Value As String)
            Dim strname As String = m_object.objectname
            m_kernel.PushUndoPropertyBSTR(strname, "TextToolTip", m_object.TextToolTip, True)
            m_object.TextToolTip = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter asks the script parser for the rollover objects inside the script function named
    ''' after this object plus "_OnMouseEnter" and joins them with commas. For example, object Btn1
    ''' with results A and B gives "A,B". It returns "" when the parser finds none.
    ''' </summary>
    <Editor(GetType(CRollOverEditor), GetType(UITypeEditor)), Browsable(False), GlobalizedCategory("CAT_LINKSACTIONS"), TypeConverter(GetType(StringComboNoEditableConverter))> _
    Public Property RollOver() As String
        Get
            Dim str As Object = m_object.objectname & "_OnMouseEnter"
            Dim i As Object
            Dim astr_RollOver() As String = Nothing
            m_scriptparser.GetRollOverObjectsInFunction(m_kernel.LMScript, str, astr_RollOver)

            Dim strOutPut As Object
            strOutPut = ""

            If Not astr_RollOver Is Nothing Then
                For i = 0 To UBound(astr_RollOver)
                    If i <> 0 Then strOutPut = strOutPut + ","
                    strOutPut += astr_RollOver(i)
                Next
            End If

            Return strOutPut
        End Get
        Set(ByVal Value As String)
            ' Set not implemented, do nothing.
        End Set
    End Property

    ''' <summary>
    ''' The getter always returns an empty string.
    ''' </summary>
    <GlobalizedCategory("CAT_LINKSACTIONS"), TypeConverter(GetType(StringComboNoEditableConverter)), Browsable(False), Editor(GetType(CEventActionEditor), GetType(UITypeEditor))> _
    Public Property Event_Action() As String
        Get
            Return ""
        End Get
        Set(ByVal Value As String)
            'Do nothing
        End Set
    End Property

    ''' <summary>
    ''' These values match the numeric floating codes on objects: 0 none, 1 left, 2 right.
    ''' IsChildsAlign writes LEFT or RIGHT into child objects.
    ''' </summary>
    Enum FLOAT

        NONE = 0
        LEFT = 1
        RIGHT = 2
        INHERIT = 3

    End Enum

    ''' <summary>
    ''' Filled with localized labels in Init, in the same slot-per-code scheme as the other choice
    ''' arrays. DockInParent indexes m_ResDockInParent by the stored dock code.
    ''' </summary>
    Public m_ResImageSizing(4) As String
    Public m_ResDockInParent(3) As String

    ''' <summary>
    ''' Created with the instance and used by RollOver to read rollover targets from the kernel's
    ''' script.
    ''' </summary>
    Public m_scriptparser As New LMScriptParserPrj9.CLMScriptParser9

End Class
