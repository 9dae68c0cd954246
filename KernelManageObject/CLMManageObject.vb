Imports System.Text

''' <summary>Shapes of the box object (LMBox); the values are the indexes of its shape list.</summary>
Public Enum BoxShape
    BoxShapeSquare = 0
    BoxShapeRoundRectangle = 1
    BoxShapeOval = 2
    BoxShapeCircle = 3
End Enum

''' <summary>
''' Base class of every plug-in page object (OBJ). The engine keeps one per plug-in object of the
''' page: it calls Init with the object's LMHypKernelWrp9.CLMObject, then draws it, saves and loads it
''' inside its "TAG {" block and exports it to HTML through the members below. Plug-ins override what
''' they need; the defaults here are those of an object with nothing of its own to save, draw or export.
''' </summary>
Public Class CLMManageObject
    Public Const TRUE_ As Integer = 1

    ''' <summary>The engine's object (LMHypKernelWrp9.CLMObject) given to Init.</summary>
    Public m_privateobjectwrp As Object
    ''' <summary>The object offers the appearance effects / a border frame / an alternate text.</summary>
    Public SupportsApparition As Boolean = False
    Public SupportsFrame As Boolean = True
    Public SupportsAlternate As Boolean = False
    ''' <summary>The object has no box of its own on the page (forms).</summary>
    Public IsVirtual As Boolean = False

    Public Sub New()
    End Sub

    Private ReadOnly Property Wrp() As LMHypKernelWrp9.CLMObject
        Get
            Return TryCast(m_privateobjectwrp, LMHypKernelWrp9.CLMObject)
        End Get
    End Property

#Region "Life and editing"
    Public Overridable Sub Init(ByVal objet As Object)
        m_privateobjectwrp = objet
    End Sub

    Public Overridable ReadOnly Property ObjectName() As String
        Get
            If Wrp Is Nothing Then Return ""
            Return Wrp.objectname
        End Get
    End Property

    Public Overridable Sub OnActivated()
    End Sub
    Public Overridable Sub Destroy()
    End Sub
    Public Overridable Sub Selected()
    End Sub
    Public Overridable Sub UnSelected()
    End Sub
    Public Overridable Sub DoubleClick(ByVal mx As Integer, ByVal my As Integer)
    End Sub
    Public Overridable Sub SizeChange(ByRef xi As Integer, ByRef yi As Integer, ByRef wi As Integer, ByRef hi As Integer)
    End Sub
    Public Overridable Sub ReGenerate()
    End Sub
    Public Overridable Sub CopyFrom(ByVal obj As CLMManageObject)
    End Sub

    ''' <summary>The engine's default size is kept.</summary>
    Public Overridable Sub GetDefaultWH(ByRef w As Integer, ByRef h As Integer)
    End Sub

    Public Overridable Function SupportFileDropped(ByVal filename As String) As Boolean
        Return False
    End Function

    ''' <summary>True when the message was handled (retval is then the answer).</summary>
    Public Overridable Function WindowsMessage(ByVal msg As Integer, ByVal wparam As Integer, ByVal lparam As Integer, ByRef retval As Integer) As Boolean
        Return False
    End Function

    ''' <summary>0 no link, 1 the object has a link (LinkType).</summary>
    Public Overridable Function WantLink() As Integer
        Return 0
    End Function
    Public Overridable Function WantDefaultMouseEvents() As Boolean
        Return True
    End Function
    Public Overridable Function WantDefaultVisualActions() As Boolean
        Return True
    End Function
    Public Overridable Function WantDefaultControlBarActions() As Boolean
        Return True
    End Function

    ''' <summary>How the object may be moved and resized in the editor: freely, by default.</summary>
    Public Overridable Sub GetAnchorFlags(ByRef bMove As Boolean, ByRef bForceProportional As Boolean, ByRef bLeft As Boolean, ByRef bTop As Boolean, ByRef bRight As Boolean, ByRef bBottom As Boolean)
        bMove = True : bForceProportional = False
        bLeft = True : bTop = True : bRight = True : bBottom = True
    End Sub

    Public Overridable Function GetPresetName() As String
        Return ""
    End Function
    Public Overridable Function GetPropertyClass() As Object
        Return Nothing
    End Function
    Public Overridable Function GetInfo() As String
        Return ""
    End Function
#End Region

#Region "Tabs of the element panel"
    Public Overridable Sub ShowTabElement(ByVal tab As System.Windows.Forms.TabPage)
    End Sub
    ' A tab the object does not set up is hidden.
    Public Overridable Sub SetTabOptions(ByVal tab As Object)
        tab.Visible = False
    End Sub
    Public Overridable Sub SetTabPosition(ByVal tab As Object)
        tab.Visible = False
    End Sub
    Public Overridable Sub SetTabActions(ByVal tab As Object)
        tab.Visible = False
    End Sub
    Public Overridable Sub SetTabRollOver(ByVal tab As Object)
        tab.Visible = False
    End Sub
    ''' <summary>The link editor to show, or Nothing for none.</summary>
    Public Overridable Function GetTabLink(ByVal tab As Object) As Object
        Return Nothing
    End Function
#End Region

#Region "Page file"
    ''' <summary>Tag opening the object's block in the page file ("Header {").</summary>
    Public Overridable Function SetPageMarkerTag() As String
        Return ""
    End Function
    Public Overridable Sub PreSave()
    End Sub
    Public Overridable Function Save(ByVal fio As KernFileIO.KernFileIO) As Boolean
        Return True
    End Function
    Public Overridable Function Load(ByVal fio As KernFileIO.KernFileIO) As Boolean
        Return True
    End Function
#End Region

#Region "Drawing"
    Public Overridable Sub Draw(ByVal graf As Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer)
    End Sub
    ''' <summary>The thumbnail is the object drawn at the thumbnail's size.</summary>
    Public Overridable Sub DrawThumbnail(ByVal graf As Graphics, ByVal wi As Integer, ByVal hi As Integer)
        Draw(graf, 0, 0, wi, hi)
    End Sub

    ''' <summary>The editor's page panel the object is drawn on (the window of the object's kernel).</summary>
    Public Function FindPanelPlay() As Panel
        If Wrp Is Nothing OrElse Wrp.hwnd = 0 Then Return Nothing
        Dim ctl As Control = Control.FromHandle(New IntPtr(Wrp.hwnd))
        While ctl IsNot Nothing AndAlso Not TypeOf ctl Is Panel
            ctl = ctl.Parent
        End While
        Return CType(ctl, Panel)
    End Function
#End Region

#Region "HTML export"
    ''' <summary>
    ''' Writes the object's CSS rule strCSSObj ("#id{prop:val;...}", built by the engine and possibly
    ''' changed by the override) and, when the object has a frame, the frame's rules strCSSFrame. With
    ''' no rule given, the rule is made from the position, size, z-index and visibility.
    ''' </summary>
    Public Overridable Function ExportCSSObject(ByVal fio As KernFileIO.KernFileIO, ByVal strCSSObj As String, ByVal strCSSFrame As String, ByVal userid As String, ByVal zindex As Integer, ByVal visible As Boolean, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer) As Boolean
        If String.IsNullOrEmpty(strCSSObj) Then
            strCSSObj = "#" & userid & "{position:absolute;left:" & x & "px;top:" & y & "px;width:" & w & "px;height:" & h & "px;z-index:" & zindex & ";visibility:" & If(visible, "visible", "hidden") & ";}"
        End If
        fio.WriteString(strCSSObj)
        If Not String.IsNullOrEmpty(strCSSFrame) Then fio.WriteString(strCSSFrame)
        Return True
    End Function

    ''' <summary>Opening markup of the object (its children follow, then ExportHTMLLayoutObjectNext).</summary>
    Public Overridable Function ExportHTMLLayoutObjectPre(ByVal fio As KernFileIO.KernFileIO, ByVal strFrameStart As String, ByVal strFrameEnd As String, ByVal alt As String, ByVal userid As String, ByRef tab As Integer) As Boolean
        fio.WriteString("<div id='" & userid & "'>" & strFrameStart & strFrameEnd & "</div>")
        Return True
    End Function
    ''' <summary>Closing markup after the children; nothing for an object whose Pre writes it whole.</summary>
    Public Overridable Function ExportHTMLLayoutObjectNext(ByVal fio As KernFileIO.KernFileIO, ByVal strFrameEnd As String, ByRef tab As Integer) As Boolean
        Return True
    End Function
    ''' <summary>The object's script in the page's script; none by default.</summary>
    Public Overridable Function ExportToDHTML(ByVal fio As KernFileIO.KernFileIO, ByVal userid As String, ByVal strBaseParam As String) As Boolean
        Return True
    End Function
    Public Overridable Function ExportDHTMLOtherScriptPre(ByVal fio As KernFileIO.KernFileIO, ByVal zindex As Integer, ByVal fiojs As KernFileIO.KernFileIO) As Boolean
        Return True
    End Function
    Public Overridable Function ExportDHTMLOtherScriptNext(ByVal fio As KernFileIO.KernFileIO, ByVal zindex As Integer, ByVal fiojs As KernFileIO.KernFileIO) As Boolean
        Return True
    End Function
#End Region

#Region "Padding, margins and CSS strings"
    ''' <summary>The object's padding in pixels.</summary>
    Public Sub GetPadding(ByRef left As Integer, ByRef top As Integer, ByRef right As Integer, ByRef bottom As Integer)
        If Wrp Is Nothing Then Return
        left = Wrp.padding_left : top = Wrp.padding_top : right = Wrp.padding_right : bottom = Wrp.padding_bottom
    End Sub

    ''' <summary>The object's margins in pixels.</summary>
    Public Sub GetMargin(ByRef left As Integer, ByRef top As Integer, ByRef right As Integer, ByRef bottom As Integer)
        If Wrp Is Nothing Then Return
        left = Wrp.margin_left : top = Wrp.margin_top : right = Wrp.margin_right : bottom = Wrp.margin_bottom
    End Sub

    ''' <summary>The padding as CSS declarations, one per side: "padding-top:4px;padding-right:0px;...".</summary>
    Public Function GetPaddingCSSString() As String
        Dim l, t, r, b As Integer
        GetPadding(l, t, r, b)
        Return "padding-top:" & t & "px;padding-right:" & r & "px;padding-bottom:" & b & "px;padding-left:" & l & "px;"
    End Function

    ''' <summary>
    ''' Value of a property in the first rule of strCSSObj ("#id{width:100px;float:left;}" gives
    ''' "100px" for "width"), or Nothing when the rule does not set it. The last setting wins, as in CSS.
    ''' </summary>
    Public Function getCSSValFromStrCSSObj(ByVal strCSSObj As String, ByVal prop As String) As String
        Dim head As String = "", tail As String = ""
        Dim decls As List(Of KeyValuePair(Of String, String)) = ParseRule(strCSSObj, head, tail)
        Dim result As String = Nothing
        If decls Is Nothing Then Return Nothing
        For Each d As KeyValuePair(Of String, String) In decls
            If String.Equals(d.Key, prop.Trim(), StringComparison.OrdinalIgnoreCase) Then result = d.Value
        Next
        Return result
    End Function

    ''' <summary>
    ''' The first rule of strCSSObj with the properties of d set: a property already there takes the
    ''' new value in its place, a new one is added at the end, and a property whose value is Nothing
    ''' is removed. Any text after the first rule is kept as it is.
    ''' </summary>
    Public Function updateStrCSSObj(ByVal strCSSObj As String, ByVal d As Dictionary(Of String, String)) As String
        If d Is Nothing OrElse d.Count = 0 Then Return strCSSObj
        Dim head As String = "", tail As String = ""
        Dim decls As List(Of KeyValuePair(Of String, String)) = ParseRule(strCSSObj, head, tail)
        If decls Is Nothing Then Return strCSSObj
        For Each kv As KeyValuePair(Of String, String) In d
            Dim key As String = kv.Key.Trim()
            Dim found As Boolean = False
            For i As Integer = decls.Count - 1 To 0 Step -1
                If String.Equals(decls(i).Key, key, StringComparison.OrdinalIgnoreCase) Then
                    If kv.Value Is Nothing Or found Then
                        decls.RemoveAt(i)
                    Else
                        decls(i) = New KeyValuePair(Of String, String)(decls(i).Key, kv.Value)
                        found = True
                    End If
                End If
            Next
            If Not found And kv.Value IsNot Nothing Then decls.Add(New KeyValuePair(Of String, String)(key, kv.Value))
        Next
        Dim sb As New StringBuilder(head)
        For Each decl As KeyValuePair(Of String, String) In decls
            sb.Append(decl.Key).Append(":").Append(decl.Value).Append(";")
        Next
        Return sb.Append(tail).ToString()
    End Function

    ' Splits the first rule of css into "selector{", its declarations, and "}" plus the rest.
    Private Shared Function ParseRule(ByVal css As String, ByRef head As String, ByRef tail As String) As List(Of KeyValuePair(Of String, String))
        If css Is Nothing Then Return Nothing
        Dim i1 As Integer = css.IndexOf("{"c)
        If i1 < 0 Then Return Nothing
        Dim i2 As Integer = css.IndexOf("}"c, i1)
        If i2 < 0 Then i2 = css.Length
        head = css.Substring(0, i1 + 1)
        tail = If(i2 < css.Length, css.Substring(i2), "}")
        Dim decls As New List(Of KeyValuePair(Of String, String))
        For Each part As String In css.Substring(i1 + 1, i2 - i1 - 1).Split(";"c)
            Dim p As Integer = part.IndexOf(":"c)
            If p > 0 Then decls.Add(New KeyValuePair(Of String, String)(part.Substring(0, p).Trim(), part.Substring(p + 1).Trim()))
        Next
        Return decls
    End Function
#End Region
End Class
