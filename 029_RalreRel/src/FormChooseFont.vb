' A modal form that edits a font description string through LMUtilRes9.CLogFont, covering the face
' name, point size, bold, italic, underline and, optionally, a colour. The constructor fills the
' face list from a shared cache of installed font families. It also fills a colour list with 16
' presets followed by one custom entry at index 16. ChooseFontStr and ChooseFontNoColorStr parse
' the string, preload the controls, show the form modally and, unless it is cancelled, write the
' edited values back into the string. m_blnInitDone stays False while the controls are preloaded,
' so the owner-draw and selection handlers do nothing until setup ends.
Option Explicit On 

Imports System.Drawing.Text


Public Class FormChooseFont
    Private Const LOGPIXELSY As Int32 = 90
    ''' <summary>
    ''' The Bold box is checked only when the weight is exactly 700, so a weight such as 600 opens
    ''' unchecked; saving always writes either 700 or 400.
    ''' </summary>
    Private Const FW_BOLD As Int32 = 700

    Private m_kernel As LMHypKernelWrp9.CLMKernel
    Private m_ResMan As New System.Resources.ResourceManager("RalreRel.strings", Me.GetType.Assembly)
    ''' <summary>
    ''' Both event handlers return at once while this is False, which is why each Choose function
    ''' clears it before it preloads the controls and sets it again afterwards.
    ''' </summary>
    Private m_blnInitDone As Boolean = False

    <System.Runtime.InteropServices.DllImport("gdi32.dll", EntryPoint:="GetDeviceCaps")> _
    Public Shared Function GetDeviceCaps(ByVal hDC As IntPtr, ByVal nIndex As Int32) As Int32
    End Function
    Public Declare Auto Function GetDC Lib "User32.dll" (ByVal hwnd As IntPtr) As Int32
    Public Declare Auto Function ReleaseDC Lib "User32.dll" (ByVal hwnd As IntPtr, ByVal hDC As IntPtr) As Int32

    Public Sub New(ByVal kern As LMHypKernelWrp9.CLMKernel)
        m_kernel = kern
        Me.InitializeComponent()

        '----Initialize font collection
        Dim fontName As String
        Dim fonts As FontFamily()
        Dim listFonts As InstalledFontCollection
        Dim font As FontFamily

        ' Because s_fonts is Shared, the installed families are enumerated only by the first
        ' instance; later forms reuse the cached names. An empty cache is enumerated again.
        If s_fonts.Count = 0 Then
            listFonts = New InstalledFontCollection
            fonts = listFonts.Families
            For Each font In fonts
                s_fonts.Add(font.Name)
            Next font
        End If

        '----Initialize font face combo)
        Me.cboFontFace.SuspendLayout()
        For Each fontName In s_fonts
            Me.cboFontFace.Items.Add(fontName)
        Next
        Me.cboFontFace.ResumeLayout()

        ' The code relies on this order: indices 0 to 15 are the presets the Choose functions
        ' search, and index 16, added last, is the custom entry that the code addresses by number.
        Me.ComboTextColor.Items.Add(New TextColor(0, 0, 0, m_ResMan.GetString("COLBLACK")))
        Me.ComboTextColor.Items.Add(New TextColor(255, 255, 255, m_ResMan.GetString("COLWHITE")))
        Me.ComboTextColor.Items.Add(New TextColor(255, 0, 0, m_ResMan.GetString("COLRED")))
        Me.ComboTextColor.Items.Add(New TextColor(0, 255, 0, m_ResMan.GetString("COLGREEN")))
        Me.ComboTextColor.Items.Add(New TextColor(0, 0, 255, m_ResMan.GetString("COLBLUE")))
        Me.ComboTextColor.Items.Add(New TextColor(255, 255, 0, m_ResMan.GetString("COLYELLOW")))
        Me.ComboTextColor.Items.Add(New TextColor(255, 0, 255, m_ResMan.GetString("COLMAGENTA")))
        Me.ComboTextColor.Items.Add(New TextColor(0, 255, 255, m_ResMan.GetString("COLCYAN")))
        Me.ComboTextColor.Items.Add(New TextColor(128, 0, 0, m_ResMan.GetString("COLDARKRED")))
        Me.ComboTextColor.Items.Add(New TextColor(0, 128, 0, m_ResMan.GetString("COLDARKGREEN")))
        Me.ComboTextColor.Items.Add(New TextColor(0, 0, 128, m_ResMan.GetString("COLDARKBLUE")))
        Me.ComboTextColor.Items.Add(New TextColor(128, 128, 0, m_ResMan.GetString("COLKAKI")))
        Me.ComboTextColor.Items.Add(New TextColor(128, 0, 128, m_ResMan.GetString("COLPURPLE")))
        Me.ComboTextColor.Items.Add(New TextColor(0, 128, 128, m_ResMan.GetString("COLDARKCYAN")))
        Me.ComboTextColor.Items.Add(New TextColor(192, 192, 192, m_ResMan.GetString("COLGREY")))
        Me.ComboTextColor.Items.Add(New TextColor(128, 128, 128, m_ResMan.GetString("COLDARKGREY")))
        ' The custom entry starts as white, but its RGB fields are later overwritten in place with
        ' the stored colour or the one the user picks.
        Me.ComboTextColor.Items.Add(New TextColor(255, 255, 255, m_ResMan.GetString("COLCUSTOM")))
    End Sub

    'Class TextColor
    Public Class TextColor
        ''' <summary>
        ''' The fields are public and mutable because the custom list entry is updated directly
        ''' rather than being replaced.
        ''' </summary>
        Public r As Byte
        Public g As Byte
        Public b As Byte
        Public colorName As String

        Public Sub New(ByVal pr As Byte, ByVal pg As Byte, ByVal pb As Byte, ByVal pname As String)
            r = pr
            g = pg
            b = pb
            colorName = pname
        End Sub

        ''' <summary>
        ''' The colour name is the text the combo uses for an item wherever it does not draw the
        ''' item itself.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return colorName
        End Function
    End Class


    'DrawItemHandler
    Private Sub ComboTextColor_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles ComboTextColor.DrawItem

        ' Until initialisation is done nothing is painted, not even the background.
        If Not m_blnInitDone Then
            Return
        End If

        Dim g As Graphics = e.Graphics
        Dim brush As SolidBrush
        e.DrawBackground()
        ' The background is drawn before this check, so an index of -1 (no item) still gets a
        ' cleared area.
        If e.Index = -1 Then Return
        Dim txt As TextColor = CType(ComboTextColor.Items(e.Index), TextColor)
        brush = New SolidBrush(Color.FromArgb(txt.r, txt.g, txt.b))
        ' A 22x13 black rectangle with a 20x11 colour fill inset by one pixel makes a swatch with
        ' a 1-pixel border; the name is drawn from x+25.
        g.FillRectangle(Brushes.Black, e.Bounds.X + 1, e.Bounds.Y + 1, 22, 13)
        g.FillRectangle(brush, e.Bounds.X + 2, e.Bounds.Y + 2, 20, 11)
        If (e.State And Windows.Forms.DrawItemState.Selected) <> 0 Then
            brush = CType(System.Drawing.SystemBrushes.HighlightText, SolidBrush)
        Else
            brush = CType(System.Drawing.SystemBrushes.WindowText, SolidBrush)
        End If
        ' When the form is disabled, light grey overrides the selected or normal text brush.
        If Not Me.Enabled Then
            brush = New SolidBrush(Color.FromArgb(255, 192, 192, 192))
        End If
        g.DrawString(txt.colorName, ComboTextColor.Font, brush, _
            e.Bounds.X + 25, e.Bounds.Y + 1)
    End Sub

    Private Sub ComboTextColor_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboTextColor.SelectedIndexChanged
        Dim utilRes As Util
        Dim col As Color
        Dim txt As TextColor

        If Not m_blnInitDone Then
            Return
        End If

        If ComboTextColor.SelectedIndex = -1 Then
            Return
        End If

        txt = CType(ComboTextColor.Items(ComboTextColor.SelectedIndex), TextColor)

        ' Choosing the custom entry opens the colour chooser, seeded with the entry's current RGB.
        ' Only a True result stores the picked colour into the entry, so cancelling keeps the
        ' previous custom colour.
        If ComboTextColor.SelectedIndex = 16 Then
            utilRes = New Util
            If utilRes.ChooseColor(m_kernel, Me, Color.FromArgb(CType(txt.r, Integer), CType(txt.g, Integer), CType(txt.b, Integer)), col) Then
                txt.r = col.R
                txt.g = col.G
                txt.b = col.B
            End If
        End If
    End Sub


    '-----------------------------------
    'ChooseFontStr
    'PURPOSE: calls form to let user choose a font, fills the logfontstr with new font after editing
    '-----------------------------------
    Public Function ChooseFontStr(ByRef logfontstr As String) As Boolean
        Dim f As Form
        Dim i As Integer
        Dim col As Color
        Dim sr As Integer
        Dim strKern As String
        Dim lf As LMUtilRes9.CLogFont
        Dim blnFind As Boolean
        Dim txt As TextColor

        m_blnInitDone = False
        ' The string is parsed by assigning it to fontcolorStr, and the face, height, weight,
        ' flags and colour are then read back from lf.
        lf = New LMUtilRes9.CLogFont("", 0L, 0L)
        lf.fontcolorStr = logfontstr
        '---find facename
        blnFind = False
        ' In the stored face name, tildes stand for spaces. A name containing a double quote is
        ' taken to be wrapped in quotes: for example, "Times~New~Roman" with its quotes becomes
        ' Times New Roman, and blnFind remembers to add the quotes back on save.
        strKern = lf.lfFaceName.Replace("~", " ")
        If strKern.IndexOf("""") >= 0 Then
            strKern = strKern.Substring(1, strKern.Length - 2)
            blnFind = True
        End If
        ' The face is set through Text, so a name that is not in the installed list is still
        ' shown.
        Me.cboFontFace.Text = strKern
        'GetFontInfos
        Dim hDC As Graphics = Graphics.FromHwnd(IntPtr.Zero)
        ' The vertical screen DPI converts between lfHeight, a negative pixel height, and points.
        ' For example, -16 at 96 DPI shows as 12, and saving 12 gives -(12*96/72) = -16; -15 would
        ' show as 11.25.
        sr = hDC.DpiY
        hDC.Dispose()
        'loop through
        '----size
        Me.cboFontSize.Text = CType(-((lf.lfHeight * 72) / sr), String)


        'boolean flags
        chkBold.Checked = lf.lfWeight = FW_BOLD
        ' Any nonzero italic or underline value counts as set.
        chkItalic.Checked = (lf.lfItalic <> 0)
        chkUnderline.Checked = (lf.lfUnderline <> 0)
        '----color
        txt = CType(ComboTextColor.Items(16), TextColor)
        ' The custom entry takes the stored colour before the preset search, so a colour with no
        ' preset match is still shown and kept.
        txt.r = lf.col.R : txt.g = lf.col.G : txt.b = lf.col.B
        ComboTextColor.SelectedIndex = 16
        ' The custom entry, set to the stored colour, is the default. The first preset with exactly
        ' the same RGB wins, so white selects the preset, not the custom entry.
        For i = 0 To 15
            txt = CType(ComboTextColor.Items(i), TextColor)
            col = Color.FromArgb(255, txt.r, txt.g, txt.b)
            If (txt.r = lf.col.R And txt.g = lf.col.G And txt.b = lf.col.B) Then
                ComboTextColor.SelectedIndex = i
                Exit For
            End If
        Next i

        ' The flag is set only after every programmatic selection above, so setting index 16
        ' during preload never opens the colour chooser.
        m_blnInitDone = True

        ' These controls are made visible here because ChooseFontNoColorStr hides them on the same
        ' form.
        LabelColor.Visible = True
        ComboTextColor.Visible = True

        ' Load the form...
        f = Application.OpenForms(0)
        ' The dialog is owned by the first open form. Cancel returns False and leaves logfontstr
        ' untouched; any other result writes the edits back.
        If ShowDialog(f) = DialogResult.Cancel Then Return False
        'change lf and outputs logfont

        '----facename
        If Not blnFind Then
            ' Spaces are turned back into tildes, and the surrounding quotes are added again only
            ' if the loaded name had them.
            strKern = Me.cboFontFace.Text.Replace(" ", "~")
        Else
            strKern = """" + Me.cboFontFace.Text.Replace(" ", "~") + """"
        End If
        lf.lfFaceName = strKern

        '----size (a size that is not a number keeps the stored size)
        If IsNumeric(cboFontSize.Text) Then lf.lfHeight = CType(-(CType(cboFontSize.Text, Double) * sr / 72), Long)

        '----boolean flags
        If chkBold.Checked Then
            lf.lfWeight = FW_BOLD
        Else
            ' An unchecked Bold box writes the normal weight, 400.
            lf.lfWeight = 400
        End If
        ' A checked box converts to Short -1, which is negated to 1; an unchecked box gives 0, so
        ' these flags are stored as 1 or 0.
        lf.lfItalic = CType(-CType(chkItalic.Checked, Short), Byte)
        lf.lfUnderline = CType(-CType(chkUnderline.Checked, Short), Byte)

        '----color
        txt = CType(ComboTextColor.Items(ComboTextColor.SelectedIndex), TextColor)
        ' Alpha is forced to 255, so only the RGB of the selected entry is carried over.
        lf.col = Color.FromArgb(255, txt.r, txt.g, txt.b)

        'recréation auto
        logfontstr = lf.fontcolorStr

        Return True
    End Function


    '-----------------------------------
    'ChooseFontNoColorStr
    'PURPOSE: calls form to let user choose a font, fills the logfontstr with new font after editing
    '-----------------------------------
    Public Function ChooseFontNoColorStr(ByRef logfontstr As String) As Boolean
        Dim f As Form
        Dim i As Integer
        Dim col As Color
        Dim sr As Integer
        Dim strKern As String
        Dim lf As LMUtilRes9.CLogFont
        Dim blnFind As Boolean
        Dim txt As TextColor

        m_blnInitDone = False
        lf = New LMUtilRes9.CLogFont("", 0L, 0L)
        ' Here the string is parsed through fontStr rather than fontcolorStr.
        lf.fontStr = logfontstr
        '---find facename
        blnFind = False
        strKern = lf.lfFaceName.Replace("~", " ")
        If strKern.IndexOf("""") >= 0 Then
            strKern = strKern.Substring(1, strKern.Length - 2)
            blnFind = True
        End If
        Me.cboFontFace.Text = strKern
        'GetFontInfos
        Dim hDC As Graphics = Graphics.FromHwnd(IntPtr.Zero)
        sr = hDC.DpiY
        hDC.Dispose()
        'loop through
        '----size
        Me.cboFontSize.Text = CType(-((lf.lfHeight * 72) / sr), String)

        'boolean flags
        chkBold.Checked = lf.lfWeight = FW_BOLD
        chkItalic.Checked = (lf.lfItalic <> 0)
        chkUnderline.Checked = (lf.lfUnderline <> 0)
        '----color
        ComboTextColor.SelectedIndex = 16
        ' Unlike ChooseFontStr, the custom entry is not loaded with lf.col here, so with no preset
        ' match, index 16 keeps whatever RGB it last held.
        For i = 0 To 15
            txt = CType(ComboTextColor.Items(i), TextColor)
            col = Color.FromArgb(255, txt.r, txt.g, txt.b)
            If (txt.r = lf.col.R And txt.g = lf.col.G And txt.b = lf.col.B) Then
                ComboTextColor.SelectedIndex = i
                Exit For
            End If
        Next i

        m_blnInitDone = True

        ' The colour controls are hidden, yet a colour is still selected above and copied into lf
        ' below.
        LabelColor.Visible = False
        ComboTextColor.Visible = False

        ' Load the form...
        f = Application.OpenForms(0)
        If ShowDialog(f) = DialogResult.Cancel Then Return False

        'change lf and outputs logfont
        '----facename
        If Not blnFind Then
            strKern = Me.cboFontFace.Text.Replace(" ", "~")
        Else
            strKern = """" + Me.cboFontFace.Text.Replace(" ", "~") + """"
        End If
        lf.lfFaceName = strKern

        '----size (a size that is not a number keeps the stored size)
        If IsNumeric(cboFontSize.Text) Then lf.lfHeight = CType(-(CType(cboFontSize.Text, Double) * sr / 72), Long)

        '----boolean flags
        If chkBold.Checked Then
            lf.lfWeight = FW_BOLD
        Else
            lf.lfWeight = 400
        End If
        lf.lfItalic = CType(-CType(chkItalic.Checked, Short), Byte)
        lf.lfUnderline = CType(-CType(chkUnderline.Checked, Short), Byte)

        '----color
        txt = CType(ComboTextColor.Items(ComboTextColor.SelectedIndex), TextColor)
        lf.col = Color.FromArgb(255, txt.r, txt.g, txt.b)

        ' The result is written back through fontStr, the same property the input was read
        ' through.
        logfontstr = lf.fontStr

        Return True
    End Function


    ''' <summary>
    ''' This cache is shared by all instances for the life of the process and is filled by the first
    ''' constructor that finds it empty.
    ''' </summary>
    Private Shared s_fonts As New Microsoft.VisualBasic.Collection
End Class
