' Implements a text label page object: it holds a heading level and text, draws them in the
' designer, saves and loads them, and exports them as HTML, CSS and script. In-place editing goes
' through a temporary text box on the play panel. Double-click on a selected label opens it.
' GotFocus copies the text in and LostFocus commits changes with an undo step. Enter, deselection,
' copying and window move or size messages close the box. Draw and ExportCSSObject choose
' alignment by the same rule, so a change to one should be mirrored in the other.
Option Explicit On
Imports KernelManageObject
Imports RalreRel

Public Class OBJLabel
    Inherits CLMManageObject

    ''' <summary>
    ''' Heading level, used both to pick the drawing font and as the number in the exported h tag.
    ''' </summary>
    Public m_heading As Integer
    Public m_text As String
    Private m_kernel As LMHypKernelWrp9.CLMKernel
    Public m_netcomclass As LabelPropertyClass
    Public lf As LMUtilRes9.CLogFont
    Private m_ResMan As New System.Resources.ResourceManager("LMLabel.strings", Me.GetType().Assembly)
    ''' <summary>
    ''' Exists only while editing; ShowEditLabel creates it and HideEditLabel removes and disposes
    ''' it.
    ''' </summary>
    Public WithEvents m_edittextbox As TextBox = Nothing
    Const WM_MOVE As Integer = &H3
    Const WM_SIZE As Integer = &H5

    Public Overrides Sub Init(ByVal objet As Object)
        ' Must be set first, because m_objectwrp casts this field and every following step reads
        ' through it.
        m_privateobjectwrp = objet
        m_objectwrp.GetKernel(m_kernel)
        m_netcomclass = New LabelPropertyClass(m_objectwrp, Me)
        m_text = m_ResMan.GetString("RES_INSERTYOURTEXT")
        m_heading = 1
        lf = New LMUtilRes9.CLogFont("Arial", -16, 700)

        SupportsApparition = True
        SupportsFrame = False

        ' In jQuery Mobile pages the label is a full-width, left-floating block that cannot
        ' contain other objects.
        If m_kernel.isjQueryMobileVersion() Then
            'Supports in top
            m_objectwrp.IsCanBeParent = False
            m_objectwrp.floating = 1
            m_objectwrp.margin_top = 3
            m_objectwrp.margin_bottom = 3
            m_objectwrp.margin_left = 0
            m_objectwrp.margin_right = 0
            m_objectwrp.IsFullWidth = -1
        End If
    End Sub

    ''' <summary>
    ''' The label is anchored on all four sides without forced proportional scaling.
    ''' </summary>
    Public Overrides Sub GetAnchorFlags(ByRef bMove As Boolean, ByRef bForceProportional As Boolean, ByRef bLeft As Boolean, ByRef bTop As Boolean, ByRef bRight As Boolean, ByRef bBottom As Boolean)
        bMove = True
        bForceProportional = False
        bLeft = True
        bTop = True
        bRight = True
        bBottom = True
    End Sub

    Public Overrides ReadOnly Property ObjectName() As String
        Get
            If m_objectwrp Is Nothing Then Return "" Else Return m_objectwrp.objectname
        End Get
    End Property

    Public ReadOnly Property m_objectwrp() As LMHypKernelWrp9.CLMObject
        Get
            Return CType(m_privateobjectwrp, LMHypKernelWrp9.CLMObject)
        End Get
    End Property

    ''' <summary>
    ''' Editing opens only on an already selected label.
    ''' </summary>
    Public Overrides Sub DoubleClick(ByVal mx As Integer, ByVal my As Integer)
        If m_objectwrp.IsSelected Then
            ShowEditLabel(True, mx, my)
        End If
    End Sub

    Private Sub m_edittextbox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles m_edittextbox.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            ' Focusing the panel first raises LostFocus while the text box still exists, so the
            ' edit is committed before HideEditLabel disposes it; without a panel the Enter is not
            ' handled and stays in the text as a line break.
            Dim pnlPlay As Panel = FindPanelPlay()
            If pnlPlay Is Nothing Then Exit Sub
            pnlPlay.Focus()
            ' Handled: the Enter is not typed into the editor that HideEditLabel disposes.
            e.Handled = True
            HideEditLabel()
            'if we don't focus the parent panel, we get a pling on return...
        End If
    End Sub

    Private Sub m_edittextbox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_edittextbox.GotFocus
        m_edittextbox.Text = m_text 'store the text in a separate textbox so we can control careturns and udo/redo
    End Sub

    Private Sub m_edittextbox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_edittextbox.LostFocus
        'Redim the object
        If m_text <> m_edittextbox.Text Then
            m_kernel.PushUndoModifyObject(m_objectwrp)
            m_text = m_edittextbox.Text
            m_kernel.ReflectPropertyChange(ObjectName)
        End If
    End Sub

    Public Overrides Sub UnSelected()
        HideEditLabel()
    End Sub

    ''' <summary>
    ''' The box is shifted 3 pixels left and made 3 pixels wider than the object, e.g. x=100, w=200
    ''' gives left 97 and width 203.
    ''' </summary>
    Public Function GetEditLabelBound() As Rectangle
        lf = GetCurrentFont()
        Dim fontText As Font = lf.CreateFont
        Dim lFntPixelHeight As Long

        lFntPixelHeight = lf.lfHeight
        Dim g As Graphics
        g = Graphics.FromHwnd(IntPtr.Zero)

        ' create a new graphics object representing the screen
        Dim s As SizeF
        s = g.MeasureString("A", fontText)
        g.Dispose()
        fontText.Dispose()
        Return New Rectangle(m_objectwrp.XRelativeToPage - 3, m_objectwrp.YRelativeToPage, m_objectwrp.w + 3, m_objectwrp.h)
    End Function

    Public Sub ShowEditLabel(ByVal focused As Boolean, ByVal mx As Integer, ByVal my As Integer)
        Dim p As Panel = FindPanelPlay()
        If p Is Nothing Then Return

        ' No editor is shown for an object hidden in the editor or in a hidden group.
        If Not m_objectwrp.IsEditVisible Or Not m_objectwrp.IsGroupVisible() Then
            Return
        End If

        Dim r As Rectangle = GetEditLabelBound()
        ' Closing any existing box keeps a single editor per label.
        If m_edittextbox IsNot Nothing Then HideEditLabel()

        lf = GetCurrentFont()

        m_edittextbox = New NoContextMenuTextBox
        ' This font belongs to the text box, and HideEditLabel disposes it.
        m_edittextbox.Font = lf.CreateFont
        m_edittextbox.Left = r.Left
        m_edittextbox.Top = r.Top
        m_edittextbox.Width = r.Width
        m_edittextbox.Height = r.Height
        m_edittextbox.BorderStyle = BorderStyle.None
        m_edittextbox.TextAlign = HorizontalAlignment.Left
        m_edittextbox.Multiline = True
        m_edittextbox.AcceptsReturn = True

        p.Controls.Add(m_edittextbox)
        m_edittextbox.Text = m_text
        If focused Then
            Dim nCharIndex As Integer
            ' The mouse point is treated as screen coordinates and converted to put the caret at
            ' the clicked character.
            nCharIndex = m_edittextbox.GetCharIndexFromPosition(m_edittextbox.PointToClient(New Point(mx, my)))
            m_edittextbox.SelectionStart = nCharIndex
            m_edittextbox.Focus()
        End If
    End Sub

    Public Sub HideEditLabel()
        If m_edittextbox Is Nothing Then Return
        Dim p As Panel = FindPanelPlay()
        If p Is Nothing Then Return

        ' The font is taken before the box is disposed, so it can be disposed too.
        p.Controls.Remove(m_edittextbox)
        Dim fontEdit As Font = m_edittextbox.Font
        m_edittextbox.Dispose()
        fontEdit.Dispose()
        m_edittextbox = Nothing
    End Sub

    ''' <summary>
    ''' Moving or resizing the window closes the editor so it does not stay at stale coordinates;
    ''' the message is never reported as handled.
    ''' </summary>
    Public Overrides Function WindowsMessage(ByVal msg As Integer, ByVal wparam As Integer, ByVal lparam As Integer, ByRef retval As Integer) As Boolean
        If msg = WM_MOVE Then
            If m_edittextbox Is Nothing Then Return False
            HideEditLabel()
            Return False
        End If
        If msg = WM_SIZE Then
            If m_edittextbox Is Nothing Then Return False
            HideEditLabel()
        End If
        Return False
    End Function

    ''' <summary>
    ''' When the kernel has no style for the heading, levels 1 to 6 get fixed fonts (level 3 gives
    ''' size -19), and any other level keeps the Arial default. When a style exists, only its value
    ''' is set as the font color on the Arial default.
    ''' </summary>
    Function GetCurrentFont() As LMUtilRes9.CLogFont
        Dim myfont As New LMUtilRes9.CLogFont("Arial", -11, 700)
        If m_kernel.GetHn(m_heading) = "" Then
            Select Case m_heading
                Case 1
                    myfont = New LMUtilRes9.CLogFont("Times New Roman", -32, 700)
                Case 2
                    myfont = New LMUtilRes9.CLogFont("Times New Roman", -24, 700)
                Case 3
                    myfont = New LMUtilRes9.CLogFont("Times New Roman", -19, 700)
                Case 4
                    myfont = New LMUtilRes9.CLogFont("Times New Roman", -16, 700)
                Case 5
                    myfont = New LMUtilRes9.CLogFont("Times New Roman", -13, 700)
                Case 6
                    myfont = New LMUtilRes9.CLogFont("Times New Roman", -10, 700)
            End Select
        Else
            myfont.fontcolorStr = m_kernel.GetHn(m_heading)
        End If
        Return myfont
    End Function

    Public Overrides Sub Draw(ByVal graf As System.Drawing.Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer)

        lf = GetCurrentFont()

        Dim rc As Rectangle
        Dim textFont As Font = lf.CreateFont
        Dim textopts As TextFormatFlags = TextFormatFlags.WordBreak Or TextFormatFlags.PreserveGraphicsClipping
        ' Alignment precedence is a parent with IsChildsAlign 2 (center), then floating 2 (right),
        ' then floating 1 (left); otherwise no alignment flag is added.
        If Not m_kernel Is Nothing AndAlso m_kernel.isjQueryMobileVersion() Then
            Dim parent As LMHypKernelWrp9.CLMObject = Nothing
            parent = m_objectwrp.GetParentObject
            If Not parent Is Nothing AndAlso parent.IsChildsAlign = 2 Then
                textopts += TextFormatFlags.HorizontalCenter
            ElseIf m_objectwrp.floating = 2 Then
                textopts += TextFormatFlags.Right
            ElseIf m_objectwrp.floating = 1 Then
                textopts += TextFormatFlags.Left
            End If
        End If
        rc = New Rectangle(xi, yi, wi, hi)
        ' The background is transparent, so the object's own background shows through the text.
        TextRenderer.DrawText(graf, m_text, textFont, rc, lf.col, Color.Transparent, textopts)
        textFont.Dispose()
    End Sub


    ''' <summary>
    ''' Reads the heading, then requires a [TXT] marker and joins every following line up to [/TXT]
    ''' with single spaces, e.g. "Hello" and "World" become "Hello World". A non-numeric heading or
    ''' a read error returns False. A missing marker also returns False, after the heading is set
    ''' and the text is cleared.
    ''' </summary>
    Public Overrides Function Load(ByVal fio As KernFileIO.KernFileIO) As Boolean
        Dim sTmp As String = ""
        Try
            fio.LoadStringW(sTmp)
            m_heading = CType(sTmp, Integer)
            m_text = ""
            fio.LoadStringW(sTmp)
            If sTmp <> "[TXT]" Then Return False
            Do
                fio.LoadStringW(sTmp)
                If sTmp = "[/TXT]" Then Exit Do
                If m_text = "" Then
                    m_text = sTmp
                Else
                    m_text = m_text & " " & sTmp
                End If
            Loop
        Catch
            Return False
        End Try
        Return True
    End Function

    Public Overrides Function SetPageMarkerTag() As String
        Return "LABEL {"
    End Function

    ''' <summary>
    ''' Writes the same layout Load expects: heading, [TXT], text, [/TXT].
    ''' </summary>
    Public Overrides Function Save(ByVal fio As KernFileIO.KernFileIO) As Boolean
        fio.WriteString(m_heading)
        fio.WriteString("[TXT]")
        fio.WriteString(m_text)
        fio.WriteString("[/TXT]")
        Return True
    End Function

    ' Pour faire de l'export en HTML - rajoute la proprieta white-space car le label en jm permet la wordwrap

    Public Overrides Function ExportCSSObject(ByVal fio As KernFileIO.KernFileIO, ByVal strCSSObj As String, ByVal strCSSFrame As String, ByVal userid As String, ByVal zindex As Integer, ByVal visible As Boolean, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer) As Boolean
        Dim CSSDico As New Dictionary(Of String, String)
        ' Nous ajoutons la propriete dans le dictionnaire pour avoir du W3C
        ' mais si aucune modification nav differentes, on en ajoute pas le css
        CSSDico.Add("white-space", "normal") 'permet de faire les sautes de lignes qd la balise est trop petite
        If Not m_kernel Is Nothing AndAlso m_kernel.isjQueryMobileVersion() Then
            Dim strAlign As String = ""
            Dim parent As LMHypKernelWrp9.CLMObject = Nothing
            parent = m_objectwrp.GetParentObject

            If Not parent Is Nothing AndAlso parent.IsChildsAlign = 2 Then
                strAlign = "center"
            ElseIf m_objectwrp.floating = 2 Then
                strAlign = "right"
            ElseIf m_objectwrp.floating = 1 Then
                strAlign = "left"
            End If
            ' text-align is written only when the same rule used in Draw picked an alignment.
            If strAlign <> "" Then
                CSSDico.Add("text-align", strAlign)
            End If
        End If

        strCSSObj = updateStrCSSObj(strCSSObj, CSSDico)
        ' The merged CSS goes to the base export, and True is returned whatever the base call
        ' returns.
        MyBase.ExportCSSObject(fio, strCSSObj, strCSSFrame, userid, zindex, visible, x, y, w, h)
        Return (True)
    End Function

    Public Overrides Function ExportHTMLLayoutObjectPre(ByVal fio As KernFileIO.KernFileIO, ByVal strFrameStart As String, ByVal strFrameEnd As String, ByVal alt As String, ByVal userid As String, ByRef tab As Integer) As Boolean

        fio.WriteString("<div id='" & userid & "'>")

        If strFrameStart.Count > 0 Then
            fio.WriteString(strFrameStart)
        End If

        ' The heading level becomes the tag number, e.g. heading 2 with text "Hi" writes
        ' <h2>Hi</h2>.
        fio.WriteString("<h" & m_heading & ">" & m_text & "</h" & m_heading & ">")

        If strFrameEnd.Count > 0 Then
            fio.WriteString(strFrameEnd)
        End If

        fio.WriteString("</div>")

        Return True
    End Function

    Public Overrides Function ExportToDHTML(ByVal fio As KernFileIO.KernFileIO, ByVal userid As String, ByVal strBaseParam As String) As Boolean
        ' Mobile pages take the base parameters as they are; other pages wrap them in an LMDiv
        ' call stored in the next LMObjects slot.
        If (m_kernel.isjQueryMobileVersion()) Then
            fio.WriteString(strBaseParam)
        Else
            fio.WriteString("LMObjects[objindex++] = LMDiv(" & strBaseParam & ");")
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
        ' The tab is added to the page before Init runs.
        Dim LabelTab As New TabLabel(Me, m_objectwrp)
        LabelTab.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        LabelTab.ForeColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.WindowText)
        tab.Controls.Add(LabelTab)
        LabelTab.Init()
    End Sub

    ' Gestion des onglets communs a tous les objets
    Public Overrides Sub SetTabOptions(ByVal tab As Object)
        tab.Init(m_objectwrp, "Label")
        tab.Visible = True
    End Sub

    Public Overrides Sub SetTabPosition(ByVal tab As Object)
        tab.InitTP(m_objectwrp, True, True, True, False, False, True, True, True, True)
        tab.Visible = True
    End Sub

    ''' <summary>
    ''' Only heading and text are copied; the edit box is closed first so it does not keep showing
    ''' the old text. Any object that is not an OBJLabel makes CType throw.
    ''' </summary>
    Public Overrides Sub CopyFrom(ByVal obj As KernelManageObject.CLMManageObject)
        HideEditLabel()
        Dim o As OBJLabel = CType(obj, OBJLabel)
        m_heading = o.m_heading
        m_text = o.m_text
    End Sub

    Public Overrides Sub GetDefaultWH(ByRef w As Integer, ByRef h As Integer)
        ' Desktop pages default to 750 by 110. Mobile pages take the kernel's width and a height
        ' of 40.
        If Not m_kernel.isjQueryMobileVersion() Then
            w = 750
            h = 110
        Else
            Dim kernelW, kernelH As Integer
            m_kernel.GetWH(kernelW, kernelH)
            w = kernelW
            h = 40
        End If
    End Sub

    Public Overrides Function WantLink() As Integer
        Return LMHypKernelWrp9.LinkType.NoLink
    End Function

    Public Overrides Function WantDefaultMouseEvents() As Boolean
        Return False    ' text labels are like table cell not touchable object
    End Function

    Public Overrides Function WantDefaultVisualActions() As Boolean
        Return True
    End Function
    Public Overrides Function WantDefaultControlBarActions() As Boolean
        Return False
    End Function

    Public Overrides Sub SetTabActions(ByVal tab As Object)
        ' The actions tab is hidden, matching WantLink's NoLink.
        tab.Visible = False
    End Sub

    ''' <summary>
    ''' Swallows the context menu message so right-clicking the edit box shows no default menu.
    ''' </summary>
    Public Class NoContextMenuTextBox
        Inherits TextBox
        Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
            'WM_CONTEXTMENU = 0x7B
            If m.Msg = &H7B Then
                Return
            End If
            MyBase.WndProc(m)
        End Sub
    End Class

End Class
