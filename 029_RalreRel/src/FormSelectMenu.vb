' Lets the user pick one .MNU menu file from a page folder, and add, duplicate or delete menus, in
' a dialog whose size and position are kept in the registry. UpdateListBox rebuilds the list from
' the files on disk. It then appends names added in this session that are not yet on disk, then
' the initial file if it is still missing. m_fullNames holds each item's full path in list order
' and is 1-based, so list index i maps to m_fullNames(i + 1). The first activation fills the list
' and preselects the initial file, and the caller reads Filename after OK.
#Region "Imports"
Imports LMUtilCOM9
Imports LMHypKernelWrp9
Imports Microsoft.Win32
Imports System.ComponentModel
Imports System.IO
#End Region

Public Class FormSelectMenu

    Public Sub New(ByVal kern As CLMKernel, ByVal pagePath As String, ByVal initialFilename As String)
		MyBase.New()

        InitializeComponent()

        m_kernel = kern
        ' Called right after m_kernel is set because it needs the kernel's registry base; with no
        ' kernel it leaves the designer defaults.
        LoadWindowState()

        butImport.Visible = False

        m_pagePath = pagePath
        m_initialFilename = initialFilename
        LMInitControls(Controls, kern)

    End Sub

#Region "Public methods"
	Public ReadOnly Property Filename() As String
		Get
            Try
                ' With items "a.MNU" and "b.MNU" and index 1 selected, this reads m_fullNames(2),
                ' the path of b.MNU. No selection (index -1 reads item 0) or a list not yet filled
                ' raises, and the Catch turns that into an empty string.
                Dim fi As New FileInfo(m_fullNames(ListBoxMenus.SelectedIndex + 1))
                Filename = fi.FullName
            Catch
                Filename = ""
            End Try
		End Get
	End Property

	Protected Overrides Sub OnActivated(ByVal e As EventArgs)
		' Activated fires every time the dialog regains focus; the flag restricts filling and
		' preselecting to the first activation so later ones keep the user's selection.
		If m_blnInitDone = True Then
			Exit Sub
		End If

        UpdateListBox()

        ' select initial menu
        For i As Integer = 1 To m_fullNames.Count
            Dim fi As New FileInfo(m_fullNames(i))
            If fi.FullName = m_initialFilename Then
                ListBoxMenus.SelectedIndex = i - 1
                Exit For
            End If
        Next i

		m_blnInitDone = True
	End Sub
#End Region

#Region "private methods"
    Private Sub UpdateListBox()

        ' Rebuilt from scratch on each call, so it stays parallel to the list items added below.
        m_fullNames = New Collection

        ListBoxMenus.Items.Clear()
        ListBoxMenus.BeginUpdate()

        Dim dir As New DirectoryInfo(m_pagePath)
        For Each fi As FileInfo In dir.GetFiles("*.MNU")
            ListBoxMenus.Items.Add(fi.Name)
            m_fullNames.Add(fi.FullName)
        Next

        ' put the new menus at the end
        For Each newFilename As String In m_newNames
            Dim fiMnu As New FileInfo(newFilename)
            ListBoxMenus.Items.Add(fiMnu.Name)
            m_fullNames.Add(fiMnu.FullName)
        Next

        ' An initial file that is neither in the folder nor pending is appended last, so it can
        ' still be shown and selected.
        If m_initialFilename <> "" Then
            Dim blnFound As Boolean = False
            For i As Integer = 1 To m_fullNames.Count
                Dim fi As New FileInfo(m_fullNames(i))
                If fi.FullName = m_initialFilename Then
                    blnFound = True
                End If
            Next i
            If blnFound = False Then
                Dim fiInitial As New FileInfo(m_initialFilename)
                ListBoxMenus.Items.Add(fiInitial.Name)
                m_fullNames.Add(m_initialFilename)
            End If
        End If

        ListBoxMenus.EndUpdate()

        ' Clearing the items dropped the selection, so the button states are recomputed here with
        ' no selection.
        ListBoxMenus_SelectedIndexChanged(Nothing, Nothing)

    End Sub

#End Region

#Region "Interfaces handlers"
    Private Sub butCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butCancel.Click
        SaveWindowState()

		Me.DialogResult = DialogResult.Cancel
		Me.Close()
	End Sub

    Private Sub butOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butOK.Click
        If ListBoxMenus.SelectedIndices.Count <> 1 Then
            MsgBox(m_ResMan.GetString("RES_MUST_SINGLE_SEL"), MsgBoxStyle.Exclamation, m_ResMan.GetString("RES_ERROR"))
            Exit Sub
        End If

        SaveWindowState()
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub butDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butDelete.Click
        ' Needed because the Delete key calls this handler directly, even when the button is
        ' disabled.
        If Not butDelete.Enabled Then Exit Sub

        ' The paths are copied first because each UpdateListBox call below clears the list and its
        ' selection. The loop bounds are taken once, before the first refresh.
        Dim selNames As New Collection
        For Each idx As Integer In ListBoxMenus.SelectedIndices
            selNames.Add(m_fullNames(idx + 1))
        Next
        For i As Integer = ListBoxMenus.SelectedIndices.Count - 1 To 0 Step -1
            ' Each menu is confirmed on its own, last selected first; answering No stops the
            ' remaining deletions but keeps the ones already done.
            If MsgBox(m_ResMan.GetString("RES_DELETE_MENU"), MsgBoxStyle.Critical Or MsgBoxStyle.YesNo Or MsgBoxStyle.Question, m_ResMan.GetString("RES_WARNING")) <> MsgBoxResult.Yes Then
                Exit Sub
            End If

            Dim fi As New FileInfo(selNames(i + 1))
            If fi.Exists() Then
                fi.Delete()
            Else
                ' A pending name has no file to delete, so removing it from m_newNames is what
                ' drops it from the list.
                For j As Integer = 1 To m_newNames.Count
                    If m_newNames(j) = fi.FullName Then
                        m_newNames.Remove(j)
                        Exit For
                    End If
                Next j
            End If

            ' Clearing the initial name stops UpdateListBox from appending the deleted menu again.
            If fi.FullName = m_initialFilename Then
                m_initialFilename = ""
            End If

            UpdateListBox()
        Next i
    End Sub

    Private Sub butAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butAdd.Click
        Dim frmName As New FormMenuName(m_pagePath, m_kernel)
        frmName.Text = m_ResMan.GetString("RES_ADD_MENU_TITLE")
        frmName.ShowDialog(Me)
        If frmName.DialogResult = DialogResult.OK Then
            ' Only the name is recorded; no file is created here, and UpdateListBox lists it at
            ' the end.
            m_newNames.Add(frmName.Filename)
            UpdateListBox()
        End If
        frmName.Dispose()
    End Sub

    Private Sub butDuplicate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butDuplicate.Click
        Dim frmName As New FormMenuName(m_pagePath, m_kernel)
        frmName.ShowDialog(Me)
        If frmName.DialogResult = DialogResult.OK Then
            ' The source is the selected item; the button is enabled only when that item's file
            ' exists.
            Dim fi As New FileInfo(m_fullNames(ListBoxMenus.SelectedIndex + 1))
            fi.CopyTo(frmName.Filename)
            UpdateListBox()
        End If
        frmName.Dispose()

    End Sub

    Private Sub ListBoxMenus_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBoxMenus.SelectedIndexChanged
        If ListBoxMenus.SelectedItems.Count = 0 Then
            butDuplicate.Enabled = False
            butDelete.Enabled = False
            Exit Sub
        End If

        Dim fi As New FileInfo(m_fullNames(ListBoxMenus.SelectedIndex + 1))
        ' Pending names have no file yet, so there is nothing to copy and Duplicate stays disabled
        ' for them.
        butDuplicate.Enabled = fi.Exists()

        butDelete.Enabled = True
    End Sub

    Private Sub ListBoxMenus_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles ListBoxMenus.DoubleClick
        butOK_Click(Nothing, Nothing)
    End Sub

    Private Sub ListBoxMenus_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles ListBoxMenus.KeyDown
        Select Case e.KeyCode
            Case Keys.Delete
                butDelete_Click(Nothing, Nothing)
        End Select
    End Sub

    Protected Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean
        Select Case keyData
            ' Escape and Enter are taken over so that they run the same checks and window-state
            ' save as the Cancel and OK buttons.
            Case Keys.Escape
                butCancel_Click(Nothing, Nothing)
                Return True

            Case Keys.Enter
                butOK_Click(Nothing, Nothing)
                Return True
        End Select

        Return MyBase.ProcessDialogKey(keyData)
    End Function
#End Region

#Region "LoadSaveWindowState"
    Private m_kernel As CLMKernel
    ''' <summary>
    ''' lmutil is not read anywhere in this class.
    ''' </summary>
    Private lmutil As CLMUtil = New CLMUtilClass
    Private m_ResMan As New System.Resources.ResourceManager("RalreRel.strings", Me.GetType().Assembly)
    ''' <summary>
    ''' Set while LoadWindowState applies stored values, because each Width or Height change raises
    ''' SizeChanged, which would save a half-applied state back.
    ''' </summary>
    Private m_loadingReg As Boolean = False

    Public Function SaveWindowState()
        If m_kernel Is Nothing Then Exit Function
        If m_loadingReg Then Exit Function

		Dim key As RegistryKey
        Dim RegBase As String
        CType(m_kernel, ILMKernel).GetRegKeyBase(RegBase)
		RegBase = RegBase & "Environnement\LibMenu"
		key = Registry.CurrentUser.OpenSubKey(RegBase, True)
		If key Is Nothing Then
			key = Registry.CurrentUser.CreateSubKey(RegBase)
			If key Is Nothing Then Exit Function
		End If
		' Saved as Manual so that the next load places the window at the stored X and Y instead of
		' centering it.
		key.SetValue("StartPosition", CInt(FormStartPosition.Manual))

		key.SetValue("WindowState", CInt(WindowState))
		' Bounds are saved only in the Normal state, so a maximized or minimized size never
		' replaces the restored bounds.
		If WindowState = FormWindowState.Normal Then
			key.SetValue("Width", Width)
			key.SetValue("Height", Height)
			key.SetValue("X", Location.X)
			key.SetValue("Y", Location.Y)
		End If
		key.Close()
	End Function

    Public Function LoadWindowState()
        If m_kernel Is Nothing Then Exit Function

        m_loadingReg = True

        Dim key As RegistryKey
        Dim RegBase As String
        CType(m_kernel, ILMKernel).GetRegKeyBase(RegBase)
        RegBase = RegBase & "Environnement\LibMenu"
        key = Registry.CurrentUser.OpenSubKey(RegBase, True)
        If key Is Nothing Then
            ' First run: the dialog is centered on its owner, and an empty key is created so that
            ' later reads fall back to the defaults below.
            StartPosition = FormStartPosition.CenterParent
            key = Registry.CurrentUser.CreateSubKey(RegBase)
            If key Is Nothing Then m_loadingReg = False : Exit Function
        End If
        ' Each value read falls back to the current value or default when missing; the registry
        ' returns Object values, converted late-bound to the property types.
        StartPosition = key.GetValue("StartPosition", FormStartPosition.CenterParent)
        Width = key.GetValue("Width", Width)
        Height = key.GetValue("Height", Height)
        Location = New Point(key.GetValue("X", Location.X), key.GetValue("Y", Location.Y))
        WindowState = key.GetValue("WindowState", FormWindowState.Normal)
        key.Close()

        m_loadingReg = False
    End Function

    Private Sub FormSelectMenu_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        SaveWindowState()
    End Sub
#End Region

    Private m_pagePath As String
    Private m_initialFilename As String

    Private m_blnInitDone As Boolean = False

    Private Sub FormSelectMenu_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Any close other than OK, including Cancel, Escape and the title-bar button, checks that
        ' the kernel's palette file still exists. If it was deleted, the close is cancelled so the
        ' user must pick a valid menu.
        If Me.DialogResult = DialogResult.OK Then
            Exit Sub
        End If

        Dim mnu As New FileInfo(CType(m_kernel, ILMKernel).PaletteFilename)
        If Not mnu.Exists Then
            MsgBox(m_ResMan.GetString("RES_MENU_DELETED"), MsgBoxStyle.Exclamation, m_ResMan.GetString("RES_ERROR"))
            e.Cancel = True
        End If

    End Sub

    Private Sub butImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butImport.Click

    End Sub


    ''' <summary>
    ''' Created by UpdateListBox on first activation; before that it is Nothing.
    ''' </summary>
    Private m_fullNames As Collection
    ''' <summary>
    ''' Pending menu names from Add, kept across refreshes until deleted or the dialog closes.
    ''' </summary>
    Private m_newNames As New Collection

End Class
