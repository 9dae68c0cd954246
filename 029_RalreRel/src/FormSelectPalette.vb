' Runs a dialog that lists the palette files (*.LMPAL) in the kernel's scene folder and lets the
' user pick, add, duplicate, delete or import one, keeping the window's size and position under
' the current user's registry. The constructor restores the window state before the form is shown,
' and the list is filled on first activation and refilled after every file change. Each list item
' holds a full path, and the owner-draw handler opens that file to paint colour swatches beside
' its name. Closing without OK is refused while the kernel's current palette file no longer
' exists.
Imports System.ComponentModel
Imports System.IO

Imports Microsoft.Win32
Imports System.Resources


Public Class FormSelectPalette
    ''' <summary>
    ''' Activated fires each time the form regains focus, so this flag limits the initial fill to
    ''' the first activation.
    ''' </summary>
    Private m_blnInitDone As Boolean = False
    Private m_kernel As LMHypKernelWrp9.CLMKernel
    Dim lmutil As New LMUtilCOM9.CLMUtil

    ''' <summary>
    ''' All user-facing text comes from the "RalreRel.strings" resources of this assembly.
    ''' </summary>
    Dim m_ResMan As New System.Resources.ResourceManager("RalreRel.strings", Me.GetType().Assembly)

    Sub New(ByVal kern As LMHypKernelWrp9.CLMKernel)
        MyBase.New()

        InitializeComponent()

        ' The kernel must be set before LoadWindowState, which returns at once while m_kernel is
        ' Nothing; calling it after InitializeComponent lets saved values replace the designer
        ' defaults.
        m_kernel = kern
        LoadWindowState()

        If m_kernel.isjQueryMobileVersion() Then
            Dim info As New System.IO.FileInfo(System.Windows.Forms.Application.ExecutablePath)
            Me.Icon = New System.Drawing.Icon(info.Directory.FullName & "\mobile.ico")
        End If
        VBHelpers.LMInitControls(Me.Controls, kern)

    End Sub
    Protected Overrides Sub OnActivated(ByVal e As System.EventArgs)
        If m_blnInitDone Then Return
        UpdateListBox()
        m_blnInitDone = True
    End Sub


    ''' <summary>
    ''' Refills the list with full paths, then reselects the kernel's current palette; that
    ''' selection only takes when PaletteFilename equals a listed path as an exact string.
    ''' </summary>
    Private Sub UpdateListBox()
        Dim file As System.IO.FileInfo

        Me.ListBoxPalettes.Items.Clear()

        Me.ListBoxPalettes.BeginUpdate()

        Dim dir As New System.IO.DirectoryInfo(m_kernel.ScnPath)
        For Each file In dir.GetFiles("*.LMPAL")
            Me.ListBoxPalettes.Items.Add(file.FullName)
        Next
        Me.ListBoxPalettes.EndUpdate()

        Me.ListBoxPalettes.SelectedItem = m_kernel.PaletteFilename

    End Sub

    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click
        SaveWindowState()
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOK.Click
        ' Double-click and the Enter key route here too, so every confirm path requires exactly
        ' one selected palette.
        If Me.ListBoxPalettes.SelectedIndices.Count <> 1 Then
            MsgBox(m_ResMan.GetString("RES_MUST_SINGLE_SEL"), MsgBoxStyle.Exclamation, m_ResMan.GetString("RES_ERROR"))
            Return
        End If
        SaveWindowState()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' The Delete key calls this directly, so the Enabled check stops it when nothing is selected.
    ''' </summary>
    Private Sub butDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDelete.Click
        Dim i As Integer
        Dim info As FileInfo

        If Not Me.butDelete.Enabled Then Return

        ' The selection is copied first because UpdateListBox clears the list on each pass, which
        ' would empty SelectedItems mid-loop.
        Dim paths As New System.Collections.ArrayList(Me.ListBoxPalettes.SelectedItems)
        For i = paths.Count - 1 To 0 Step -1
            ' Each file needs its own Yes; any other answer ends the loop. With three selected and
            ' answers Yes, Yes, No, the last two are deleted and the first is kept.
            If MsgBox(m_ResMan.GetString("RES_DELETE_PALETTE"), MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo, m_ResMan.GetString("RES_WARNING")) <> MsgBoxResult.Yes Then Return

            ' Items hold full paths, so each captured item can be opened directly.
            info = New System.IO.FileInfo(paths(i))
            info.Delete()
            Me.UpdateListBox()
        Next


    End Sub

    Private Sub butAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAdd.Click
        Dim formname As New FormPaletteName(m_kernel.ScnPath, m_kernel)

        formname.Text = m_ResMan.GetString("RES_ADD_PALETTE_TITLE")
        formname.ShowDialog(Me)
        If formname.DialogResult <> System.Windows.Forms.DialogResult.OK Then Return
        ' On OK the kernel writes its current template colours to the chosen file, which then
        ' shows up in the refreshed list.
        m_kernel.SaveTemplateColors(formname.Filename)
        Me.UpdateListBox()
    End Sub

    Private Sub butDuplicate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDuplicate.Click

        Dim formname As New FormPaletteName(m_kernel.ScnPath, m_kernel)

        formname.ShowDialog(Me)
        If formname.DialogResult <> System.Windows.Forms.DialogResult.OK Then Return

        ' With several items selected, SelectedItem is the first of them; FileInfo.CopyTo without
        ' overwrite raises an IOException if the target name already exists.
        Dim info As New FileInfo(ListBoxPalettes.SelectedItem)
        info.CopyTo(formname.Filename)
        Me.UpdateListBox()
    End Sub

    Private Sub ListBoxPalettes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBoxPalettes.SelectedIndexChanged
        ' Duplicate and Delete act on the selection, so they are enabled only while something is
        ' selected.
        If Me.ListBoxPalettes.SelectedItems.Count = 0 Then
            butDuplicate.Enabled = False
            butDelete.Enabled = False
        Else
            butDuplicate.Enabled = True
            butDelete.Enabled = True
        End If

    End Sub

    Private Sub ListBoxPalettes_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBoxPalettes.DoubleClick
        butOK_Click(Nothing, Nothing)
    End Sub

    Private Sub ListBoxPalettes_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListBoxPalettes.KeyDown
        Select Case e.KeyCode
            Case Keys.Delete
                butDelete_Click(Nothing, Nothing)
        End Select
    End Sub

    ''' <summary>
    ''' Handles Escape and Enter at form level before the list box sees them; returning True marks
    ''' the key as consumed.
    ''' </summary>
    Protected Overrides Function ProcessDialogKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Select Case keyData
            Case System.Windows.Forms.Keys.Escape
                butCancel_Click(Nothing, Nothing)
                Return True
            Case System.Windows.Forms.Keys.Enter
                butOK_Click(Nothing, Nothing)
                Return True
            Case Else
                Return MyBase.ProcessDialogKey(keyData)
        End Select
    End Function

    ''' <summary>
    ''' True while LoadWindowState applies saved values, so the SizeChanged events it triggers do
    ''' not write half-restored geometry back.
    ''' </summary>
    Dim m_loadingReg As Boolean = False
    ''' <summary>
    ''' StartPosition is always stored as Manual so the next load honours the saved X and Y. Size
    ''' and location are written only in the Normal state, so a maximized or minimized window keeps
    ''' the last restored bounds.
    ''' </summary>
    Public Function SaveWindowState()
        If m_kernel Is Nothing Then Return Nothing

        If m_loadingReg Then Return Nothing
        Dim reg As RegistryKey
        Dim path As String

        m_kernel.GetRegKeyBase(path)

        ' The subkey is appended directly to the base filled in by GetRegKeyBase, with no
        ' separator added here.
        path = path & "Environnement\LibPalette"
        reg = Registry.CurrentUser.OpenSubKey(path, True)
        If reg Is Nothing Then
            reg = Registry.CurrentUser.CreateSubKey(path)
            If reg Is Nothing Then Return Nothing
        End If

        reg.SetValue("StartPosition", CInt(FormStartPosition.Manual))
        reg.SetValue("WindowState", CInt(Me.WindowState))
        If Me.WindowState = FormWindowState.Normal Then
            reg.SetValue("Width", Me.Width)
            reg.SetValue("Height", Me.Height)
            reg.SetValue("X", Me.Location.X)
            reg.SetValue("Y", Me.Location.Y)
        End If
        reg.Close()

    End Function

    ''' <summary>
    ''' On first run the key is missing, so the dialog centres on its parent and an empty key is
    ''' created; each GetValue then falls back to the current value. WindowState is applied last so
    ''' the restored bounds are in place before maximizing.
    ''' </summary>
    Public Function LoadWindowState()
        If m_kernel Is Nothing Then Return Nothing

        Dim reg As RegistryKey
        Dim path As String
        m_loadingReg = True
        m_kernel.GetRegKeyBase(path)
        path = path & "Environnement\LibPalette"

        reg = Registry.CurrentUser.OpenSubKey(path, True)
        If reg Is Nothing Then
            Me.StartPosition = FormStartPosition.CenterParent
            reg = Registry.CurrentUser.CreateSubKey(path)
            If reg Is Nothing Then
                m_loadingReg = False
                Return Nothing
            End If
        End If
        Me.StartPosition = reg.GetValue("StartPosition", FormStartPosition.CenterParent)
        Me.Width = reg.GetValue("Width", Me.Width)
        Me.Height = reg.GetValue("Height", Me.Height)
        Me.Location = New System.Drawing.Point(reg.GetValue("X", Me.Location.X), reg.GetValue("Y", Me.Location.Y))
        Me.WindowState = reg.GetValue("WindowState", FormWindowState.Normal)
        reg.Close()
        m_loadingReg = False

    End Function

    ''' <summary>
    ''' Every resize saves, except while LoadWindowState holds m_loadingReg.
    ''' </summary>
    Private Sub FormSelectPalette_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        SaveWindowState()
    End Sub

    ''' <summary>
    ''' Paints one palette: the first line must read "MASKCOLOR {", then four lines of exactly five
    ''' space-separated tokens whose last three are red, green and blue, such as "a b 255 128 0" for
    ''' RGB(255,128,0). They fill a 32x48 background block, a 15x32 block at x+34, and 15x7 blocks
    ''' at y+34 and y+42.
    ''' </summary>
    Private Sub ListBoxPalettes_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles ListBoxPalettes.DrawItem
        Dim gr As Graphics = e.Graphics
        Dim brush_palette As System.Drawing.SolidBrush
        Dim strItemText As String
        Dim fileinfo As System.IO.FileInfo


        e.DrawBackground()

        ' Index is -1 when the list has no item to draw, so only the background is painted.
        If e.Index = -1 Then Return

        Dim sr As System.IO.StreamReader

        fileinfo = New FileInfo(ListBoxPalettes.Items(e.Index))
        If fileinfo.Exists Then
            sr = New StreamReader(fileinfo.FullName, System.Text.Encoding.UTF8)
            Try

            'Background color
            Dim tokens() As String
            ' Appending "" turns Nothing from ReadLine at end of file into an empty string, so
            ' Trim cannot fail.
            Dim key As String = (sr.ReadLine() & "").Trim()
            If key <> "MASKCOLOR {" Then GoTo FIN

            key = (sr.ReadLine() & "").Trim()
            tokens = key.Split(CType(" ", Char))
            If tokens.Length <> 5 Then GoTo FIN

            ' CInt raises on a non-numeric token; there is no Catch, so the exception leaves after
            ' Finally closes the file.
            brush_palette = New SolidBrush(Color.FromArgb(CInt(tokens(2)), CInt(tokens(3)), CInt(tokens(4))))

            gr.FillRectangle(brush_palette, e.Bounds.X + 1, e.Bounds.Y + 1, 32, 48)
            brush_palette.Dispose()

            ' Elements
            key = (sr.ReadLine() & "").Trim()
            tokens = key.Split(CType(" ", Char))
            If tokens.Length <> 5 Then GoTo FIN

            brush_palette = New SolidBrush(Color.FromArgb(CInt(tokens(2)), CInt(tokens(3)), CInt(tokens(4))))
            gr.FillRectangle(brush_palette, e.Bounds.X + 1 + 33, e.Bounds.Y + 1, 15, 32)
            brush_palette.Dispose()

            ' Relations
            key = (sr.ReadLine() & "").Trim()
            tokens = key.Split(CType(" ", Char))
            If tokens.Length <> 5 Then GoTo FIN

            brush_palette = New SolidBrush(Color.FromArgb(CInt(tokens(2)), CInt(tokens(3)), CInt(tokens(4))))
            gr.FillRectangle(brush_palette, e.Bounds.X + 1 + 33, e.Bounds.Y + 1 + 33, 15, 7)
            brush_palette.Dispose()

            ' Links
            key = (sr.ReadLine() & "").Trim()
            tokens = key.Split(CType(" ", Char))
            If tokens.Length <> 5 Then GoTo FIN
            brush_palette = New SolidBrush(Color.FromArgb(CInt(tokens(2)), CInt(tokens(3)), CInt(tokens(4))))
            gr.FillRectangle(brush_palette, e.Bounds.X + 1 + 33, e.Bounds.Y + 1 + 41, 15, 7)
            brush_palette.Dispose()
' Any format mismatch jumps here, skipping the remaining swatches while the reader is still closed
' and the name still drawn.
FIN:
            Finally
                sr.Close()
            End Try
        End If
        ' System brushes are shared and are not disposed; only the grey brush made for a disabled
        ' form is disposed after drawing.
        If (e.State And DrawItemState.Selected) Then
            brush_palette = SystemBrushes.HighlightText
        Else
            brush_palette = SystemBrushes.WindowText
        End If
        If Not Me.Enabled Then
            brush_palette = New SolidBrush(Color.FromArgb(255, 192, 192, 192))
        End If
        ' The name starts at x+55, right of the swatch column that ends near x+49.
        gr.DrawString(fileinfo.Name, ListBoxPalettes.Font, brush_palette, e.Bounds.X + 55, e.Bounds.Y + 18)
        If Not Me.Enabled Then brush_palette.Dispose()
    End Sub

    ''' <summary>
    ''' Cancel, Escape and the close box all pass here; unless the result is OK, the dialog stays
    ''' open while the kernel's current palette file is missing, forcing the user to pick one.
    ''' </summary>
    Private Sub FormSelectPalette_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Dim fileinfo As System.IO.FileInfo
        If Me.DialogResult = System.Windows.Forms.DialogResult.OK Then
            Exit Sub
        Else
            fileinfo = New FileInfo(m_kernel.PaletteFilename)
            If fileinfo.Exists Then
                Exit Sub
            Else
                MsgBox(m_ResMan.GetString("RES_PALETTE_DELETED"), MsgBoxStyle.Exclamation, m_ResMan.GetString("RES_ERROR"))
                e.Cancel = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Imports a palette into the scene folder and makes it the kernel's current palette.
    ''' </summary>
    Public Sub butImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butImport.Click
        Dim isDlg = New System.Windows.Forms.OpenFileDialog()
        Dim palinfo As System.IO.FileInfo
        Dim answer As System.Windows.Forms.DialogResult
        Dim newpalinfo As System.IO.FileInfo

        isDlg.Title = m_ResMan.GetString("RES_IMPORT_FILE")
        isDlg.InitialDirectory = m_kernel.ScnPath
        isDlg.RestoreDirectory = False
        isDlg.FileName = isDlg.FileName
        isDlg.CheckFileExists = True
        isDlg.CheckPathExists = True
        isDlg.Filter = m_ResMan.GetString("RES_IMPORT_FILTER")
        isDlg.FilterIndex = 1
        isDlg.Multiselect = False
        isDlg.ShowReadOnly = True
        isDlg.ValidateNames = True
        If isDlg.ShowDialog(Me) = System.Windows.Forms.DialogResult.Cancel Then Exit Sub

        ' The extension is added when missing, case-insensitively.
        If Not isDlg.FileName.ToUpper().EndsWith(".LMPAL") Then isDlg.FileName &= ".LMPAL"

        palinfo = New System.IO.FileInfo(isDlg.FileName)
        ' ScnPath minus its last character, its trailing separator, is compared case-insensitively
        ' with the file's folder. With ScnPath "C:\Scn\", a file in "C:\scn" is used in place and
        ' any other is copied in.
        If palinfo.DirectoryName.ToUpper <> Mid(m_kernel.ScnPath, 1, m_kernel.ScnPath.Length - 1).ToUpper Then

            isDlg.FileName = m_kernel.ScnPath & palinfo.Name
            newpalinfo = New System.IO.FileInfo(isDlg.FileName)


            If newpalinfo.Exists Then
                answer = CType(MsgBox(m_ResMan.GetString("RES_REPLACE_PALETTE"), MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo, m_ResMan.GetString("RES_WARNING")), System.Windows.Forms.DialogResult)

                ' Declining the replacement abandons the import and leaves the current palette
                ' unchanged.
                If answer <> System.Windows.Forms.DialogResult.Yes Then Exit Sub
            End If

            ' CopyTo without overwrite rejects an existing target, so the old file is removed
            ' first.
            If System.IO.File.Exists(newpalinfo.FullName) Then System.IO.File.Delete(newpalinfo.FullName)
            palinfo.CopyTo(newpalinfo.FullName)

        End If

        ' FileName now points inside the scene folder, so the refresh below can list and select
        ' it.
        m_kernel.PaletteFilename = isDlg.FileName
        UpdateListBox()
    End Sub

End Class
