' A tool window that shows the active document's mask colour palette in a property grid and lets
' the user add or delete custom colours. The constructor builds the grid and restores the window
' geometry from the current user's registry. The first activation fills the grid from the active
' MDI child's kernel through a palette wrapper object. Selecting a grid row records a colour
' index, which decides whether delete is enabled. Add and delete push a palette undo step, change
' the kernel and rebuild the grid, and OK saves the geometry before closing.
Imports Microsoft.Win32
Imports RalreRel
Imports LMWebCreatorTxtRes9
Imports LMWebCreatorPageRes9
Imports Elegant.Ui

Public Class FormPalettes
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' True while LoadWindowState applies stored values; SaveWindowState writes nothing while it is
    ''' set.
    ''' </summary>
    Private m_loadingReg As Boolean = False
    Private fitmp As New System.IO.FileInfo(Application.ExecutablePath)
    Public m_ResMan As System.Resources.ResourceManager = New System.Resources.ResourceManager("DrareVex.strings", Me.GetType().Assembly)
    ''' <summary>
    ''' Makes sure the grid is filled on the first activation only; later fills come from explicit
    ''' RefreshColors calls.
    ''' </summary>
    Dim m_blnInitDone As Boolean = False
    Public Shared m_app As FormApp
    ''' <summary>
    ''' Index of the selected palette colour, or -1 when the selected row is not a colour. Indices
    ''' below 10 can never be deleted.
    ''' </summary>
    Private m_selectedColor As Integer = -1

    Private paletteStyles As Microsoft.VisualBasic.Collection
    Public WithEvents m_progridpalette As System.Windows.Forms.PropertyGrid
    Private WithEvents m_netcomclass As RalreRel.CPalette
    Private m_kernel As LMHypKernelWrp9.CLMKernel

#Region "Prop Grid Palette"
    ''' <summary>
    ''' Removes and disposes any existing grid, then docks a new one with help, toolbar and sorting
    ''' off. RefreshColors calls this before each fill, so every fill starts on a fresh grid.
    ''' </summary>
    Public Function InitPropGridPalette()
        If Not (m_progridpalette Is Nothing) Then
            m_progridpalette.SuspendLayout()
            m_progridpalette.Visible = False
            Me.PanelPropGridPalette.Controls.Remove(m_progridpalette)
            m_progridpalette.Dispose()
            m_progridpalette = Nothing
        End If
        m_progridpalette = New System.Windows.Forms.PropertyGrid()
        m_progridpalette.HelpVisible = False
        m_progridpalette.PropertySort = System.Windows.Forms.PropertySort.NoSort
        m_progridpalette.ToolbarVisible = False
        Me.PanelPropGridPalette.Controls.Add(m_progridpalette)
        m_progridpalette.Dock = System.Windows.Forms.DockStyle.Fill
        m_progridpalette.Enabled = True
    End Function
#End Region

    ''' <summary>
    ''' The kernel is stored before LoadWindowState runs, because that method returns at once
    ''' without one. m_app is Shared, so this assignment applies to every instance.
    ''' </summary>
    Public Sub New(ByRef app As FormApp, ByRef kern As LMHypKernelWrp9.CLMKernel, ByRef formtoolobjects As FormListElements)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        m_app = app
        InitPropGridPalette()
        m_kernel = kern
        LoadWindowState()
        RalreRel.VBHelpers.LMInitControls(Me.Controls, m_kernel)

    End Sub

    Protected Overrides Sub OnActivated(ByVal e As EventArgs)
        If m_blnInitDone Then Return
        m_blnInitDone = True
        RefreshColors()
    End Sub

    ''' <summary>
    ''' Reads the palette from the active child's kernel, not from the one passed to the
    ''' constructor. With no child, no kernel or zero mask colours, it returns and leaves the
    ''' current grid as it is.
    ''' </summary>
    Public Sub RefreshColors()
        If m_app Is Nothing Then Return
        If m_app.ActiveMdiChild Is Nothing Then Return

        Dim form As FormDocument
        form = CType(m_app.ActiveMdiChild, FormDocument)

        Dim kern As LMHypKernelWrp9.CLMKernel = form.m_kernel
        If kern Is Nothing Then Return

        Dim icolors As Integer = kern.GetNMaskColor()
        If icolors = 0 Then Return


        InitPropGridPalette()
        m_netcomclass = New RalreRel.CPalette(kern, Me.m_progridpalette)
        m_progridpalette.SelectedObject = m_netcomclass

        m_progridpalette.Refresh()
        CheckControlContext()
    End Sub

    ''' <summary>
    ''' Both buttons are disabled when there is no app or no active child. Otherwise add is enabled,
    ''' and delete is enabled only for index 10 or higher, e.g. 9 gives disabled and 10 gives
    ''' enabled.
    ''' </summary>
    Public Sub CheckControlContext()
        If m_app Is Nothing Then
        Else
            If m_app.ActiveMdiChild Is Nothing Then

            Else
                Dim form As FormDocument
                form = CType(m_app.ActiveMdiChild, FormDocument)
                Dim kern As LMHypKernelWrp9.CLMKernel = form.m_kernel

                butAddColor.Enabled = True
                butDelColor.Enabled = (m_selectedColor >= 10)
                Return
            End If
        End If
        butAddColor.Enabled = False
        butDelColor.Enabled = False
    End Sub

    Private Sub butAddColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAddColor.Click
        If m_app Is Nothing Then Return
        If m_app.ActiveMdiChild Is Nothing Then Return
        Dim form As FormDocument
        form = CType(m_app.ActiveMdiChild, FormDocument)
        Dim kern As LMHypKernelWrp9.CLMKernel = form.m_kernel
        Dim strCol As String
        Dim bad As Boolean
        Dim i As Integer = 1
        ' Tries the resource text followed by 1, 2, … until no colour from index 10 upward has
        ' that name, ignoring case. For example, if suffixes 1 and 2 are taken, the new colour
        ' gets suffix 3.
        Do
            bad = False
            strCol = m_ResMan.GetString("RES_CUSTOM_COLOR") & " " & CStr(i)
            For c As Integer = 10 To kern.GetNMaskColor() - 1
                Dim r, g, b As Byte, nbit As Integer, str As String
                kern.GetMaskColorAt(c, r, g, b, nbit, str)
                If str.ToUpper() = strCol.ToUpper() Then
                    bad = True
                End If
            Next
            i += 1
        Loop While (bad)
        ' The undo snapshot is taken before the palette changes, so undo brings back the palette
        ' as it was before the add.
        kern.PushUndoPalette(False)

        kern.AddMaskColor(0, 0, 0, 0, strCol)
        RefreshColors()
    End Sub

    Private Sub butDelColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDelColor.Click
        ' Repeats the button rule, so the -1 "no colour" value and the fixed colours below 10 are
        ' never removed.
        If m_selectedColor < 10 Then Return
        If m_app Is Nothing Then Return
        If m_app.ActiveMdiChild Is Nothing Then Return

        Dim form As FormDocument
        form = CType(m_app.ActiveMdiChild, FormDocument)
        Dim kern As LMHypKernelWrp9.CLMKernel = form.m_kernel
        kern.PushUndoPalette(False)

        kern.RemoveMaskColor(m_selectedColor)
        ' After the removal the kernel regenerates its objects, and then the grid is rebuilt with
        ' the smaller palette.
        kern.RegenerateObjects()
        RefreshColors()
    End Sub

    ''' <summary>
    ''' A row whose value is a CPaletteColor sets the index, and any other row resets it to -1. When
    ''' the selection becomes Nothing, the button states are left unchanged.
    ''' </summary>
    Private Sub m_progridpalette_SelectedGridItemChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.SelectedGridItemChangedEventArgs) Handles m_progridpalette.SelectedGridItemChanged
        If e.NewSelection Is Nothing Then
            m_selectedColor = -1
            Return
        End If

        Dim b As RalreRel.CPaletteColor = TryCast(e.NewSelection.Value, RalreRel.CPaletteColor)
        If (Not (b Is Nothing)) Then
            m_selectedColor = b.ColorIndex
            CheckControlContext()
            Return
        End If
        m_selectedColor = -1
        CheckControlContext()
    End Sub

#Region "save/load Window reg"
    ''' <summary>
    ''' Writes under HKCU at the kernel's base key plus "Environnement\Palette" and creates the key
    ''' if it is missing. StartPosition is always stored as Manual so the saved location is used
    ''' next time. Size and position are written only in the Normal state, so minimized or maximized
    ''' bounds never overwrite them.
    ''' </summary>
    Public Function SaveWindowState()
        If m_kernel Is Nothing Then Return Nothing
        If m_loadingReg = True Then Return Nothing

        Dim strClassKey As String
        m_kernel.GetRegKeyBase(strClassKey)
        strClassKey += "Environnement\Palette"
        Dim rk As RegistryKey
        rk = Registry.CurrentUser.OpenSubKey(strClassKey, True)
        If (rk Is Nothing) Then rk = Registry.CurrentUser.CreateSubKey(strClassKey)
        If (rk Is Nothing) Then Return Nothing

        rk.SetValue("StartPosition", CInt(FormStartPosition.Manual))
        rk.SetValue("WindowState", CInt(WindowState))
        If (WindowState = FormWindowState.Normal) Then
            rk.SetValue("Width", Width)
            rk.SetValue("Height", Height)
            rk.SetValue("X", Location.X)
            rk.SetValue("Y", Location.Y)
        End If
        rk.Close()
    End Function

    ''' <summary>
    ''' If the key is missing, the form starts centred on its parent and the key is created. Each
    ''' value falls back to the current property when it is absent, and m_loadingReg is cleared on
    ''' both exit paths.
    ''' </summary>
    Public Function LoadWindowState()
        If m_kernel Is Nothing Then Return Nothing
        m_loadingReg = True
        Dim strClassKey As String
        m_kernel.GetRegKeyBase(strClassKey)
        strClassKey += "Environnement\Palette"
        Dim rk As RegistryKey
        rk = Registry.CurrentUser.OpenSubKey(strClassKey, True)
        If (rk Is Nothing) Then
            StartPosition = FormStartPosition.CenterParent
            rk = Registry.CurrentUser.CreateSubKey(strClassKey)
        End If
        If (rk Is Nothing) Then
            m_loadingReg = False
            Return Nothing
        End If

        StartPosition = CType(rk.GetValue("StartPosition", FormStartPosition.CenterParent), FormStartPosition)
        Width = CType(rk.GetValue("Width", Width), Integer)
        Height = CType(rk.GetValue("Height", Height), Integer)
        Location = New Point(CType(rk.GetValue("X", Location.X), Integer), CType(rk.GetValue("Y", Location.Y), Integer))
        ' The window state is applied after the normal bounds have been set.
        WindowState = CType(rk.GetValue("WindowState", FormWindowState.Normal), FormWindowState)
        rk.Close()
        m_loadingReg = False
    End Function
#End Region

    ''' <summary>
    ''' The geometry is saved before closing, so the next construction restores it.
    ''' </summary>
    Private Sub ButOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButOK.Click
        SaveWindowState()
        Close()
    End Sub
End Class
