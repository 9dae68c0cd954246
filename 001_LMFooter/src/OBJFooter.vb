Imports LMHypKernelWrp9
Imports KernFileIO
Imports KernelManageObject
Imports LMHeader

''' <summary>
''' The page footer: the header's twin (same colours, gradient, overlap, file fields, drawing,
''' layers and container script, and the same property grid), kept at the foot of the page where
''' the header is kept at its top.
''' </summary>
Public Class OBJFooter
    Inherits OBJHeader
    Private m_kernel As CLMKernel

    Public Overrides Sub Init(ByVal objet As Object)
        MyBase.Init(objet)
        m_objectwrp.GetKernel(m_kernel)
        ' 2 marks the footer for the kernel's header/footer count (one footer a page).
        m_objectwrp.HeaderFooter = 2
    End Sub

    Public Overrides Function SetPageMarkerTag() As String
        Return ("Footer {")
    End Function

    Public Overrides Function GetPresetName() As String
        Return ("Footer")
    End Function

    ''' <summary>
    ''' The header's rules with the footer pinned to the bottom: position fixed, bottom 0, left 0;
    ''' the object's own top is left out. The container (in the page flow) gets z-index, display,
    ''' float, and the height when not overlapping with auto height.
    ''' </summary>
    Public Overrides Function ExportCSSObject(ByVal fio As KernFileIO.KernFileIO, ByVal strCSSObj As String, ByVal strCSSFrame As String, ByVal userid As String, ByVal zindex As Integer, ByVal visible As Boolean, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer) As Boolean
        Dim strpadding As String = ""
        Dim strw As String = ""
        Dim strh As String = ""
        GetPaddingCSSString(strpadding, strw, strh)

        Dim CSSObjParams As New Dictionary(Of String, String)
        CSSObjParams.Add("position", "fixed")
        CSSObjParams.Add("width", strw)
        If m_Overlap = False Then
            CSSObjParams.Add("height", strh)
        End If
        CSSObjParams.Add("bottom", "0")
        CSSObjParams.Add("left", "0")

        Dim containerClassAllowedTag As New List(Of String)(New String() {"z-index", "display", "float"})
        If m_Overlap = False And m_objectwrp.autoheight = True Then
            containerClassAllowedTag.Add("height")
        End If

        Dim openBrace As Integer = strCSSObj.IndexOf("{")
        Dim lst() As String = strCSSObj.Substring(openBrace + 1, strCSSObj.IndexOf("}") - openBrace - 1).Split(New Char() {";"c})
        Dim containerClass As String = "#" + userid + "_Container{"
        strCSSObj = "#" + userid + "{"
        For i As Integer = 0 To lst.Length - 2
            Dim r() As String = lst(i).Split(New Char() {":"c})
            Dim tag As String = r(0)
            Dim value As String = r(1)
            If tag = "top" Then Continue For
            If containerClassAllowedTag.Contains(tag) Then
                containerClass += tag + ":" + value + ";"
            End If
            If CSSObjParams.ContainsKey(tag) Then
                value = CSSObjParams(tag)
                CSSObjParams.Remove(tag)
            End If
            strCSSObj = strCSSObj + tag + ":" + value + ";"
        Next
        For Each param In CSSObjParams
            strCSSObj = strCSSObj + param.Key + ":" + param.Value + ";"
            If containerClassAllowedTag.Contains(param.Key) Then
                containerClass = containerClass + param.Key + ":" + param.Value + ";"
            End If
        Next
        strCSSObj = strCSSObj + strpadding + "}" + containerClass + "width: 100%;}"

        Dim strBackgroundColor As String = GetBackgroundColor()
        If (m_kernel.isjQueryMobileVersion() And m_objectwrp.IsChildsAlign = 2) Then
            strCSSObj = strCSSObj.Replace("#" + userid + "{", ("#" + userid + "{" + "text-align: center;"))
        End If

        ' As the header: nothing is written with a frame style; with children the colour goes to
        ' the Alpha layer written by ExportHTMLLayoutObjectPre.
        If (strCSSFrame.Count <= 0) Then
            If (m_objectwrp.ChildCount = 0) Then
                strCSSObj = strCSSObj.Replace("#" + userid + "{", ("#" + userid + "{" + strBackgroundColor + ";"))
                fio.WriteString(strCSSObj)
            Else
                fio.WriteString(strCSSObj)
                fio.WriteString("#" + userid + "Alpha {position:absolute;left:0px;top:0px;width:100%;height:100%;" + strBackgroundColor + "}")
                fio.WriteString("#" + userid + "NoAlpha {position:relative;}")
            End If
        End If
        Return True
    End Function

    Public Overrides Sub ShowTabElement(ByVal tab As TabPage)
        Dim t As New TabFooter(Me, m_objectwrp)

        t.BackColor = Color.FromKnownColor(KnownColor.Control)
        t.ForeColor = Color.FromKnownColor(KnownColor.WindowText)
        tab.Controls.Add(t)
        t.Init()
    End Sub

    Public Overrides Sub SetTabOptions(ByVal tab As Object)
        tab.Init(m_objectwrp, ("Footer"))
        tab.Visible = True
    End Sub
End Class
