' A user control that shows one color, held as a string in m_colorstr, in a panel and lets the
' user change it. Each component (red, green, blue, transparency) is read by passing that string
' to the kernel's FindColorInPalette, so Init must supply the kernel first; until then painting,
' the tooltip and the picker exit early and the properties return zero. Clicking the panel or the
' button opens a parameters dialog placed near the panel inside a screen's working area, while
' ShowColorPicker uses a color chooser and writes an "ARGB:" string. Both paths store the new
' string, refresh the tooltip and panel, then raise SettingChanged.
Imports LMHypKernelWrp9

Public Class UCLibColorCombo

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Public Event SettingChanged()
    Private lblOffsetX As Int32 = 0
    Private cboOffsetX As Integer = 70
#Disable Warning IDE1006 ' Naming Styles
    ''' <summary>
    ''' The one piece of color state: R, G, B, T, the tooltip and the paint handler all re-read the
    ''' kernel from this string on every use instead of caching components.
    ''' </summary>
    Private m_colorstr As String = "GlobalColor1"
#Enable Warning IDE1006 ' Naming Styles
    Private m_kernel As LMHypKernelWrp9.CLMKernel
    Private KernelUtil As Util = New Util()
#Disable Warning IDE1006 ' Naming Styles
    Private ResMan As Resources.ResourceManager = New Resources.ResourceManager("RalreRel.strings", Me.GetType().Assembly)
#Enable Warning IDE1006 ' Naming Styles
    Private m_hideTrans As Boolean = False
    Private m_checkTrans As Boolean = False
    Event BeginPaletteChanged()
    Event EndPaletteChanged()
    Private m_noPalette As Boolean = False
    Private m_pickerleft As Integer

    ''' <summary>
    ''' Each of T, R, G and B below makes its own kernel lookup, so the tooltip costs several calls.
    ''' Example: T = 0.5 shows "A= 127.5" because the Double is concatenated as is, while the hex
    ''' part uses CInt(127.5) = 128, giving "80".
    ''' </summary>
    Public Sub ShowColorAndName()
        If m_kernel Is Nothing Then Exit Sub
        panColor.Refresh()
        Dim desc As String = VBHelpers.ConvertColorName(m_colorstr)
        desc = desc + vbCrLf
        desc = desc & "A= " & T * 255 & " (" & MakeHex(CInt(T * 255)) & ")" & vbCrLf
        desc = desc & "R= " & R & " (" & MakeHex(R) & ")" & vbCrLf
        desc = desc & "G= " & G & " (" & MakeHex(G) & ")" & vbCrLf
        desc = desc & "B= " & B & " (" & MakeHex(B) & ")"
        ToolTip1.SetToolTip(panColor, desc)
    End Sub

    Public Property NoPalette() As Boolean
        Get
            NoPalette = m_noPalette
        End Get
        Set(ByVal Value As Boolean)
            If m_noPalette = Value Then Exit Property
            If Value Then
                m_noPalette = True
            Else
                m_noPalette = False
            End If
        End Set
    End Property

    Public Property HideTrans() As Boolean
        Get
            HideTrans = m_hideTrans
        End Get
        Set(ByVal Value As Boolean)
            m_hideTrans = Value
        End Set
    End Property

    Public Property CheckBoxTrans() As Boolean
        Get
            CheckBoxTrans = m_checkTrans
        End Get
        Set(ByVal Value As Boolean)
            m_checkTrans = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter takes any string without checking it and only refreshes the display; it does not
    ''' raise SettingChanged, which is raised only by the user-driven paths below.
    ''' </summary>
    Public Property Couleur() As String
        Get
            Couleur = m_colorstr
        End Get
        Set(ByVal NewColor As String)
            m_colorstr = NewColor
            ShowColorAndName()

        End Set
    End Property
    Private Declare Function ClientToScreen Lib "user32.dll" (ByVal hwnd As Int32, ByRef lpPoint As POINTAPI) As Int32
    Private Structure POINTAPI
        Dim X As Int32
        Dim Y As Int32
    End Structure


    Public ReadOnly Property R() As Integer
        Get
            If m_kernel Is Nothing Then Return 0
            Dim blue, green, red As Integer
            Dim T As Double
            Dim auxi As Integer
            ' Red is the second out slot of FindColorInPalette. R returns that slot.
            m_kernel.FindColorInPalette(m_colorstr, T, red, green, blue, auxi, 0)
            Return red
        End Get
    End Property

    Public ReadOnly Property G() As Integer
        Get
            If m_kernel Is Nothing Then Return 0
            Dim blue, green, red As Integer
            Dim T As Double
            Dim auxi As Integer
            ' Green is the third out slot.
            m_kernel.FindColorInPalette(m_colorstr, T, red, green, blue, auxi, 0)
            Return green
        End Get
    End Property

    Public ReadOnly Property B() As Integer
        Get
            If m_kernel Is Nothing Then Return 0
            Dim blue, green, red As Integer
            Dim T As Double
            Dim auxi As Integer
            ' Blue is the fourth out slot.
            m_kernel.FindColorInPalette(m_colorstr, T, red, green, blue, auxi, 0)
            Return blue
        End Get
    End Property

    ''' <summary>
    ''' Transparency comes from one of three sources. "ARGB:" strings go to the kernel; this test
    ''' must come first because they also contain a colon. Any other string with a colon has the
    ''' text after its first colon read as hex and scaled to 0..1, e.g. "X:80" gives 128 / 255 ≈
    ''' 0.502. Strings with no colon go to the kernel.
    ''' </summary>
    Public ReadOnly Property T() As Double
        Get
            If m_kernel Is Nothing Then Return 0
            Dim blue, green, red As Integer
            Dim Trans As Double
            Dim auxi As Integer
            If m_colorstr.StartsWith("ARGB:") Then
                m_kernel.FindColorInPalette(m_colorstr, Trans, red, green, blue, auxi, 0)
            Else
                Dim pos1 As Integer = InStr(m_colorstr, ":")
                If pos1 > 0 Then
                    Dim coul As String = Mid(m_colorstr, pos1 + 1)
                    Trans = Val("&H" + coul) / 255
                Else
                    m_kernel.FindColorInPalette(m_colorstr, Trans, red, green, blue, auxi, 0)
                End If
            End If
            Return Trans
        End Get
    End Property

    Public ReadOnly Property TexteCouleur() As String
        Get
            Return VBHelpers.ConvertColorName(m_colorstr)
        End Get
    End Property

    ''' <summary>
    ''' Everything else in the control depends on this kernel reference, so this must run before the
    ''' control is shown or used.
    ''' </summary>
    Public Sub Init(ByVal kernel As LMHypKernelWrp9.CLMKernel)
        m_kernel = kernel
        RefreshColors()
    End Sub

    Sub RefreshColors()
    End Sub

    <System.ComponentModel.Localizable(True)> _
    Property LabelText() As String
        Get
            LabelText = lblLabel.Text
        End Get
        Set(ByVal NewName As String)
            lblLabel.Text = NewName
        End Set
    End Property

    <System.ComponentModel.Localizable(True)> _
    Property TransText() As String
        Get
        End Get
        Set(ByVal Value As String)
        End Set
    End Property

    ''' <summary>
    ''' Both offset setters re-run the layout step, which also runs whenever the control is resized.
    ''' </summary>
    Property LabelOffsetX() As Integer
        Get
            LabelOffsetX = lblOffsetX
        End Get
        Set(ByVal newOffset As Integer)
            lblOffsetX = newOffset
            RecalcLayout()
        End Set
    End Property

    Property ComboOffsetX() As Integer
        Get
            ComboOffsetX = cboOffsetX
        End Get
        Set(ByVal newOffset As Integer)
            cboOffsetX = newOffset
            RecalcLayout()
        End Set
    End Property

    Private Sub RecalcLayout()
    End Sub

    Private Sub UCLibColorCombo_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        RecalcLayout()
    End Sub

    ''' <summary>
    ''' Pads single hex digits so each component takes two characters, e.g. 10 gives "A", then "0A".
    ''' Values above 255 give more digits, e.g. 256 gives "100".
    ''' </summary>
    Private Function MakeHex(ByVal value As Integer) As String
        Dim retval As String
        retval = Format(value, "X")
        If Len(retval) = 1 Then
            retval = "0" + retval
        End If
        Return retval
    End Function

    Private Sub panColor_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles panColor.Paint
        If m_kernel Is Nothing Then Exit Sub

        'Draw a disabled
        If Not Enabled Then
            Using inactiveBrush As New SolidBrush(SystemColors.InactiveBorder)
                e.Graphics.FillRectangle(inactiveBrush, e.ClipRectangle)
            End Using
            Exit Sub
        End If

        Dim pinceau As Brush
        Dim green, red, blue, auxi, Transparency As Integer
        Dim T As Double
        ' The out order matches R, G and B: slot two is red, three is green, four is blue. The
        ' last argument is -1 here but 0 in the properties.
        m_kernel.FindColorInPalette(m_colorstr, T, red, green, blue, auxi, -1)
        ' Turns opacity into a transparency percentage: T = 1 gives 0 and no label; T = 0.25 gives
        ' 75 and the text "75%".
        Transparency = 100 - CInt(T * 100)
        pinceau = New SolidBrush(System.Drawing.Color.FromArgb(red, green, blue))
        e.Graphics.FillRectangle(pinceau, e.ClipRectangle)
        pinceau.Dispose()
        If Transparency <> 0 Then
            Dim trans As String = CStr(Transparency) & "%"
            ' The sum of the channels ranges from 0 to 765, so above 384 counts as a light color
            ' and gets black text, e.g. (200, 200, 0) = 400; darker colors get white text.
            If red + green + blue > 384 Then
                pinceau = New SolidBrush(System.Drawing.Color.FromArgb(0, 0, 0))
            Else
                pinceau = New SolidBrush(System.Drawing.Color.FromArgb(255, 255, 255))
            End If
            Dim fonte As Font = New Font(Control.DefaultFont.FontFamily, 8, FontStyle.Regular, _
                  GraphicsUnit.Point)
            e.Graphics.DrawString(trans, fonte, pinceau, 0, 2)
            fonte.Dispose()
            pinceau.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Transparency is read before the chooser opens because the chooser returns only RGB; the old
    ''' alpha is written back into the new string.
    ''' </summary>
    Public Sub ShowColorPicker()
        If m_kernel Is Nothing Then Exit Sub
        Dim A As Double = Me.T
        Dim R As Integer = Me.R
        Dim V As Integer = Me.G
        Dim B As Integer = Me.B
        Dim TempColor As System.Drawing.Color = New System.Drawing.Color
        TempColor = System.Drawing.Color.FromArgb(R, V, B)
        ' A cancelled chooser leaves the string unchanged and raises no event.
        If KernelUtil.ChooseColor(m_kernel, Me.ParentForm, TempColor, TempColor) = False Then Exit Sub
        R = TempColor.R
        V = TempColor.G
        B = TempColor.B
        ' Example: T = 0.5 and a chosen color of (255, 0, 16) give "ARGB:80FF0010".
        m_colorstr = "ARGB:" + MakeHex(CInt(A * 255)) + MakeHex(R) + MakeHex(V) + MakeHex(B)
        ShowColorAndName()
        RaiseEvent SettingChanged()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The last argument is (Not m_hideTrans) Or m_checkTrans, because Not binds tighter than
        ' Or.
        Dim oColorParams As FormLibComboParams = New FormLibComboParams(Me.m_kernel, Me.m_colorstr, Me.m_hideTrans, Me.m_checkTrans, Not Me.m_hideTrans Or Me.m_checkTrans)
        Dim I As Object
        Dim PtPrinc As POINTAPI
        ' The dialog's top-left starts two pixels up and to the left of the panel and is then
        ' converted to screen coordinates.
        PtPrinc.X = panColor.Left - 2
        PtPrinc.Y = panColor.Top - 2
        Dim WorkAreaRect As Rectangle
        With panColor.PointToScreen(New Point(PtPrinc.X, PtPrinc.Y)) : PtPrinc.X = .X : PtPrinc.Y = .Y : End With
        ' Finds the screen whose working area contains that point. If none matches, the loop ends
        ' with the last screen's working area still in WorkAreaRect.
        For I = 0 To System.Windows.Forms.Screen.AllScreens.Length - 1
            WorkAreaRect = System.Windows.Forms.Screen.AllScreens(CInt(I)).WorkingArea
            If PtPrinc.X >= WorkAreaRect.X And PtPrinc.X <= WorkAreaRect.Right And PtPrinc.Y >= WorkAreaRect.Y And PtPrinc.Y <= WorkAreaRect.Bottom Then
                Exit For
            End If
        Next I
        ' Clamps the dialog so it stays inside the working area. Example: right edge 1920, dialog
        ' width 300 and X = 1800 move X to 1620. The vertical check below works the same way.
        If PtPrinc.X < WorkAreaRect.X Then
            PtPrinc.X = WorkAreaRect.X
        ElseIf PtPrinc.X + oColorParams.Size.Width > WorkAreaRect.Right Then
            PtPrinc.X = WorkAreaRect.Right - oColorParams.Size.Width
        End If
        If PtPrinc.Y < WorkAreaRect.Y Then
            PtPrinc.Y = WorkAreaRect.Y
        ElseIf PtPrinc.Y + oColorParams.Size.Height > WorkAreaRect.Bottom Then
            PtPrinc.Y = WorkAreaRect.Bottom - oColorParams.Size.Height
        End If
        oColorParams.Top = PtPrinc.Y
        oColorParams.Left = PtPrinc.X
        oColorParams.ShowDialog()
        ' Only OK replaces the color; any other result leaves m_colorstr as it was.
        If oColorParams.DialogResult = Windows.Forms.DialogResult.OK Then
            m_colorstr = oColorParams.GetColor(True)
            ShowColorAndName()
            RaiseEvent SettingChanged()
        End If
        ' The dialog is closed and disposed on every result, accepted or not.
        oColorParams.Close()
        oColorParams.Dispose()
        oColorParams = Nothing
    End Sub

    ''' <summary>
    ''' Reuses the button handler; passing Nothing is harmless because that handler never reads
    ''' sender or e.
    ''' </summary>
    Private Sub panColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles panColor.Click
        Button1_Click(Nothing, Nothing)
    End Sub
End Class
