' Sets the enabled, checked and visible state of the main window's ribbon, galleries and older
' command menus to match the active document window and what is selected in it. UpdateMenu reads
' the active child's kernel once to get the selection count, how many selected elements are groups
' and whether a page element is among them. It then sets each command from those values, checks
' two registry paths for an external tool, and calls the toolbar sub-updaters and
' CheckControlContext last. GetCommandLineArgs wraps the raw command line of the process in a
' one-element array.
Imports System.IO
Imports System.Web
Imports System.Text.RegularExpressions
Imports System.ComponentModel

Imports Microsoft.VisualBasic.ControlChars
Imports Microsoft.Win32

Imports LMHypAppWRP9
Imports LMHypTxtWRP9
Imports LMHypPageWRP9
Imports LMHypKernelWrp9

Imports LMImg.LMImg

Imports RalreRel.ClassEMode
Imports ZalteNo
Imports BrisaRo
Imports System.Text.Encoding
Imports DrareVex.My.Resources
Imports LMUtilRes9.ClassLMTrace

Partial Public Class FormApp
    Inherits Form

#Region "Tool Functions And Properties"

    ' ******************************************************************************************
    '
    ' Comportement appele par la barre d objet
    '
    ' ******************************************************************************************
    Sub UpdateMenu()
        ' A runtime error on any statement skips only that statement, so one failing kernel or
        ' control call does not leave the rest of the buttons in their old state.
        On Error Resume Next

        Dim canPaste As Object
        Dim Index As Object
        Dim nSelect As Integer
        Dim ListNameSelect() As String
        Dim Elem As LMHypKernelWrp9.CLMObject
        Dim Access As Boolean
        Dim groupCount, v As Integer
        Dim hasPageElement As Boolean
        Dim CurrentDir As String
        Dim RegKey, RegKey2 As Microsoft.Win32.RegistryKey
        Dim KernelInstance As LMHypKernelWrp9.CLMKernel
        Dim Form As FormDocument
        Dim ChildActive As Boolean

        'Si le formulaire subit une fermeture purge les pending messages
        If m_closing Then Return
        ' Nothing is touched until the form has finished initialising and the element bar exists,
        ' because the last step of this method calls into that bar.
        If Not m_initialise Then
            Exit Sub
        End If
        If m_FormBarListElements Is Nothing Then
            Exit Sub
        End If
        ' ChildActive is true whenever any MDI child is active, even if it has no kernel yet, so
        ' the plain document commands follow it while selection commands use nSelect.
        ChildActive = ActiveMdiChild IsNot Nothing

        ' Defaults for the no-document case: no kernel, empty selection, no page element, no
        ' groups, so every selection-based rule below evaluates to disabled.
        KernelInstance = Nothing
        nSelect = 0
        hasPageElement = False
        groupCount = 0
        ' Scans the selection once: groupCount counts elements whose dllname is LMGRP.DLL and hasPageElement is
        ' set when any element comes from LMPAGE.DLL. Every command below guarded by groupCount = 0 goes
        ' grey as soon as one group is selected.
        If ChildActive Then
            Form = CType(ActiveMdiChild, FormDocument)
            If Form IsNot Nothing Then
                If Form.m_kernel IsNot Nothing Then
                    KernelInstance = Form.m_kernel
                    ' GetNSelect bounds the loop, and the names array is filled by reference, so
                    ' both must describe the same selection.
                    nSelect = Form.m_kernel.GetNSelect
                    KernelInstance.GetListNameSelect(ListNameSelect)
                    For v = 0 To nSelect - 1
                        KernelInstance.GetObjectFromName(ListNameSelect(v), Elem)
                        If Elem IsNot Nothing Then
                            If Elem.dllname = "LMPAGE.DLL" Then
                                hasPageElement = True
                            ElseIf Elem.dllname = "LMGRP.DLL" Then
                                'group
                                groupCount += 1
                            End If
                        End If
                    Next
                End If
            End If
        End If

        ApplicationCommands.Save.Enabled = ChildActive
        ' Any non-zero IsUndoEnable turns this on, while the older menu below needs exactly 1. For
        ' example, a value of 2 enables this command and ribHomeUndo but not C1CmdUndo.
        ApplicationCommands.Undo.Enabled = KernelInstance IsNot Nothing AndAlso KernelInstance.IsUndoEnable <> 0
        ApplicationCommands.PageList.Enabled = ChildActive

        ribFileNewPage2.Enabled = ChildActive


        ribObjPage.Enabled = ChildActive

        ribFileClose2.Enabled = ChildActive
        ribFileSave2.Enabled = ChildActive
        ribFileSaveAs2.Enabled = ChildActive
        ribFilePrint2.Enabled = ChildActive

        ribProjectBackupCreator.Enabled = ChildActive
        ribProjectHomepageLABEL.Enabled = ChildActive
        ribProjectHomepage.Enabled = ChildActive
        ribProjectIndexLABEL.Enabled = ChildActive
        ribProjectIndex.Enabled = ChildActive
        ribProjectLeft.Enabled = ChildActive
        ribProjectCenter.Enabled = ChildActive
        ribProjectRight.Enabled = ChildActive
        ribProjectFTP.Enabled = ChildActive
        ribProjectAdminEnabled.Enabled = ChildActive
        ' The admin user and password fields need both an open document and the admin checkbox
        ' ticked; unticking the box greys them on the next update.
        ribProjectAdminUserLABEL.Enabled = ChildActive And ribProjectAdminEnabled.Checked
        ribProjectAdminUser.Enabled = ChildActive And ribProjectAdminEnabled.Checked
        ribProjectAdminPasswordLABEL.Enabled = ChildActive And ribProjectAdminEnabled.Checked
        ribProjectAdminPassword.Enabled = ChildActive And ribProjectAdminEnabled.Checked

        ' Only as many browser buttons as the preferences list are updated, and the index is also
        ' kept below the control count. With 3 browsers but 2 buttons, only buttons 0 and 1
        ' change.
        For v = 0 To m_preference.GetBrowserCount - 1
            If v < browserGrp.Controls.Count Then
                Dim Btn As Control = browserGrp.Controls(v)
                Btn.Enabled = ChildActive
            End If
        Next
        ' Adding a browser is always allowed; editing or removing needs at least one configured
        ' browser, and neither depends on an open document.
        ribWebAddBrowser.Enabled = True
        ribWebEditBrowser.Enabled = m_preference.GetBrowserCount > 0
        ribWebRemoveBrowser.Enabled = m_preference.GetBrowserCount > 0
        ribWebOptimize.Enabled = ChildActive
        ribWebRebuild.Enabled = ChildActive
        ribWebUpload.Enabled = ChildActive
        ribWebMetatags.Enabled = ChildActive
        ribWebHeaders.Enabled = ChildActive
        ribWebGoogleAnalytics.Enabled = ChildActive
        ribWebSitemap.Enabled = ChildActive

        ' Every item of every navigation bar group follows ChildActive. The cast assumes each
        ' group's ContentControl is an items container.
        For Each NavigationBarGroup As Elegant.Ui.NavigationBarGroup In ribNavBarObjets.Groups
            Dim container As Elegant.Ui.NavigationBarGroupItemsContainer = DirectCast(NavigationBarGroup.ContentControl, Elegant.Ui.NavigationBarGroupItemsContainer)

            For Each item As Elegant.Ui.NavigationBarItem In container.Items
                item.Enabled = ChildActive
            Next
        Next

        'Integration FTPCLIENT, FTPCLIENT2
        'uses registered path of FTPSITEMANAGER and FTPSITEMANAGER2
        'ribbon buttons link FTPSITEMANAGER and FTPSITEMANAGER2 executables
        Access = False
        RegKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\DALSATIX\Install\FTP Site Manager\Path", False)
        ' A Using block on a Nothing key is allowed in Visual Basic and simply disposes nothing,
        ' so a missing key falls through to the Nothing test.
        Using RegKey
            If RegKey IsNot Nothing Then
                ' GetValue(Nothing, "") reads the key's unnamed default value and yields "" when
                ' it is absent, giving a path that starts with a backslash.
                CurrentDir = CType(RegKey.GetValue(Nothing, ""), String)
                CurrentDir += "\FTPSiteManager.exe"
                If File.Exists(CurrentDir) Then
                    Access = True
                End If
            End If
        End Using
        RegKey2 = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\DALSATIX\Install\FTP Site Manager 2\Path", False)
        Using RegKey2
            If RegKey2 IsNot Nothing Then
                CurrentDir = CType(RegKey2.GetValue(Nothing, ""), String)
                CurrentDir += "\FTPSiteManager2.exe"
                If File.Exists(CurrentDir) Then
                    Access = True
                End If
            End If
        End Using

        ribToolsSiteManager.Enabled = Access

        ' Refresh needs at least one selected element that is not a group. With 3 selected and 3
        ' groups it is off; with 3 selected and 2 groups it is on.
        ribSelectRefresh.Enabled = nSelect > 0 AndAlso nSelect > groupCount
        ribSelectDelete.Enabled = nSelect > 0
        ' With exactly one selection the link buttons are first switched off, then switched on
        ' only when the element supports links; the Else branch switches them off otherwise.
        If nSelect = 1 Then
            ribSelectFollowLink.Enabled = False
            ribSelectLink.Enabled = False
            ribHomeLink.Enabled = False
            ' KernelInstance is set here because nSelect can only be 1 when a document kernel was
            ' found above.
            KernelInstance.GetListNameSelect(ListNameSelect)
            If ListNameSelect(0) <> "" Then
                KernelInstance.GetObjectFromName(ListNameSelect(0), Elem)
                If Elem IsNot Nothing Then
                    If Elem.SupportLink Then
                        Dim branch As LMHypKernelWrp9.CLMBranch
                        ribSelectLink.Enabled = True
                        ribHomeLink.Enabled = True
                        Elem.GetBranch(0, branch)
                        ' The link target is upper-cased before the test, so "home.pag" and
                        ' "HOME.PAG" both enable following. A missing branch or another extension
                        ' leaves it off.
                        If branch IsNot Nothing AndAlso branch.LinkTo.ToUpper.EndsWith(".PAG") Then
                            ribSelectFollowLink.Enabled = True
                        Else
                            ribSelectFollowLink.Enabled = False
                        End If
                    End If
                End If
            End If
        Else
            ribSelectFollowLink.Enabled = False
            ribSelectLink.Enabled = False
            ribHomeLink.Enabled = False
        End If

        ' Copy, cut, z-order, grouping and parenting all need a selection with no groups in it.
        ' Align, same-size, spacing and enlarge need at least two elements and no groups.
        ribSelectionCopy.Enabled = nSelect > 0 And groupCount = 0
        ribSelectionCut.Enabled = nSelect > 0 And groupCount = 0
        ribSelectDelete.Enabled = nSelect > 0
        ribSelectAlignTop.Enabled = nSelect > 1 And groupCount = 0
        ribSelectAlignMiddle.Enabled = nSelect > 1 And groupCount = 0
        ribSelectAlignBottom.Enabled = nSelect > 1 And groupCount = 0
        ribSelectAlignLeft.Enabled = nSelect > 1 And groupCount = 0
        ribSelectAlignCenter.Enabled = nSelect > 1 And groupCount = 0
        ribSelectAlignRight.Enabled = nSelect > 1 And groupCount = 0
        ribSelectSameWidth.Enabled = nSelect > 1 And groupCount = 0
        ribSelectSameHeight.Enabled = nSelect > 1 And groupCount = 0
        ribSelectSameSizeBoth.Enabled = nSelect > 1 And groupCount = 0
        ' Centering works on a single element but is refused when a page element is part of the
        ' selection.
        ribSelectCenterHorz.Enabled = (nSelect > 0 And groupCount = 0) AndAlso Not hasPageElement
        ribSelectCenterVert.Enabled = (nSelect > 0 And groupCount = 0) AndAlso Not hasPageElement
        ribSelectSpaceHorz.Enabled = nSelect > 1 And groupCount = 0
        ribSelectSpaceVert.Enabled = nSelect > 1 And groupCount = 0

        ribSelectEnlargeTop.Enabled = nSelect > 1 And groupCount = 0
        ribSelectEnlargeBottom.Enabled = nSelect > 1 And groupCount = 0
        ribSelectEnlargeLeft.Enabled = nSelect > 1 And groupCount = 0
        ribSelectEnlargeRight.Enabled = nSelect > 1 And groupCount = 0

        ribSelectBringToFront.Enabled = nSelect > 0 And groupCount = 0
        ribSelectSendToBack.Enabled = nSelect > 0 And groupCount = 0

        ribSelectAddToGroup.Enabled = nSelect > 0 And groupCount = 0
        ribSelectRemoveFromGroup.Enabled = nSelect > 0 And groupCount = 0

        ribSelectAddToParent.Enabled = nSelect > 0 And groupCount = 0

        'Gallery
        GalleryElements.Enabled = ChildActive
        GalleryImages.Enabled = ChildActive
        GalleryVideos.Enabled = ChildActive
        GallerySounds.Enabled = ChildActive
        GalleryFlashs.Enabled = ChildActive

        ButtonNewPage.Enabled = ChildActive
        ButtonManagePage.Enabled = ChildActive
        ButPageProperties.Enabled = ChildActive
        ButDeviceDetection.Enabled = ChildActive
        ButPassword.Enabled = ChildActive
        GalleryPalette.Enabled = ChildActive
        ButModifyPaletteColors.Enabled = ChildActive


        ribHomeUndo.Enabled = (KernelInstance IsNot Nothing) AndAlso KernelInstance.IsUndoEnable <> 0
        ribHomeCut.Enabled = nSelect > 0 And groupCount = 0
        ribHomeCopy.Enabled = nSelect > 0 And groupCount = 0
        ' The clipboard is checked for the application's own registered format. The result is
        ' combined with ChildActive through late binding, since canPaste is an Object.
        canPaste = VBHelpers.GetClipboardPasteInfo(m_clipboardFormatID)
        ribHomePaste.Enabled = ChildActive And canPaste
        ' Delete is blocked only when the sole selected element is a page element. Two elements
        ' including a page still allow delete.
        ribHomeDelete.Enabled = nSelect > 0 And Not (hasPageElement And nSelect = 1)
        ribHomeSelectAll.Enabled = ChildActive
        ribHomeRefresh.Enabled = ChildActive
        ribHomeReload.Enabled = ChildActive
        ribHomePageWeight.Enabled = ChildActive
        ribHomeCustomCode.Enabled = ChildActive

        'grid
        ribHomeGridActive.Enabled = True
        ribHomeGridVisible.Enabled = True
        ribHomeGridColor.Enabled = True
        ribHomeGridWidth.Enabled = True
        ribHomeGridHeight.Enabled = True

        'delete pages
        If Not ChildActive Then
            ' With no document open, the palette selection and the page gallery are emptied so
            ' they do not show pages of a closed document.
            GalleryPalette.SelectedItem = Nothing
            GallerySelectPage.ItemCategories.Clear()
            GallerySelectPage.Items.Clear()
        End If
        ' Shown only in the pro edition with a French interface language. A language string
        ' shorter than two characters makes Substring raise, and that assignment is then skipped.
        C1CmdElixir.Visible = (VBHelpers.g_isPro And m_lang.Substring(0, 2) = "fr")

        ' The toolbar sub-updates run after the selection state above is known, and before
        ' CheckControlContext.
        UpdateToolbarEditText()
        UpdateToolbarContentAlignment()
        UpdateToolbarRelativeAlignment()
        UpdateToolbarMargin()
        UpdateToolbarPadding()
        UpdateToolbarDimensions()
        UpdateToolbarDocking()
        UpdateToolbarAddToParent()

        ' The older command set is handled separately. Without a document nearly every command is
        ' disabled, but outline, toolbar toggles and toolbar reset stay available.
        If ActiveMdiChild Is Nothing Then
            'File
            C1CmdNewPage.Enabled = False
            C1CmdClose.Enabled = False
            C1CmdProjectProp.Enabled = False
            C1CmdSave.Enabled = False
            C1CmdSaveAs.Enabled = False

            'Preview
            C1CmdPrint.Enabled = False

            'Tools
            C1CmdCleanUp.Enabled = False
            C1CmdSiteMap.Enabled = False
            C1CmdSiteRegen.Enabled = False
            C1CmdDistributeProject.Enabled = False

            C1CmdCheckTime.Enabled = False

            'Edit
            C1CmdUndo.Enabled = False
            C1CmdSelectAll.Enabled = False

            'Selected Elements
            EnableSelectedElementsTools(False, False, 0)

            C1CmdPaste.Enabled = False

            C1CmdLink.Enabled = False
            C1CmdProperties.Enabled = False

            'View
            Index = 0
            ' The View menu is walked from its first link and stops at the first command whose
            ' UserData is Nothing, so only the leading links that carry UserData are switched.
            While Not C1MnuView.CommandLinks(CInt(Index)).Command.UserData Is Nothing
                C1MnuView.CommandLinks(CInt(Index)).Command.Enabled = False
                Index = Index + 1
            End While
            C1CmdRefresh.Enabled = False
            C1CmdShowGrid.Enabled = False
            C1CmdActivateGrid.Enabled = False
            C1CmdViewRegen.Enabled = False
            C1CmdViewPageColor.Enabled = False

            'Insert
            C1CmdBlogCalendar.Enabled = False
            C1CmdBlogViewer.Enabled = False
            C1CmdGalerie.Enabled = False
            C1CmdWebObject.Enabled = False
            C1CmdButton.Enabled = False
            C1CmdImage.Enabled = False
            C1CmdText.Enabled = False
            C1CmdAnim.Enabled = False
            C1CmdSound.Enabled = False
            C1CmdFlash.Enabled = False
            C1CmdFLV.Enabled = False
            C1CmdMenu.Enabled = False
            C1CmdMenuSystem.Enabled = False
            C1CmdBox.Enabled = False
            C1CmdPanel.Enabled = False
            C1CmdLine.Enabled = False
            C1CmdStatus.Enabled = False
            C1CmdCounter.Enabled = False
            C1CmdEstat.Enabled = False
            C1CmdForm.Enabled = False
            C1CmdFormField.Enabled = False
            C1CmdPassword.Enabled = False
            C1CmdGroup.Enabled = False
            C1CmdIFrame.Enabled = False
            C1CmdGoogleMap.Enabled = False
            C1CmdPopup.Enabled = False
            C1CmdTranslate.Enabled = False
            C1CmdTileHorz.Enabled = False
            C1CmdTileVert.Enabled = False
            C1CmdCascade.Enabled = False
            C1CmdIcons.Enabled = False

            C1CmdMetaPage.Enabled = False
            C1CmdMetaProj.Enabled = False
            C1CmdRefreshObjects.Enabled = False
            C1CmdFollowLink.Enabled = False

            'Element Properties Toolbar
            C1CmdTxtBold.Enabled = False
            C1CmdTxtItalic.Enabled = False
            C1CmdTxtUnderline.Enabled = False
            C1CmdTxtColor.Enabled = False
            C1CmdTxtFont.Enabled = False
            C1CmdTxtFontSize.Enabled = False
            C1CmdTxtBullet.Enabled = False
            C1CmdTxtBulletNum.Enabled = False
            C1CmdTxtIndentLeft.Enabled = False
            C1CmdTxtIndentRight.Enabled = False
            C1CmdTxtLeftJusti.Enabled = False
            C1CmdTxtCentered.Enabled = False
            C1CmdTxtRightJusti.Enabled = False
            C1CmdTxtJustified.Enabled = False

            'outline
            C1CmdOutline.Enabled = True

            'toolbar
            C1CmdToolbarPages.Enabled = True
            C1CmdToolbarColors.Enabled = True
            C1CmdToolbarLib.Enabled = True

            'Reset toolbars
            C1CmdResetToolbars.Enabled = True

            'RSS
            C1CmdRSS.Enabled = False

            C1CmdNextLink.Enabled = False

        Else
            Dim DiffCanSee As Boolean = True
            Dim DiffCanFollow As Boolean = True

            C1CmdOutline.Enabled = True

            'toolbar
            C1CmdToolbarPages.Enabled = True
            C1CmdToolbarColors.Enabled = True
            C1CmdToolbarLib.Enabled = True

            'Reset toolbars
            C1CmdResetToolbars.Enabled = True

            'aligning only makes sense with more than one component selected
            If KernelInstance.GetNSelect < 2 Then
                C1SubAlign.Enabled = False
                C1SubEnlarge.Enabled = False
            Else
                C1SubAlign.Enabled = groupCount = 0
                C1SubEnlarge.Enabled = groupCount = 0
            End If

            'Test if links can be created
            KernelInstance.GetListNameSelect(ListNameSelect)
            ' PageSel is true when the first selected name is the page object's name. LinkSel ends
            ' true only if every selected element exists and supports links. With three elements
            ' where the second does not, it is False.
            Dim PageSel As Object = False
            Dim LinkSel As Object = False

            If Not ListNameSelect Is Nothing Then
                ' UBound of an empty names array is -1, so the page test and the link loop are
                ' skipped and both flags stay False.
                If UBound(ListNameSelect) >= 0 Then
                    If ListNameSelect(0) = KernelInstance.GetPageObjectName Then
                        PageSel = True
                    End If
                End If
                For Index = 0 To UBound(ListNameSelect)
                    KernelInstance.GetObjectFromName(ListNameSelect(CInt(Index)), Elem)
                    If Elem Is Nothing Then LinkSel = False : Exit For
                    If Not Elem.SupportLink Then LinkSel = False : Exit For
                    LinkSel = True
                Next Index
            End If

            'Selected Elements
            If KernelInstance.GetNSelect = 0 Then
                ' The selection tools receive the page flag and the group count, so they can apply
                ' the same page and group limits used for the ribbon.
                EnableSelectedElementsTools(False, PageSel, groupCount)
            Else
                EnableSelectedElementsTools(True, PageSel, groupCount)
            End If

            C1CmdNewPage.Enabled = DiffCanSee
            C1CmdClose.Enabled = True

            C1CmdProjectProp.Enabled = DiffCanSee

            C1CmdSave.Enabled = DiffCanSee

            C1CmdSaveAs.Enabled = DiffCanSee

            'Preview
            C1CmdPrint.Enabled = DiffCanSee

            'Tools
            C1CmdCleanUp.Enabled = DiffCanSee
            C1CmdSiteMap.Enabled = DiffCanSee
            C1CmdSiteRegen.Enabled = DiffCanSee
            C1CmdDistributeProject.Enabled = DiffCanSee

            ' Check time and the window arrangement commands depend only on a document being open,
            ' not on DiffCanSee.
            C1CmdCheckTime.Enabled = True

            'Edit
            If KernelInstance.IsUndoEnable = 1 Then
                C1CmdUndo.Enabled = DiffCanSee
            Else
                C1CmdUndo.Enabled = False
            End If
            C1CmdSelectAll.Enabled = DiffCanSee

            'Selected Elements
            C1CmdPaste.Enabled = VBHelpers.GetClipboardPasteInfo(m_clipboardFormatID) And DiffCanSee

            ' Link creation needs every selected element to support links and no groups in the
            ' selection.
            C1CmdLink.Enabled = LinkSel And DiffCanSee And groupCount = 0
            C1CmdProperties.Enabled = KernelInstance.GetNSelect >= 1 And DiffCanSee

            C1CmdMetaPage.Enabled = DiffCanSee
            C1CmdMetaProj.Enabled = DiffCanSee

            'View
            Index = 0
            While Not C1MnuView.CommandLinks(CInt(Index)).Command.UserData Is Nothing
                C1MnuView.CommandLinks(CInt(Index)).Command.Enabled = True
                Index = Index + 1
            End While

            'RSS
            C1CmdRSS.Enabled = DiffCanSee

            'menu
            C1CmdRefresh.Enabled = DiffCanSee
            C1CmdShowGrid.Enabled = DiffCanSee
            ' The grid commands' check marks mirror the preference values: 1 shows checked, and
            ' any other value shows unchecked.
            If m_preference.GridVisible = 1 Then
                C1CmdShowGrid.Checked = True
            Else
                C1CmdShowGrid.Checked = False
            End If
            C1CmdActivateGrid.Enabled = DiffCanSee
            If m_preference.GridActive = 1 Then
                C1CmdActivateGrid.Checked = True
            Else
                C1CmdActivateGrid.Checked = False
            End If
            C1CmdViewRegen.Enabled = DiffCanSee
            C1CmdViewPageColor.Enabled = DiffCanSee

            'Insert
            C1CmdBlogCalendar.Enabled = DiffCanSee
            C1CmdBlogViewer.Enabled = DiffCanSee
            C1CmdGalerie.Enabled = DiffCanSee
            C1CmdWebObject.Enabled = DiffCanSee
            C1CmdButton.Enabled = DiffCanSee
            C1CmdImage.Enabled = DiffCanSee
            C1CmdText.Enabled = DiffCanSee
            C1CmdAnim.Enabled = DiffCanSee
            C1CmdSound.Enabled = DiffCanSee
            C1CmdFlash.Enabled = DiffCanSee
            C1CmdFLV.Enabled = DiffCanSee
            C1CmdMenu.Enabled = DiffCanSee
            C1CmdMenuSystem.Enabled = DiffCanSee
            C1CmdBox.Enabled = DiffCanSee
            C1CmdPanel.Enabled = DiffCanSee
            C1CmdLine.Enabled = DiffCanSee
            C1CmdGroup.Enabled = DiffCanSee
            C1CmdStatus.Enabled = DiffCanSee
            C1CmdCounter.Enabled = DiffCanSee
            C1CmdEstat.Enabled = DiffCanSee
            C1CmdForm.Enabled = DiffCanSee
            C1CmdFormField.Enabled = DiffCanSee
            C1CmdPassword.Enabled = DiffCanSee
            C1CmdIFrame.Enabled = DiffCanSee
            C1CmdGoogleMap.Enabled = DiffCanSee
            C1CmdPopup.Enabled = DiffCanSee
            C1CmdTranslate.Enabled = DiffCanSee

            'Window
            C1CmdTileHorz.Enabled = True
            C1CmdTileVert.Enabled = True
            C1CmdCascade.Enabled = True
            C1CmdIcons.Enabled = True

            'activate the refresh objects command
            Dim canRegen As Boolean
            ' Refresh objects is enabled as soon as one selected element supports regeneration.
            ' The loop stops at the first match, and an empty selection leaves it off.
            KernelInstance.GetListNameSelect(ListNameSelect)
            canRegen = False
            If ListNameSelect IsNot Nothing Then
                For Pos As Integer = 0 To UBound(ListNameSelect)
                    KernelInstance.GetObjectFromName(ListNameSelect(Pos), Elem)
                    If Elem IsNot Nothing Then
                        If Elem.SupportsRegenerate Then
                            canRegen = True
                            Exit For
                        End If
                    End If
                Next Pos
            End If
            C1CmdRefreshObjects.Enabled = canRegen

            'follow link on current selection
            If KernelInstance.GetNSelect = 1 Then
                ' Disabled first, so that a missing element, no link support or no first branch
                ' all leave follow-link off. Only a branch whose target ends in .PAG turns it on.
                C1CmdFollowLink.Enabled = False
                KernelInstance.GetListNameSelect(ListNameSelect)
                If ListNameSelect(0) <> "" Then
                    KernelInstance.GetObjectFromName(ListNameSelect(0), Elem)

                    If Elem IsNot Nothing Then
                        If Elem.SupportLink Then
                            Dim branch As LMHypKernelWrp9.CLMBranch
                            Elem.GetBranch(0, branch)
                            If Not branch Is Nothing Then
                                If branch.LinkTo.ToUpper.EndsWith(".PAG") Then
                                    C1CmdFollowLink.Enabled = True
                                Else
                                    C1CmdFollowLink.Enabled = False
                                End If
                            End If
                        End If
                    End If
                End If
            Else
                C1CmdFollowLink.Enabled = False
            End If

        End If

        ' The element bar is told to re-check its own context last, after every command state
        ' above has been set.
        m_FormBarListElements.CheckControlContext()
    End Sub

    'Check last command line arguments at program start
    'Return a vector of command line arguments which consists of the following
    '   original Command()[0]
    'Return empty vector in case of an error
    Function GetCommandLineArgs() As String()
        ' Returns the whole command line as one string in a single-element array, with no
        ' splitting on spaces. A start with arguments a b gives {"a b"}.
        Dim resu As String
        Dim deli As String = Chr(32)
        Dim vecres() As String

        'Get argument of command current process
        resu = Command()
        'create result vector
        ReDim vecres(0)
        vecres(0) = resu
        ' An empty command line gives Nothing instead of an array, so callers must test for
        ' Nothing before reading element 0.
        If vecres(0) = "" Then vecres = Nothing

        Return vecres
    End Function

#End Region

End Class
