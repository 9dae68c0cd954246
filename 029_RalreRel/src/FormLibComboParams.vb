' Runs a dialog where the user picks a palette color, sets its transparency and, if allowed, its
' luminosity, and then reads the result as a color string from GetColor. The constructor gets the
' starting color's transparency and luminosity from the kernel's FindColorInPalette and fills the
' controls with them. Selection changes and the link label refresh the luminosity slider through
' UpdateTrackBar, which reads GetColor(False). A click in a narrow strip at the right edge of the
' palette list opens the color chooser, which rewrites list item 0 as an ARGB string. The
' m_colorChange flag keeps SelectedIndexChanged quiet during that rewrite.
Imports System.Runtime.InteropServices

Public Class FormLibComboParams

    Private m_kernel As LMHypKernelWrp9.CLMKernel
    Private m_color As String
    Private m_disableTrans As Boolean
    Private m_booleanTrans As Boolean
    ''' <summary>
    ''' Is True only while ShowColorPicker replaces item 0, so that colorlib_SelectedIndexChanged
    ''' does not reset the transparency controls in the middle of the change.
    ''' </summary>
    Private m_colorChange As Boolean = False
    Private m_allowLuminosity As Boolean = False

    Private WithEvents m_timer As Timer

    ''' <summary>
    ''' Takes the form handle in the Shown handler and goes back to 0 when the form closes.
    ''' </summary>
    Private m_handle As Integer = 0

    Const GWL_STYLE As Integer = -16
    ''' <summary>
    ''' The list box style is tested for this bit to learn whether a vertical scroll bar takes width
    ''' from the list.
    ''' </summary>
    Const WS_HSCROLL As Integer = &H100000
    Const WS_VSCROLL As Integer = &H200000

    Private Declare Function ClientToScreen Lib "user32.dll" (ByVal hwnd As Integer, ByRef lpPoint As POINTAPI) As Integer
    'L'API GetSystemMetrics() ottiene i valori delle dimensioni componenti l'interfaccia specifiche del sistema locale.
    Private Declare Function GetSystemMetrics Lib "user32.dll" (ByVal metric As Integer) As Integer
    'Per vedere se il tasto sinistro del mouse è premuto si deve usare l'API GetAsyncKeyState
    Private Declare Function GetAsyncKeyState Lib "user32" (ByVal vKey As Long) As Integer
    Private Declare Function GetWindowLong Lib "user32" Alias "GetWindowLongA" (ByVal hwnd As Integer, ByVal nIndex As Integer) As Integer

    Private WithEvents colorlib As ListBox

    Private KernelUtil As New Util

    Private Structure POINTAPI
        Dim X As Int32
        Dim Y As Int32
    End Structure

    ''' <summary>
    ''' SM_CXDLGFRAME and SM_CXFIXEDFRAME share the value 7, so both request the same metric.
    ''' </summary>
    Private Enum SystemMetric
        SM_CXHSCROLL = 21
        SM_CXDLGFRAME = 7
        SM_CXFIXEDFRAME = 7
    End Enum

    ''' <summary>
    ''' Transparency is shown as 100 minus the kernel's fraction in percent. For example, transp
    ''' 0.25 shows 75 and transp 0 shows 100, and 100 ticks the on/off checkbox.
    ''' </summary>
    Public Sub New(ByVal k As LMHypKernelWrp9.CLMKernel, ByVal color As String, ByVal disableTrans As Boolean, ByVal booleanTrans As Boolean, ByVal allowLuminosity As Boolean)
        InitializeComponent()

        m_kernel = k
        m_color = color
        m_disableTrans = disableTrans
        m_booleanTrans = booleanTrans
        colorlib = UCCPal.ListBoxPalette

        UCCPal.Init(m_kernel, m_color)

        txtTransp.Text = "0"

        Dim red As Integer = 0
        Dim green As Integer = 0
        Dim blue As Integer = 0
        Dim luminosity As Integer = 0
        Dim transp As Double = 0
        Dim convertedPercent As Integer = 0

        m_kernel.FindColorInPalette(m_color, transp, red, green, blue, luminosity, 0)

        convertedPercent = 100 - CInt(transp * 100)
        txtTransp.Text = convertedPercent
        TrackBar1.Value = luminosity
        txtLum.Text = luminosity

        If txtTransp.Text = "100" Then
            chkTrans.Checked = True
        Else
            chkTrans.Checked = False
        End If

        ' In graded mode the numeric editor shows, and in boolean mode the checkbox shows. Both
        ' hide when transparency is disabled, and panTrans then hides as a whole.
        panTransValue.Visible = Not m_booleanTrans And Not m_disableTrans
        panTransCheck.Visible = m_booleanTrans And Not m_disableTrans

        m_allowLuminosity = allowLuminosity

        If disableTrans Then
            panTrans.Visible = False
        End If

        If Not m_allowLuminosity Then

            panFill.Visible = False
            panLuminosity.Visible = False

            ' Shrinking the parent and the form by the hidden panel's height leaves no empty gap
            ' where the luminosity row was.
            panLuminosity.Parent.Height -= panLuminosity.Height
            Me.Height -= panLuminosity.Height

        End If


    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only entries whose text starts with "ARGB:" react to a click.
    ''' </summary>
    Private Sub colorlib_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles colorlib.Click

        Dim ParentButton As POINTAPI

        Dim red As Integer = 0
        Dim green As Integer = 0
        Dim blue As Integer = 0
        Dim luminosity As Integer = 0
        Dim transp As Double = 0

        If colorlib.SelectedItem Is Nothing Then Exit Sub
        If Not colorlib.SelectedItem.ToString.StartsWith("ARGB:") Then Exit Sub
        ' With ParentButton will contain the position of the button                
            ParentButton.X = colorlib.Width
            ' The strip's left edge is the list width, less the scroll bar width when a vertical
            ' bar is present, less one frame width and less 17 pixels.
            Dim windowStyle As Integer = GetWindowLong(colorlib.Handle.ToInt32, GWL_STYLE)

            If ((windowStyle And WS_VSCROLL) <> 0) Then
                ParentButton.X = ParentButton.X - GetSystemMetrics(SystemMetric.SM_CXHSCROLL)
            End If

            ParentButton.X = ParentButton.X - GetSystemMetrics(SystemMetric.SM_CXFIXEDFRAME)
            ParentButton.X = ParentButton.X - 17
            ' The strip is 17 pixels wide and starts one frame width below the top of the list.
            ParentButton.Y = GetSystemMetrics(SystemMetric.SM_CXFIXEDFRAME)

            ' The strip origin becomes screen coordinates here so that it can be compared with
            ' Control.MousePosition, which is also in screen coordinates.
            ClientToScreen(colorlib.Handle.ToInt32, ParentButton)

            ' The coordinates are being tested an acceptable value
            If (System.Windows.Forms.Control.MousePosition.X >= ParentButton.X And _
                    System.Windows.Forms.Control.MousePosition.X <= ParentButton.X + 17 And _
                    System.Windows.Forms.Control.MousePosition.Y >= ParentButton.Y And _
                    System.Windows.Forms.Control.MousePosition.Y <= ParentButton.Y + colorlib.Height - GetSystemMetrics(SystemMetric.SM_CXFIXEDFRAME)) Then
                ShowColorPicker()
            End If

            ' Aggiorna il valore del track bar della luminosità
            m_kernel.FindColorInPalette(GetColor(False), transp, red, green, blue, luminosity, 0)
            ' The slider and preview are refreshed whether or not the chooser was opened.
            TrackBar1.Value = luminosity
            txtLum.Text = luminosity
            'porta fuori il colore corrente senza luminosita per ok choose color
            Panel2.BackColor = Color.FromArgb(red, green, blue)
    End Sub

    Private Sub colorlib_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles colorlib.DoubleClick
        ' Double-clicking an entry accepts it, just like OK.
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Seeds the chooser with the selected entry's RGB. On confirm, it stores the result in item 0
    ''' as ARGB: plus four hex pairs, with alpha taken from the entry's transparency.
    ''' </summary>
    Private Sub ShowColorPicker()

        If m_kernel Is Nothing Then Exit Sub

        Dim BaseColor As String
        Dim AppliedTransparency As Double
        Dim CurrColor As Drawing.Color
        Dim brushColor As Brush
        Dim currTransparency As Integer
        Dim fCol_idx As Integer = 0
        Dim bCol As Integer = 0
        Dim bCol_idx As Integer = 0
        Dim Luminosity As Integer = 0

        ' Initialize the current color selector.
        BaseColor = CStr(UCCPal.ListBoxPalette.SelectedItem)

        ' fCol_idx, bCol and bCol_idx are passed here in the red, green and blue positions, as
        ' their later use in FromArgb shows.
        m_kernel.FindColorInPalette(BaseColor, AppliedTransparency, fCol_idx, bCol, bCol_idx, Luminosity, 0)
        currTransparency = 100 - CInt(AppliedTransparency * 100)
        brushColor = New SolidBrush(Drawing.Color.FromArgb(fCol_idx, bCol, bCol_idx))
        brushColor.Dispose()

        CurrColor = Drawing.Color.FromArgb(fCol_idx, bCol, bCol_idx)

        ' The flag must be set before item 0 changes, or SelectedIndexChanged would overwrite the
        ' transparency text.
        m_colorChange = True

        ' Selection change can occur during init. 
        m_timer.Stop()
        ' Handles pending window messages before the modal chooser opens.
        Application.DoEvents()

        ' On cancel, the flag is cleared and the timer restarts, and the list stays untouched.
        If Not KernelUtil.ChooseColor(m_kernel, Me.ParentForm, CurrColor, CurrColor) Then
            m_colorChange = False
            m_timer.Start()
            Exit Sub
        End If

        fCol_idx = CurrColor.R
        bCol = CurrColor.G
        bCol_idx = CurrColor.B

        ' For example, transparency 1.0 with red 255, green 128 and blue 0 gives "ARGB:FFFF8000".
        BaseColor = ("ARGB:" & MakeHex(CInt(255 * AppliedTransparency)) & MakeHex(fCol_idx) & _
              MakeHex(bCol) & MakeHex(bCol_idx))

        ' Item 0 is the custom entry that GetColor decodes by fixed character positions.
        UCCPal.ListBoxPalette.Items(0) = BaseColor
        UCCPal.ListBoxPalette.Invalidate()
        m_colorChange = False

        ' Restarts the timer at 500 ms instead of the 25 ms set in Shown.
        m_timer.Interval = 500
        m_timer.Start()


    End Sub

    ''' <summary>
    ''' Formats the value as uppercase hex and pads it to two digits only when it has one. For
    ''' example, 10 gives "0A", 255 gives "FF", and values above 255 give three or more digits.
    ''' </summary>
    Private Function MakeHex(ByVal value As Integer) As String
        Dim str As String
        str = Format(value, "X")
        If Len(str) = 1 Then
            str = "0" & str
        End If
        MakeHex = str
    End Function

    Private Sub colorlib_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles colorlib.SelectedIndexChanged

        ' Skips the refresh while ShowColorPicker is rewriting item 0.
        If m_colorChange Then Exit Sub

        txtTransp.Text = UCCPal._T()
        ' Ticks the checkbox only for exactly "100", the same rule the constructor uses.
        If txtTransp.Text = "100" Then
            chkTrans.Checked = True
        Else
            chkTrans.Checked = False
        End If

        UpdateTrackBar()

    End Sub


    ''' <summary>
    ''' Returns a percentage from 0 to 100. It gives 0 when transparency is disabled, 100 or 0 from
    ''' the checkbox in boolean mode, and otherwise the parsed text clamped to range. Unparsable
    ''' text gives 0, "150" gives 100 and "-5" gives 0.
    ''' </summary>
    Private Function GetTransValue() As Integer

        Dim trans As Integer = 0
        If m_disableTrans Then Return 0
        If Not m_booleanTrans Then
            Try
                trans = CInt(txtTransp.Text)
            Catch
                trans = 0
            End Try
        End If
        If m_booleanTrans AndAlso chkTrans.Checked = True Then
            trans = 100
        End If
        If trans < 0 Then trans = 0
        If trans > 100 Then trans = 100

        Return trans

    End Function

    ''' <summary>
    ''' Removes a luminosity suffix: named colors lose everything from the last ";", and a
    ''' 14-character ARGB string is cut to 13 characters, which is "ARGB:" plus eight hex digits.
    ''' </summary>
    Private Function StripLuminosity(ByVal colorname As String) As String
        If colorname.Contains(";") Then
            colorname = colorname.Remove(colorname.LastIndexOf(";"))
        ElseIf colorname.StartsWith("ARGB") And colorname.Length = 14 Then
            colorname = colorname.Remove(13)
        End If
        Return colorname
    End Function
    ''' <summary>
    ''' Gives the luminosity of the color without its suffix, so GetColor appends a suffix only when
    ''' the slider differs from it.
    ''' </summary>
    Private Function GetBaseLuminosity(ByVal colorname As String) As Integer
        colorname = StripLuminosity(colorname)
        Dim red As Integer = 0
        Dim green As Integer = 0
        Dim blue As Integer = 0
        Dim luminosity As Integer = 0
        Dim transp As Double = 0

        m_kernel.FindColorInPalette(colorname, transp, red, green, blue, luminosity, 0)
        Return luminosity
    End Function

    ''' <summary>
    ''' Returns Nothing when there is no kernel or no selection. Item 0 is rebuilt from its own hex
    ''' digits, and any other entry comes from the kernel's mask list.
    ''' </summary>
    Public Function GetColor(ByVal includeLum As Boolean) As String

        If m_kernel Is Nothing Then Return Nothing

        If Not UCCPal.ListBoxPalette.SelectedIndex = -1 Then
            Dim forecolor As String = Nothing
            Dim red As Integer = 0
            Dim green As Integer = 0
            Dim blue As Integer = 0
            Dim transp As Double = 0

            If UCCPal.ListBoxPalette.SelectedIndex = 0 Then
                Dim basecolor As String = UCCPal.ListBoxPalette.Items(0)
                ' Mid is 1-based, so positions 8, 10 and 12 skip "ARGB:" and the alpha pair. For
                ' "ARGB:FFFF8000" this reads FF, 80 and 00.
                red = CInt("&H" & Mid(basecolor, 8, 2))
                green = CInt("&H" & Mid(basecolor, 10, 2))
                blue = CInt("&H" & Mid(basecolor, 12, 2))
                ' Alpha is 255 minus 255 times the percent over 100. So 0 gives FF and 100 gives
                ' 00, and 50 gives 127.5, which rounds to even as 128, or "80".
                Dim applycolor As String = "ARGB:" & MakeHex(255 - 255 * GetTransValue() / 100) & MakeHex(red) & MakeHex(green) & MakeHex(blue)
                ' The slider value is appended as two more hex digits only when luminosity is
                ' allowed, the caller asks for it, and the slider differs from the base.
                If m_allowLuminosity And includeLum And Not (GetBaseLuminosity(applycolor) = TrackBar1.Value) Then
                    applycolor = applycolor & MakeHex(TrackBar1.Value)
                End If
                Return applycolor
            End If

            ' The index is one less because item 0 is the custom entry and is not part of the mask
            ' list.
            m_kernel.GetMaskColorAt(UCCPal.ListBoxPalette.SelectedIndex - 1, red, green, blue, _
                transp, forecolor)

            ' Add the transparency indicator if needed.
            If Not m_disableTrans Then
                If transp <> GetTransValue() Then
                    ' Appends ":" and the alpha hex only when the kernel's transparency differs
                    ' from the requested percent.
                    forecolor = forecolor & ":" & MakeHex(255 - 255 * GetTransValue() / 100)
                End If
            End If

            If m_allowLuminosity And includeLum And Not (GetBaseLuminosity(forecolor) = TrackBar1.Value) Then
                ' The ";" separator is what StripLuminosity removes again.
                forecolor = forecolor & ";" & MakeHex(TrackBar1.Value)
            End If

            Return forecolor

        End If

    End Function

    Private Sub ButOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButOK.Click
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub ButCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButCancel.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        UpdateTrackBar()
    End Sub

    ''' <summary>
    ''' Sets the slider back to the luminosity the kernel reports for the color without its suffix
    ''' and shows the plain RGB in Panel2. The link label uses this to discard slider edits.
    ''' </summary>
    Private Sub UpdateTrackBar()

        If m_kernel Is Nothing Then Exit Sub
        If UCCPal.ListBoxPalette.SelectedIndex = -1 Then Exit Sub
        Dim curluminosity As Integer = 0
        Dim red As Integer = 0
        Dim green As Integer = 0
        Dim blue As Integer = 0
        Dim tr As Double = 0

        m_kernel.FindColorInPalette(GetColor(False), tr, red, green, blue, curluminosity, 0)

        ' Changing Value triggers TrackBar1_ValueChanged, which paints an HSL preview, and the
        ' next lines then set the text and plain color again.
        TrackBar1.Value = curluminosity
        txtLum.Text = curluminosity
        Panel2.BackColor = Color.FromArgb(red, green, blue)

    End Sub

    ''' <summary>
    ''' Previews the slider's luminosity on the color without its suffix. Hue in degrees is divided
    ''' by 360 and the slider percent by 100, so 50 becomes 0.5.
    ''' </summary>
    Private Sub TrackBar1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBar1.ValueChanged

        If m_kernel Is Nothing Then Exit Sub
        If UCCPal.ListBoxPalette.SelectedIndex = -1 Then Exit Sub

        Dim curluminosity As Integer = 0
        Dim red As Integer = 0
        Dim green As Integer = 0
        Dim blue As Integer = 0
        Dim tr As Double = 0
        Dim origCol As System.Drawing.Color
        Dim newCol As System.Drawing.Color

        m_kernel.FindColorInPalette(GetColor(False), tr, red, green, blue, curluminosity, 0)
        origCol = Color.FromArgb(red, green, blue)
        ' Modifica la luminosità del colore
        newCol = HSL.ToRGB(origCol.GetHue / 360, origCol.GetSaturation, CDbl(TrackBar1.Value / 100))

        Panel2.BackColor = newCol

        txtLum.Text = TrackBar1.Value.ToString()

    End Sub

    Private Sub ResetLum()
        txtLum.Text = TrackBar1.Value.ToString()
    End Sub

    Private Sub txtLum_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLum.KeyUp
        ' Escape puts back the slider's value, and Enter commits through the LostFocus handler.
        If e.KeyCode = Keys.Escape Then
            ResetLum()
            Exit Sub
        ElseIf e.KeyCode = Keys.Enter Then
            txtLum_LostFocus(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Non-numeric text and values outside 0 to 100 revert to the slider. A valid value moves the
    ''' slider, and its ValueChanged handler then updates the preview.
    ''' </summary>
    Private Sub txtLum_LostFocus(sender As Object, e As System.EventArgs) Handles txtLum.LostFocus
        Dim val As Integer
        If Integer.TryParse(txtLum.Text, val) Then
            If val < 0 Or val > 100 Then
                ResetLum()
                Exit Sub
            End If
            TrackBar1.Value = val
        Else
            ResetLum()
            Exit Sub
        End If
    End Sub

    Private Sub m_timer_Tick(sender As Object, e As System.EventArgs) Handles m_timer.Tick

    End Sub

    ''' <summary>
    ''' After the timer is disposed it is set to Nothing, so a later Shown would create a new one.
    ''' </summary>
    Private Sub FormLibComboParams_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        m_handle = 0
        If m_timer IsNot Nothing Then
            m_timer.Stop()
            m_timer.Dispose()
            m_timer = Nothing
        End If
    End Sub

    Private Sub FormLibComboParams_Shown(sender As Object, e As System.EventArgs) Handles MyBase.Shown
        ' The timer is created on Shown when none exists, ShowColorPicker stops and restarts
        ' it, and closing releases it.
        If m_timer Is Nothing Then
            m_handle = Me.Handle
            m_timer = New Timer
            m_timer.Interval = 25
            m_timer.Start()
        End If
    End Sub
End Class
