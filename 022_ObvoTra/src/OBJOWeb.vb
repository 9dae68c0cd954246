' Defines a page object that holds a block of raw HTML code, together with the editor hooks around
' it. OBJOWeb keeps the code in m_code, reads and writes it between [HTMLCODE] markers, draws a
' shaded placeholder in the editor and writes the code unchanged inside a div on HTML export. Init
' must run before anything else: it binds the kernel object, loads the bitmaps, creates the
' ObjWebPropertyClass and sets the jQuery Mobile layout defaults. The TabObjWeb editor reads and
' replaces m_code directly.
Imports LMHypKernelWrp9
Imports KernFileIO
Imports KernelManageObject
Imports RalreRel
Imports System.Resources
Imports System.Reflection
Imports System.Linq
Imports System.Drawing.Color
Imports System.Drawing

Public Class OBJOWeb
    Inherits CLMManageObject
    Dim m_kernel As CLMKernel
    Public m_netcomclass As ObjWebPropertyClass
    ''' <summary>
    ''' The HTML held by the object; Load, CopyFrom and the tab editor replace it, while Save and
    ''' the HTML export write it out as it is.
    ''' </summary>
    Public m_code As String = ""
    Public m_bmpDraw As Bitmap
    Public m_bmpThumbnail As Bitmap
    ''' <summary>
    ''' Both bitmaps and the RES_ABRVNAME string come from the assembly's ObvoTra.strings resources.
    ''' </summary>
    Dim m_ResMan As New ResourceManager("ObvoTra.strings", Me.GetType().Assembly)

    Public Overrides Sub Init(ByVal objet As Object)
        ' This assignment has to come first, because m_objectwrp casts m_privateobjectwrp and
        ' every later line goes through it.
        m_privateobjectwrp = objet
        m_objectwrp.GetKernel(m_kernel)
        m_netcomclass = New ObjWebPropertyClass(m_objectwrp, Me)
        m_bmpDraw = m_ResMan.GetObject("ImageDraw")
        m_bmpThumbnail = m_ResMan.GetObject("ImageThumbnail")

        ' Only the thumbnail gets magenta as its transparent colour; the draw image is painted as
        ' stored.
        m_bmpThumbnail.MakeTransparent(Magenta)
        Me.SupportsApparition = True

        ' In jQuery Mobile mode the object becomes a full-width block that cannot hold children,
        ' with a margin of 3 above and below and none at the sides.
        If m_kernel.isjQueryMobileVersion Then
            m_objectwrp.IsCanBeParent = False
            m_objectwrp.floating = LMFLOAT_TYPE.LMFLOAT_BLOCK
            m_objectwrp.margin_top = 3 : m_objectwrp.margin_bottom = 3
            m_objectwrp.margin_left = 0 : m_objectwrp.margin_right = 0
            m_objectwrp.IsFullWidth = TRUE_
        End If

    End Sub

    Public Overrides ReadOnly Property ObjectName() As String
        Get
            If m_objectwrp Is Nothing Then Return ""
            Return m_objectwrp.objectname
        End Get
    End Property

    ''' <summary>
    ''' DirectCast does no conversion, so this throws if the stored wrapper is not a CLMObject.
    ''' </summary>
    Public ReadOnly Property m_objectwrp() As CLMObject
        Get
            Return DirectCast(m_privateobjectwrp, CLMObject)
        End Get
    End Property

    ''' <summary>
    ''' The stream must start with "[HTMLCODE]" and end with "[/HTMLCODE]". Each string in between
    ''' is one line of code; the code read replaces the object's code (the engine's undo loads into
    ''' the same object). Returns False on a wrong header or on any read error.
    ''' </summary>
    Public Overrides Function Load(ByVal fio As KernFileIO.KernFileIO) As Boolean
        Dim strtmp As String = ""
        Try
            fio.LoadStringW(strtmp) : If strtmp <> "[HTMLCODE]" Then Return False
            m_code = ""
            Do
                fio.LoadStringW(strtmp) : If strtmp = "[/HTMLCODE]" Then Exit Do
                m_code &= strtmp & vbCrLf
            Loop
            ' Strips every trailing CRLF: the one added after the last line and those left by
            ' empty last lines. For example, the strings "a" and "" build "a" & CRLF & CRLF, which
            ' ends as "a".
            While m_code.EndsWith(vbCrLf) : m_code = m_code.Substring(0, m_code.Length - 2) : End While

        Catch
            Return False
        End Try
        Return True
    End Function
    Public Overrides Function SetPageMarkerTag() As String
        Return "OBJWEB {"
    End Function

    Public Overrides Function Save(ByVal fio As KernFileIO.KernFileIO) As Boolean
        ' The whole code goes out as one string between the markers, while Load joins each string
        ' it reads with CRLF.
        fio.WriteString("[HTMLCODE]") : fio.WriteString(m_code) : fio.WriteString("[/HTMLCODE]")
        Return True
    End Function

    Public Overrides Sub Draw(ByVal graf As Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer)
        ' Fills the whole area with black at alpha 70, so the placeholder shows as a dark
        ' translucent box.
        Using br As New SolidBrush(FromArgb(70, 0, 0, 0))
            graf.FillRectangle(br, xi, yi, wi, hi)
        End Using
        ' Taking 1 off the width and height keeps the right and bottom border lines inside the
        ' area.
        graf.DrawRectangle(Pens.Black, xi, yi, wi - 1, hi - 1)
        ' Centres the image on the object's own w and h, not on wi and hi. With w 250 and an image
        ' 32 wide, xc is 109 + 0.5 = 109.5, which CInt turns into 110.
        Dim xc = (m_objectwrp.w - m_bmpDraw.Width) / 2 + 0.5, yc = (m_objectwrp.h - m_bmpDraw.Height) / 2 + 0.5
        graf.DrawImage(m_bmpDraw, xi + CInt(xc), yi + CInt(yc))
    End Sub
    Public Overrides Sub DrawThumbnail(ByVal graf As System.Drawing.Graphics, ByVal wi As Integer, ByVal hi As Integer)
        graf.DrawImage(m_bmpThumbnail, 0, 0, wi, hi)
    End Sub

    Public Overrides Function ExportCSSObject(ByVal fio As KernFileIO.KernFileIO, ByVal strCSSObj As String, ByVal strCSSFrame As String, ByVal userid As String, ByVal zindex As Integer, ByVal visible As Boolean, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer) As Boolean
        ' Only the base class writes CSS; True is returned whatever the base call returns.
        MyBase.ExportCSSObject(fio, strCSSObj, strCSSFrame, userid, zindex, visible, x, y, w, h)
        Return True
    End Function

    Public Overrides Function ExportHTMLLayoutObjectPre(ByVal fio As KernFileIO.KernFileIO, ByVal strFrameStart As String, ByVal strFrameEnd As String, ByVal alt As String, ByVal userid As String, ByRef tab As Integer) As Boolean
        ' The code goes out raw inside a div whose id is userid; the frame strings wrap it only
        ' when they are not empty.
        fio.WriteString("<div id='" & userid & "'>")
        If strFrameStart.Count > 0 Then fio.WriteString(strFrameStart)
        fio.WriteString(m_code)
        If strFrameEnd.Count > 0 Then fio.WriteString(strFrameEnd)
        fio.WriteString("</div>")

        Return True
    End Function

    Public Overrides Function ExportToDHTML(ByVal fio As KernFileIO.KernFileIO, ByVal userid As String, ByVal strBaseParam As String) As Boolean
        ' In jQuery Mobile export the base parameters are written as they are; otherwise they
        ' become a JavaScript statement that stores an LMObjWeb entry in LMObjects at the next
        ' index.
        If m_kernel.isjQueryMobileVersion Then
            fio.WriteString(strBaseParam)
        Else
            fio.WriteString("LMObjects[objindex++] = LMObjWeb(" & strBaseParam & ");")
        End If

        Return True
    End Function

    Public Overrides Function GetPresetName() As String
        Return m_ResMan.GetString("RES_ABRVNAME")
    End Function

    Public Overrides Function GetPropertyClass() As Object
        Return m_netcomclass
    End Function

    Public Overrides Sub ShowTabElement(ByVal tab As System.Windows.Forms.TabPage)
        Dim newone As New TabObjWeb(Me, m_objectwrp)
        newone.BackColor = FromKnownColor(KnownColor.Control)
        newone.ForeColor = FromKnownColor(KnownColor.WindowText)
        newone.Dock = DockStyle.Fill
        tab.Controls.Add(newone)
        newone.Init()
    End Sub
    Public Overrides Sub SetTabOptions(ByVal tab As Object)
        tab.Init(m_objectwrp, m_ResMan.GetString("RES_ABRVNAME"))
        tab.Visible = True

    End Sub
    Public Overrides Sub CopyFrom(ByVal obj As CLMManageObject)
        ' Only the code is copied; the bitmaps, kernel and property class stay the ones set by
        ' this object's Init. The cast needs obj to be an OBJOWeb.
        Dim objwebin As OBJOWeb = obj
        Me.m_code = objwebin.m_code
    End Sub

    Public Overrides Sub GetDefaultWH(ByRef w As Integer, ByRef h As Integer)
        ' The default width is 250 in both modes; the height is 125 normally and 100 in jQuery
        ' Mobile mode.
        If Not m_kernel.isjQueryMobileVersion Then
            w = 250
            h = 125
        Else
            w = 250
            h = 100
        End If

    End Sub
    ''' <summary>
    ''' The object takes no link, no default mouse events and no default control bar actions, but it
    ''' does keep the default visual actions.
    ''' </summary>
    Public Overrides Function WantLink() As Integer
        Return LinkType.NoLink
    End Function
    Public Overrides Function WantDefaultMouseEvents() As Boolean
        Return False
    End Function
    Public Overrides Function WantDefaultVisualActions() As Boolean
        Return True
    End Function
    Public Overrides Function WantDefaultControlBarActions() As Boolean
        Return False
    End Function

    Public Overrides Sub SetTabActions(ByVal tab As Object)
        ' The actions tab is hidden for this object.
        tab.Visible = False
    End Sub

    Public Overrides Sub SetTabPosition(ByVal tab As Object)
        tab.InitTP(m_objectwrp, True, True, True, False, False, True, True, True, True)
        tab.Visible = True
    End Sub
End Class

''' <summary>
''' Property object for the web object; it binds to the kernel object through SetObjectBase and
''' keeps the OBJOWeb that manages it.
''' </summary>
Public Class ObjWebPropertyClass
    Inherits ClassBasePropertiesObject
    Dim m_ObjWeb As OBJOWeb = Nothing
    Public Sub New(ByVal objet As CLMObject, ByVal manobjet As CLMManageObject)
        MyBase.New()
        MyBase.SetObjectBase(objet)
        m_ObjWeb = manobjet
    End Sub

    ''' <summary>
    ''' Each Shadows property here returns the base value but is marked Browsable(False), which
    ''' hides Link, ToolTip, RollOver and Event_Action from a property grid.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> Public Shadows ReadOnly Property Link() As CLink
        Get
            Return MyBase.Link
        End Get
    End Property
    <System.ComponentModel.Browsable(False)> Public Shadows ReadOnly Property ToolTip() As String
        Get
            Return MyBase.ToolTip
        End Get
    End Property
    <System.ComponentModel.Browsable(False)> Public Shadows ReadOnly Property RollOver() As String
        Get
            Return MyBase.RollOver
        End Get
    End Property
    <System.ComponentModel.Browsable(False)> Public Shadows ReadOnly Property Event_Action() As String
        Get
            Return MyBase.Event_Action
        End Get
    End Property
End Class
