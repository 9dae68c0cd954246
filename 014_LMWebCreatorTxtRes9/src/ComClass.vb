' A COM-visible designer wrapper for a text object: NETComClass shows chosen properties of the
' wrapped object in a PropertyGrid. It passes padding through to the base class and hides Link,
' ToolTip, RollOver and Event_Action. Init replaces each entry of the links collection with a
' CLinkTxt that points back to this wrapper and keeps its branch, object and kernel. AutoHeight
' writes push an undo record through the kernel before changing the value. CLinkTxt builds its
' roll-over text from a named script function and passes event name and description queries on to
' the linked object.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Runtime.InteropServices

Imports RalreRel


<ComClass(NETComClass.ClassId, NETComClass.InterfaceId, NETComClass.EventsId)> _
Public Class NETComClass
    Inherits ClassBasePropertiesObject

    '*** These GUIDs provide the COM identity for this class 
    '*** and its COM interfaces. If you change them, existing 
    '*** clients will no longer be able to access the class.
    Public Const ClassId As String = "E6F1981C-85F1-4F1F-A235-DD8A514FA924"
    Public Const InterfaceId As String = "EF3F11ED-7FB0-4EBB-8B71-AEBD577A7FA9"
    Public Const EventsId As String = "99C49D37-388D-4E36-B3BA-ADBD0A6A3C0A"

#Region "COMClass"
    ''' <summary>
    ''' Always returns True. Any failure could only surface as an exception from SetObjectBase.
    ''' </summary>
    Public Function SetObject(ByRef obj As Object) As Boolean
        Me.SetObjectBase(obj)
        SetObject = True
    End Function
    Public Overrides Sub Init(ByVal _kernel As Object, ByVal _propertygrid As System.Windows.Forms.PropertyGrid)
        Dim i As Object
        Dim l As CLinkTxt, bl As CLink
        ' The base initialisation runs before the loop, which then reads m_Links.
        MyBase.Init(_kernel, _propertygrid)
        '
        'Init ourself the links collection of our links
        'quite stupid but I haven't found another way to do it but 
        'to re add all links
        For i = 0 To Me.m_Links.Count - 1
            ' Each link is rewrapped at its own index, so the count and order of the collection
            ' stay the same. Setting m_netobject lets the new link reach this wrapper.
            l = New CLinkTxt
            bl = Me.m_Links.Items(i)
            l.m_netobject = Me
            l.branch = bl.branch
            l.Objet = bl.Objet
            l.Kernel = bl.Kernel
            Me.m_Links.Items(i) = l
        Next

    End Sub


    Public Overrides Function getExcludedProperties() As List(Of String)
        Dim prop = MyBase.getExcludedProperties
        ' AutoHeight appears in the grid only when the kernel reports the jQuery Mobile version.
        If Not m_kernel.isjQueryMobileVersion Then
            prop.Add("AutoHeight")
        End If
        Return prop

    End Function

#End Region

#Region "Inherits"
    'Add inherits properties, sets whether they are browsable in designer
    <GlobalizedCategory("CAT_CHILDREN_ALIGNMENT"), Browsable(True)> Public Overrides Property Padding() As Integer
        Get
            Return MyBase.Padding
        End Get
        Set(ByVal Value As Integer)
            MyBase.Padding = value
        End Set
    End Property
    <GlobalizedCategory("CAT_CHILDREN_ALIGNMENT"), Browsable(True)> Public Overrides Property Padding_Left() As Integer
        Get
            Return MyBase.Padding_Left
        End Get
        Set(ByVal Value As Integer)
            MyBase.Padding_Left = value
        End Set
    End Property
    <GlobalizedCategory("CAT_CHILDREN_ALIGNMENT"), Browsable(True)> Public Overrides Property Padding_Top() As Integer
        Get
            Return MyBase.Padding_Top
        End Get
        Set(ByVal Value As Integer)
            MyBase.Padding_Top = value
        End Set
    End Property
    <GlobalizedCategory("CAT_CHILDREN_ALIGNMENT"), Browsable(True)> Public Overrides Property Padding_Right() As Integer
        Get
            Return MyBase.Padding_Right
        End Get
        Set(ByVal Value As Integer)
            MyBase.Padding_Right = value
        End Set
    End Property
    <GlobalizedCategory("CAT_CHILDREN_ALIGNMENT"), Browsable(True)> Public Overrides Property Padding_Bottom() As Integer
        Get
            Return MyBase.Padding_Bottom
        End Get
        Set(ByVal Value As Integer)
            MyBase.Padding_Bottom = value
        End Set
    End Property
    <Browsable(False)> Public Overloads ReadOnly Property Link() As CLink
        Get
            Return (MyBase.Link)
        End Get
    End Property
    <Browsable(True)> Public Overloads ReadOnly Property Links() As CLinkCollection
        Get
            Return (MyBase.m_Links)
        End Get
    End Property
    <Browsable(False)> Public Overloads ReadOnly Property ToolTip() As String
        Get
            Return (MyBase.ToolTip)
        End Get
    End Property
    <Browsable(False)> Public Overloads ReadOnly Property RollOver() As String
        Get
            Return (MyBase.RollOver)
        End Get
    End Property
    <Browsable(False)> Public Overloads ReadOnly Property Event_Action() As String
        Get
            Return (MyBase.Event_Action)
        End Get
    End Property

#End Region

#Region "Text"
    <GlobalizedCategory("CAT_DIMENSIONS"), TypeConverter(GetType(TrueFalseConverter))> Public Overloads Property AutoHeight() As Boolean
        Get
            Return (m_object.autoheight)
        End Get
        Set(ByVal Value As Boolean)
            Dim objectname As String

            ' The old value is recorded for undo under the object's name before anything changes.
            ' That record stays pushed even if the assignment below throws.
            objectname = (m_object.objectname)
            'we backup
            m_kernel.PushUndoPropertyBoolean(objectname, "autoheight", (m_object.autoheight), True)

            'we modify
            Try
                m_object.autoheight = Value
                ' Any exception from the assignment, grid refresh or floating box placement is
                ' swallowed, so the designer shows no error.
                m_propertygrid.Refresh()
                m_kernel.PlaceFloatingBoxs()
            Catch
            End Try
        End Set
    End Property
#End Region

End Class

Public Class CLinkTxt
    Inherits CLink
    '/// Script utility
    Public m_scriptparser As LMScriptParserPrj9.CLMScriptParser9 = New LMScriptParserPrj9.CLMScriptParser9Class()

#Region "Event Action"
    <TypeConverter(GetType(StringComboNoEditableConverter)), Editor(GetType(CEventActionEditor), GetType(System.Drawing.Design.UITypeEditor))> Public Overloads Property Event_Action() As String
        Get
            ' Always reads as an empty string, and writes are ignored. Only the attached editor
            ' and converter act on this property.
            Return ("")
        End Get
        Set(ByVal Value As String)
        End Set
    End Property
    <Editor(GetType(CRollOverEditor), GetType(System.Drawing.Design.UITypeEditor)), TypeConverter(GetType(StringComboNoEditableConverter))> Public Overloads Property RollOver() As String
        Get
            Dim i, rolloverfuncname
            Dim rollovertext
            Dim objects() As String

            ' The function name is the object name, the branch name and "_OnMouseEnter" joined by
            ' underscores. For example, "Text1" and "B2" give "Text1_B2_OnMouseEnter".
            rolloverfuncname = m_object.objectname & "_" & m_branch.BranchName & "_OnMouseEnter"
            m_scriptparser.GetRollOverObjectsInFunction(m_kernel.LMScript, CType(rolloverfuncname, String), objects)
            rollovertext = ""
            ' If the parser finds no objects, the text stays empty. Otherwise the names are joined
            ' with commas, so {"Img1","Img2"} gives "Img1,Img2". The setter discards any value.
            If Not objects Is Nothing Then
                For i = 0 To UBound(objects)
                    If i <> 0 Then
                        rollovertext = rollovertext + ","
                    End If
                    rollovertext = rollovertext + objects(CType(i, Integer))
                Next
            End If

            Return (rollovertext)
        End Get
        Set(ByVal Value As String)
        End Set
    End Property
    Overrides Sub GetEventsName(ByRef EventsName() As String)
        ' A late-bound call, allowed by Option Strict Off. The linked object must provide
        ' GetLinkEventsName, or the call fails at run time.
        CType(Me.Objet, Object).GetLinkEventsName(EventsName)
    End Sub
    Overrides Sub GetEventsDescription(ByRef EventsName() As String)
        ' Same late-bound forwarding, here to GetLinkEventsDescription, filling the array passed
        ' in.
        CType(Me.Objet, Object).GetLinkEventsDescription(EventsName)
    End Sub
#End Region

End Class
