' Menu captions are translated here, and the group commands on the document form are handled.
' LocalizeMenu walks the C1 command-link tree depth first and sets each known command's caption
' from the m_resman resource strings. The group handlers read the kernel's current selection as a
' list of names and look up each object by name. RemoveGroup and RemoveFromGroup put their changes
' between UndoPropertyMarkBegin and UndoPropertyMarkEnd so the changes form one undo step.
' GroupSelectAll adds group children to the selection, then restores each original group's open
' state and refreshes the object tree.
Imports C1.Win.C1Command
Imports LMWebCreatorTxtRes9


Partial Public Class FormDocument
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' mnu is late bound, so the call works on any object that exposes a CommandLinks collection
    ''' with Count and an indexer. That covers the main menu bar and each C1CommandMenu reached
    ''' through recursion.
    ''' </summary>
    Private Sub LocalizeMenu(ByRef mnu As Object)
        Dim CpI As Integer
        Dim item As C1CommandLink

        ' An empty menu gives a range of 0 To -1, so the loop body never runs and nothing is
        ' changed.
        For CpI = 0 To mnu.CommandLinks.Count - 1
            item = mnu.CommandLinks(CpI)

            ' A submenu's own children are captioned before the link that opens the submenu. This
            ' happens because of the recursive call here; the submenu's own caption is then set by
            ' the tests below in the same pass.
            If TypeOf item.Command Is C1CommandMenu Then
                LocalizeMenu(item.Command)
            End If

            ' Each test is a separate If rather than ElseIf, so every comparison runs for every
            ' link. Is compares object references, so only the exact command instances held by the
            ' form match. A command that matches none of the tests keeps the caption it already
            ' had.
            If item.Command Is C1MnuFile Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_FILE"))

            If item.Command Is C1SubRecent Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_FILE_RECENTPROJECT"))
            If item.Command Is C1CmdNewPage Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_FILE_NEWPAGES"))
            If item.Command Is C1CmdProjectProp Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_FILE_PROJECTPROP"))
            If item.Command Is C1CmdOpen Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_FILE_OPEN"))
            If item.Command Is C1CmdSave Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_FILE_SAVE"))
            If item.Command Is C1CmdSaveAs Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_FILE_SAVEAS"))
            If item.Command Is C1CmdClose Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_FILE_CLOSE"))
            If item.Command Is C1CmdPrint Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_FILE_PRINT"))
            If item.Command Is C1CmdPreferences Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_FILE_PREFERENCES"))
            ' Resource keys are looked up by their exact text, so each string here must match the
            ' entry name in the resource file character for character.
            If item.Command Is C1CmdLibManager Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_FILE_LIBMANGAER"))
            If item.Command Is C1CmdExit Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_FILE_EXIT"))
            If item.Command Is C1CmdNewProject Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_FILE_NEWPROJECT"))
            If item.Command Is C1CmdDistributeProject Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_FILE_DISTRIBUTEPOJECT"))

            If item.Command Is C1MnuEdit Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_EDIT"))
            If item.Command Is C1CmdUndo Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_EDIT_UNDO"))
            If item.Command Is C1CmdCut Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_EDIT_CUT"))
            If item.Command Is C1CmdCopy Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_EDIT_COPY"))
            If item.Command Is C1CmdPaste Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_EDIT_PASTE"))
            If item.Command Is C1CmdDelete Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_EDIT_DELETE"))
            If item.Command Is C1CmdLink Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_EDIT_LINK"))
            If item.Command Is C1CmdProperties Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_EDIT_PROPERTIES"))
            If item.Command Is C1CmdSelectAll Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_EDIT_SELECTALL"))

            If item.Command Is C1MnuView Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_VIEW"))
            If item.Command Is C1CmdRefresh Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_VIEW_REFRESH"))
            If item.Command Is C1CmdOutline Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_VIEW_OUTLINE"))
            If item.Command Is C1CmdActivateGrid Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_VIEW_ACTIVATEGRID"))
            If item.Command Is C1CmdShowGrid Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_VIEW_SHOWGRID"))

            If item.Command Is C1SubAddGroup Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_ADD_TO_GROUP"))
            If item.Command Is C1CmdRemoveGroup Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_REMOVE_GROUP"))
            If item.Command Is C1CmdRemoveFromGroup Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_REMOVE_FROM_GROUP"))
            If item.Command Is C1CmdGroupSelectAll Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_GROUP_SELECT_ALL"))

            If item.Command Is C1MnuInsert Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_INSERT"))
            If item.Command Is C1CmdImage Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_INSERT_IMAGE"))
            If item.Command Is C1CmdAnim Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_INSERT_ANIM"))
            If item.Command Is C1CmdText Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_INSERT_TEXT"))
            If item.Command Is C1CmdSound Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_INSERT_SOUND"))
            If item.Command Is C1CmdFlash Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_INSERT_FLASH"))
            If item.Command Is C1CmdButton Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_INSERT_BUTTON"))
            If item.Command Is C1CmdCounter Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_INSERT_COUNTER"))
            If item.Command Is C1CmdEstat Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_INSERT_ESTAT"))
            If item.Command Is C1CmdForm Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_INSERT_FORM"))
            If item.Command Is C1CmdFormField Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_INSERT_FORMFIELD"))
            If item.Command Is C1CmdPassword Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_INSERT_PASSWORD"))
            If item.Command Is C1CmdMenu Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_INSERT_MENU"))
            If item.Command Is C1CmdGroup Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_INSERT_GROUP"))
            If item.Command Is C1CmdMessage Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_INSERT_MESSAGE"))
            If item.Command Is C1CmdMetaPage Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_INSERT_METAPAGE"))
            If item.Command Is C1CmdMetaProject Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_INSERT_METAPROJ"))
            If item.Command Is C1CmdBlogCalendar Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_INSERT_CALENDAR"))
            If item.Command Is C1CmdGalerie Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_INSERT_GALERIE"))

            If item.Command Is C1MnuBlogue Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_BLOG_BLOGRSS"))
            If item.Command Is C1SubCreateBlog Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_BLOG_CREATEBLOG"))
            If item.Command Is C1SubInsertArticle Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_BLOG_INSERTARTICLE"))
            If item.Command Is C1CmdRSS Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_BLOG_RSS"))

            If item.Command Is C1MnuFormat Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_FORMAT"))
            If item.Command Is C1SubAlign Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_FORMAT_ALIGN"))
            If item.Command Is C1SubEnlarge Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_FORMAT_ENLARGE"))
            If item.Command Is C1CmdToFront Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_FORMAT_TOFRONT"))
            If item.Command Is C1CmdToBack Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_FORMAT_TOBACK"))
            ' The four Align commands and the four Enlarge commands below use the same LEFT,
            ' RIGHT, BOTTOM and TOP keys, so both submenus show the same four words.
            If item.Command Is C1CmdAlignLeft Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_FORMAT_LEFT"))
            If item.Command Is C1CmdAlignRight Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_FORMAT_RIGHT"))
            If item.Command Is C1CmdAlignBottom Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_FORMAT_BOTTOM"))
            If item.Command Is C1CmdAlignTop Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_FORMAT_TOP"))
            If item.Command Is C1CmdEnlargeLeft Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_FORMAT_LEFT"))
            If item.Command Is C1CmdEnlargeRight Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_FORMAT_RIGHT"))
            If item.Command Is C1CmdEnlargeBottom Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_FORMAT_BOTTOM"))
            If item.Command Is C1CmdEnlargeTop Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_FORMAT_TOP"))

            If item.Command Is C1MnuWindow Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_WINDOW"))
            If item.Command Is C1SubArrange Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_WINDOW_ARRANGE"))
            If item.Command Is C1CmdTileHorz Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_WINDOW_HORIZONTAL"))
            If item.Command Is C1CmdTileVert Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_WINDOW_VERTICAL"))
            If item.Command Is C1CmdCascade Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_WINDOW_CASCADE"))
            If item.Command Is C1CmdIcons Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_WINDOW_ICONS"))

            If item.Command Is C1MnuHelp Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_HELP"))
            ' The help and about captions contain a %PRODUCTNAME% placeholder. It is replaced with
            ' RES_APPNAME from the second resource manager, m_resman2, so the product name is kept
            ' in one place.
            If item.Command Is C1CmdHelp Then LocalizeMenuItem(item, Replace(m_resman.GetString("RES_MENU_HELP_HELP"), "%PRODUCTNAME%", m_resman2.GetString("RES_APPNAME")))
            If item.Command Is C1CmdFAQ Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_HELP_FAQ"))
            If item.Command Is C1CmdAbout Then LocalizeMenuItem(item, Replace(m_resman.GetString("RES_MENU_HELP_ABOUT"), "%PRODUCTNAME%", m_resman2.GetString("RES_APPNAME")))
            If item.Command Is C1CmdDidact Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_HELP_DIDACT"))
            If item.Command Is C1CmdHowTemplates Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_HELP_HOWTEMPLATES"))
            If item.Command Is C1CmdHowForm Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_HELP_HOWFORM"))
            If item.Command Is C1CmdHowHTML Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_HELP_HOWHTML"))
            If item.Command Is C1CmdHowUploadSite Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_HELP_HOWUPLOADSITE"))
            If item.Command Is C1CmdHowHostSite Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_HELP_HOWHOSTSITE"))
            If item.Command Is C1CmdHowStats Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_HELP_HOWSTATS"))
            ' The key is used exactly as written. It must match the resource entry, not the
            ' command's name.
            If item.Command Is C1CmdWC3Online Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_HELP_WC2ONLINE"))
            If item.Command Is C1CmdUpdate Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_HELP_UPDATE"))
            If item.Command Is C1CmdUpgrade Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_HELP_UPGRADE"))

            If item.Command Is C1CmdTxtBold Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_TEXT_BOLD"))
            If item.Command Is C1CmdTxtUnderline Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_TEXT_UNDERLINE"))
            If item.Command Is C1CmdTxtItalic Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_TEXT_ITALIC"))
            If item.Command Is C1CmdTxtBullet Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_TEXT_BULLET"))
            If item.Command Is C1CmdTxtBulletNum Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_TEXT_BULLETNUM"))
            If item.Command Is C1CmdTxtRightJusti Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_TEXT_RALIGN"))
            If item.Command Is C1CmdTxtLeftJusti Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_TEXT_LALIGN"))
            If item.Command Is C1CmdTxtCentered Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_TEXT_CALIGN"))
            If item.Command Is C1CmdTxtJustified Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_TEXT_JALIGN"))
            If item.Command Is C1CmdTxtIndentLeft Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_TEXT_INDENTLEFT"))
            If item.Command Is C1CmdTxtIndentRight Then LocalizeMenuItem(item, m_resman.GetString("RES_MENU_TEXT_INDENTRIGHT"))

            ' The last few commands use keys without the RES_MENU_ prefix. These may be shared
            ' with non-menu text in the same resource set.
            If item.Command Is C1CmdRefreshObjects Then LocalizeMenuItem(item, m_resman.GetString("RES_REFRESH_OBJECTS"))
            If item.Command Is C1CmdFollowLink Then LocalizeMenuItem(item, m_resman.GetString("RES_FOLLOW_LINK"))
            If item.Command Is C1CmdNextLink Then LocalizeMenuItem(item, m_resman.GetString("RES_TXT_NEXTLINK"))

            If item.Command Is C1SubAddParent Then LocalizeMenuItem(item, m_resman.GetString("RES_ADD_PARENT"))
            If item.Command Is C1CmdAddCreatePanel Then LocalizeMenuItem(item, m_resman.GetString("RES_ADD_NEW_PANEL"))
        Next
    End Sub

    ''' <summary>
    ''' Clicking the form background moves focus to panelPlay first. It then clears the selection
    ''' and the active parent, but only when something is selected.
    ''' </summary>
    Private Sub FormDocument_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            panelPlay.Focus()

            ' The focus change above still happens when nothing is selected. Only the reset and
            ' unselect steps are skipped.
            If m_kernel.GetNSelect = 0 Then Exit Sub
            m_kernel.ResetActiveParent()
            m_kernel.UnSelectAll()
        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Deletes every group object in the current selection. Example: a selection of [A, G1], where
    ''' only G1 is a group, deletes G1 through DeleteOneSelectObjets and leaves A as it is.
    ''' </summary>
    Public Sub C1CmdRemoveGroup_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdRemoveGroup.Click
        If m_kernel.GetNSelect = 0 Then Exit Sub
        Dim lstItems() As Object, i As Integer, ob As LMHypKernelWrp9.CLMObject
        ' GetListNameSelect fills the array ByRef. A Nothing result means there is nothing to
        ' process, and the check stops the handler before any undo mark is opened.
        m_kernel.GetListNameSelect(lstItems)
        If lstItems Is Nothing Then Exit Sub
        ' Every deletion in the loop falls between this begin mark and the end mark below, so one
        ' undo step restores all removed groups.
        m_kernel.UndoPropertyMarkBegin(False)
        For i = 0 To UBound(lstItems)
            m_kernel.GetObjectFromName(lstItems(i), ob)
            ' A name that no longer resolves to an object is skipped through the NextObject label
            ' rather than stopping the loop.
            If ob Is Nothing Then GoTo NextObject
            If ob.isGroup Then
                m_kernel.DeleteOneSelectObjets(ob.objectname)
            End If
NextObject:
        Next i
        m_kernel.UndoPropertyMarkEnd(False)
    End Sub

    ''' <summary>
    ''' Detaches each selected object from the group named in its groupName. The work is done by the
    ''' parent group's GroupRemoveObject, inside one undo step.
    ''' </summary>
    Public Sub C1CmdRemoveFromGroup_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdRemoveFromGroup.Click
        Dim i As Integer

        If m_kernel.GetNSelect = 0 Then Exit Sub
        Dim lstItems() As Object
        Dim ob As LMHypKernelWrp9.CLMObject
        Dim objParent As LMHypKernelWrp9.CLMObject

        m_kernel.GetListNameSelect(lstItems)
        If lstItems Is Nothing Then Exit Sub
        m_kernel.UndoPropertyMarkBegin(False)

        For i = 0 To UBound(lstItems)
            m_kernel.GetObjectFromName(lstItems(i), ob)

            If ob Is Nothing Then Continue For
            ' An empty groupName means the object belongs to no group, so there is nothing to
            ' detach.
            If ob.groupName <> "" Then
                m_kernel.GetObjectFromName(ob.groupName, objParent)

                If objParent Is Nothing Then Continue For
                ' A locked parent group is skipped without any message, so its members stay in the
                ' group while the rest of the selection is still processed.
                If Not objParent.IsLock Then
                    objParent.GroupRemoveObject(ob.objectname)
                End If
            End If
        Next i

        m_kernel.UndoPropertyMarkEnd(False)

        ' The object tree is rebuilt only in group mode, because that is the view that shows group
        ' membership.
        If m_formapp.m_FormBarListElements.UcObjectTree1.GroupMode = True Then
            m_formapp.m_FormBarListElements.UcObjectTree1.ReloadAll()
        End If

    End Sub

    ''' <summary>
    ''' Linear, case-sensitive search for an exact string. An empty array (UBound of -1) returns
    ''' False without looping, but list must not be Nothing, since UBound fails on it.
    ''' </summary>
    Public Function IsInList(ByVal list() As String, ByVal elem As String) As Boolean
        Dim i As Object

        For i = 0 To UBound(list)
            If list(i) = elem Then Return True
        Next i
        Return False

    End Function

    ''' <summary>
    ''' Adds the children of each selected group to the selection. It goes one level deep only,
    ''' because the loop bound ob is fixed before any child is added. Example: a selection of [G1,
    ''' X], where G1 has children [A, X], becomes [G1, X, A]. A is appended at index 2, X is already
    ''' present and is skipped, and ob stays 1.
    ''' </summary>
    Public Sub C1CmdGroupSelectAll_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdGroupSelectAll.Click
        Dim CpI, m As Integer
        Dim i As Object
        Dim ListText() As String
        Dim ListPageWasClosed() As Boolean
        Dim obj As LMHypKernelWrp9.CLMObject
        Dim ChildElements() As String
        Dim ob As Object

        Dim element As LMHypKernelWrp9.CLMObject


        m_kernel.GetListNameSelect(ListText)
        If ListText Is Nothing Then Exit Sub
        ' m is the number of names and also the next free index in ListText, since every append
        ' below writes at m and then increments it.
        m = UBound(ListText) + 1

        ' ReDim with m gives m+1 slots, which is enough for every original entry. Only original
        ' indices 0 to ob are ever written here or read later.
        ReDim ListPageWasClosed(m)

        ' ob keeps the original upper bound. Children added later are neither scanned for their
        ' own children nor given a stored open state.
        ob = UBound(ListText)
        For CpI = 0 To ob
            m_kernel.GetObjectFromName(ListText(CpI), obj)

            If obj Is Nothing Then Continue For
            If obj.isGroup Then
                ' Each original group's IsGroupOpen value is saved by index before the selection
                ' is replaced. The second loop puts it back, so each of these groups ends with the
                ' open state it had before.
                ListPageWasClosed(CpI) = obj.IsGroupOpen
                ' GroupGetChildsName fills ChildElements ByRef. The array is refilled for each
                ' group, so children from an earlier group never carry over.
                obj.GroupGetChildsName(ChildElements)
                For i = 0 To UBound(ChildElements)
                    ' Checking against the growing ListText prevents duplicates. This covers a
                    ' child that was already selected and a child shared by two selected groups.
                    If Not IsInList(ListText, ChildElements(i)) Then
                        ' The array grows by exactly one slot for each new child, keeping the rule
                        ' that m equals its length.
                        ReDim Preserve ListText(m)
                        ListText(m) = ChildElements(i)
                        m += 1
                    End If
                Next i

            End If

        Next CpI

        ' The extended list replaces the kernel's selection in a single call.
        m_kernel.SetListNameSelect(ListText)

        ' Only original indices are revisited. Those entries are unchanged, because new names were
        ' only appended after them.
        For CpI = 0 To ob
            m_kernel.GetObjectFromName(ListText(CpI), element)

            If element Is Nothing Then Continue For
            If element.isGroup Then
                element.IsGroupOpen = ListPageWasClosed(CpI)
            End If
        Next CpI

        ' Visible tree nodes are refreshed so the added selections show, using
        ' ThumbnailRefreshOptions.None.
        m_formapp.m_FormBarListElements.UcObjectTree1.RefreshVisibleNodes(UCObjectTree.ThumbnailRefreshOptions.None, True)
    End Sub

End Class
