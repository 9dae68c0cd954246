' Handles the document window's edit commands, the regrouping of objects, and drag and drop onto
' panelPlay, passing almost all of the work to the shared m_kernel and refreshing the bars owned
' by m_formapp afterwards. Delete and Select All first check whether a single selected object has
' focused text; if so, the command goes to that object's text toolbar instead of the document. The
' panel and reparenting methods open and close kernel undo marks around their edits, push each
' moved object for undo before changing its parent, and then ask the kernel to place the floating
' boxes again. During a drag, DragEnter fills m_dragwi and m_draghi, DragOver passes them to the
' kernel, and DragDrop hands dropped files to FDrop in panel client coordinates.
Imports LMHypKernelWrp9
Imports RalreRel
Imports KernManage
Imports KernelManageObject

Partial Public Class FormDocument
    Inherits System.Windows.Forms.Form


#Region "variables"


#End Region

#Region "FormDocument1"

    Public Sub MenuItemDelete_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdDelete.Click

        ' The text path is considered only when exactly one object is selected; with no selection
        ' or several selected objects, the kernel deletes the selected objects.
        Dim bIsText As Boolean = (m_kernel.GetNSelect = 1)
        Dim listString() As String
        Dim obj As CLMObject

        If bIsText = True Then
            m_kernel.GetListNameSelect(listString)
            m_kernel.GetObjectFromName(listString(0), obj)
            If obj Is Nothing Then
                bIsText = False
            Else
                ' If the single selected object has its text focused, Delete removes text inside
                ' it rather than removing the object itself.
                bIsText = obj.IsTextFocused
            End If
            If bIsText Then
                obj.RaiseTextToolbarEvent(TTB_DELETE, "")
            Else
                ' The elements bar shows a wait cursor during the kernel delete, and its object
                ' tree is then rebuilt so that deleted objects no longer appear in it.
                m_formapp.m_FormBarListElements.Cursor = Cursors.WaitCursor
                m_kernel.DeleteSelectObjets()
                m_formapp.m_FormBarListElements.Cursor = Cursors.Default
                m_formapp.m_FormBarListElements.UcObjectTree1.ReloadAll()
            End If
        Else
            ' Same object deletion as above, used when the selection count is not exactly one.
            m_formapp.m_FormBarListElements.Cursor = Cursors.WaitCursor
            m_kernel.DeleteSelectObjets()
            m_formapp.m_FormBarListElements.Cursor = Cursors.Default
            m_formapp.m_FormBarListElements.UcObjectTree1.ReloadAll()
        End If


    End Sub

    Public Sub MenuItemSelectAll_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdSelectAll.Click

        ' Uses the same single-selection test as Delete, so Select All acts inside the focused
        ' text when there is one and on the document's objects otherwise.
        Dim bIsText As Boolean = (m_kernel.GetNSelect = 1)
        Dim listString() As String
        Dim obj As CLMObject

        If bIsText = True Then
            m_kernel.GetListNameSelect(listString)
            m_kernel.GetObjectFromName(listString(0), obj)
            If obj Is Nothing Then
                bIsText = False
            Else
                bIsText = obj.IsTextFocused
            End If

            If bIsText = False Then
                m_kernel.SelectAllClick()
            Else
                obj.RaiseTextToolbarEvent(TTB_SELECTALL, "")
            End If
        Else
            m_kernel.SelectAllClick()
        End If

    End Sub


    ''' <summary>
    ''' Each align handler passes a virtual-key arrow constant to the kernel as the direction to
    ''' align in.
    ''' </summary>
    Public Sub MenuItemAlignLeft_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdAlignLeft.Click
        m_kernel.AlignClick(VK_LEFT)
    End Sub


    Public Sub MenuItemAlignRight_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdAlignRight.Click
        m_kernel.AlignClick(VK_RIGHT)
    End Sub

    Public Sub MenuItemAlignTop_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdAlignTop.Click
        m_kernel.AlignClick(VK_UP)
    End Sub

    Public Sub MenuItemAlignBottom_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdAlignBottom.Click
        m_kernel.AlignClick(VK_DOWN)
    End Sub

    ''' <summary>
    ''' The enlarge handlers use the same arrow-key convention, calling EnlargeClick instead.
    ''' </summary>
    Public Sub MenuItemEnlargeLeft_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdEnlargeLeft.Click
        m_kernel.EnlargeClick(VK_LEFT)
    End Sub

    Public Sub MenuItemEnlargeRight_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdEnlargeRight.Click
        m_kernel.EnlargeClick(VK_RIGHT)
    End Sub

    Public Sub MenuItemEnlargeTop_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdEnlargeTop.Click
        m_kernel.EnlargeClick(VK_UP)
    End Sub

    Public Sub MenuItemEnlargeBottom_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdEnlargeBottom.Click
        m_kernel.EnlargeClick(VK_DOWN)
    End Sub


    Sub ShowProjectProps2(Optional ByVal tabIndex As Long = 0)
    End Sub

    Public Sub MenuItemProjectProperties_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdProjectProp.Click
    End Sub

    ''' <summary>
    ''' A nonzero state follows whatever link the kernel reports at (mx, my). A zero state opens the
    ''' element properties, either as the popup bar (shown only if it is hidden) or by flashing the
    ''' title in the docked elements bar.
    ''' </summary>
    Public Sub KernelDoubleClick(ByVal mx As Integer, ByVal my As Integer, ByVal state As Integer)
        Try

            If state <> 0 Then
                FollowLink(m_kernel.IsLink(mx, my))
                Exit Sub
            End If
            m_formapp.SetUCtrlTabElementInPopup()
            If m_formapp.m_ShowTabElemInPopup Then
                If m_formapp.m_FormBarElement.Visible = False Then
                    m_formapp.m_FormBarElement.Show(m_formapp)
                    m_formapp.m_FormBarElement.BringToFront()
                End If

            Else
                m_formapp.m_FormBarListElements.FlashElementTitle()
            End If


        Catch ex As System.Exception
            ' Any exception shows a dialog; every result except Cancel ends the application with
            ' End, and Cancel lets it continue.
            Dim f As New FormUnhandledException(ex)
            If f.ShowDialog <> DialogResult.Cancel Then
                End
            End If
        End Try
    End Sub

    ''' <summary>
    ''' The id argument is not read; the handler only refreshes the edit-text toolbar.
    ''' </summary>
    Private Sub TextToolBarMustRefresh(ByVal id As String)
        Try
            m_formapp.UpdateToolbarEditText()
            Return
        Catch ex As System.Exception
            Dim f As New FormUnhandledException(ex)
            If f.ShowDialog <> DialogResult.Cancel Then
                End
            End If
        End Try
    End Sub

#End Region

#Region "FormDocument2"
    '---------------------------------------------------------------------------------------------------
    'add a SyreNix with all selected object in it
    '---------------------------------------------------------------------------------------------------
    '2020 08 26 - all selected object could be in panel but some oother should be added (ok done)
    Public Sub AddObjectsInNewPanel()
        ' These receive the selection's left, top, right and bottom through GetExtentSelection and
        ' become the panel bounds in the non-mobile layout.
        Dim l As Integer = 0
        Dim t As Integer = 0
        Dim r As Integer = 0
        Dim b As Integer = 0

        Dim listString() As String
        Dim objstring As String
        Dim obj As CLMObject
        Dim objparent As CLMObject
        Dim panelname As Object
        Dim panel As SyreNix.OBJPanel
        Dim canAddPanel As Boolean

        Call m_kernel.GetExtentSelection(l, t, r, b)
        Call m_kernel.GetListNameSelect(listString)
        ' An empty selection returns here, before any undo mark has been opened.
        If listString.Count <= 0 Then
            Exit Sub
        End If
        'verify if one obj can be added in a panel
        canAddPanel = False
        ' A panel is created only if at least one selected object has a DLL name other than page,
        ' header or footer, compared case-insensitively; selecting only the page does nothing.
        For Each objstring In listString
            Call m_kernel.GetObjectFromName(objstring, obj)
            If (obj.dllname.ToUpper() <> "LMPAGE.DLL") And (obj.dllname.ToUpper() <> "LMHEADER.DLL") And (obj.dllname.ToUpper <> "LMFOOTER.DLL") Then
                canAddPanel = True
                Exit For
            End If

        Next

        If canAddPanel = False Then
            Exit Sub
        End If

        ' This undo mark has to be closed on every later exit, which is why the failed panel
        ' lookup below ends the mark before returning.
        Call m_kernel.UndoPropertyMarkBegin(False)
        'add a panel
        Call m_kernel.GetObjectFromName(listString(0), obj)
        ' The new panel goes into the parent of the first selected object, or into that object
        ' itself when it has no parent.
        objparent = obj.GetParentObject() '2020 09 08
        If objparent Is Nothing Then objparent = obj
        panelname = m_kernel.AddObjectNoDlgDim0("SyreNix")
        ' The kernel creates the panel by name, and its managed wrapper is then fetched and cast
        ' to OBJPanel so that its properties can be set.
        panel = CType(m_kernelmanage.GetManageObjectFromName(m_kernel, panelname), SyreNix.OBJPanel)
        If panel Is Nothing Then
            Call m_kernel.UndoPropertyMarkEnd(False)
            Exit Sub
        End If

        ' In mobile mode the panel floats with a minimum height of 100 and gets no position.
        ' Otherwise it covers the selection with 20 extra pixels of width; for l=10, t=20, r=110,
        ' b=70 that gives x=10, y=20, w=120, h=50.
        If m_kernel.isjQueryMobileVersion Then
            panel.m_objectwrp.floating = 1
            panel.m_objectwrp.autoheight = True
            panel.m_objectwrp.min_height = 100
        Else
            panel.m_objectwrp.floating = 0
            panel.m_objectwrp.autoheight = True
            panel.m_objectwrp.min_height = 480
            panel.m_objectwrp.x = l
            panel.m_objectwrp.y = t
            panel.m_objectwrp.w = r - l + 20
            panel.m_objectwrp.h = b - t
        End If

        objparent.AddChild(panelname)
        m_kernel.ReflectSizeChange(panelname)

        ' Each selected object is pushed for undo before it is reparented under the panel, so undo
        ' can restore its previous parent.
        For Each objstring In listString
            Call m_kernel.GetObjectFromName(objstring, obj)
            Call m_kernel.PushUndoModifyObject(obj)
            panel.m_objectwrp.AddChild(objstring)
        Next

        Call m_kernel.UndoPropertyMarkEnd(False)

        ' Floating boxes are placed again only after the undo mark is closed.
        m_kernel.PlaceFloatingBoxs()

        ' The object addition have already been pushed in the stack
        m_formapp.m_FormBarListElements.UcObjectTree1.ReloadAll()
    End Sub

    'affichage de toutes les teplates enfants et descendants de obj
    Public Function getDescendantsNames(ByVal objName As String) As ArrayList
        ' Recursive post-order walk: each child's descendants are added before the child. If A
        ' holds B and B holds C, the call for "A" returns [C, B]. The object itself is not
        ' included, and an unknown name yields an empty list.
        Dim objChildren As CLMObject = Nothing
        Dim childernList As New ArrayList

        m_kernel.GetObjectFromName(objName, objChildren)
        If Not objChildren Is Nothing Then
            Dim childsName() As String

            objChildren.GetChildsName(childsName)
            If childsName.Length > 0 Then
                For Each cName In childsName
                    childernList.AddRange(getDescendantsNames(cName))
                    childernList.Add(cName)
                Next
            End If
        End If
        Return childernList
    End Function

    Public Sub insertObjInParent(ByVal objName As String, ByVal newParentName As String, Optional ByVal keepSamePos As Boolean = True)
        ' The descendant list is used to detect a move that would make an object the child of its
        ' own descendant.
        Dim descendantsList As ArrayList = getDescendantsNames(objName)
        Dim obj As CLMObject = Nothing

        m_kernel.GetObjectFromName(objName, obj)
        If obj Is Nothing Then Return
        If descendantsList.Contains(newParentName) Then
            'le nouveau parent est un enfant ou descendant de obj
            'on va lui changer son parent puis inserer obj sur le nouveau parent
            Dim nextParentName As String
            Dim objParent As CLMObject = Nothing

            objParent = obj.GetParentObject
            ' An object without a parent cannot be untangled here, so nothing is moved.
            If objParent Is Nothing Then Return
            ' If the new parent is a direct child it is moved up itself; otherwise the child
            ' branch containing it is moved. With A holding B and B holding C, moving A into C
            ' first moves B into A's parent, then puts A into C.
            nextParentName = newParentName

            Dim childerns() As String
            obj.GetChildsName(childerns)
            If Not childerns.Contains(newParentName) Then
                For Each cName In childerns
                    Dim childDescendantsList As ArrayList = getDescendantsNames(cName)
                    If childDescendantsList.Contains(newParentName) Then
                        nextParentName = cName
                        Exit For
                    End If
                Next
            End If
            insertObjInParent(nextParentName, objParent.objectname)
        End If

        Dim objParentNew As CLMObject = Nothing
        Dim objPage As CLMObject = Nothing
        m_kernel.GetObjectFromName(newParentName, objParentNew)
        If objParentNew Is Nothing Then Return
        ' An object named "Page" must exist, since its DLL name controls the position rule below.
        m_kernel.GetObjectFromName("Page", objPage)
        If objPage Is Nothing Then Return

        ' The undo entry is pushed before AddChild so that it records the old parent.
        m_kernel.PushUndoModifyObject(obj)
        objParentNew.AddChild(objName)

        ' This comparison is case-sensitive, unlike the DLL name test in AddObjectsInNewPanel;
        ' when it matches, positions are always kept.
        If objPage.dllname = "LMPAGE.DLL" Then keepSamePos = True
        If keepSamePos = False Then
            If obj.floating = 0 Then 'si la template est desactivé, ses enfants ne peuvent être positionné en pixel
                obj.x = 0
                obj.y = 0
            End If
        End If
        ' The kernel is told about the size change only after the parent change and any position
        ' reset.
        m_kernel.ReflectSizeChange(objName)
    End Sub

    Public Sub InsertObjectsInParent(ByVal parentname As String)
        Dim listString() As String

        ' The full object list is scanned and filtered by IsSelected, rather than read from the
        ' selection list.
        Call m_kernel.GetListObjectName(listString)
        If listString.Count <= 0 Then
            Exit Sub
        End If

        Dim objpage As CLMObject
        Dim objparent As CLMObject = Nothing

        Call m_kernel.GetObjectFromName("Page", objpage)
        If objpage Is Nothing Then Exit Sub
        m_kernel.GetObjectFromName(parentname, objparent)
        If objparent Is Nothing Then
            Exit Sub
        End If
        m_kernel.UndoPropertyMarkBegin()

        Dim objstring As String
        Dim obj As CLMObject
        For Each objstring In listString
            Call m_kernel.GetObjectFromName(objstring, obj)
            If obj Is Nothing Then Continue For
            If obj.IsSelected = False Then
                Continue For
            End If
            ' Header and footer objects are skipped, and the others are moved without keeping
            ' their positions, all under one undo mark.
            If obj.HeaderFooter <> 0 Then Continue For
            insertObjInParent(objstring, parentname, False)
        Next

        Call m_kernel.UndoPropertyMarkEnd()
        m_kernel.PlaceFloatingBoxs()
    End Sub

    Public Sub MenuItemProperties_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdProperties.Click
        ' Same popup-or-docked choice as the double-click, except that the docked bar also
        ' switches to its element tab.
        If m_formapp.m_ShowTabElemInPopup Then
            If m_formapp.m_FormBarElement.Visible = False Then
                m_formapp.m_FormBarElement.Show(m_formapp)
                m_formapp.m_FormBarElement.BringToFront()
            End If
        Else
            m_formapp.m_FormBarListElements.ActiveTabElement()
            m_formapp.m_FormBarListElements.FlashElementTitle()
        End If
    End Sub

    Public Sub MenuItemLink_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdLink.Click
        Me.m_kernel.LinkClick()
        ' The ribbon pages are refreshed after the link command so that they reflect the new link
        ' state.
        m_formapp.UpdateRibPages()
    End Sub
#End Region

#Region "FormDocument3"

    Private Sub FormDocument_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        FDragOver(e)
    End Sub


    '2018 05 05 bypass the drag here
    '2020 10 27 je depanel_DragOver
    Private Sub panelPlay_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles panelPlay.DragOver
        FDragOver(e)
        ' The drop position reaches the kernel in screen coordinates, together with the size
        ' stored in DragEnter and the floating flag.
        e.Effect = DragDropEffects.Copy

        m_kernel.DragOver(e.X, e.Y, m_dragwi, m_draghi, m_dragfloating)
    End Sub

    Private Sub FormDocument_DragLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not m_kernel Is Nothing Then
            ' The Escape key is sent so the kernel drops its drag state when the drag
            ' leaves without a drop.
            m_kernel.KeyPress(LMKEY.ESCAPEKEY)    'avoid problem, if left and not effective action
        End If
    End Sub

    ''' <summary>
    ''' Both sizes are set to zero, and the file names are not read.
    ''' </summary>
    Private Sub DragGetFileSizeWH(ByVal filenames() As String, ByRef w As Integer, ByRef h As Integer)
        w = 0
        h = 0
    End Sub

    '2020 10 27 je daje panel_DragEnder
    Private Sub panelPlay_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs) Handles panelPlay.DragEnter

        ' GetData returns Nothing when the drag carries no file list, so the size is only set for
        ' file drags.
        Dim FileList() As String = CType(e.Data.GetData(DataFormats.FileDrop), String())

        If FileList IsNot Nothing Then
            DragGetFileSizeWH(FileList, m_dragwi, m_draghi)
        End If

    End Sub

    Private Sub panelPlay_DragLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles panelPlay.DragLeave
        ' Same Escape reset as the form-level handler; the Nothing check covers a form with no
        ' kernel yet.
        If Not m_kernel Is Nothing Then
            m_kernel.KeyPress(LMKEY.ESCAPEKEY)    'avoid problem, if left and not effective action
        End If
    End Sub

    '2018 05 05 move it in new "panelPlay"
    '2020 10 27 je déplace panelPlay_DragDrop
    Private Sub panelPlay_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles panelPlay.DragDrop
        ' The current selection is cleared for every drop, whether or not it carries files.
        Call m_kernel.UnSelectAll()
        Dim FileList() As String = CType(e.Data.GetData(DataFormats.FileDrop), String())
        Dim x As Object
        Dim y As Object

        If FileList IsNot Nothing Then

            ' Converts the screen drop point to panelPlay client coordinates; a screen point of
            ' (500,300) with the panel's client origin at (200,100) gives (300,200).
            Dim point As System.Drawing.Point = New System.Drawing.Point(e.X, e.Y)
            point = Me.panelPlay.PointToClient(point)
            x = point.X
            y = point.Y

            Call FDrop(FileList, CInt(x), CInt(y), False)
        Else
            ' Non-file data is read in the serializable format first, and as Unicode text only
            ' when that is absent.
            Dim ds As Object
            ds = e.Data.GetData(DataFormats.Serializable)
            If ds Is Nothing Then
                ds = e.Data.GetData(DataFormats.UnicodeText)
                If Not ds Is Nothing Then
                    m_kernel.isjQueryMobileVersion()
                End If
            End If

        End If
    End Sub

    Private Sub FormDocument_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        Dim FileList() As String = CType(e.Data.GetData(DataFormats.FileDrop), String())

        ' Unlike the panel drop, this passes the origin (0,0) and True to FDrop, then returns
        ' focus to panelPlay.
        Call FDrop(FileList, 0, 0, True)
        Me.panelPlay.Focus()  '2020 09 07

    End Sub

    Private Sub FDragOver(ByVal e As System.Windows.Forms.DragEventArgs)
        ' Copy is the only effect offered, so dragged data is never moved out of its source.
        e.Effect = DragDropEffects.Copy
    End Sub

#End Region

End Class
