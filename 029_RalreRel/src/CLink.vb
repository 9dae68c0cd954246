' Exposes hypertext link branches from the kernel wrapper to a PropertyGrid and edits them there.
' CLink wraps one branch together with its object and kernel, and hides the browser-window
' properties when the link target cannot open in a new window. CLinkCollection shows a list of
' links as child properties named "#index" through CLinkCollectionPropertyDescriptor. CLinkEditor
' edits a copy of a branch in a modal dialog and, on OK, records undo and copies the result back
' to every selected branch. CToolTipEditor edits the tooltip text in a grid dialog. The kernel and
' branch of a CLink must be assigned before its properties are read, because nearly every getter
' and setter dereferences them.
Option Strict Off
Imports System
Imports System.ComponentModel
Imports System.Collections
Imports System.Collections.ObjectModel
Imports System.Drawing
Imports System.Drawing.Design
Imports System.Resources
Imports System.Windows.Forms
Imports System.Windows.Forms.Design
Imports LMHypKernelWrp9

Imports System.Reflection

''' <summary>
''' Type converter that expands the browser-window properties only when BrowserOpenInNewWindow is
''' set on the selected link or links.
''' </summary>
Public Class CBrowserWindowExpandableObjectConverter
    Inherits ExpandableObjectConverter
    ''' <summary>
    ''' Returning Nothing gives the grid no child properties to show. With a multi-selection, one
    ''' link with the flag off is enough to return Nothing. Every element is cast to CLink, so any
    ''' other element type throws.
    ''' </summary>
    Public Overloads Overrides Function GetProperties(ByVal tdesc As ITypeDescriptorContext, ByVal obj As Object, ByVal attr() As System.Attribute) As PropertyDescriptorCollection
        Dim ar As Array
        Dim ia As CLink, i As Object
        Dim l As CLink
        If TypeOf (tdesc.Instance) Is Array Then
            ar = CType(tdesc.Instance, Array)
            ' Option Strict Off lets the Object loop variable index the array through late
            ' binding.
            For i = 0 To ar.Length - 1
                l = CType(ar(i), CLink)
                If l.branch.BrowserOpenInNewWindow = False Then
                    Return Nothing
                End If
            Next
        Else
            ia = CType(tdesc.Instance, CLink)
            If ia.branch.BrowserOpenInNewWindow = False Then
                Return Nothing
            End If
        End If
        Return MyBase.GetProperties(tdesc, obj, attr)
    End Function

    ''' <summary>
    ''' With an array, only the first element decides, because the loop returns on its first pass.
    ''' </summary>
    Public Overloads Overrides Function GetPropertiesSupported(ByVal tdesc As ITypeDescriptorContext) As Boolean
        Dim ar As Array
        Dim ia As CLink, i As Object
        Dim l As CLink
        If TypeOf (tdesc.Instance) Is Array Then
            ar = CType(tdesc.Instance, Array)
            For i = 0 To ar.Length - 1
                l = CType(ar(i), CLink)
                Return l.branch.BrowserOpenInNewWindow
            Next
            ' Reached only when the selection array is empty.
            Return True
        Else
            ia = CType(tdesc.Instance, CLink)
            Return ia.branch.BrowserOpenInNewWindow
        End If
    End Function

End Class
''' <summary>
''' Grid-facing wrapper for one link branch. Setters call PushUndoLink on the kernel before they
''' change the branch, so each edit can be undone.
''' </summary>
<Editor(GetType(CLinkEditor), GetType(UITypeEditor)), TypeConverter(GetType(ExpandableObjectConverter))> _
Public Class CLink
    Inherits GlobalizedObject
    Private m_ResMan As ResourceManager = New ResourceManager(GetType(CLink))

    Protected m_branch As LMHypKernelWrp9.CLMBranch
    Protected m_object As LMHypKernelWrp9.CLMObject
    Protected m_kernel As LMHypKernelWrp9.CLMKernel
    ''' <summary>
    ''' Each link owns its own browser-window object. The Kernel and branch setters copy their
    ''' references into it.
    ''' </summary>
    Protected m_browserwindow As CBrowserWindow = New CBrowserWindow

    ''' <summary>
    ''' When set, the grid is refreshed after BrowserOpenInNewWindow changes, so the converter above
    ''' can re-evaluate which child properties to show.
    ''' </summary>
    Public m_propertygrid As PropertyGrid
    Public m_netobject As ClassBasePropertiesObject

    ''' <summary>
    ''' Wraps each reflected property in a descriptor bound to m_object. The two browser properties
    ''' are added only when the branch's raw LinkTo can open in a new window, so empty, mailto and
    ''' positive-id gadget links hide them.
    ''' </summary>
    Private Sub AddProp(ByVal globalizedProps As PropertyDescriptorCollection, ByVal baseprops As PropertyDescriptorCollection)
        Dim prop As PropertyDescriptor
        For Each prop In baseprops
            Select Case prop.Name
                Case "BrowserOpenInNewWindow"
                    If IsCanOpenInNewWindow(m_branch.LinkTo) Then
                        globalizedProps.Add(New GlobalizedBaseObjectPropertyDescriptor(prop, m_object))
                    End If
                Case "BrowserWindowProperties"
                    If IsCanOpenInNewWindow(m_branch.LinkTo) Then
                        globalizedProps.Add(New GlobalizedBaseObjectPropertyDescriptor(prop, m_object))
                    End If
                Case Else
                    globalizedProps.Add(New GlobalizedBaseObjectPropertyDescriptor(prop, m_object))
            End Select
        Next prop
    End Sub
    ''' <summary>
    ''' nos propres proprieten s avec attributes
    ''' </summary>
    Public Overrides Function DerivedClassGetPropertiesParam(ByVal attributes() As System.Attribute) As PropertyDescriptorCollection
        ' The filtered collection is built once and kept in globalizedProps. Later calls return
        ' that cache whatever attributes are passed, until the field is reset.
        Dim baseprops As PropertyDescriptorCollection
        If globalizedProps Is Nothing Then
            baseprops = TypeDescriptor.GetProperties(Me, attributes, True)
            globalizedProps = New PropertyDescriptorCollection(Nothing)
            AddProp(globalizedProps, baseprops)
        End If
        Return globalizedProps
    End Function
    ''' <summary>
    ''' nos propres proprietes
    ''' </summary>
    Public Overrides Function DerivedClassGetProperties() As PropertyDescriptorCollection
        Dim baseprops As PropertyDescriptorCollection
        If globalizedProps Is Nothing Then
            ' Passing True skips any custom type descriptor, so the reflected properties of the
            ' class are read.
            baseprops = TypeDescriptor.GetProperties(Me, True)
            globalizedProps = New PropertyDescriptorCollection(Nothing)
            AddProp(globalizedProps, baseprops)
        End If
        Return globalizedProps
    End Function
    ''' <summary>
    ''' Links expose no events; both methods hand back Nothing.
    ''' </summary>
    Public Overridable Sub GetEventsName(ByRef EventsName() As String)
        EventsName = Nothing
    End Sub
    Public Overridable Sub GetEventsDescription(ByRef EventsName() As String)
        EventsName = Nothing
    End Sub
    Public Overridable Function GetBranchName() As String
        Return (m_branch.BranchName)
    End Function
    <Browsable(False)> _
    Public Property Kernel() As LMHypKernelWrp9.CLMKernel
        Get
            Return m_kernel
        End Get
        Set(ByVal value As LMHypKernelWrp9.CLMKernel)
            m_kernel = value
            m_browserwindow.m_kernel = m_kernel
        End Set
    End Property
    <Browsable(False)> _
    Public Property Objet() As LMHypKernelWrp9.CLMObject
        Get
            Return m_object
        End Get
        Set(ByVal value As LMHypKernelWrp9.CLMObject)
            m_object = value
        End Set
    End Property
    <Browsable(False)> _
    Public Property branch() As LMHypKernelWrp9.CLMBranch
        Get
            Return m_branch
        End Get
        Set(ByVal value As LMHypKernelWrp9.CLMBranch)
            m_branch = value
            m_browserwindow.m_branch = m_branch
        End Set
    End Property

    <Editor(GetType(CLinkEditor), GetType(UITypeEditor))> _
    Public ReadOnly Property LinkTo() As String
        Get
            Return SetTextLink()
        End Get
    End Property
    ''' <summary>
    ''' Delay is shown as a string over the branch's single-precision delay.
    ''' </summary>
    Public Property Delay() As String
        Get
            Return CStr(m_branch.delay)
        End Get
        Set(ByVal Value As String)
            ' Undo is pushed before parsing, so a value that fails to parse still leaves an undo
            ' entry. The Catch swallows the error and keeps the old delay. For example, "-2.5" is
            ' stored as 0, while "abc" changes nothing. The conversion follows the current
            ' culture.
            m_kernel.PushUndoLink(m_branch, True)
            Try
                m_branch.delay = CType(Value, Single)
                If m_branch.delay < 0 Then
                    m_branch.delay = 0
                End If
            Catch
            End Try
        End Set
    End Property
    <TypeConverter(GetType(TrueFalseConverter))> _
    Public Property BrowserOpenInNewWindow() As Boolean
        Get
            Return m_branch.BrowserOpenInNewWindow
        End Get
        Set(ByVal Value As Boolean)
            ' A link that cannot open in a new window has the flag forced to False, whatever the
            ' user chose.
            If (IsCanOpenInNewWindow(m_branch.LinkTo) = False) Then Value = False
            m_kernel.PushUndoLink(m_branch, True)
            m_branch.BrowserOpenInNewWindow = Value
            If (Not m_propertygrid Is Nothing) Then m_propertygrid.Refresh()
        End Set
    End Property
    Public Property BrowserWindowProperties() As CBrowserWindow
        Get
            Return m_browserwindow
        End Get
        Set(ByVal Value As CBrowserWindow)
            ' The new object is stored as it is; only the Kernel and branch setters copy
            ' references into the browser-window object.
            m_kernel.PushUndoLink(m_branch, True)
            m_browserwindow = Value
        End Set
    End Property
    Public Overrides Function ToString() As String
        Return LinkTo
    End Function
    ''' <summary>
    ''' Builds the text shown for LinkTo. A link starting with GADGET (any case) and with a positive
    ''' GadgetID is looked up in the kernel's parallel id and name arrays. For example, GadgetID 7
    ''' with ids {3,7} and names {"A","B"} gives "GADGET : B". If several ids match, the last one
    ''' wins; if none match, the name stays Nothing and the result is "GADGET : ". Any other link is
    ''' RelatifLinkTo joined with Parameter.
    ''' </summary>
    Public Function SetTextLink() As String
        Dim gadgetname As String
        Dim tabgidgadget() As Integer
        Dim i As Integer
        Dim LinkTo As String = m_branch.LinkTo
        Dim gadgetid() As String
        Dim gidgadget As Integer = m_branch.GadgetID
        ' An empty link returns "" before any gadget lookup.
        If Len(LinkTo) = 0 Then Return ("")
        If UCase(Mid(LinkTo, 1, 6)) = "GADGET" And (gidgadget > 0) Then
            Call m_kernel.GetListGadget(tabgidgadget, gadgetid)
            For i = 0 To UBound(tabgidgadget)
                If tabgidgadget(i) = gidgadget Then
                    gadgetname = gadgetid(i)
                End If
            Next i
            Return ("GADGET : " & gadgetname)
        Else
            Return CStr(m_branch.RelatifLinkTo + m_branch.Parameter)
        End If
    End Function
    ''' <summary>
    ''' Returns False for a gadget link with a positive id, an empty link or a mailto link; the
    ''' prefix test ignores case. The gadget test reads GadgetID from this link's own branch, even
    ''' when the text passed in comes from another branch, as it does in CLinkEditor.
    ''' </summary>
    Public Function IsCanOpenInNewWindow(ByVal LinkTo As String) As Boolean
        If (UCase(Mid(LinkTo, 1, 6)) = "GADGET" And (m_branch.GadgetID > 0)) Then
            Return False
        End If
        If Len(LinkTo) = 0 Then Return False
        If UCase(Mid(LinkTo, 1, 6)) = "MAILTO" Then Return False
        Return True
    End Function
End Class

''' <summary>
''' Typed list of links that supplies its own type descriptor, so the grid shows one expandable
''' child per link.
''' </summary>
Public Class CLinkCollection
    Inherits CollectionBase
    Implements ICustomTypeDescriptor

    Public Sub Add(ByVal link As CLink)
        List.Add(link)
    End Sub
    Public Sub Remove(ByVal link As CLink)
        List.Remove(link)
    End Sub
    Default Public Property Items(ByVal index As Integer) As CLink
        Get
            Return CType(List(index), CLink)
        End Get
        Set(ByVal value As CLink)
            List(index) = value
        End Set
    End Property
    ''' <summary>
    ''' These members delegate to TypeDescriptor with noCustomTypeDesc True, giving the plain
    ''' reflected values for the collection.
    ''' </summary>
    Public Function GetClassName() As String Implements ICustomTypeDescriptor.GetClassName
        Return TypeDescriptor.GetClassName(Me, True)
    End Function
    Public Function GetAttributes() As AttributeCollection Implements ICustomTypeDescriptor.GetAttributes
        Return TypeDescriptor.GetAttributes(Me, True)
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
    Public Function GetEditor(ByVal editorBaseType As System.Type) As Object Implements ICustomTypeDescriptor.GetEditor
        Return TypeDescriptor.GetEditor(Me, editorBaseType, True)
    End Function
    Public Function GetEvents(ByVal attributes() As System.Attribute) As EventDescriptorCollection Implements ICustomTypeDescriptor.GetEvents
        Return TypeDescriptor.GetEvents(Me, attributes, True)
    End Function
    Public Function GetEvents() As EventDescriptorCollection Implements ICustomTypeDescriptor.GetEvents
        Return TypeDescriptor.GetEvents(Me, True)
    End Function
    ''' <summary>
    ''' Every property belongs to the collection itself; each descriptor reads its link by index.
    ''' </summary>
    Public Function GetPropertyOwner(ByVal pd As PropertyDescriptor) As Object Implements ICustomTypeDescriptor.GetPropertyOwner
        Return Me
    End Function
    ''' <summary>
    ''' The attribute filter is ignored; the same per-index list is returned.
    ''' </summary>
    Public Function GetProperties(ByVal attributes() As System.Attribute) As PropertyDescriptorCollection Implements ICustomTypeDescriptor.GetProperties
        Return GetProperties()
    End Function
    ''' <summary>
    ''' Descriptors are rebuilt on every call, one for each index from 0 to Count-1. An empty list
    ''' gives an empty collection.
    ''' </summary>
    Public Function GetProperties() As PropertyDescriptorCollection Implements ICustomTypeDescriptor.GetProperties
        Dim i As Object
        Dim pds As Object = New PropertyDescriptorCollection(Nothing)
        Dim pd As Object
        For i = 0 To List.Count - 1
            pd = New CLinkCollectionPropertyDescriptor(Me, CInt(i))
            pds.Add(pd)
        Next
        Return CType(pds, PropertyDescriptorCollection)
    End Function
End Class

''' <summary>
''' Globalized descriptor that also keeps a reference to the link it describes.
''' </summary>
Public Class CLinkPropertyDescriptor
    Inherits GlobalizedPropertyDescriptor
    Public m_link As CLink
    Public Sub New(ByRef basePropertyDescriptor As PropertyDescriptor, ByVal _link As CLink)
        MyBase.New(basePropertyDescriptor)
        m_link = _link
    End Sub
    Public Overrides ReadOnly Property IsReadOnly() As Boolean
        Get
            Return MyBase.IsReadOnly
        End Get
    End Property
End Class

''' <summary>
''' Describes one slot of a CLinkCollection by position. It reads the list when called, so removing
''' earlier items shifts the link a descriptor returns.
''' </summary>
Public Class CLinkCollectionPropertyDescriptor
    Inherits PropertyDescriptor
    Private collection As CLinkCollection = Nothing
    Private index As Integer = -1

    Public Sub New(ByVal coll As CLinkCollection, ByVal idx As Integer)
        ' The internal name is "#" and the index, for example "#0" or "#1".
        MyBase.New("#" & idx.ToString(), Nothing)
        collection = coll
        index = idx
    End Sub
    Public Overrides ReadOnly Property Attributes() As AttributeCollection
        Get
            Return New AttributeCollection(Nothing)
        End Get
    End Property
    Public Overrides Function CanResetValue(ByVal component As Object) As Boolean
        Return True
    End Function
    Public Overrides ReadOnly Property ComponentType() As System.Type
        Get
            Return collection.GetType()
        End Get
    End Property
    Public Overrides ReadOnly Property DisplayName() As String
        Get
            ' Shown as objectname_branchname, so the link's Objet and branch must both be set.
            Dim lk As CLink = collection(index)
            Return lk.Objet.objectname & "_" & lk.GetBranchName()
        End Get
    End Property
    Public Overrides ReadOnly Property Description() As String
        Get
            Return ""
        End Get
    End Property
    ''' <summary>
    ''' The component argument is ignored; the link at the stored index is returned.
    ''' </summary>
    Public Overrides Function GetValue(ByVal component As Object) As Object
        Return collection(index)
    End Function
    Public Overrides ReadOnly Property IsReadOnly() As Boolean
        Get
            Return False
        End Get
    End Property
    Public Overrides ReadOnly Property Name() As String
        Get
            Return "#" & index.ToString()
        End Get
    End Property
    Public Overrides ReadOnly Property PropertyType() As System.Type
        Get
            Return collection(index).GetType()
        End Get
    End Property
    ''' <summary>
    ''' Reset and SetValue do nothing; edits happen on the CLink object returned by GetValue.
    ''' </summary>
    Public Overrides Sub ResetValue(ByVal component As Object)
    End Sub
    Public Overrides Function ShouldSerializeValue(ByVal component As Object) As Boolean
        Return True
    End Function
    Public Overrides Sub SetValue(ByVal component As Object, ByVal value As Object)
    End Sub
End Class

Public Class CLinkCollectionConverter
    Inherits ExpandableObjectConverter
    Public Overrides Function ConvertTo(ByVal context As ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destType As System.Type) As Object
        ' The collection shows empty text beside its expand box instead of a type name.
        If destType Is GetType(String) And TypeOf value Is CLinkCollection Then
            Return ""
        End If
        Return MyBase.ConvertTo(context, culture, value, destType)
    End Function
End Class

''' <summary>
''' UITypeEditor pour l'édition d'un lien
''' </summary>
Public Class CLinkEditor
    Inherits System.Drawing.Design.UITypeEditor

    ''' <summary>
    ''' Modal style makes the grid show an ellipsis button that calls EditValue.
    ''' </summary>
    Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
        Return System.Drawing.Design.UITypeEditorEditStyle.Modal
    End Function
    ''' <summary>
    ''' Picks one representative link. From a multi-selection it takes the first element: either a
    ''' CLink, or the first entry in m_Links of a ClassBasePropertiesObject. Otherwise it uses the
    ''' instance or the value.
    ''' </summary>
    Public Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal provider As System.IServiceProvider, ByVal value As Object) As Object


        Dim b As CLMBranch
        Dim p_LMTabBranch As FormBranch
        Dim ar As Array
        Dim ia, i As Object

        Dim ic As CLMBranch
        Dim lk As CLink
        Dim oj As ClassBasePropertiesObject
        Dim ArrOb As Array
        If TypeOf (context.Instance) Is Array Then
            ar = CType(context.Instance, Array)
            If TypeOf (ar(0)) Is CLink Then
                lk = CType(ar(0), CLink)
            Else
                oj = CType(ar(0), ClassBasePropertiesObject)
                lk = CType(oj.m_Links(0), CLink)
            End If
        ElseIf TypeOf (context.Instance) Is CLink Then
            lk = CType(context.Instance, CLink)
        Else
            lk = CType(value, CLink)
        End If


        Dim k As CLMKernel
        Dim v As String

        ' The dialog edits a copy of the branch, so Cancel leaves the real branches untouched.
        b = New CLMBranchClass
        lk.branch.CopyTo(b)

        k = lk.Kernel
        ' The language string is filled through the by-reference argument and passed to the form.
        k.GetAppliactionLanguage(v)
        p_LMTabBranch = New FormBranch(v, k)
        p_LMTabBranch.LmTabBranch1.SetKernel(k)
        p_LMTabBranch.LmTabBranch1.SetBranch(b)

        If p_LMTabBranch.ShowDialog = DialogResult.OK Then
            ' The flag is checked against the first link's branch, then the copy is applied to
            ' every target.
            If lk.IsCanOpenInNewWindow(b.LinkTo) = False Then b.BrowserOpenInNewWindow = False
            If TypeOf (context.Instance) Is Array Then
                ArrOb = CType(context.Instance, Array)
                For ia = 0 To ArrOb.Length - 1
                    If TypeOf (ArrOb(ia)) Is CLink Then
                        lk = CType(ArrOb(ia), CLink)
                        ic = lk.branch
                    Else
                        oj = CType(ArrOb(ia), ClassBasePropertiesObject)
                        ' For property objects, the target is branch 0 of the underlying kernel
                        ' object.
                        oj.m_object.GetBranch(0, ic)
                    End If
                    ' Each target gets its own undo entry before it is overwritten.
                    ' UndoPropertyMarkEnd then closes the group, and ForceEventObjectModified
                    ' tells the kernel the object changed.
                    k.PushUndoLink(ic, True)
                    b.CopyTo(ic)
                Next
            Else
                If TypeOf (context.Instance) Is CLink Then
                    lk = CType(context.Instance, CLink)
                Else
                    lk = CType(value, CLink)
                End If
                k.PushUndoLink(lk.branch, True)
                b.CopyTo(lk.branch)
            End If
            k.UndoPropertyMarkEnd(True)
            k.ForceEventObjectModified()
        End If
        ' The form is disposed on OK and Cancel alike. The original value is returned because
        ' changes were copied into the branches in place.
        p_LMTabBranch.Dispose()
        p_LMTabBranch = Nothing
        Return value

    End Function

End Class
''' <summary>
''' retourne la proprietes links
''' </summary>
Public Class CLinksEditor
    Inherits System.Drawing.Design.UITypeEditor

    ''' <summary>
    ''' Style None means the grid shows no edit button for the links property.
    ''' </summary>
    Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
        Return System.Drawing.Design.UITypeEditorEditStyle.None
    End Function
End Class
''' <summary>
''' kreer le tooltip dl'objet
''' </summary>
Public Class CToolTipEditor
    Inherits System.Drawing.Design.UITypeEditor

    ''' <summary>
    ''' DropDown style gives the grid a drop-down arrow that calls EditValue.
    ''' </summary>
    Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
        Return System.Drawing.Design.UITypeEditorEditStyle.DropDown
    End Function
    Public Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal provider As System.IServiceProvider, ByVal value As Object) As Object


        Dim lm As UCStringEditor
        Dim tmp As String
        Dim PosDlg As PositionDlgInPropertygrid
        Dim NetObject As ClassBasePropertiesObject
        Dim ArrOb As Array
        If TypeOf (context.Instance) Is Array Then
            ArrOb = CType(context.Instance, Array)
            NetObject = CType(ArrOb(0), ClassBasePropertiesObject)
            ' Only the multi-selection path turns a Nothing value into "".
            If (value Is Nothing) Then tmp = "" Else tmp = CType(value, String)
        Else
            NetObject = CType(context.Instance, ClassBasePropertiesObject)
            tmp = CType(value, String)
        End If
        Dim svc As IWindowsFormsEditorService = DirectCast(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)

        lm = New UCStringEditor(NetObject.m_kernel)
        lm.EditText = tmp
        ' The pale yellow background imitates a tooltip.
        lm.Txt.BackColor = Color.FromArgb(255, 255, 225)
        lm.m_service = svc
        PosDlg = New PositionDlgInPropertygrid
        ' Places the editor relative to the property grid of the first selected object.
        PosDlg.Position(NetObject.m_propertygrid, lm)
        ' The editor is shown as a dialog through the grid's editor service; its result is read
        ' back from lm.DialogResult.
        svc.ShowDialog(lm)

        Dim ia, i As Object
        If lm.DialogResult = DialogResult.OK Then
            If TypeOf (context.Instance) Is Array Then
                ArrOb = CType(context.Instance, Array)
                For ia = 0 To ArrOb.Length - 1
                    NetObject = CType(ArrOb(ia), ClassBasePropertiesObject)
                    ' Every selected object receives the same tooltip text.
                    NetObject.ToolTip = lm.EditText
                Next
            Else
                NetObject.ToolTip = lm.EditText
            End If
            ' In the array case the kernel comes from the last object in the loop; the undo group
            ' is closed and a modification event is raised.
            NetObject.m_kernel.UndoPropertyMarkEnd(True)
            NetObject.m_kernel.ForceEventObjectModified()
        End If
        lm.Dispose()
        lm = Nothing
        ' The original value is returned because the ToolTip property was already set directly on
        ' each object.
        Return value

    End Function
End Class
