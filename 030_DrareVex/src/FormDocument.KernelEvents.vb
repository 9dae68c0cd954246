' Handles callbacks from the page kernel and shows the document's context menu. UpdateNewPages
' walks a folder tree and, for each page file, loads it, looks up its page object, sets the web
' extension, saves it and clears it. The other handlers refresh the main window's lists, element
' tree and status bar after kernel events. The popup handler copies command states from the main
' window and chooses between a text menu and a document menu. Mouse-move and timer handlers keep
' the status bar panels current and auto-scroll the view while dragging.
Imports Microsoft.Win32

Imports System.Runtime.InteropServices
Imports LMHypPageWRP9
Imports LMHypAppWRP9
Imports LMImg
Imports BrisaRo
Imports ZalteNo

Imports RalreRel
Imports System.Web

Partial Public Class FormDocument
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Works depth-first: it handles every page file in this folder first, then calls itself for
	''' each subfolder with the same extension, with no depth limit. If any step fails for a file,
	''' it shows two message boxes and skips to the next file, so that file is neither saved nor
	''' cleared.
	''' </summary>
	Public Function UpdateNewPages(ByVal path As String, ByVal ext As String) As Long
		RalreRel.VBHelpers.WriteInitLogMessage("Path= " & path & " | ext= " & ext, False)
		RalreRel.VBHelpers.WriteInitLogMessage("DirectoryInfo", False)

		Dim dir As New System.IO.DirectoryInfo(path)
		Dim cnt As Long

		RalreRel.VBHelpers.WriteInitLogMessage("GetFiles", False)
		Dim files() As System.IO.FileInfo = dir.GetFiles()
		Dim filev As System.IO.FileInfo
		Dim pag As LMHypPageWRP9.CLMPage

		RalreRel.VBHelpers.WriteInitLogMessage("Entering FOR", False)
		For Each filev In files
			' Extension includes the dot and is upper-cased first, so both "a.pag" and "a.PAG"
			' match.
			If filev.Extension.ToUpper = ".PAG" Then
				RalreRel.VBHelpers.WriteInitLogMessage("Loading file (" & filev.FullName & ")", False)
				Try
					m_document.LoadFile(filev.FullName)
				Catch ex As Exception
					MsgBox("Could not load " & filev.FullName & " (m_document.LoadFile)", MsgBoxStyle.Critical, "Web Creator 5 - Error loading page")
					MsgBox(ex.Message, MsgBoxStyle.Critical, "EXCEPTION TEXT")
					Continue For
				End Try

				RalreRel.VBHelpers.WriteInitLogMessage("SetWebExtension", False)
				Try
					' The kernel is asked for the page object's name and then for the object
					' itself; pag is tested for Nothing right afterwards, which catches a lookup
					' that returns no object.
					m_kernel.GetObjectFromName(m_kernel.GetPageObjectName(), pag)
					If pag Is Nothing Then
						' The kernel dump goes to the init log before the user sees the error, so
						' the log keeps the kernel state at the time of the failure.
						RalreRel.VBHelpers.WriteInitLogMessage(RalreRel.VBHelpers.GetKernelDump(m_kernel), False)
						MsgBox("Could not load " & filev.FullName, MsgBoxStyle.Critical, "Web Creator 5 - Error loading page")
						MsgBox("PAGE object is NULL", MsgBoxStyle.Critical, "EXCEPTION TEXT")
						Continue For
					Else
						Try
							' With an empty ext, the page keeps its current web extension but is
							' still saved below.
							If ext <> "" Then pag.SetWebExtension(ext)
						Catch ex As Exception
							MsgBox("SetWebExtension FAILED on " & filev.FullName, MsgBoxStyle.Critical, "Web Creator 5 - Error loading page")
							MsgBox(ex.Message, MsgBoxStyle.Critical, "EXCEPTION TEXT")
							Continue For
						End Try
					End If
				Catch ex As Exception
					MsgBox("Could not load " & filev.FullName & " (m_kernel.GetObjectFromName)", MsgBoxStyle.Critical, "Web Creator 5 - Error loading page")
					MsgBox(ex.Message, MsgBoxStyle.Critical, "EXCEPTION TEXT")
					Continue For
				End Try

				' Runs only after the load and extension steps succeeded; ClearLoadedFile follows
				' each save before the loop moves to the next file.
				RalreRel.VBHelpers.WriteInitLogMessage("SaveClick", False)
				m_kernel.SaveClick()
				RalreRel.VBHelpers.WriteInitLogMessage("ClearLoadedFile", False)
				m_kernel.ClearLoadedFile()

			End If

		Next
		RalreRel.VBHelpers.WriteInitLogMessage("Exiting FOR", False)


		RalreRel.VBHelpers.WriteInitLogMessage("GetDirectories", False)
		' Subfolders are visited only after all files at this level are done.
		Dim subdirs = dir.GetDirectories()
		Dim subdir As System.IO.DirectoryInfo
		RalreRel.VBHelpers.WriteInitLogMessage("Entering FOR (2)", False)
		For Each subdir In subdirs
			RalreRel.VBHelpers.WriteInitLogMessage("Recursing for " & subdir.FullName, False)
			UpdateNewPages(subdir.FullName, ext)
		Next
		RalreRel.VBHelpers.WriteInitLogMessage("Exiting FOR (2)", False)

		Return cnt
	End Function

	Private Sub OnPageSave(ByVal Filename As String)
		Try
			m_project.Save()
			UpdateListPages()
			m_formapp.UpdateRibPages()
		Catch ex As Exception
			' Shared pattern in these handlers: any error opens the unhandled-exception dialog,
			' and every result except Cancel ends the whole application at once.
			Dim formexcept = New FormUnhandledException(ex)
			If formexcept.ShowDialog() <> DialogResult.Cancel Then
				End
			End If
		End Try
	End Sub

	Private Sub OnElementModified()
		Try
			' Selected-items-only refresh limits thumbnail redraw to the elements that can have
			' changed.
			m_formapp.m_FormBarListElements.RefreshListCOMs()
			UpdatePlayerPanel()
			m_formapp.m_FormBarListElements.UcObjectTree1.RefreshVisibleNodes(UCObjectTree.ThumbnailRefreshOptions.SelectedItemsOnly, False)
		Catch ex As Exception
			Dim formexcept = New FormUnhandledException(ex)
			If formexcept.ShowDialog() <> DialogResult.Cancel Then
				End
			End If
		End Try
	End Sub

	Private Sub OnElementMoved(ByVal zorderchanged As Boolean)
		Try
			' A z-order change alters the order of nodes, so the whole object tree is reloaded; a
			' plain move only needs the element panel redrawn.
			If zorderchanged Then
				m_formapp.m_FormBarListElements.UcObjectTree1.ReloadAll()
			Else
				m_formapp.m_UcElement.Refresh()
			End If
		Catch ex As Exception
			Dim formexcept = New FormUnhandledException(ex)
			If formexcept.ShowDialog() <> DialogResult.Cancel Then
				End
			End If
		End Try
	End Sub

	Private Sub FromEventActivateApplication()
		Try
			m_formapp.Activate()
			' Setting TopMost on and then off lifts the main window above other windows without
			' leaving it pinned on top.
			m_formapp.TopMost = True
			m_formapp.TopMost = False
		Catch ex As Exception
			Dim formexcept = New FormUnhandledException(ex)
			If formexcept.ShowDialog() <> DialogResult.Cancel Then
				End
			End If
		End Try
	End Sub

	Private Sub FromEventActivateDocument()
		Try
			Me.BringToFront()
		Catch ex As Exception
			Dim formexcept = New FormUnhandledException(ex)
			If formexcept.ShowDialog() <> DialogResult.Cancel Then
				End
			End If
		End Try
	End Sub

#Region "docpop"
	Private Sub MenuItemAddPassword_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdPassword.Click
		MenuItemPageProperties()
	End Sub

	Public Sub ContextMenu1_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextMenu1.Popup
		' This clipboard-based value is overwritten below by the main window's paste state.
		C1CmdPaste.Enabled = VBHelpers.GetClipboardPasteInfo(m_formapp.m_clipboardFormatID)
		PopulateGroupMenu(Me.C1SubAddGroup)

		' UpdateMenu recomputes the main window's command states, which the next lines copy into
		' this menu; the flag stays raised only for that call.
		m_formapp.m_updatingMenu = True
		m_formapp.UpdateMenu()
		m_formapp.m_updatingMenu = False

		C1CmdCut.Enabled = m_formapp.C1CmdCut.Enabled
		C1CmdCopy.Enabled = m_formapp.C1CmdCopy.Enabled
		C1CmdPaste.Enabled = m_formapp.C1CmdPaste.Enabled
		C1CmdDelete.Enabled = m_formapp.C1CmdDelete.Enabled
		C1CmdLink.Enabled = m_formapp.C1CmdLink.Enabled
		C1CmdToFront.Enabled = m_formapp.C1CmdToFront.Enabled
		C1CmdToBack.Enabled = m_formapp.C1CmdToBack.Enabled
        Me.C1SubAlign.Enabled = m_formapp.C1SubAlign.Enabled
		Me.C1SubEnlarge.Enabled = m_formapp.C1SubEnlarge.Enabled
        C1SubAddGroup.Enabled = m_formapp.C1SubAddGroup.Enabled
        C1CmdRemoveGroup.Enabled = m_formapp.C1CmdRemoveGroup.Enabled
        C1CmdRemoveFromGroup.Enabled = m_formapp.C1CmdRemoveFromGroup.Enabled
        C1CmdGroupSelectAll.Enabled = m_formapp.C1CmdGroupSelectAll.Enabled

        ' In jQuery Mobile mode the group commands are hidden, although their enabled state is
        ' still copied above.
        C1SubAddGroup.Visible = Not m_kernel.isjQueryMobileVersion()
		C1CmdRemoveGroup.Visible = Not m_kernel.isjQueryMobileVersion()
		C1CmdRemoveFromGroup.Visible = Not m_kernel.isjQueryMobileVersion()
		C1CmdGroupSelectAll.Visible = Not m_kernel.isjQueryMobileVersion()
		C1CmdAddCreatePanel.Enabled = m_formapp.C1CmdAddCreatePanel.Enabled
		C1SubAddParent.Enabled = m_formapp.ribSelectAddToParent.Enabled

		' Refresh is enabled if at least one selected object supports regeneration; the scan stops
		' at the first one. A Nothing name list leaves it disabled.
		Dim names() As String
		m_kernel.GetListNameSelect(names)
		Dim hasregenerateable As Boolean = False
		If names IsNot Nothing Then
			For i As Integer = 0 To UBound(names)
				Dim obj As LMHypKernelWrp9.CLMObject
				m_kernel.GetObjectFromName(names(i), obj)
				If obj IsNot Nothing AndAlso obj.SupportsRegenerate Then
					hasregenerateable = True
					Exit For
				End If
			Next
		End If

		C1CmdRefreshObjects.Enabled = hasregenerateable

		C1CmdProperties.Enabled = m_formapp.C1CmdProperties.Enabled

		Dim pt As Point = Me.PointToClient(MousePosition)
		' MousePosition is in screen coordinates, and these are what IsLink receives.
		Dim x As Object = MousePosition.X
		Dim y As Object = MousePosition.Y

		Dim linkTarget As String
		' Follow-link needs exactly one selected item and a target ending in ".pag" in any case;
		' for example, "photo.jpg" leaves it disabled.
		If m_kernel.GetNSelect() = 1 Then
			linkTarget = m_kernel.IsLink(x, y)
			If linkTarget <> "" Then
				If linkTarget.ToUpper.EndsWith(".PAG") Then
					Me.C1CmdFollowLink.Enabled = True
				Else
					Me.C1CmdFollowLink.Enabled = False
				End If
			Else
				Me.C1CmdFollowLink.Enabled = False
			End If
		Else
			Me.C1CmdFollowLink.Enabled = False
		End If
		' When the selection count isn't 1, linkTarget is never assigned, so Nothing is stored.
		menuright_link = linkTarget

		' The text menu appears only when the single selected object has text focus; every other
		' case gets the document menu.
		Dim showTextContextMenu As Boolean = (m_kernel.GetNSelect = 1)
		If showTextContextMenu = True Then
			Dim listName() As String
			m_kernel.GetListNameSelect(listName)
			Dim obj As LMHypKernelWrp9.CLMObject
			m_kernel.GetObjectFromName(listName(0), obj)

			If obj Is Nothing Then
				showTextContextMenu = False
			Else
				showTextContextMenu = obj.IsTextFocused
			End If
		End If

		If showTextContextMenu Then
			Me.C1ContextMenuTexte.Visible = True
			Me.C1ContextMenuTexte.ShowContextMenu(Me, Me.PointToClient(MousePosition))
		Else
			Me.C1ContextMenuDoc.Visible = True
			Me.C1ContextMenuDoc.ShowContextMenu(Me, Me.PointToClient(MousePosition))
		End If
	End Sub
#End Region

	''' <summary>
	''' xscr and yscr are screen coordinates used for link lookup and scrolling; x and y are shown
	''' as-is in the first status panel.
	''' </summary>
	Private Sub OnKernelMouseMoved(ByVal xscr As Integer, ByVal yscr As Integer, ByVal x As Integer, ByVal y As Integer, _
	  ByVal dodrag As Integer, ByVal xobj As Integer, ByVal yobj As Integer, ByVal wobj As Integer, ByVal hobj As Integer)
		Try
			Dim str As String = ("X: " & x & ", Y: " & y)
			m_formapp.StatusBar1.Panels.Item(0).Text = str


			' Errors here are swallowed so that a failed object readout doesn't stop the link
			' display or the scrolling below.
			Try
				If m_kernel.GetNSelect = 1 Then
					Dim lname() As String
					m_kernel.GetListNameSelect(lname)
					Dim obj As LMHypKernelWrp9.CLMObject
					m_kernel.GetObjectFromName(lname(0), obj)
					If obj IsNot Nothing Then
						m_formapp.StatusBar1.Panels.Item(1).Text = "X, Y, W, H: " & xobj.ToString & ", " & yobj.ToString & ", " & obj.w.ToString & ", " & obj.h.ToString
					End If
				End If
			Catch
			End Try

			' A gadget link has its numeric id after the last space: "GADGET 12" gives " 12",
			' which converts to 12. The name comes from the gadget whose id matches, and the last
			' match wins. If none matches, the panel shows "GADGET : " with no name.
			Dim ResultLink As String = m_kernel.IsLink(xscr, yscr)
            If ResultLink.StartsWith("GADGET") Then
                Dim ids() As String
                Dim idp() As Integer
                m_kernel.GetListGadget(idp, ids)
                Dim id As Integer = ResultLink.Substring(ResultLink.LastIndexOf(" "))
                Dim name As String
                For i As Integer = 0 To UBound(idp)
                    If idp(i) = id Then
                        name = ids(i)
                    End If
                Next
                ResultLink = "GADGET : " & name
            Else
                ResultLink = m_kernel.FileToRelatifPath(ResultLink)
            End If
            m_formapp.StatusBar1.Panels.Item(2).Text = ResultLink

			' While dragging, the view scrolls 5 pixels per mouse move when the pointer is within
			' 5 pixels of the left or top edge, or within 10 of the right or bottom edge.
			Dim scrollStep As Integer = 5

			If dodrag = 1 Then
				' Fetching the point
				Dim p As Point
				p.X = xscr
				p.Y = yscr

				' Figuring out the scrolling position
				p = Me.PointToClient(p)

				' AutoScrollPosition reads back negative offsets but is set with positive ones,
				' hence the negation below. For example, with X = -20 and the pointer at p.X = 2,
				' currx becomes -15 and the view is set to 15, which scrolls 5 pixels left.
				Dim currx As Integer = Me.AutoScrollPosition.X
				Dim curry As Integer = Me.AutoScrollPosition.Y

				If p.X < 5 And currx < 0 Then
					currx = currx + scrollStep
					If currx > 0 Then currx = 0
				End If

				If p.Y < 5 And curry < 0 Then
					curry = curry + scrollStep
					If curry > 0 Then curry = 0
				End If

				' Left/top scrolling returns early, so it takes priority over right/bottom in the
				' same move; UpdateWindows redraws the kernel view at the new offset.
				If currx <> Me.AutoScrollPosition.X Or curry <> Me.AutoScrollPosition.Y Then
                    Me.AutoScrollPosition = New Point(-currx, -curry)
                    m_kernel.UpdateWindows()
                    Return
                End If

				If p.X > Me.Width - 10 Then
					currx = currx - scrollStep
				End If

				If p.Y > Me.ClientRectangle.Height - 10 Then
					curry = curry - scrollStep
				End If

				If currx <> Me.AutoScrollPosition.X Or curry <> Me.AutoScrollPosition.Y Then
                    Me.AutoScrollPosition = New Point(-currx, -curry)
                    m_kernel.UpdateWindows()
                    Return
                End If
			End If
		Catch ex As Exception
			Dim formexcept As New FormUnhandledException(ex)
			If formexcept.ShowDialog <> DialogResult.Cancel Then
				End
			End If
		End Try
	End Sub

	Private Sub FormDocument_Closed(sender As Object, e As EventArgs)
		Timer1.Stop()
    End Sub

	Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
		Try
			' The panel's on-screen rectangle is built from its display origin converted to screen
			' coordinates plus the panel's size; the coordinate panel is cleared only when the
			' pointer is outside it.
			Dim scrPos As New Point(panelPlay.DisplayRectangle.X, panelPlay.DisplayRectangle.Y)
			scrPos = panelPlay.PointToScreen(scrPos)

			Dim newRect As New Rectangle(scrPos.X, scrPos.Y, _
								panelPlay.Width, panelPlay.Height)

			If newRect.Contains(MousePosition) Then
				Return
			End If

			m_formapp.StatusBar1.Panels.Item(0).Text = ""
		Catch
		End Try
	End Sub

	''' <summary>
	''' Sets the caption and rebuilds the tooltip from it without "&amp;", keeping any trailing
	''' "(...)" part of the old tooltip. For example, tooltip "Copy (Ctrl+C)" with text "&amp;Copy"
	''' gives "Copy (Ctrl+C)".
	''' </summary>
	Private Sub LocalizeMenuItem(ByRef cl As C1.Win.C1Command.C1CommandLink, ByVal text As String)
		cl.Text = text
		Dim tooltipSuffix As String
		' Mid with Len as the start position reads just the last character; InStrRev then finds
		' the last "(".
		If cl.ToolTipText <> "" AndAlso Mid(cl.ToolTipText, Len(cl.ToolTipText)) = ")" Then
			Dim loc As Integer = InStrRev(cl.ToolTipText, "(")
			tooltipSuffix = Mid(cl.ToolTipText, loc)
		End If
		cl.ToolTipText = Replace(text, "&", "")
		If Len(tooltipSuffix) > 0 Then cl.ToolTipText &= " " & tooltipSuffix
	End Sub

End Class
