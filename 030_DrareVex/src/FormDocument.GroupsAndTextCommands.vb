' Implements the document form's group commands, page and project metadata dialogs, link
' following, text formatting toggles, object insertion and close confirmation. Nearly every
' handler reads the current selection from m_kernel as a list of names, resolves each name with
' GetObjectFromName and then acts on the resulting CLMObject. Group and parent menu commands carry
' their target object in C1Command.UserData, which AddGroup_Click and AddParent_Click read back
' from the sender. Handlers that change groups reload the object tree only when that tree is in
' group mode.
Imports C1.Win
Imports LMHypKernelWrp9
Partial Public Class FormDocument
    Inherits System.Windows.Forms.Form
#Region "variable"
#End Region

    ''' <summary>
    ''' Returns True as soon as any selected object has a non-empty groupName, meaning it already
    ''' belongs to a group. Return Nothing in a Boolean function yields False, and finishing the
    ''' loop without a match also returns False. So an empty selection, a missing name list or names
    ''' that do not resolve all give False.
    ''' </summary>
    Public Function GroupedObjectSelected() As Boolean
        If m_kernel.GetNSelect = 0 Then Return Nothing
        Dim tabstr() As Object
        Dim i As Integer
        Dim obj As LMHypKernelWrp9.CLMObject
        m_kernel.GetListNameSelect(tabstr)
        If tabstr Is Nothing Then Return Nothing

        For i = 0 To UBound(tabstr)
            m_kernel.GetObjectFromName(tabstr(i), obj)
            If obj Is Nothing Then Continue For
            If obj.groupName <> "" Then
                Return True
            End If
        Next
    End Function

    ''' <summary>
    ''' Same scan as GroupedObjectSelected, but it is true when a selected object is itself a group
    ''' (isGroup), not a member of one.
    ''' </summary>
    Public Function GroupSelected() As Boolean
        If m_kernel.GetNSelect = 0 Then Return Nothing
        Dim tabstr() As Object
        Dim i As Integer
        Dim obj As LMHypKernelWrp9.CLMObject
        m_kernel.GetListNameSelect(tabstr)
        If tabstr Is Nothing Then Return Nothing

        For i = 0 To UBound(tabstr)
            m_kernel.GetObjectFromName(tabstr(i), obj)
            If obj Is Nothing Then Continue For
            If obj.isGroup = True Then
                Return True
            End If
        Next
    End Function

    ''' <summary>
    ''' Rebuilds the group submenu as a fixed new-group entry followed by one command per group
    ''' object in the document. Each group command keeps its CLMObject in UserData for
    ''' AddGroup_Click. Locked groups are shown disabled and get no Click handler.
    ''' </summary>
    Public Sub PopulateGroupMenu(ByRef subMenu As C1.Win.C1Command.C1CommandMenu)
        Dim i As Integer
        Dim name() As String
        Dim obj As LMHypKernelWrp9.CLMObject

        ' Count is read once when the loop starts, so removing index 0 that many times empties the
        ' menu. The Click handler is detached first so discarded commands no longer call
        ' AddGroup_Click.
        For i = 1 To subMenu.CommandLinks.Count
            RemoveHandler subMenu.CommandLinks(0).Command.Click, AddressOf AddGroup_Click
            subMenu.CommandLinks.RemoveAt(0)
        Next

        Dim clcmd As New C1.Win.C1Command.C1CommandLink(Me.C1CmdNewGroup)
        clcmd.Text = m_ResMan.GetString("RES_NEWGROUP")
        subMenu.CommandLinks.Add(clcmd)
        Try
            ' Detaching before attaching keeps exactly one C1CmdNewGroup_Click subscription
            ' however many times the menu is populated. Without it, each rebuild would add another
            ' subscription and one click would run the handler several times.
            RemoveHandler Me.C1CmdNewGroup.Click, AddressOf Me.C1CmdNewGroup_Click
        Catch
        End Try
        AddHandler Me.C1CmdNewGroup.Click, AddressOf Me.C1CmdNewGroup_Click

        m_kernel.GetListObjectName(name)
        If name Is Nothing Then Return

        For i = 0 To UBound(name)
            m_kernel.GetObjectFromName(name(i), obj)
            If obj Is Nothing Then Continue For
            If obj.isGroup Then
                Dim groupCommand As New C1Command.C1Command
                groupCommand.Text = obj.objectname
                groupCommand.UserData = obj
                clcmd = New C1.Win.C1Command.C1CommandLink(groupCommand)
                subMenu.CommandLinks.Add(clcmd)
                If obj.IsLock = True Then
                    groupCommand.Enabled = False
                Else
                    AddHandler groupCommand.Click, AddressOf AddGroup_Click
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Adds the selected objects to the group stored in the sender's UserData. It skips objects
    ''' already in that group, group objects, and the object whose name comes first in the kernel's
    ''' full object list. Example: with list order P, B, C and selection P, B, C where C is a group,
    ''' only B is added.
    ''' </summary>
    Public Sub AddGroup_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs)
        Dim cmd As C1Command.C1Command
        Dim obj As LMHypKernelWrp9.CLMObject
        cmd = sender
        obj = cmd.UserData
        If m_kernel.GetNSelect = 0 Then Return
        Dim i As Integer
        Dim names() As Object
        Dim name As String
        Dim tobj As LMHypKernelWrp9.CLMObject
        m_kernel.GetListObjectName(names)
        If names Is Nothing Then Return
        ' names is reused. It first holds the full object list only to capture its first entry,
        ' then it is overwritten with the selection.
        name = names(0)
        m_kernel.GetListNameSelect(names)
        If names Is Nothing Then Return
        For i = 0 To UBound(names)
            m_kernel.GetObjectFromName(names(i), tobj)
            If tobj Is Nothing Then Continue For
            If tobj.groupName = obj.objectname Then Continue For
            If tobj.isGroup Then Continue For
            If tobj.objectname = name Then Continue For
            obj.GroupAddObject(tobj.objectname)
        Next
        If m_formapp.m_FormBarListElements.UcObjectTree1.GroupMode Then m_formapp.m_FormBarListElements.UcObjectTree1.ReloadAll()
    End Sub

    ''' <summary>
    ''' Uses the filters of AddGroup_Click except the already-member test, which needs a target
    ''' group. Returns True on the first selected object that is neither a group nor the first
    ''' listed object. Otherwise it falls through to False, as it also does for an empty selection.
    ''' </summary>
    Public Function AddGroupEnabled() As Boolean
        If m_kernel.GetNSelect = 0 Then Return False
        Dim i As Integer
        Dim names() As Object
        Dim name As String
        Dim tobj As LMHypKernelWrp9.CLMObject
        m_kernel.GetListObjectName(names)
        If names Is Nothing Then Return False
        name = names(0)
        m_kernel.GetListNameSelect(names)
        If names Is Nothing Then Return False
        For i = 0 To UBound(names)
            m_kernel.GetObjectFromName(names(i), tobj)
            If tobj Is Nothing Then Continue For
            If tobj.isGroup Then Continue For
            If tobj.objectname = name Then Continue For
            Return True
        Next
    End Function

    ''' <summary>
    ''' Creates a new group and fills it with the current selection. It reuses AddGroup_Click by
    ''' putting the new group object into the sender command's UserData.
    ''' </summary>
    Public Sub C1CmdNewGroup_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs)
        Dim groupName As String
        Dim names() As String
        Dim cmd As C1Command.C1Command
        Dim tobj As CLMObject

        ' The begin and end undo marks enclose both the group creation and every GroupAddObject
        ' call made through AddGroup_Click.
        m_kernel.UndoPropertyMarkBegin(False)
        ' The selection is captured before the group object is added and restored with
        ' SetListNameSelect afterwards. This way AddGroup_Click works on the objects that were
        ' selected when the command was clicked.
        m_kernel.GetListNameSelect(names)
        groupName = m_kernel.AddObjectNoDlgDim0("LMGRP")
        ' An empty name means no group object was created. The undo mark is still closed below.
        If groupName <> "" Then
            cmd = sender
            m_kernel.GetObjectFromName(groupName, tobj)
            cmd.UserData = tobj
            m_kernel.SetListNameSelect(names)
            AddGroup_Click(cmd, Nothing)
        End If
        m_kernel.UndoPropertyMarkEnd(False)
        If m_formapp.m_FormBarListElements.UcObjectTree1.GroupMode Then m_formapp.m_FormBarListElements.UcObjectTree1.ReloadAll()
    End Sub

    Public Sub C1CmdGroup_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdGroup.Click
        ' Unlike C1CmdNewGroup_Click, this uses AddObject rather than the NoDlg variant and adds
        ' no members.
        m_kernel.AddObject("LMGRP")
        UpdateCaptionTitle()
        If m_formapp.m_FormBarListElements.UcObjectTree1.GroupMode Then m_formapp.m_FormBarListElements.UcObjectTree1.ReloadAll()
    End Sub

    Public Sub C1CmdMetaPage_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdMetaPage.Click
        Dim tempopage As LMHypPageWRP9.CLMPage
        ' The current page object is looked up by name and passed, with the project, to the tag
        ' dialog. Using disposes the dialog both on the cancel return and on the normal path. The
        ' caption is refreshed only after OK.
        m_kernel.GetObjectFromName(m_kernel.GetPageObjectName, tempopage)
        Using formtag As New FormTagHn(m_project, tempopage)
            If formtag.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Return
        End Using
        UpdateCaptionTitle()
    End Sub

    Public Sub C1CmdMetaProject_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdMetaProject.Click
        Dim tempopage As LMHypPageWRP9.CLMPage
        ' Same flow as C1CmdMetaPage_Click, with the metatags dialog instead.
        m_kernel.GetObjectFromName(m_kernel.GetPageObjectName, tempopage)
        Using formmeta As New FormMetatags(m_project, tempopage)
            If formmeta.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Return
        End Using
        UpdateCaptionTitle()
    End Sub

    Public Sub MenuItemPageProperties()
        m_kernel.PageModifyClick()
        UpdateCaptionTitle()
    End Sub

    Public Sub C1CmdRefreshObjects_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdRefreshObjects.Click
        Dim i As Integer
        Dim names() As Object
        Dim obj As LMHypKernelWrp9.CLMObject
        ' Each selected object that reports SupportsRegenerate is regenerated, while other objects
        ' and unresolvable names are skipped. panelPlay is then repainted to show the results.
        m_kernel.GetListNameSelect(names)
        If names Is Nothing Then Return
        For i = 0 To UBound(names)
            m_kernel.GetObjectFromName(names(i), obj)
            If obj Is Nothing Then Continue For
            If obj.SupportsRegenerate = True Then obj.ReGenerate()
        Next i
        panelPlay.Refresh()
    End Sub

    ''' <summary>
    ''' Updates the ribbon palette and regenerates all kernel objects. Any exception shows
    ''' FormUnhandledException, and unless that dialog returns Cancel, the End statement terminates
    ''' the application at once.
    ''' </summary>
    Private Sub OnPaletteChanged()
        Try
            m_formapp.UpdateRibPalette()
            m_kernel.RegenerateObjects()
        Catch ex As Exception
            Dim formerror As New FormUnhandledException(ex)
            If formerror.ShowDialog <> Windows.Forms.DialogResult.Cancel Then
                End
            End If
        End Try
    End Sub

#Region "text handlers"

    Public Sub C1CmdFollowLink_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdFollowLink.Click
        ' Comparing a String to Nothing with = is also true for "", so an empty menuright_link
        ' falls back to the branch 0 link of the first selected object. A non-empty menuright_link
        ' is followed once and then cleared, so the next click uses the selection again.
        If menuright_link = Nothing Then
            Dim tabstr() As String
            Dim obj As LMHypKernelWrp9.CLMObject
            m_kernel.GetListNameSelect(tabstr)
            If tabstr Is Nothing OrElse tabstr(0) = "" Then Return
            m_kernel.GetObjectFromName(tabstr(0), obj)
            If obj Is Nothing Then Return
            If obj.SupportLink = False Then Return
            Dim branch As LMHypKernelWrp9.CLMBranch
            obj.GetBranch(0, branch)

            FollowLink(branch.LinkTo)
        Else
            FollowLink(menuright_link)
            menuright_link = Nothing
        End If
    End Sub

    Public Sub FollowLink(ByVal link As String)
        ' Only page links are followed, and the test ignores case. For example, "Intro.pag"
        ' becomes "INTRO.PAG" and switches the page, while "site.htm" is ignored.
        If link.ToUpper.EndsWith(".PAG") = False Then Return
        m_formapp.SwitchToPage(link)
    End Sub

    ''' <summary>
    ''' Toggle handlers act on the first selected object only.
    ''' </summary>
    Public Sub C1CmdTxtBold_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdTxtBold.Click
        Dim tabstr() As String
        Dim obj As LMHypKernelWrp9.CLMObject
        Dim sval As String
        m_kernel.GetListNameSelect(tabstr)
        m_kernel.GetObjectFromName(tabstr(0), obj)
        obj.GetTextToolbarState(TTB_BOLD, sval)
        ' Flip rule: "1" becomes "0", and any other state, including "0" or an empty string,
        ' becomes "1". The italic, underline, bullet and numbered-bullet handlers below use the
        ' same rule.
        If sval = "1" Then sval = "0" Else sval = "1"
        obj.RaiseTextToolbarEvent(TTB_BOLD, sval)
    End Sub

    Public Sub C1CmdTxtItalic_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdTxtItalic.Click
        Dim tabstr() As String
        Dim obj As LMHypKernelWrp9.CLMObject
        Dim sval As String
        m_kernel.GetListNameSelect(tabstr)
        m_kernel.GetObjectFromName(tabstr(0), obj)
        obj.GetTextToolbarState(TTB_ITALIC, sval)
        If sval = "1" Then sval = "0" Else sval = "1"
        obj.RaiseTextToolbarEvent(TTB_ITALIC, sval)
    End Sub

    Public Sub C1CmdTxtUnderline_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdTxtUnderline.Click
        Dim tabstr() As String
        Dim obj As LMHypKernelWrp9.CLMObject
        Dim sval As String
        m_kernel.GetListNameSelect(tabstr)
        m_kernel.GetObjectFromName(tabstr(0), obj)
        obj.GetTextToolbarState(TTB_UNDERLINE, sval)
        If sval = "1" Then sval = "0" Else sval = "1"
        obj.RaiseTextToolbarEvent(TTB_UNDERLINE, sval)
    End Sub

    Public Sub C1CmdTxtBullet_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdTxtBullet.Click
        Dim tabstr() As String
        Dim obj As LMHypKernelWrp9.CLMObject
        Dim sval As String
        m_kernel.GetListNameSelect(tabstr)
        m_kernel.GetObjectFromName(tabstr(0), obj)
        obj.GetTextToolbarState(TTB_BULLET, sval)
        If sval = "1" Then sval = "0" Else sval = "1"
        obj.RaiseTextToolbarEvent(TTB_BULLET, sval)
    End Sub

    Public Sub C1CmdTxtBulletNum_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdTxtBulletNum.Click
        Dim tabstr() As String
        Dim obj As LMHypKernelWrp9.CLMObject
        Dim sval As String
        m_kernel.GetListNameSelect(tabstr)
        m_kernel.GetObjectFromName(tabstr(0), obj)
        obj.GetTextToolbarState(TTB_BULLETNUM, sval)
        If sval = "1" Then sval = "0" Else sval = "1"
        obj.RaiseTextToolbarEvent(TTB_BULLETNUM, sval)
    End Sub

    ''' <summary>
    ''' TTB_ALIGNMENT takes alignment as a string: "0" left, "1" centered, "2" right, "3" justified.
    ''' </summary>
    Public Sub C1CmdTxtLeftJusti_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdTxtLeftJusti.Click
        Dim tabstr() As String
        Dim obj As LMHypKernelWrp9.CLMObject
        m_kernel.GetListNameSelect(tabstr)
        m_kernel.GetObjectFromName(tabstr(0), obj)
        obj.RaiseTextToolbarEvent(TTB_ALIGNMENT, "0")
    End Sub

    Public Sub C1CmdTxtCentered_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdTxtCentered.Click
        Dim tabstr() As String
        Dim obj As LMHypKernelWrp9.CLMObject
        m_kernel.GetListNameSelect(tabstr)
        m_kernel.GetObjectFromName(tabstr(0), obj)
        obj.RaiseTextToolbarEvent(TTB_ALIGNMENT, "1")
    End Sub

    Public Sub C1CmdTxtRightJusti_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdTxtRightJusti.Click
        Dim tabstr() As String
        Dim obj As LMHypKernelWrp9.CLMObject
        m_kernel.GetListNameSelect(tabstr)
        m_kernel.GetObjectFromName(tabstr(0), obj)
        obj.RaiseTextToolbarEvent(TTB_ALIGNMENT, "2")
    End Sub

    Public Sub C1CmdTxtJustified_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdTxtJustified.Click
        Dim tabstr() As String
        Dim obj As LMHypKernelWrp9.CLMObject
        m_kernel.GetListNameSelect(tabstr)
        m_kernel.GetObjectFromName(tabstr(0), obj)
        obj.RaiseTextToolbarEvent(TTB_ALIGNMENT, "3")
    End Sub

    ''' <summary>
    ''' TTB_TABULATE takes "0" for indent left and "1" for indent right.
    ''' </summary>
    Public Sub C1CmdTxtIndentLeft_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdTxtIndentLeft.Click
        Dim tabstr() As String
        Dim obj As LMHypKernelWrp9.CLMObject
        m_kernel.GetListNameSelect(tabstr)
        m_kernel.GetObjectFromName(tabstr(0), obj)
        obj.RaiseTextToolbarEvent(TTB_TABULATE, "0")
    End Sub

    Public Sub C1CmdTxtIndentRight_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdTxtIndentRight.Click
        Dim tabstr() As String
        Dim obj As LMHypKernelWrp9.CLMObject
        m_kernel.GetListNameSelect(tabstr)
        m_kernel.GetObjectFromName(tabstr(0), obj)
        obj.RaiseTextToolbarEvent(TTB_TABULATE, "1")
    End Sub

    Private Sub tabControl1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Hands keyboard focus to the kernel when the tab control gains it. m_kernel can be
        ' Nothing here, so it is checked first.
        If m_kernel Is Nothing = False Then m_kernel.SetFocus()
    End Sub

    Public Sub C1CmdNextLink_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdNextLink.Click
        Dim tabstr() As String
        Dim obj As LMHypKernelWrp9.CLMObject
        m_kernel.GetListNameSelect(tabstr)

        ' Checks for both a missing list and an empty array before indexing element 0.
        If tabstr Is Nothing OrElse tabstr.Length = 0 Then Return
        m_kernel.GetObjectFromName(tabstr(0), obj)

        If obj Is Nothing Then Return
        ' TTB_NEXTLINK is raised with no value.
        obj.RaiseTextToolbarEvent(TTB_NEXTLINK, Nothing)
    End Sub

#End Region

    ''' <summary>
    ''' Inserts a "BRISARO" object and registers it in the element list. It then calls
    ''' butFNSelUp_Click on the first control of the element panel's first tab and releases and
    ''' repaints the ribObjVideo ribbon button.
    ''' </summary>
    Public Sub MenuItemAddFLV_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdFLV.Click
        Dim newname As String
        newname = m_kernel.AddObjectNoDlgDim0("BRISARO")
        m_formapp.m_FormBarListElements.AddElement(newname)
        m_kernel.UndoPropertyMarkBegin(False)
        Try


            Dim oControl As Object
            ' oControl is typed Object, so butFNSelUp_Click is resolved by late binding at run
            ' time. A missing tab page, control or member raises an exception, which the Catch
            ' below discards.
            oControl = Me.m_formapp.m_UcElement.TabControl1.TabPages(0).Controls.Item(0)
            If (oControl IsNot Nothing) Then
                oControl.butFNSelUp_Click(Nothing, Nothing)
            End If

            m_formapp.ribObjVideo.Pressed = False
            m_formapp.ribObjVideo.Invalidate()
            m_formapp.ribObjVideo.Update()
            m_formapp.ribObjVideo.Refresh()

        Catch
        Finally
            ' Finally closes the undo mark opened above even when the block throws, so begin and
            ' end calls stay paired.
            m_kernel.UndoPropertyMarkEnd(False)
        End Try
    End Sub

    ''' <summary>
    ''' Adds an object of the given type without a dialog and lists its returned name in the element
    ''' bar. MenuItemAddBox_Click and MenuItemAddLine_Click follow the same two steps.
    ''' </summary>
    Public Sub MenuItemAddMenuSystem_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs)
        Dim newname As String
        newname = m_kernel.AddObjectNoDlgDim0("LMMENUSYSTEM")
        m_formapp.m_FormBarListElements.AddElement(newname)
    End Sub

    Public Sub MenuItemAddBox_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs)
        Dim newname As String
        newname = m_kernel.AddObjectNoDlgDim0("LMBOX")
        m_formapp.m_FormBarListElements.AddElement(newname)
    End Sub

    Public Sub MenuItemAddLine_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs)
        Dim newname As String
        newname = m_kernel.AddObjectNoDlgDim0("LMLINE")
        m_formapp.m_FormBarListElements.AddElement(newname)
    End Sub

#Region "buttons palette handler"

    Private Sub C1CmdResetText_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdResetText.Click
        Dim tabstr() As String
        Dim obj As LMHypKernelWrp9.CLMObject
        m_kernel.GetListNameSelect(tabstr)
        m_kernel.GetObjectFromName(tabstr(0), obj)
        ' TTB_RESETTEXT is raised with the number 0, not a string.
        obj.RaiseTextToolbarEvent(TTB_RESETTEXT, 0)
    End Sub

#End Region

#Region "closing event"

    ''' <summary>
    ''' Closing is allowed by default and also whenever the project, kernel, document or an
    ''' application part is missing. The close is cancelled only when undo is enabled (1) and IsSave
    ''' returns 0, and then m_allowClose is set to False to match.
    ''' </summary>
    Private Sub FormDocument_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
        e.Cancel = False
        m_allowClose = True
        If m_project Is Nothing Then Return
        If m_kernel Is Nothing Then Return
        If m_document Is Nothing Then Return

        If m_formapp Is Nothing Then Return
        If m_formapp.m_FormBarListElements Is Nothing Then Return
        If m_formapp.m_apputil Is Nothing Then Return
        If m_kernel.IsUndoEnable = 1 Then
            Dim saveResult As Object
            saveResult = m_kernel.IsSave
            If saveResult = 0 Then
                e.Cancel = True
                m_allowClose = False
                Return
            End If
        End If
    End Sub

#End Region

    ''' <summary>
    ''' The target parent object travels in the sender command's UserData, as in AddGroup_Click. The
    ''' selection itself is handled by m_formapp.AddSelectionToParent.
    ''' </summary>
    Public Sub AddParent_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs)
        Dim cmd As C1Command.C1Command
        Dim obj As LMHypKernelWrp9.CLMObject
        cmd = sender
        obj = cmd.UserData
        m_formapp.AddSelectionToParent(obj)
    End Sub

    ''' <summary>
    ''' PopulateParentMenu runs on every popup of the parent submenu, just before it is shown.
    ''' </summary>
    Private Sub C1SubAddParent_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles C1SubAddParent.Popup
        PopulateParentMenu()
    End Sub
End Class
