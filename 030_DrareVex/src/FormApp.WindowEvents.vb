' Handles the main MDI window's own events and menu commands. On close, every open document can
' veto. If none does, the handler shuts down the external integration, saves the docking layout,
' window bounds and preferences, and then disposes the wrapper objects. Drag-over accepts files by
' extension depending on the kernel's mode, and drop opens them. Grid commands write a preference
' and push it into each open document's kernel. The remaining handlers arrange child windows,
' reopen recent projects, forward the add-menu command and relocalize menu links.
Imports System.IO
Imports System.ComponentModel
Imports Crownwood.Magic.Menus
Imports Crownwood.Magic.Common
Imports Crownwood.Magic.Collections
Imports Crownwood.Magic.Docking
Imports Elegant.Ui
Imports Microsoft.Win32

Partial Public Class FormApp
    Inherits System.Windows.Forms.Form

#Region "Variables"


#End Region

#Region "EventForm"
    ''' <summary>
    ''' The document veto runs before any teardown, so a refused close leaves all state untouched.
    ''' The handler first clears e.Cancel so that closing is allowed unless a child objects.
    ''' </summary>
    Private Sub FormApp_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        e.Cancel = False
        Dim i As Integer
        ' The first child whose m_allowClose is False cancels the whole close and exits before
        ' anything is saved or released.
        For i = 0 To Me.MdiChildren.Length - 1
            Dim form As FormDocument
            form = Me.GetMDIChild(i)
            If form.m_allowClose = False Then
                e.Cancel = True
                Exit Sub
            End If
        Next
        ' The object tree is cleared only once every child has agreed to close.
        Me.m_FormBarListElements.UcObjectTree1.ClearAll()
        ' From here on, a failing step is skipped and the method goes on, so the later saves and
        ' disposals still run after an error.
        On Error Resume Next
        'Specific at Antidote ----------------------------------
        If Not m_antidoteapp Is Nothing Then
            ' Both stored objects are cast to the wrapper types so the integration can be told the
            ' client is closing.
            Dim antidoteapp As LMAntidoteWRP9.CLMAntidoteApp = DirectCast(m_antidoteapp, LMAntidoteWRP9.CLMAntidoteApp)
            Dim antidoteobjetmgr As LMAntidoteWRP9.CLMAntidoteObjectMgr = DirectCast(m_antidoteobjectmgr, LMAntidoteWRP9.CLMAntidoteObjectMgr)

            antidoteapp.ClientApiEnFermeture(antidoteobjetmgr)
        End If
        'Specific at Antidote -----------------------------------

        m_closing = True
        'UnHook Message
        Call MainWinSC.ReleaseHandle()

        'Clean Cache
        CleanCache()
        'Remove hook
        RemoveHandler Application.Idle, AddressOf OnIdle

        'Save Bar Layout
        SaveMenuLayout()

        'Save Windows Location
        Dim l_screen_x As Long
        Dim l_screen_y As Long
        Dim l_screen_width As Long
        Dim l_screen_height As Long
        Dim l_window_rate As Double
        Dim l_window_state As Long = 0
        m_preference.GetApplicationBound(l_window_state, l_screen_x, l_screen_y, l_screen_width, l_screen_height, l_window_rate)

        'Sauvegarde Location Form MDI--------------------
        Dim l_fInfo As New System.IO.FileInfo(Application.ExecutablePath)
        ' The docking layout goes to AppData\DALSATIX\<exe file name>\MAGIC.XML, for example
        ' ...\DALSATIX\App.exe\MAGIC.XML, so each executable name keeps its own layout.
        Dim l_filepath As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData) & "\DALSATIX\" & l_fInfo.Name & "\"
        ' The per-executable folder is created when missing, so SaveConfigToFile has a directory
        ' to write into.
        If IO.Directory.Exists(l_filepath) = False Then
            IO.Directory.CreateDirectory(l_filepath)
        End If
        l_filepath = l_filepath & "MAGIC.XML"
        Me.m_manager.SaveConfigToFile(l_filepath)
        'End of sauvegarde Location Form MDI-------------
        l_window_state = 0
        ' The state is stored as 1 for maximized and 0 otherwise, so a minimized window is saved
        ' as 0.
        If Me.WindowState = FormWindowState.Maximized Then
            l_window_state = 1
        End If
        Dim l_window_rate_tmp As Double
        ' The splitter position is saved as a fraction of the container height, not in pixels. For
        ' example, a distance of 300 with a height of 600 gives 0.5. With Double division, a zero
        ' height yields NaN or Infinity instead of an exception.
        l_window_rate_tmp = Me.m_FormBarListElements.SplitContainer1.SplitterDistance / Me.m_FormBarListElements.SplitContainer1.Height
        If l_window_state = 1 Then
            ' When maximized, RestoreBounds gives the normal-size rectangle, so the saved bounds
            ' are the size the window returns to, not the full screen. Width and height are
            ' computed as Right−Left and Bottom−Top.
            m_preference.SetApplicationBound(l_window_state, Me.RestoreBounds.Left, Me.RestoreBounds.Top, (Me.RestoreBounds.Right - Me.RestoreBounds.Left), (Me.RestoreBounds.Bottom - Me.RestoreBounds.Top), l_window_rate_tmp)
        Else
            m_preference.SetApplicationBound(l_window_state, Me.Left, Me.Top, (Me.Right - Me.Left), (Me.Bottom - Me.Top), l_window_rate_tmp)
        End If
        'Sauvegarde Preference
        m_preference.Save()

        ' Disposing LMKernelWRP
        m_bidonkernel = Nothing

        ' Disposing LMDocumentWRP
        m_bidondocument.Dispose()
        m_bidondocument = Nothing

        ' Disposing LMPreferenceWRP
        m_preference.Dispose()
        ' Preferences are disposed only after the Save above, so reordering these steps would lose
        ' the bounds just written.
        m_preference = Nothing

        ' Disposing LMLicenceWRP
        m_licence.Dispose()
        m_licence = Nothing

        ' Disposing LMAppUtilWRP
        m_apputil.Dispose()
        m_apputil = Nothing

    End Sub

    Private Sub FormApp_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        If Not m_initialise Then
            Exit Sub
        End If
    End Sub

    Private Sub FormApp_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Move
        On Error Resume Next
        If m_initialise = False Then
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' The Copy effect is set as soon as any dropped file has an accepted extension. Otherwise the
    ''' effect keeps its default and the drop is refused.
    ''' </summary>
    Private Sub FormApp_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragOver
        Dim l_aFile() As String
        l_aFile = (e.Data.GetData(DataFormats.FileDrop))
        If l_aFile Is Nothing Then
            Exit Sub
        End If
        Dim l_index As Integer
        Dim l_indexpoint As Integer
        Dim l_extention As String
        For l_index = 0 To l_aFile.Length - 1
            l_indexpoint = InStrRev(l_aFile(l_index), ".")
            ' The extension is taken after the last dot. For example, "maps\city.lmc" gives "lmc",
            ' and upper-casing makes it "LMC". A name with no dot makes InStrRev return 0, so Mid
            ' returns the whole path, which never matches.
            l_extention = Mid(l_aFile(l_index), l_indexpoint + 1, Len(l_aFile(l_index)) - l_indexpoint)
            If l_extention Is Nothing = False Then
                l_extention = UCase(l_extention)
                'jQuery view mode "lmc", otherwise (legacy) xsc/lwc file
                If m_bidonkernel.isjQueryMobileVersion Then
                    If l_extention = "LMC" Then
                        e.Effect = DragDropEffects.Copy
                        Exit Sub
                    End If
                Else
                    If l_extention = "XSC" Or l_extention = "LWC" Then
                        e.Effect = DragDropEffects.Copy
                        Exit Sub
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' The whole file array goes to the opener for the current mode with no extension check here.
    ''' That filtering relies on DragOver having allowed the drop.
    ''' </summary>
    Private Sub FormApp_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop
        Dim l_aFile() As String
        l_aFile = (e.Data.GetData(DataFormats.FileDrop))
        'jQuery view mode "lmc", otherwise (legacy) xsc/lwc file
        If m_bidonkernel.isjQueryMobileVersion Then
            OpenDocumentsMobile(l_aFile)
        Else
            OpenDocuments(l_aFile)
        End If
        ' The backstage view is hidden only if opening left an active document.
        If Me.ActiveMdiChild IsNot Nothing Then
            Me.ribFormApp.BackstageViewVisible = False
        End If
    End Sub
#End Region

#Region "Menu"
    ''' <summary>
    ''' The flag is stored as 1 or 0 and then applied to each open document's kernel, so already
    ''' open documents pick up the change. The DirectCast expects every MDI child to be a
    ''' FormDocument.
    ''' </summary>
    Private Sub ActiveGridItem_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdActivateGrid.Click
        If C1CmdActivateGrid.Checked Then
            m_preference.GridActive = 1
        Else
            m_preference.GridActive = 0
        End If
        Dim form As FormDocument
        Dim i As Integer
        For i = 0 To Me.MdiChildren.Length - 1
            form = DirectCast(Me.MdiChildren(i), FormDocument)
            m_preference.SetKenelPreference(form.m_kernel)
        Next
    End Sub

    Private Sub ShowGridItem_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdShowGrid.Click
        If C1CmdShowGrid.Checked Then
            m_preference.GridVisible = 1
        Else
            m_preference.GridVisible = 0
        End If

        Dim form As FormDocument
        Dim i As Integer
        For i = 0 To Me.MdiChildren.Length - 1
            form = DirectCast(Me.MdiChildren(i), FormDocument)
            m_preference.SetKenelPreference(form.m_kernel)
            ' Each play panel is repainted at once so a visibility change shows immediately. The
            ' grid-active toggle does no such refresh.
            form.panelPlay.Refresh()
        Next
    End Sub

#Region "Window"
    Private Sub WindowHorizontalItem_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdTileHorz.Click
        Me.LayoutMdi(MdiLayout.TileHorizontal)
    End Sub

    Private Sub WindowVerticalItem_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdTileVert.Click
        Me.LayoutMdi(MdiLayout.TileVertical)
    End Sub

    Private Sub WindowCascadeItem_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdCascade.Click
        Me.LayoutMdi(MdiLayout.Cascade)
    End Sub

    Private Sub WindowArrangeIconesItem_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdIcons.Click
        Me.LayoutMdi(MdiLayout.ArrangeIcons)

    End Sub

    Private Sub FormApp_MdiChildActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MdiChildActivate
    End Sub
#End Region
#Region "Recent Project"
    ''' <summary>
    ''' This handler has no Handles clause, so it runs only for commands it is attached to at
    ''' runtime. The command's UserData is passed to OpenDocument as the path to open.
    ''' </summary>
    Public Sub RecentProject_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs)
        Dim lItem As C1.Win.C1Command.C1Command = DirectCast(sender, C1.Win.C1Command.C1Command)
        Me.OpenDocument(lItem.UserData, False)
    End Sub
#End Region
    ''' <summary>
    ''' Nothing happens when no document is active. Otherwise the active document's own add-menu
    ''' handler is invoked with Nothing arguments.
    ''' </summary>
    Private Sub C1CmdMenu_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdMenu.Click
        If Me.ActiveMdiChild Is Nothing Then
            Exit Sub
        End If
        Dim menuForm As FormDocument
        menuForm = DirectCast(Me.ActiveMdiChild, FormDocument)
        Call menuForm.MenuItemAddMenu_Click(Nothing, Nothing)
    End Sub


    ''' <summary>
    ''' Replaces the link text and rebuilds the tooltip from the new text without "&amp;" markers,
    ''' keeping any trailing shortcut in parentheses. For example, an old tooltip "Open (Ctrl+O)"
    ''' with text "&amp;Ouvrir" gives "Ouvrir (Ctrl+O)". A tooltip not ending in ")" leaves
    ''' strShortCut as Nothing, whose Len is 0, so no suffix is added.
    ''' </summary>
    Private Sub LocalizeMenuItem(ByRef cl As C1.Win.C1Command.C1CommandLink, ByVal text As String)
        cl.Text = text
        Dim strShortCut As String
        If cl.ToolTipText <> "" Then
            ' A Mid call starting at the string's length returns just its last character.
            If Mid(cl.ToolTipText, Len(cl.ToolTipText)) = ")" Then 'Il y a un CTRL
                Dim i As Integer = InStrRev(cl.ToolTipText, "(")
                ' The suffix runs from the last "(" to the end, so only the final parenthesised
                ' group is kept.
                strShortCut = Mid(cl.ToolTipText, i)
            End If
        End If
        cl.ToolTipText = Replace(text, "&", "")
        If Len(strShortCut) > 0 Then
            cl.ToolTipText = cl.ToolTipText & " " & strShortCut
        End If

    End Sub
#End Region

End Class
