' Edits a page's background as a plain color, an image file, or a set of color masks over a source
' image. On first activation the page's color, file and masks are copied into form state
' (m_BackgroundFile, m_masks). The radio buttons, library picker, file browser and mask editor
' change only that state. ButOk_Click pushes an undo entry and then writes the state back to the
' page. The two color combos show and edit the colors of the first and second masks, Escape
' cancels and Enter acts as OK.
Imports LMHypPageWRP9.Constantes
Imports RalreRel.VBHelpers

Public Class FormPageBackground
    ''' <summary>
    ''' This is set only at the end of OnActivated. Until then, the radio and color-combo handlers
    ''' exit at once, so the checks and colors set while loading do not wipe or rewrite the form
    ''' state.
    ''' </summary>
    Dim m_blnInitDone As Boolean = False
    Public m_page As LMHypPageWRP9.CLMPage = Nothing
    Public m_kernel As LMHypKernelWrp9.CLMKernel = Nothing

    Public lang As String
    Public slang As String
    Public param As String

    Private OpenFile As New RalreRel.ClassOpenFile
    Private ResMan As Resources.ResourceManager = New Resources.ResourceManager("LMWebCreatorPageRes9.strings", Me.GetType().Assembly)

    Public m_BackgroundFile As String
    ''' <summary>
    ''' Holds the mask source image name and the masks themselves in a VB Collection, which is
    ''' 1-based, so every loop over a uses indices 1 to Count.
    ''' </summary>
    Public Class Masks
        Public filename_src As String
        Public a As Collection
        Public Sub New()
            a = New Collection
        End Sub
    End Class
    Public Class Mask
        Public Filename As String
        Public ColorName As String
    End Class

    Public m_masks As New Masks()
    Public Sub New(ByVal pg As LMHypPageWRP9.CLMPage)
        ' Cet appel est requis par le concepteur.
        InitializeComponent()
        Dim fiEXE As New IO.FileInfo(Application.ExecutablePath)

        butMask.Visible = True

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        m_page = pg
        ' The kernel is fetched here so that LMInitControls can set up the controls before the
        ' form is shown.
        m_page.GetKernel(m_kernel)

        LMInitControls(Controls, m_kernel)
    End Sub

    ''' <summary>
    ''' The form can be activated many times, but the page is read only once, guarded by
    ''' m_blnInitDone.
    ''' </summary>
    Protected Overrides Sub OnActivated(ByVal e As EventArgs)
        If (m_blnInitDone) Then Exit Sub

        m_page.GetKernel(m_kernel)

        UcLibBGColor.Init(m_kernel)

        OpenFile.m_kernel = m_kernel

        ' init control mask
        UcLibColorCombo1.Init(m_kernel)
        UcLibColorCombo2.Init(m_kernel)
        ' This runs before the masks are loaded, so the collection is still empty here and both
        ' color combos end up hidden.
        UpdateMaskColors()

        ' init control file
        UcLibBGColor.Couleur = m_page.BGColor
        m_BackgroundFile = m_page.BackgroundFile

        Dim nMasks As Integer

        m_page.GetNMasks(nMasks)
        ' The page numbers masks from 0, while the collection they are added to numbers them from
        ' 1.
        For n As Integer = 0 To nMasks - 1
            Dim mask As New Mask

            m_page.GetMask(n, mask.Filename, mask.ColorName)

            m_masks.a.Add(mask)
        Next


        m_page.GetMaskSource(m_masks.filename_src)


        Dim somethingChecked As Boolean
        somethingChecked = False
        ' Integer Or Boolean works bitwise: a non-empty file gives Not False = -1, so the result
        ' is -1, and an empty file gives 0, so the result is nMasks. For example, 2 masks and no
        ' file gives 2 Or 0 = 2, which is non-zero, so the file mode is chosen.
        If nMasks Or Not (m_BackgroundFile = "") Then
            somethingChecked = True
        End If

        ' Setting Checked raises CheckedChanged, but those handlers do nothing yet because
        ' m_blnInitDone is still False.
        If Not somethingChecked Then
            RadioColor.Checked = True
            UcLibBGColor.Enabled = True
            PanelGrpBkFile.Enabled = False
        Else
            RadioBkFilename.Checked = True
            UcLibBGColor.Enabled = False
            LmBackgroundFile.Text = m_BackgroundFile
        End If

        If param = "TEMPLATECOLORS" Then
        End If
        m_blnInitDone = True
    End Sub

    Private Sub ButOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButOk.Click
        Dim nMasks As Integer
        ' The undo entry is pushed before any property is touched, so the whole edit can be undone
        ' as one step.
        m_kernel.PushUndoModifyObject(m_page, False)

        ' set bg color
        If RadioColor.Checked Then
            m_page.BGColor = UcLibBGColor.Couleur
            m_page.BackgroundFile = ""
            m_page.ClearMasks()
            m_page.SetMaskSource("")
            m_kernel.RegenerateObjects()
        End If

        ' set file
        If RadioBkFilename.Checked Then
            m_page.BackgroundFile = LmBackgroundFile.Text
            m_page.ClearMasks()
            m_page.SetMaskSource("")
            m_kernel.RegenerateObjects()
        End If

        ' set mask
        If Not (m_masks.a.Count = 0) Then
            nMasks = m_masks.a.Count
            For n As Integer = 1 To nMasks
                Dim mask As Mask
                mask = m_masks.a(n)

                m_page.AddMask(mask.Filename, mask.ColorName)
            Next

            m_page.SetMaskSource(m_masks.filename_src)
            m_kernel.RegenerateObjects()

        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub


    'Global Background File
    '**********************
    Private Sub btnSelFromLib_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelFromLib.Click
        Dim objUtil As New RalreRel.Util
        Dim tile As RalreRel.FormSelectImage.LibImage
        ' A library tile that carries masks switches to mask mode and empties the background file.
        ' A tile without masks becomes the background file and discards any masks.
        If objUtil.GetImageTileFromLibrairie(Me, m_kernel, tile) Then
            Dim nMasks
            nMasks = tile.Masks.Count()
            ' nMasks is an Object holding the count, and any non-zero value counts as True.
            If nMasks Then
                m_BackgroundFile = ""
                m_masks.a.Clear()
                m_masks.filename_src = tile.Filename
                For n As Object = 1 To nMasks
                    Dim tlmask As RalreRel.FormSelectImage.Mask = tile.Masks(n)
                    Dim mask As New Mask
                    mask.Filename = tlmask.Filename
                    mask.ColorName = tlmask.Color

                    m_masks.a.Add(mask)
                Next
                LmBackgroundFile.Text = m_BackgroundFile
            Else
                m_BackgroundFile = tile.Filename
                m_masks.a.Clear()
                m_masks.filename_src = ""
                LmBackgroundFile.Text = m_BackgroundFile
            End If
        End If

        objUtil = Nothing


    End Sub

    Private Sub butFNSelUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butFNSelUp.Click
        Dim sFile As String = OpenFile.GetImageFile(Me, LmBackgroundFile.Text, True)
        ' An empty result means no file was chosen, so the file shown and kept stays.
        If sFile = "" Then Return
        LmBackgroundFile.Text = sFile
        m_BackgroundFile = LmBackgroundFile.Text
    End Sub
    Private Sub RadioColor_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioColor.CheckedChanged
        If Not m_blnInitDone Then Exit Sub
        ' Choosing color empties the file name and masks in form state but not the label text, so
        ' RadioBkFilename_CheckedChanged can restore the file from LmBackgroundFile.Text. The
        ' masks are not restored.
        UcLibBGColor.Enabled = RadioColor.Checked
        If RadioColor.Checked Then
            m_BackgroundFile = ""
            m_masks.a.Clear()
            m_masks.filename_src = ""
        End If
    End Sub

    Private Sub RadioBkFilename_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioBkFilename.CheckedChanged
        If Not m_blnInitDone Then Exit Sub
        PanelGrpBkFile.Enabled = RadioBkFilename.Checked
        If RadioBkFilename.Checked Then
            m_BackgroundFile = LmBackgroundFile.Text
        End If
    End Sub
    ''' <summary>
    ''' Enter runs the same path as the OK button, with Nothing as sender and event arguments.
    ''' </summary>
    Protected Overrides Function ProcessDialogKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If keyData = Keys.Escape Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
            Return True
        End If

        If keyData = Keys.Enter Then
            ButOk_Click(Nothing, Nothing)
            Return True
        End If

        Return MyBase.ProcessDialogKey(keyData)
    End Function

    ''' <summary>
    ''' Hands the current masks to the mask editor and replaces them only if the editor returns OK.
    ''' The editor is disposed in both cases.
    ''' </summary>
    Private Sub butMask_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butMask.Click
        Dim LibMaskAdmin As New RalreRel.FormMaskAdmin

        LibMaskAdmin.Init(m_kernel)

        LibMaskAdmin.Source = m_masks.filename_src

        Dim nMasks As Integer = m_masks.a.Count

        For n As Integer = 1 To nMasks
            Dim mask As Mask

            mask = m_masks.a(n)

            Dim filename As String = mask.Filename
            Dim colorname As String = mask.ColorName
            ' PushMask takes the color first and the file second, which is the reverse of the Mask
            ' field order.
            LibMaskAdmin.PushMask(colorname, filename)
        Next

        LibMaskAdmin.ShowDialog(Me)
        If LibMaskAdmin.DialogResult = Windows.Forms.DialogResult.OK Then
            m_masks.filename_src = LibMaskAdmin.Source

            m_masks.a.Clear()

            ' The editor numbers its masks from 0, and GetMask also fills color before file.
            For n As Integer = 0 To LibMaskAdmin.GetMaskCount - 1
                Dim mask As New Mask

                LibMaskAdmin.GetMask(n, mask.ColorName, mask.Filename)

                m_masks.a.Add(mask)
            Next

            LmBackgroundFile.Text = m_BackgroundFile
            UpdateMaskColors()
        End If
        LibMaskAdmin.Dispose()
    End Sub


    ''' <summary>
    ''' Combo 1 is shown when there is at least 1 mask and combo 2 when there are at least 2. Any
    ''' mask past the second has no combo. For example, with 1 mask combo 1 shows its color and
    ''' combo 2 is hidden.
    ''' </summary>
    Private Sub UpdateMaskColors()
        Dim n As Integer, nMasks As Integer
        nMasks = m_masks.a.Count
        If nMasks = 0 Then
            UcLibColorCombo1.Visible = False
        End If

        If nMasks < 2 Then
            UcLibColorCombo2.Visible = False
        End If

        For n = 1 To nMasks
            Dim str As String
            str = m_masks.a(n).ColorName
            If n = 1 Then
                UcLibColorCombo1.Couleur = str
                UcLibColorCombo1.Visible = True
            End If
            If n = 2 Then
                UcLibColorCombo2.Couleur = str
                UcLibColorCombo2.Visible = True
            End If
        Next
    End Sub

    ''' <summary>
    ''' Copies every mask into parallel arrays, replaces the first color with the combo's choice and
    ''' rebuilds the collection in the same order. For example, masks (f1, red) and (f2, blue), with
    ''' green chosen, become (f1, green) and (f2, blue).
    ''' </summary>
    Private Sub UcLibColorComboR1_SettingChanged() Handles UcLibColorCombo1.SettingChanged
        If Not m_blnInitDone Then Exit Sub
        Dim files(), colors() As String
        Dim i As Integer
        Dim nMasks As Integer = m_masks.a.Count
        If nMasks = 0 Then
            Exit Sub
        End If

        ReDim files(nMasks - 1)
        ReDim colors(nMasks - 1)
        For i = 1 To nMasks
            Dim mask As Mask
            mask = m_masks.a(i)

            files(i - 1) = mask.Filename
            colors(i - 1) = mask.ColorName
        Next

        colors(0) = UcLibColorCombo1.Couleur

        m_masks.a.Clear()

        For i = 0 To nMasks - 1
            Dim mask As New Mask

            mask.Filename = files(i)
            mask.ColorName = colors(i)

            m_masks.a.Add(mask)
        Next

        UpdateMaskColors()

    End Sub

    ''' <summary>
    ''' This is the same rebuild as for combo 1, but it sets the second color. Combo 2 is visible
    ''' only when UpdateMaskColors has seen at least two masks.
    ''' </summary>
    Private Sub UcLibColorComboR2_SettingChanged() Handles UcLibColorCombo2.SettingChanged
        If Not m_blnInitDone Then Exit Sub
        Dim files(), colors() As String
        Dim i As Integer
        Dim nMasks As Integer = m_masks.a.Count
        If nMasks = 0 Then
            Exit Sub
        End If

        ReDim files(nMasks - 1)
        ReDim colors(nMasks - 1)

        For i = 1 To nMasks
            Dim mask As Mask

            mask = m_masks.a(i)

            files(i - 1) = mask.Filename
            colors(i - 1) = mask.ColorName
        Next

        colors(1) = UcLibColorCombo2.Couleur

        m_masks.a.Clear()

        For i = 0 To nMasks - 1
            Dim mask As New Mask

            mask.Filename = files(i)
            mask.ColorName = colors(i)

            m_masks.a.Add(mask)
        Next

        UpdateMaskColors()
    End Sub

    ''' <summary>
    ''' A palette change in one combo makes the other reload its colors, so both offer the same
    ''' list.
    ''' </summary>
    Private Sub UcLibColorCombo1_PaletteChanged() Handles UcLibColorCombo1.BeginPaletteChanged
        UcLibColorCombo2.RefreshColors()
    End Sub

    Private Sub UcLibColorCombo2_PaletteChanged() Handles UcLibColorCombo2.BeginPaletteChanged
        UcLibColorCombo1.RefreshColors()
    End Sub
End Class
