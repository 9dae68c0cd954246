' Builds and tears down one MDI document window and runs its context-menu editing commands against
' the fields shared across this partial class: m_kernel, m_project, m_document and m_formapp.
' FormDocument_Load runs once and takes m_formapp from the parent form. LoadFile then copies
' project settings into kernel application data, loads the project, and opens its first page or a
' named page, showing WC6LOAD.LOG when the load writes one. CleanAll, run from FormClosed,
' disposes the project and document and sets the shared fields to Nothing, so the later focus
' handlers check for Nothing first. After each edit that changes the page, the command handlers
' reload the object tree so it matches the kernel's state.
Option Strict Off
Option Explicit On
Imports KernManage
Imports RalreRel
Imports LMHypKernelWrp9
Imports LMHypAppWRP9
Imports LMUtilRes9
Imports LMImg

Partial Public Class FormDocument
    Inherits System.Windows.Forms.Form

    ' ****** currents objects *****

    Public Sub ManageToolbars()
        ' On Error Resume Next skips any failing docking call and goes on, so the re-enable loop
        ' at the end still runs.
        On Error Resume Next
        Dim i As Integer
        ' Every MDI child other than the active one is disabled while the docking manager
        ' rearranges its content, and the second loop re-enables that same set.
        For i = 0 To m_formapp.MdiChildren.Length - 1
            If Not m_formapp.ActiveMdiChild Is m_formapp.MdiChildren(i) Then
                m_formapp.MdiChildren(i).Enabled = False
            End If
        Next i

        ' The element-list content is docked right, and the returned window content is kept in
        ' m_wc so the blocks content can be added into that same docking window.
        m_formapp.m_wc = m_formapp.m_manager.AddContentWithState(m_formapp.m_clistelements, Crownwood.Magic.Docking.State.DockRight)
        ' In jQuery Mobile mode the blocks content is never added and the view combo is hidden; in
        ' any other mode blocks share the element list's window.
        If m_kernel.isjQueryMobileVersion Then
            m_formapp.m_FormBarListElements.cboView.Visible = False
        Else
            m_formapp.m_manager.AddContentToWindowContent(m_formapp.m_cblocs, m_formapp.m_wc)
            m_formapp.m_manager.ShowContent(m_formapp.m_cblocs)
        End If

        m_formapp.m_manager.ShowContent(m_formapp.m_clistelements)

        ' The active child was never disabled, so only the others are turned back on.
        For i = 0 To m_formapp.MdiChildren.Length - 1
            If Not m_formapp.ActiveMdiChild Is m_formapp.MdiChildren(i) Then
                m_formapp.MdiChildren(i).Enabled = True
            End If
        Next i
    End Sub
    ''' <summary>
    ''' Releases this document's project, kernel and document. If any of the five references checked
    ''' below is Nothing, nothing is done; because m_project, m_kernel and m_document are set to
    ''' Nothing further down, a second call returns at the first check.
    ''' </summary>
    Public Sub CleanAll()

        If m_project Is Nothing Then
            Exit Sub
        End If
        If m_kernel Is Nothing Then
            Exit Sub
        End If
        If m_document Is Nothing Then
            Exit Sub
        End If
        If m_formapp Is Nothing Then
            Exit Sub
        End If
        If m_formapp.m_FormBarListElements Is Nothing Then
            Exit Sub
        End If

        ' test purpose
        Try
            ' Deletes the file named WebPage with "~" appended; any failure, such as a missing or
            ' locked file, is swallowed.
            If WebPage <> "" Then
                System.IO.File.Delete(WebPage & "~")
            End If
        Catch
        End Try
        '
        ' first you must reinitialise the form in order to clean datalistelement
        '

        If m_formapp.ActiveMdiChild Is Me Then
            ' Only when this form is the active child are the shared property grid and element
            ' list emptied, because those panels show the active document's objects; if another
            ' document is active, its panels are left alone.
            m_formapp.m_UcElement.SwapSelectedObject(Nothing)
            m_formapp.m_FormBarListElements.ClearList()
            m_formapp.m_UcElement.PropertyGrid.SelectedObject = Nothing
            m_formapp.m_FormBarListElements.CheckControlContext()
        End If

        ' Handlers are removed before the kernel is released, so that no event reaches this form
        ' while its references are being torn down.
        RemoveAllHandlers()

        ' Sends the same Escape key that OnLostFocus and OnDeactivate send, before the kernel is
        ' taken down.
        m_kernel.KeyPress(LMKEY.ESCAPEKEY)
        ' Releases the panelPlay subclass created in FormDocument_Load.
        If Not (panelPlaySC Is Nothing) Then
            panelPlaySC.ReleaseHandle()
            panelPlaySC = Nothing
        End If

        ' kill all reference to resources
        m_kernel.DeactivateEvent()
        ' Selection is cleared before the project and document are disposed.
        m_kernel.UnSelectAll()

        ' The project is disposed first, then the document, and the three fields are then set to
        ' Nothing; the Nothing checks at the top and in the focus handlers depend on this.
        m_project.Dispose()

        m_document.Dispose()

        m_project = Nothing
        m_kernel = Nothing
        m_document = Nothing

        ' Both docking contents are shown again once the document is gone.
        m_formapp.m_manager.ShowContent(m_formapp.m_clistelements)
        m_formapp.m_manager.ShowContent(m_formapp.m_cblocs)

        ' A toolbar layout saved in toolbarconfig is applied once and then cleared, so a later
        ' CleanAll does not apply it again.
        If Not m_formapp.toolbarconfig Is Nothing Then
            m_formapp.m_manager.LoadConfigFromArray(m_formapp.toolbarconfig)
            m_formapp.toolbarconfig = Nothing
        End If

        ' The caption is refreshed after the fields are Nothing, so it reflects the closed
        ' document.
        UpdateCaptionTitle()

    End Sub

    ''' <summary>
    ''' Closing the form releases everything through CleanAll.
    ''' </summary>
    Private Sub FormDocument_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)


        CleanAll()

    End Sub

    Private Sub FormDocument_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' The m_initialise flag makes this setup run only once, even if Load is raised again.
        If m_initialise = True Then Exit Sub
        m_initialise = True

        ' m_formapp comes from ParentForm, and LoadFile and every menu handler use it, so Load
        ' must run before them.
        m_formapp = Me.ParentForm


        ' Wraps panelPlay's window handle; CleanAll releases this wrapper.
        panelPlaySC = New DrareVex.SubClass(Me.panelPlay.Handle)

        ' Both context menus are localized before the item count below is taken.
        LocalizeMenu(C1ContextMenuDoc)
        LocalizeMenu(C1ContextMenuTexte)
        ' The context menu's own entries; its popup adds the objects under the pointer after them.
        m_mnucount = C1ContextMenuDoc.CommandLinks.Count


        ' C1CmdEstat stays visible only when m_lang is exactly "fr-FR"; any other value hides it.
        If m_formapp.m_lang = "fr-FR" Then

        Else
            C1CmdEstat.Visible = False
        End If


        ' Turning off ControlBox removes the window's system menu along with its minimize,
        ' maximize and close buttons.
        Me.ControlBox = False


    End Sub

    ''' <summary>
    ''' Returns True on success. It returns False when the user declines the .xsc conversion, when
    ''' the project has no first page, when m_document is Nothing, or when anything throws.
    ''' ProjetName is ByRef, so after a conversion the caller sees the .lwc name. The Finally block
    ''' resets the cursor on every path, early exits included.
    ''' </summary>
    Public Function LoadFile(ByRef ProjetName As String, Optional ByVal Pagename As String = "")


        Try

            m_formapp.Cursor = Cursors.WaitCursor


            ' Project name, LML file name and description are published as kernel application data
            ' before any page is loaded.
            m_kernel.SetApplicationData("ProjectName", ProjetName)
            m_kernel.SetApplicationData("LMLFilename", m_project.LMLFilename)
            m_kernel.SetApplicationData("LMLDescription", m_project.LMLDescription)

            ' ProjectDirectory comes from a resource string, not from the directory part of
            ' ProjetName.
            m_kernel.SetApplicationData("ProjectDirectory", m_ResMan2.GetString("RES_PROJECTDIRECTORY"))

            ' In jQuery Mobile mode the swatch CSS is read into the CSS_Swatchs application data;
            ' if no file is found in either place, that value is not set.
            If m_kernel.isjQueryMobileVersion Then

                Dim pYamlCSS As String

                ' CSS file is now located in a file named : swatches.min.css
                ' It must be located into ProjectDirectory
                ' it not found, search into Application directory ...
                Dim file_info As System.IO.FileInfo


                ' The project's own folder is tried first, then the executable's folder. Example:
                ' "C:\Sites\demo.lwc" is looked up as "C:\Sites\swatches.min.css".
                file_info = New System.IO.FileInfo(ProjetName)
                Dim pPath As String = file_info.DirectoryName & "\swatches.min.css"

                If (IO.File.Exists(pPath) = False) Then
                    file_info = New System.IO.FileInfo(Application.ExecutablePath)
                    pPath = file_info.DirectoryName & "\swatches.min.css"
                End If

                If System.IO.File.Exists(pPath) = True Then
                    ' The file is read as UTF-8, and read errors are swallowed, so whatever text
                    ' was read is still stored.
                    Dim pStreamReader As New System.IO.StreamReader(pPath, System.Text.Encoding.UTF8)
                    Try
                        ' read the whole file
                        pYamlCSS += pStreamReader.ReadToEnd
                    Catch ex As Exception
                    End Try
                    pStreamReader.Close()

                    m_kernel.SetApplicationData("CSS_Swatchs", pYamlCSS)

                End If

            End If

            Dim file_info2 As New System.IO.FileInfo(ProjetName)

            ' The conversion prompt appears only for .xsc files outside jQuery Mobile mode, and
            ' answering No returns False before anything is loaded.
            If file_info2.Extension = ".xsc" And m_kernel.isjQueryMobileVersion() = False Then

                If MsgBox(m_ResMan.GetString("RES_CONVERTXSCTOLWC"), MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                    LoadFile = False
                    Exit Function
                End If

                m_project.LoadFile(ProjetName)

                ' The .xsc project is loaded under its old name and the name is then changed.
                ' Example: "C:\Sites\demo.xsc" becomes "C:\Sites\demo.lwc".
                ProjetName = ProjetName.Replace(file_info2.Extension, ".lwc")
            Else
                m_project.LoadFile(ProjetName)
            End If

            ' 3.12
            ' on choisit d'utiliser par défaut le répertoire courant du projet pour exporter
            ' les datas.

            Dim ProjectDir As String
            Dim DatasDir As String
            Dim custompath As String

            ' Keeps the text before the last separator (\ or /). Example: "C:\Sites\demo.lwc" gives
            ' "C:\Sites". A name with no separator throws here, and the Catch returns False.
            ProjectDir = ProjetName.Remove(ProjetName.LastIndexOfAny("\/".ToCharArray), ProjetName.Length - ProjetName.LastIndexOfAny("\/".ToCharArray))

            ' Both paths are the project folder plus the DIFFUSION_PATH resource. Example:
            ' "C:\Sites" plus "\" plus that resource.
            DatasDir = ProjectDir & "\" & m_ResMan.GetString("DIFFUSION_PATH")
            custompath = ProjectDir & "\" & m_ResMan.GetString("DIFFUSION_PATH")

            ' check for first page
            If m_project.FirstPageFilename = "" Then
                ' The project has already been loaded by this point, but without a first page
                ' there is nothing to open, so the result is False.
                LoadFile = False
                Exit Function
            End If

            If m_document Is Nothing Then
                LoadFile = False
                Exit Function
            End If

            Dim logpath As String
            ' CHARGT PREMIERE PAGE
            logpath = ProjectDir & "\WC6LOAD.LOG"

            ' An old load log is deleted before the page loads, so any log found afterwards was
            ' written by this load.
            If System.IO.File.Exists(logpath) Then
                System.IO.File.Delete(logpath)
            End If

            ' Normal mode is set before the page loads. An empty Pagename loads the project's
            ' first page; otherwise the given page is loaded.
            m_document.SetMode(LMMODE.M_NORMAL)
            If Pagename = "" Then
                m_document.LoadFile(m_project.FirstPageFilename)
            Else
                m_document.LoadFile(Pagename)
            End If

            ' A nonzero UseAdmin is stored as the string "True" and zero as "False".
            If (m_project.UseAdmin) <> 0 Then
                m_kernel.SetApplicationData("UseAdmin", "True")
            Else
                m_kernel.SetApplicationData("UseAdmin", "False")
            End If
            m_kernel.SetApplicationData("AdminUser", m_project.adminUser)
            m_kernel.SetApplicationData("AdminPassword", m_project.adminPassword)


            Dim scaleX As Double
            Dim scaleY As Double
            Dim elementsmode As Integer

            ' A scale of 1.0 on both axes and the RELATIVE_INPIXELS element mode are passed with
            ' the start page and alignment to SetDHTMLProjectPosition.
            scaleX = 1.0#
            scaleY = 1.0#

            elementsmode = LMDHTML_TYPEELEMENT.RELATIVE_INPIXELS

            m_kernel.SetDHTMLProjectPosition(m_project.startPage, m_project.FirstPageFilename, "", False, elementsmode, m_project.projectAlignment, scaleX, scaleY)

            ' do not use SetDHTMLElementPosition cause async feature is used

            UpdatePlayerPanel()

            ' The object tree is wired to this document's kernel and to the application form
            ' before anything is selected.
            m_formapp.m_FormBarListElements.UcObjectTree1.SetKernel(m_kernel)
            m_formapp.m_FormBarListElements.UcObjectTree1.SetFormApp(m_formapp)

            Dim objstring() As String
            Dim playerpanel As FormLoadLog
            ' The selection is set to the single name "Page", so the page itself is selected, the
            ' same way ShowPageProperties does it.
            ReDim objstring(0)
            objstring(0) = "Page"
            m_kernel.SetListNameSelect(objstring)

            ' The log dialog is modal and titled with the page that was loaded: the first page
            ' when Pagename is empty, otherwise Pagename.
            If System.IO.File.Exists(ProjectDir & "\WC6LOAD.LOG") Then
                If Pagename = "" Then
                    playerpanel = New FormLoadLog(m_project.FirstPageFilename, ProjectDir & "\WC6LOAD.LOG")
                Else
                    playerpanel = New FormLoadLog(Pagename, ProjectDir & "\WC6LOAD.LOG")
                End If
                playerpanel.TopLevel = True
                playerpanel.ShowDialog(Me)
            End If

        Catch
            ' Any exception gives False, and the Finally block still restores the cursor.
            LoadFile = False
            Exit Function
        Finally
            m_formapp.Cursor = Cursors.Default
        End Try

        ' Reached only when no early exit was taken.
        LoadFile = True

    End Function

    ''' <summary>
    ''' Selects the page and shows its properties, either in the popup element form or as a flashing
    ''' tab, depending on m_ShowTabElemInPopup.
    ''' </summary>
    Public Sub ShowPageProperties()
        Dim objstring() As String

        ReDim objstring(0)
        objstring(0) = "Page"
        m_kernel.SetListNameSelect(objstring)

        If m_formapp.m_ShowTabElemInPopup = True Then
            ' The popup is shown only while hidden, so repeated calls do not show it again.
            If m_formapp.m_FormBarElement.Visible = False Then
                m_formapp.m_FormBarElement.Show(m_formapp)
                m_formapp.m_FormBarElement.BringToFront()
            End If
        Else
            m_formapp.m_FormBarListElements.ActiveTabElement()
            m_formapp.m_FormBarListElements.FlashElementTitle()
        End If
    End Sub

    '***********************
    '    Properties
    '***********************

    Public Sub SetPreference(ByRef prefs As CLMPreference)
        ' The reference is kept as passed, not copied.
        m_preference = prefs
    End Sub

    '****************
    '    Events
    '****************

    Protected Overrides Sub OnLostFocus(ByVal e As EventArgs)
        ' CleanAll sets m_kernel to Nothing, and the form can still lose focus after that, so the
        ' handler checks first.
        If (m_kernel Is Nothing) Then
            Exit Sub
        End If
        m_kernel.KeyPress(LMKEY.ESCAPEKEY)

    End Sub

    Protected Overrides Sub OnDeactivate(ByVal e As EventArgs)
        ' Same check as OnLostFocus, for deactivation after CleanAll.
        If (m_kernel Is Nothing) Then
            Exit Sub
        End If
        m_kernel.KeyPress(LMKEY.ESCAPEKEY)

    End Sub

    Public Sub MenuItemRefresh_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdRefresh.Click
        Dim logpath As String = m_project.Filename
        ' The log path is the project file's folder plus "\WC6LOAD.LOG". Example:
        ' "C:\Sites\demo.lwc" gives "C:\Sites\WC6LOAD.LOG". The old log is deleted so any log
        ' present after ReLoadPage is new.
        logpath = logpath.Remove(logpath.LastIndexOfAny("\/".ToCharArray)) & "\WC6LOAD.LOG"
        If System.IO.File.Exists(logpath) Then
            System.IO.File.Delete(logpath)
        End If
        '
        ' INFORMATION
        ' VERY IMPORTANT STUFF when using javascript
        ' Now if a page contains a javascript code loaded into a separate .js hidden file
        ' this file is not reloaded
        '
        ' Java script tool must record in dll object the .js filename
        '
        ' This filename must be copied each time during export
        ' if no file ( in user directory or server directoy ) force to copy file javascript file
        '

        m_kernel.ReLoadPage()


        ' The panel, ribbon palette and object tree are refreshed so they show the reloaded page.
        panelPlay.Refresh()
        m_formapp.UpdateRibPalette()
        m_formapp.m_FormBarListElements.UcObjectTree1.ReloadAll()
        ' The log dialog names the page the kernel currently holds.
        If System.IO.File.Exists(logpath) Then
            Dim playerpanel As FormLoadLog
            playerpanel = New FormLoadLog(m_kernel.GetCurrentPageFilename(), logpath)
            playerpanel.TopLevel = True
            playerpanel.ShowDialog(Me)
        End If
    End Sub

    Public Sub MenuItemBringtoFront_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdToFront.Click

        ' Changing the z-order reorders objects, so the tree is reloaded to match.
        m_kernel.BringToFrontClick()
        m_formapp.m_FormBarListElements.UcObjectTree1.ReloadAll()
    End Sub

    Public Sub MenuItemSendtoBack_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdToBack.Click

        m_kernel.SendToBackClick()
        m_formapp.m_FormBarListElements.UcObjectTree1.ReloadAll()
    End Sub

    Public Sub MenuItemAddText_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdText.Click
        Dim newname As String
        ' Each Add handler has the kernel create an object of the given type name with no dialog,
        ' then adds the returned name to the element list.
        newname = m_kernel.AddObjectNoDlgDim0("LMTXT")
        m_formapp.m_FormBarListElements.AddElement(newname)
    End Sub

    Public Sub MenuItemAddAnimation_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdAnim.Click
        Dim newname As String
        newname = m_kernel.AddObjectNoDlgDim0("LMFLC")
        m_formapp.m_FormBarListElements.AddElement(newname)
    End Sub

    Public Sub MenuItemAddSound_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdSound.Click
        Dim newname As String
        ' After adding the object, the sound handler triggers the file-selection button on the
        ' first property tab, wrapped in undo marks.
        newname = m_kernel.AddObjectNoDlgDim0("ZALTENO")
        m_formapp.m_FormBarListElements.AddElement(newname)

        Try
            m_kernel.UndoPropertyMarkBegin(False)


            Dim propform As Object
            ' This late-bound call compiles only because Option Strict is Off. If it throws, the
            ' rest of the block, including UndoPropertyMarkEnd, is skipped silently.
            propform = m_formapp.m_UcElement.TabControl1.TabPages(0).Controls(0)
            If Not propform Is Nothing Then
                propform.butFNSelUp_Click(Nothing, Nothing)
            End If
            ' et on réinitialise le bouton du menu
            m_formapp.ribObjSound.Pressed = False
            ' The ribbon sound button is un-pressed and repainted at once.
            m_formapp.ribObjSound.Invalidate()
            m_formapp.ribObjSound.Update()
            m_formapp.ribObjSound.Refresh()

            m_kernel.UndoPropertyMarkEnd(False)

        Catch
        End Try
    End Sub

    Public Sub MenuItemAddFlash_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdFlash.Click
        Dim newname As String
        newname = m_kernel.AddObjectNoDlgDim0("LMFLASH")
        m_formapp.m_FormBarListElements.AddElement(newname)
    End Sub

    Public Sub MenuItemAddMenu_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdMenu.Click
        Dim newname As String
        newname = m_kernel.AddObjectNoDlgDim0("LMMENU")
        m_formapp.m_FormBarListElements.AddElement(newname)
    End Sub

    Public Sub MenuItemAddCounter_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdCounter.Click
        Dim newname As String
        newname = m_kernel.AddObjectNoDlgDim0("LMCOUN")
        m_formapp.m_FormBarListElements.AddElement(newname)
    End Sub

    Public Sub MenuItemAddMessage_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdMessage.Click
        Dim newname As String
        newname = m_kernel.AddObjectNoDlgDim0("LMMSG")
        m_formapp.m_FormBarListElements.AddElement(newname)
    End Sub

    Public Sub MenuItemAddEstat_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdEstat.Click
        Dim newname As String
        newname = m_kernel.AddObjectNoDlgDim0("LMESTAT")
        m_formapp.m_FormBarListElements.AddElement(newname)
    End Sub

    Public Sub MenuItemAddForm_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdForm.Click
        Dim newname As String
        newname = m_kernel.AddObjectNoDlgDim0("LMFORM")
        m_formapp.m_FormBarListElements.AddElement(newname)
    End Sub

    Public Sub MenuItemAddFormField_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdFormField.Click
        Dim newname As String

        newname = m_kernel.AddObjectNoDlgDim0("LMFFIELD")

        ' Only this handler checks for an empty name; an empty name adds nothing to the list.
        If newname = "" Then Exit Sub
        m_formapp.m_FormBarListElements.AddElement(newname)
    End Sub


    Public Sub MenuItemUndo_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdUndo.Click
        ' After the kernel undoes, the tree is reloaded and the grid is first cleared, then given
        ' the first selected name, so it shows the object as it is after the undo.
        m_kernel.UndoClick()

        m_formapp.m_FormBarListElements.UcObjectTree1.ReloadAll()

        '-------------------
        ' Re SElection in propertygrid
        '
        Dim objstring() As String
        ' objstring can come back Nothing or empty, and both leave the grid cleared.
        m_kernel.GetListNameSelect(objstring)

        ' abort EDIT object
        m_formapp.m_UcElement.SwapSelectedObject(Nothing)
        If Not (objstring Is Nothing) Then
            ' on verifie qu'il y a quelque chose
            If objstring.Count > 0 Then
                m_formapp.m_UcElement.SwapSelectedObject(objstring(0))
            End If
        End If

        ' Focus returns to the play panel so keyboard commands reach it.
        panelPlay.Focus()

    End Sub

    Public Sub MenuItemCut_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdCut.Click

        ' When exactly one object is selected and its text has focus, the cut goes into the text
        ' through RaiseTextToolbarEvent and the object itself stays. Otherwise the kernel cuts the
        ' selection.
        Dim bisoneselect As Boolean = (m_kernel.GetNSelect() = 1)
        Dim objstring() As String
        Dim objelement As CLMObject
        Dim bisimage As Boolean = False
        Dim objimg As OBJImg
        Me.Cursor = Cursors.WaitCursor
        If bisoneselect = True Then
            m_kernel.GetListNameSelect(objstring)

            m_kernel.GetObjectFromName(objstring(0), objelement)

            If objelement Is Nothing Then
                bisoneselect = False
            Else
                ' Objects whose dllname starts with "LMIMG" count as images; bisimage is set
                ' before bisoneselect is replaced by the text-focus test.
                If (objelement.dllname.StartsWith("LMIMG")) = True Then
                    bisimage = True
                End If
                bisoneselect = objelement.IsTextFocused()
            End If

            If bisoneselect = True Then
                objelement.RaiseTextToolbarEvent(TTB_CUT, "")
                Exit Sub
            End If

        End If
        '-----------------
        objimg = Nothing
        If bisimage = True Then
            ' The image's manage object is fetched before CutClick, while it is still on the page.
            objimg = m_kernelmanage.GetManageObjectFromName(m_kernel, objelement.objectname)
        End If
        '
        m_kernel.CutClick()

        If bisimage = True AndAlso Not (objimg Is Nothing) Then
            If objimg.Filename <> "" Then
                If System.IO.File.Exists(objimg.Filename) Then
                    GC.WaitForPendingFinalizers()

                    Dim cbmp As New CBmp(objimg.Filename)
                    With cbmp
                        If cbmp.Active() Then
                            ' Either side over 2000 scales the bitmap to width 2000 and keeps the
                            ' aspect ratio. Example: 4000x3000 gives a ratio of 0.75, so the
                            ' result is 2000x1500.
                            If cbmp.Width > 2000 Or cbmp.Height > 2000 Then

                                ' resize


                                Dim ratio As Double
                                ratio = cbmp.Height / cbmp.Width
                                cbmp.BitmapResize(2000, 2000 * ratio)


                            End If

                            Dim myDataObj As System.Windows.Forms.DataObject
                            Dim DataObj2 As System.Windows.Forms.DataObject


                            ' A new clipboard object holds the kernel's own format, copied from
                            ' the current clipboard, plus a plain bitmap, so other programs can
                            ' paste the image while paste here still finds the kernel's data.
                            myDataObj = Clipboard.GetDataObject()
                            DataObj2 = New DataObject

                            Dim fmt As String
                            Dim res As Object


                            m_kernel.GetApplicationData("CLIPBOARD_FORMAT_ID", fmt)
                            res = myDataObj.GetData(fmt, False)
                            DataObj2.SetData(fmt, res)
                            DataObj2.SetData(DataFormats.Bitmap, cbmp.GetCopyBitmap)
                            Clipboard.SetDataObject(DataObj2)

                        End If
                    End With
                End If
            End If
        End If

        ' The tree is reloaded because cutting removed an object; Copy skips this because the page
        ' is unchanged.
        m_formapp.m_FormBarListElements.UcObjectTree1.ReloadAll()

        Me.Cursor = Cursors.Default
    End Sub

    Public Sub MenuItemCopy_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdCopy.Click

        ' Copy follows Cut step for step but calls CopyClick, and it looks the image up after
        ' copying, since the object stays on the page.
        Dim bisoneselect, bisimage As Boolean
        Dim objstring() As String
        Dim objelement As CLMObject
        bisimage = False

        Me.Cursor = Cursors.WaitCursor
        bisoneselect = (m_kernel.GetNSelect() = 1)
        Dim objimg As OBJImg
        If bisoneselect = True Then
            m_kernel.GetListNameSelect(objstring)

            m_kernel.GetObjectFromName(objstring(0), objelement)

            If objelement Is Nothing Then
                bisoneselect = False
            Else
                If (objelement.dllname.StartsWith("LMIMG")) = True Then
                    bisimage = True
                End If
                bisoneselect = objelement.IsTextFocused()
            End If


            If bisoneselect = True Then
                objelement.RaiseTextToolbarEvent(TTB_COPY, "")
                Exit Sub
            End If

        End If
        '-----------------

        m_kernel.CopyClick()

        If bisimage Then
            objimg = m_kernelmanage.GetManageObjectFromName(m_kernel, objelement.objectname)
            If Not (objimg Is Nothing) Then
                If objimg.Filename <> "" Then
                    If System.IO.File.Exists(objimg.Filename) Then
                        GC.WaitForPendingFinalizers()

                        Dim cbmp As New CBmp(objimg.Filename)
                        With cbmp
                            If cbmp.Active() Then
                                If cbmp.Width > 2000 Or cbmp.Height > 2000 Then

                                    ' resize


                                    Dim ratio As Double
                                    ratio = cbmp.Height / cbmp.Width
                                    cbmp.BitmapResize(2000, 2000 * ratio)


                                End If

                                Dim myDataObj As System.Windows.Forms.DataObject
                                Dim DataObj2 As System.Windows.Forms.DataObject


                                myDataObj = Clipboard.GetDataObject()
                                DataObj2 = New DataObject

                                Dim fmt As String
                                Dim res As Object


                                m_kernel.GetApplicationData("CLIPBOARD_FORMAT_ID", fmt)
                                res = myDataObj.GetData(fmt, False)
                                DataObj2.SetData(fmt, res)
                                DataObj2.SetData(DataFormats.Bitmap, cbmp.GetCopyBitmap)
                                Clipboard.SetDataObject(DataObj2)

                            End If
                        End With
                    End If
                End If
            End If
        End If

        Me.Cursor = Cursors.Default
    End Sub


    Public Sub MenuItemPaste_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdPaste.Click

        Try


            Dim Data As Object
            ' Paste is tried in this order: a file-drop list goes to FDrop at 0,0; otherwise the
            ' single selected object's own Paste; otherwise the Windows-format paste; otherwise
            ' the kernel's normal paste.
            Data = Clipboard.GetDataObject()

            If Data.GetDataPresent(DataFormats.FileDrop) Then
                FDrop(Data.GetData(DataFormats.FileDrop), 0, 0, True)
            Else

                ' check if one element text
                ' and launch paste text inside.

                Dim bisoneselect As Boolean = False

                If m_kernel.GetNSelect() = 1 Then
                    Dim objelement As CLMObject
                    Dim objstring() As String
                    m_kernel.GetListNameSelect(objstring)

                    m_kernel.GetObjectFromName(objstring(0), objelement)

                    ' True from the object's Paste means it handled the clipboard, and no other
                    ' paste is tried.
                    bisoneselect = objelement.Paste()

                End If

                If Not bisoneselect Then

                    Dim myFrmt As String
                    Dim Filename As String
                    Dim result As Integer
                    m_kernel.GetApplicationData("CLIPBOARD_FORMAT_ID", myFrmt)

                    ' check img file first
                    Filename = ""

                    ' not working in image, convert to HBITMAP then bitmap
                    result = m_document.PasteFromWinFormat(myFrmt, Filename)

                    ' A result of 0 means no usable Windows format was found. A nonzero result
                    ' with a file name set creates a new image object from that file.
                    If result = 0 Then

                        ' not available file format in clipboard try to perform a normal paste
                        m_kernel.PasteClick()
                    Else

                        If (Filename <> "") Then

                            ' on gere le copier-coller d'un fichier html ... par exemple
                            Dim limg As New OBJImg

                            ' Only files the image object reports as supported lead to a new
                            ' object.
                            If limg.SupportFileDropped(Filename) Then
                                '---------------------------

                                Dim VBHelp As New RalreRel.VBHelpers
                                Dim newfile As String

                                Dim height As Integer
                                Dim width As Integer
                                Dim x As Long
                                Dim y As Long
                                Dim w As Long
                                Dim h As Long

                                Dim id As Object

                                ' A height and width of -1 mark that no bitmap size was found, so
                                ' the default size is used.
                                height = -1
                                width = -1

                                id = m_kernel.AddObjectNoDlgDim0("LMIMG")

                                Dim objectImg As OBJImg

                                objectImg = m_kernelmanage.GetManageObjectFromName(m_kernel, id)

                                If Not (objectImg Is Nothing) Then

                                    ' check if file is already inside datas directory
                                    ' when reload page need also to copy file in datas directory
                                    If VBHelp.CopyFileSrcToDest(Me, m_kernel, "Images", Filename, newfile) = False Then
                                        Exit Sub
                                    End If
                                    '---------------


                                    objectImg.Filename = newfile
                                    ' aspect bitmap set to false

                                    If objectImg.m_bmp.Active = True Then
                                        height = objectImg.m_bmp.Height
                                        width = objectImg.m_bmp.width
                                    End If

                                    ' paste element with dimensions
                                    If height = -1 And width = -1 Then
                                        objectImg.GetDefaultWH(w, h)
                                    Else
                                        w = width
                                        h = height
                                    End If


                                    ' The kernel supplies the default position for the chosen
                                    ' size; the results are written to the object's wrapper, then
                                    ' ReflectSizeChange is called.
                                    m_kernel.GetDefaultPosition(x, y, w, h)


                                    objectImg.m_objectwrp.x = x
                                    objectImg.m_objectwrp.y = y
                                    objectImg.m_objectwrp.w = w
                                    objectImg.m_objectwrp.h = h

                                    m_kernel.ReflectSizeChange(objectImg.ObjectName)

                                    Dim pop As ClassBasePropertiesObject
                                    pop = objectImg.GetPropertyClass()
                                    pop.globalizedProps = Nothing

                                End If
                            End If
                        End If
                    End If
                End If
            End If

            ' Take care that new object appear in playerpanel after add
            ' must reload objecttree, and set current tab if tab selection is not the selected tab
            m_formapp.m_FormBarListElements.UcObjectTree1.ReloadAll()
            ' The new object appears in the tree, and the element tab is made the current one.
            m_formapp.m_FormBarListElements.ActiveTabElement()


        Finally
            ' Focus goes back to the play panel on every path, errors included.
            panelPlay.Focus()
        End Try
    End Sub

End Class
