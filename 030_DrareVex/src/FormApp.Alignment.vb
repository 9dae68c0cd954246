' Handles the ribbon commands of the main form: rebuilding the docked element panel, drawing and
' applying grid colour swatches, restoring the text colour combo, and writing layout properties
' (content alignment, float and docking, line break, margins, padding) onto the selected objects
' of the active document. Each layout update follows the same path: it stops while m_updatetoolbar
' is set, needs the active MDI child as a FormDocument whose kernel reports the jQuery Mobile
' version, reads the selected names from the kernel, and brackets its edits with
' UndoPropertyMarkBegin and UndoPropertyMarkEnd. Before each object is modified a
' PushUndoModifyObject snapshot is taken, and afterwards ReflectSizeChange and PlaceFloatingBoxs
' lay the page out again. The m_InEvent flags are raised while these edits run. The button
' handlers at the end only map each button to an integer position or a margin side.
Imports System.IO.Directory
Imports System.Resources
Imports System.Windows.Forms
Imports RalreRel.URICreator
Imports LMHypKernelWrp9
Imports LMHypAppWRP9
Imports LMHypTxtWRP9
Imports LMHypPageWRP9
Imports LMHypObject = LMHypKernelWrp9.CLMObject
Imports LMHypKernel = LMHypKernelWrp9.CLMKernel
Imports PageRes9
Imports WebKitBrowser
Imports System.Drawing.Drawing2D
Imports Elegant.Ui
Imports LMHypAntidoteWRP9
Imports GALLETO.GALLETOFramework
Imports Crownwood.Magic.Docking
Imports RalreRel
Imports RalreRel.CustomEvents
Imports System.Web
Partial Public Class FormApp
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Docking content that the toolbar reset puts into the same window as the element list when
    ''' not in jQuery Mobile mode; the reset does not recreate it, so it must already exist when the
    ''' reset runs.
    ''' </summary>
    Public m_cblocs As Content

    ''' <summary>
    ''' Rebuilds the docking layout from scratch: it empties the object tree, removes every docking
    ''' content, builds a new element list form, docks it to the right and binds its tree to the
    ''' kernel of the active document, or to Nothing when no document is open.
    ''' </summary>
    Public Sub ribHomeResetToolbars_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribHomeResetToolbars.Click
        ' remove all contents and windows cw5 compliant
        Dim f As FormDocument

        ' The tree is cleared while it still belongs to the old element form, before that form is
        ' replaced below.
        m_FormBarListElements.UcObjectTree1.ClearAll()

        ' destroy all dockingcontent windows
        Do Until m_manager.Contents.Count = 0
            ' Removing index 0 until the count reaches zero empties the collection no matter how
            ' the list shifts after each removal.
            m_manager.Contents.RemoveAt(0)
        Loop

        ' The new form and the element control both get m_bidonkernel, the same kernel this method
        ' later asks for the jQuery Mobile check.
        m_FormBarListElements = New FormListElements(Me, m_bidonkernel)
        m_UcElement.Init(Me, m_bidonkernel)
        ' add listelements in cwprocommon
        m_clistelements = m_manager.Contents.Add(m_FormBarListElements, m_ResManString.GetString("RES_BARELEMENTS"), ImageList1, 0)
        ' Default size is 550 by 500; in jQuery Mobile mode it is widened to 750 by 500 further
        ' down.
        m_clistelements.DisplaySize = New Size(550, 500)
        m_clistelements.CaptionBar = False
        m_clistelements.CloseButton = True
        m_clistelements.Control.BackColor = SystemColors.Control
        m_clistelements.Control.ForeColor = SystemColors.ControlText
        m_clistelements.CloseButton = False
        m_clistelements.HideButton = False
        m_clistelements.AutoHideSize = New Size(0, 0)

        ' hide view tab
        m_FormBarListElements.cboView.Visible = False
        SetUCtrlTabElementInFormBarListElements()
        ' DirectCast of a null ActiveMdiChild gives Nothing, which leads to the branch that
        ' unbinds the tree.
        f = DirectCast(ActiveMdiChild, FormDocument)
        If f Is Nothing Then
            m_FormBarListElements.UcObjectTree1.SetKernel(Nothing)
        Else
            m_FormBarListElements.UcObjectTree1.SetKernel(f.m_kernel)
        End If
        m_FormBarListElements.UcObjectTree1.SetFormApp(Me)
        If m_bidonkernel.isjQueryMobileVersion() Then
            m_clistelements.DisplaySize = New Size(750, 500)
            m_clistelements.AutoHideSize = New Size(0, 0)
            ' In jQuery Mobile mode the panel is wider and the form runs its own SetupForMC.
            m_FormBarListElements.SetupForMC()
        End If

        ' AddContentWithState returns the window that holds the list; that window is kept in m_wc
        ' so m_cblocs can be added beside it, and redocking is turned off for it.
        m_wc = m_manager.AddContentWithState(m_clistelements, State.DockRight)
        m_wc.RedockAllowed = False
        If Not m_bidonkernel.isjQueryMobileVersion() Then
            ' m_cblocs shares the right-docked window only outside jQuery Mobile mode; in that
            ' mode it is left out of the layout.
            m_manager.AddContentToWindowContent(m_cblocs, m_wc)
        End If

        ' Shown only once all contents are in place, so the window is laid out with its final set
        ' of contents.
        m_manager.ShowAllContents()

        If m_bidonkernel.isjQueryMobileVersion() Then
            ' Runs after ShowAllContents, so the split is applied to the panel at its 750 wide
            ' size and gives the first pane 400 pixels.
            m_FormBarListElements.SplitContainer1.SplitterDistance = 400
        End If
    End Sub

    ''' <summary>
    ''' Owner-draws one item of the grid colour list. The background follows the selection state,
    ''' then a black 30 by 13 rectangle at one pixel in and a 28 by 11 colour fill at two pixels in
    ''' leave a one-pixel black frame around the colour. Any error, such as an r, g or b outside 0
    ''' to 255 making FromArgb throw, is shown in a message box.
    ''' </summary>
    Private Sub ribHomeGridColor_DrawItem(ByVal sender As Object, ByVal e As Elegant.Ui.DrawComboBoxItemEventArgs) Handles ribHomeGridColor.DrawItem
        Dim br As SolidBrush
        Dim textColor As TextColor
        Dim g As Graphics
        Try
            g = e.Graphics

            '  Paint background

            If e.IsSelected Then
                e.PaintSelectedBackground()
            Else
                e.PaintNormalBackground()
            End If

            ' Paint the color.
            textColor = DirectCast(ribHomeGridColor.Items(e.ItemIndex), TextColor)
            ' Each TextColor component goes through CInt, and FromArgb needs each of the three
            ' values to lie in 0 to 255.
            br = New SolidBrush(Drawing.Color.FromArgb(CInt(textColor.r), CInt(textColor.g), CInt(textColor.b)))
            g.FillRectangle(Brushes.Black, e.Bounds.X + 1, e.Bounds.Y + 1, 30, 13)
            g.FillRectangle(br, e.Bounds.X + 2, e.Bounds.Y + 2, 28, 11)
            ' A new brush is made for every item drawn, so it is disposed here.
            br.Dispose()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Paints the face of the closed grid colour combo: a background across the swatch area, then a
    ''' small framed swatch of the selected colour, or gray when the control is disabled.
    ''' </summary>
    Private Sub ribHomeGridColor_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles ribHomeGridColor.Paint
        Dim br As SolidBrush
        Dim textColor As TextColor
        Dim g As Graphics
        Dim rcSwatch As Rectangle

        Try

            ' 15 is a pixel width here. For a control 120 wide with
            ' left padding 4, the swatch area starts at x 5 and is 101 wide, with a height two
            ' less than the control's.
            rcSwatch = New Rectangle(1 + Me.ribHomeGridColor.Padding.Left, 1, Me.ribHomeGridColor.Width - 15 - Me.ribHomeGridColor.Padding.Left, Me.ribHomeGridColor.Height - 2)
            g = e.Graphics

            '  Paint the background, both for the normal state and for the disabled state.

            If Me.ribHomeGridColor.Enabled Then
                ' Enabled uses AliceBlue; disabled uses a fixed opaque light blue with 229, 239,
                ' 250.
                g.FillRectangle(Brushes.AliceBlue, rcSwatch)
            Else
                Using brBack As New SolidBrush(Drawing.Color.FromArgb(255, 229, 239, 250))
                    g.FillRectangle(brBack, rcSwatch)
                End Using
            End If

            '  Paint the color

            textColor = DirectCast(Me.ribHomeGridColor.SelectedItem, TextColor)

            ' With no selected item only the background is painted.
            If textColor Is Nothing Then Return

            If Me.ribHomeGridColor.Enabled Then   ' Paint the color for the enabled state.
                br = New SolidBrush(Drawing.Color.FromArgb(CInt(textColor.r), CInt(textColor.g), CInt(textColor.b)))
            Else   ' Paint the color for the disabled state.
                br = DirectCast(Brushes.Gray, SolidBrush)
            End If

            ' For a control 24 high with left padding 4, rcSwatch is (5, 1, w, 22), so the fill
            ' covers x 9 to 23 and y 5 to 18. The outline, drawn one pixel larger since
            ' DrawRectangle includes its end pixels, spans x 8 to 24 and y 4 to 19 and frames the
            ' fill exactly.
            g.FillRectangle(br, rcSwatch.X + 4, rcSwatch.Y + 4, 15, rcSwatch.Height - 8)
            g.DrawRectangle(Pens.Black, rcSwatch.X + 3, rcSwatch.Y + 3, 16, rcSwatch.Height - 7)
            ' Brushes.Gray is a shared system brush and must not be disposed; only the brush made
            ' for the enabled state is released.
            If Not br Is Brushes.Gray Then br.Dispose()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Stores the chosen grid colour in the preferences, saves them and passes them to the kernel
    ''' of every open document, then repaints each document's play panel so the grid shows the new
    ''' colour.
    ''' </summary>
    Private Sub ribHomeGridColor_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribHomeGridColor.SelectedIndexChanged
        Dim d As FormDocument
        Dim i As Integer
        Dim c As TextColor

        ' While m_updatetoolbar is set, index changes come from syncing the toolbar and must not
        ' write the preferences.
        If (m_updatetoolbar) Then
            Exit Sub
        End If

        ' An index of -1 means no item, so there is no colour to store.
        If (ribHomeGridColor.SelectedIndex = -1) Then
            Exit Sub
        End If

        c = DirectCast(ribHomeGridColor.SelectedItem, TextColor)

        m_preference.GridColorR = CInt(c.r)
        m_preference.GridColorG = CInt(c.g)
        m_preference.GridColorB = CInt(c.b)
        m_preference.Save()

        ' Every MDI child is cast to FormDocument, so each child here is expected to be one.
        For i = 0 To Me.MdiChildren.Length - 1
            d = DirectCast(Me.MdiChildren(i), FormDocument)
            m_preference.SetKenelPreference(d.m_kernel)
            d.panelPlay.Refresh()
        Next
    End Sub

    ''' <summary>
    ''' Asks the first selected object of the active document to reset its text formatting by
    ''' raising TTB_RESETTEXT; any other selected objects are left as they are.
    ''' </summary>
    Private Sub ribTextStripEncoding_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribTextStripEncoding.Click
        Dim form As FormDocument
        Dim listselect() As String
        Dim kobj As LMHypObject

        If (ActiveMdiChild Is Nothing) Then
            Exit Sub
        End If

        form = DirectCast(ActiveMdiChild, FormDocument)

        ' GetListNameSelect fills listselect by reference; it may come back Nothing or empty when
        ' nothing is selected.
        form.m_kernel.GetListNameSelect(listselect)
        If listselect Is Nothing OrElse listselect.Length = 0 Then Exit Sub
        form.m_kernel.GetObjectFromName(listselect(0), kobj)

        If kobj Is Nothing Then Exit Sub
        kobj.RaiseTextToolbarEvent(TTB_RESETTEXT, 0)
    End Sub

    Private Sub ribProjectBackupCreator_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribProjectBackupCreator.Click
        MsgBox("TODO: Importer le dialogue de WC5 et terminer de coder la fonctionnalité")
    End Sub

    ''' <summary>
    ''' This handler and the two after it recompute the open project button whenever the recent
    ''' list, the second list or the open tab changes.
    ''' </summary>
    Private Sub ListViewRecent_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewRecent.SelectedIndexChanged
        CheckOpenProjectButtonState()
    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        CheckOpenProjectButtonState()
    End Sub

    Private Sub ribTabControlOpen_SelectedTabPageChanged(ByVal sender As Object, ByVal e As Elegant.Ui.TabPageChangedEventArgs) Handles ribTabControlOpen.SelectedTabPageChanged
        CheckOpenProjectButtonState()
    End Sub

    Private Sub ribButRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribButRefresh.Click
        UcExplorerBrowser1.RefreshCurrentNode()
    End Sub

    Private Sub ribTextColorCombo_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribTextColorCombo.DropDown
        ' The selection is saved before the list opens so DropDownClosed can restore it. For
        ' example, index 3 is saved and cleared; closing without a pick sets it back to 3, while
        ' picking item 5 keeps 5.
        m_oldTextColorSel = ribTextColorCombo.SelectedIndex

        ' Set index -1 in order to remove the outline from the checked item.
        ribTextColorCombo.SelectedIndex = -1
    End Sub

    Private Sub ribTextColorCombo_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribTextColorCombo.DropDownClosed
        If (ribTextColorCombo.SelectedIndex = -1) Then
            ' Restore the index, which is -1 if no color was selected.
            ribTextColorCombo.SelectedIndex = m_oldTextColorSel
        End If
    End Sub

    ''' <summary>
    ''' Sets the content alignment of a container. It walks up from obj to the first ancestor that
    ''' can be a parent, records position in its IsChildsAlign, and gives every child the float for
    ''' that position: 0, 1 and 2 give LEFT, 3 gives RIGHT, and any other value leaves _float at the
    ''' enum's zero value. Because obj is ByRef, the caller's reference ends up on that container.
    ''' </summary>
    Private Sub SetContentAlignment(ByRef obj As LMHypObject, ByVal position As Integer)
        Dim _float As FLOAT
        Dim i As Integer
        Dim strTabName() As String
        Dim kObjChilds As LMHypObject
        Dim docform As FormDocument
        If (m_updatetoolbar = True) Then
            Exit Sub
        End If

        ' Callers have already checked that the active document and its kernel exist.
        docform = DirectCast(ActiveMdiChild(), FormDocument)

        If (docform.m_kernel Is Nothing) Then
            Exit Sub
        End If
        If (docform.m_kernel.isjQueryMobileVersion() = False) Then
            Exit Sub
        End If
        ' The climb ends only at an object whose IsCanBeParent is true, so an object that is
        ' itself a container is used as it is.
        Do While (obj.IsCanBeParent = False)
            obj = obj.GetParentObject
        Loop

        m_InEventContentAlignmentToolbar = True
        ' The container is snapshotted before its IsChildsAlign changes, and each child is
        ' snapshotted below before its floating changes, so undo covers both.
        docform.m_kernel.PushUndoModifyObject(obj, True)

        obj.GetChildsName(strTabName)
        Select Case position
            Case 0
                _float = FLOAT.LEFT
            Case 1
                _float = FLOAT.LEFT
            Case 2
                _float = FLOAT.LEFT
            Case 3
                _float = FLOAT.RIGHT
        End Select
        obj.IsChildsAlign = position
        For i = 0 To UBound(strTabName)
            ' Child names come from GetChildsName; a name the kernel cannot resolve gives Nothing
            ' and is skipped.
            docform.m_kernel.GetObjectFromName(strTabName(i), kObjChilds)
            If Not (kObjChilds Is Nothing) Then
                docform.m_kernel.PushUndoModifyObject(kObjChilds, True)
                kObjChilds.floating = CInt(_float)
            End If
        Next

        ' Size changes are pushed from the container first, then floating boxes are placed once
        ' for the whole document.
        docform.m_kernel.ReflectSizeChange(obj.objectname)
        docform.m_kernel.PlaceFloatingBoxs()
        m_InEventContentAlignmentToolbar = False
    End Sub

    ''' <summary>
    ''' Applies content alignment to each selected object whose NeedContentAlignmentToolbar is 1.
    ''' The click handlers pass 0 for none, 1 for left, 2 for center and 3 for right. All the
    ''' per-object snapshots fall between one UndoPropertyMarkBegin and UndoPropertyMarkEnd pair.
    ''' </summary>
    Private Sub UpdateContentAlignment(ByVal position As Integer)
        Dim listselect() As String
        Dim obj As LMHypObject
        Dim kname As String


        If (m_updatetoolbar = True) Then
            Exit Sub
        End If

        Dim docform As FormDocument
        docform = DirectCast(ActiveMdiChild(), FormDocument)

        If (docform Is Nothing) OrElse (docform.m_kernel Is Nothing) Then
            Exit Sub
        End If
        If (docform.m_kernel.isjQueryMobileVersion() = False) Then
            Exit Sub
        End If

        ' Si on change le float des éléments enfants ne pas passer par dans la commande mais par le kernel
        ' This puts undo information on the screen
        docform.m_kernel.GetListNameSelect(listselect)
        If listselect Is Nothing Then
            Exit Sub
        End If
        docform.m_kernel.UndoPropertyMarkBegin(True)
        For Each kname In listselect
            docform.m_kernel.GetObjectFromName(kname, obj)
            If (Not (obj Is Nothing)) Then
                If (obj.NeedContentAlignmentToolbar = 1) Then
                    SetContentAlignment(obj, position)
                End If
            End If
        Next
        docform.m_kernel.UndoPropertyMarkEnd(True)
    End Sub

    ''' <summary>
    ''' Applies content alignment to the parent of each selected object instead of the object
    ''' itself; SetContentAlignment climbs further when that parent cannot hold children. When two
    ''' selected objects share a parent, that parent is aligned twice and snapshotted each time.
    ''' </summary>
    Private Sub UpdateParentAlignment(ByVal position As Integer)
        Dim listselect() As String
        Dim obj As LMHypObject
        Dim objParent As LMHypObject
        Dim kname As String


        If (m_updatetoolbar = True) Then
            Exit Sub
        End If

        Dim docform As FormDocument
        docform = DirectCast(ActiveMdiChild(), FormDocument)

        If (docform Is Nothing) OrElse (docform.m_kernel Is Nothing) Then
            Exit Sub
        End If
        If (docform.m_kernel.isjQueryMobileVersion() = False) Then
            Exit Sub
        End If

        m_InEventParentAlignmentToolbar = True
        ' Si on change le float des éléments enfants ne pas passer par dans la commande mais par le kernel
        docform.m_kernel.GetListNameSelect(listselect)
        If listselect Is Nothing Then
            ' The flag is cleared on this early exit as well, so it never stays raised after the
            ' method returns.
            m_InEventParentAlignmentToolbar = False
            Exit Sub
        End If
        docform.m_kernel.UndoPropertyMarkBegin(True)
        For Each kname In listselect
            docform.m_kernel.GetObjectFromName(kname, obj)
            objParent = obj.GetParentObject()

            If Not (objParent Is Nothing) Then
                SetContentAlignment(objParent, position)
            End If
        Next
        docform.m_kernel.UndoPropertyMarkEnd(True)
        m_InEventParentAlignmentToolbar = False
    End Sub

    ''' <summary>
    ''' Changes float, docking or line break for the selection, but only when every selected object
    ''' has NeedRelativeAlignmentToolbar nonzero; otherwise nothing is touched. Positions: 0
    ''' undocks, 1 floats left, 2 floats right, 3 sets DockInParent 1, 4 sets DockInParent 2, and 5
    ''' sets clear to 3 or 0 depending on whether the line break button is pressed.
    ''' </summary>
    Private Sub UpdateRelativeAlignment(ByVal position As Integer)
        Dim listselect() As String
        Dim obj As LMHypObject
        Dim kname As String
        Dim docform As FormDocument
        Dim _float As FLOAT
        Dim objParent As LMHypObject
        Dim j As Integer, siblingNames() As String
        Dim objitem As LMHypObject
        Dim allAcceptToolbar As Boolean
        Dim newClear As Integer, newDockInParent As Integer


        If (m_updatetoolbar = True) Then
            Exit Sub
        End If

        docform = DirectCast(ActiveMdiChild(), FormDocument)

        If (docform Is Nothing) OrElse (docform.m_kernel Is Nothing) Then
            Exit Sub
        End If
        If (docform.m_kernel.isjQueryMobileVersion() = False) Then
            Exit Sub
        End If

        ' Si on change le float des éléments enfants ne pas passer par dans la commande mais par le kernel 
        docform.m_kernel.GetListNameSelect(listselect)
        If listselect Is Nothing Then
            Exit Sub
        End If
        allAcceptToolbar = True
        For Each kname In listselect
            docform.m_kernel.GetObjectFromName(kname, obj)
            If obj.NeedRelativeAlignmentToolbar = 0 Then
                allAcceptToolbar = False
                Exit For
            End If
        Next
        If allAcceptToolbar = False Then
            Exit Sub
        End If

        m_InEventRelativeAlignmentToolbar = True
        m_InEventDockingToolbar = True
        docform.m_kernel.UndoPropertyMarkBegin(True)
        For Each kname In listselect
            docform.m_kernel.GetObjectFromName(kname, obj)
            docform.m_kernel.PushUndoModifyObject(obj, True)

            ' Each object starts from its current floating, DockInParent and clear, so the values
            ' a position does not change are written back as they were.
            _float = CType(obj.floating, FLOAT)
            newDockInParent = obj.DockInParent
            newClear = obj.clear
            Select Case position
                Case 0
                    newDockInParent = 0
                Case 1
                    _float = FLOAT.LEFT
                Case 2
                    _float = FLOAT.RIGHT
                Case 3
                    newDockInParent = 1
                Case 4
                    newDockInParent = 2
                Case 5
                    If (ribRelativeAlignmentLineBreak.Pressed) Then
                        newClear = 3
                    Else
                        newClear = 0
                    End If
            End Select
            ' Floating a child left or right sets the parent's IsChildsAlign to 0, so the parent
            ' no longer records a content alignment.
            If (position = 1) Or (position = 2) Then
                objParent = obj.GetParentObject()
                objParent.IsChildsAlign = 0
            End If

            ' A docked object, whether newly docked or docked already, is forced to float LEFT at
            ' full width with all margins zero. Any sibling docked at the same value is undocked
            ' after its own snapshot, so each dock value holds at most one child. For example,
            ' docking A to top while sibling B has DockInParent 1 leaves B at 0 and A at 1.
            If (newDockInParent <> 0) Then
                _float = FLOAT.LEFT
                obj.IsFullWidth = True
                obj.margin = 0
                obj.margin_bottom = 0
                obj.margin_left = 0
                obj.margin_right = 0
                obj.margin_top = 0
                objParent = obj.GetParentObject()
                objParent.GetChildsName(siblingNames)
                For j = 0 To UBound(siblingNames)
                    docform.m_kernel.GetObjectFromName(siblingNames(j), objitem)
                    If ((Not objitem Is Nothing) And (objitem.DockInParent = newDockInParent)) Then
                        docform.m_kernel.PushUndoModifyObject(objitem, True)
                        objitem.DockInParent = 0
                    End If
                Next
            End If

            ' Written after the sibling loop, which also visits obj itself and may have set its
            ' DockInParent to 0; this line restores the new value.
            obj.floating = CInt(_float)
            obj.DockInParent = newDockInParent
            obj.clear = newClear

            docform.m_kernel.ReflectSizeChange(obj.objectname)
        Next
        ' Floating boxes are placed once after every object has had its size change pushed.
        docform.m_kernel.PlaceFloatingBoxs()
        ' This puts undo information on the screen
        docform.m_kernel.UndoPropertyMarkEnd(True)
        m_InEventRelativeAlignmentToolbar = False
        m_InEventDockingToolbar = False
    End Sub

    ''' <summary>
    ''' Sets one side of the margin on each selected object whose NeedMarginToolbar is true, taking
    ''' a snapshot first. Errors inside the edit are swallowed, so a failing object does not stop
    ''' the rest of the selection.
    ''' </summary>
    Private Sub UpdateMargin(ByVal marginType As MARGIN_TYPE, ByVal value As Integer)
        Dim listselect() As String
        Dim obj As LMHypObject
        Dim kname As String


        If (m_updatetoolbar = True) Then
            Exit Sub
        End If

        Dim docform As FormDocument
        docform = DirectCast(ActiveMdiChild(), FormDocument)

        If (docform Is Nothing) OrElse (docform.m_kernel Is Nothing) Then
            Exit Sub
        End If
        If (docform.m_kernel.isjQueryMobileVersion() = False) Then
            Exit Sub
        End If

        ' Si on change le float des éléments enfants ne pas passer par dans la commande mais par le kernel
        ' This puts undo information on the screen
        docform.m_kernel.GetListNameSelect(listselect)
        If listselect Is Nothing Then
            Exit Sub
        End If
        docform.m_kernel.UndoPropertyMarkBegin(True)

        For Each kname In listselect
            docform.m_kernel.GetObjectFromName(kname, obj)
            If obj.NeedMarginToolbar Then
                m_InEventMarginToolbar = True

                docform.m_kernel.PushUndoModifyObject(obj, True)

                Try
                    Select Case marginType
                        Case MARGIN_TYPE.LEFT
                            obj.margin_left = value
                        Case MARGIN_TYPE.RIGHT
                            obj.margin_right = value
                        Case MARGIN_TYPE.TOP
                            obj.margin_top = value
                        Case MARGIN_TYPE.BOTTOM
                            obj.margin_bottom = value
                    End Select
                    docform.m_kernel.ReflectSizeChange(obj.objectname)

                    If (obj.floating <> 0) Then
                        ' CObj makes this call late bound, so PlaceFloatingBoxs is looked up at
                        ' run time on the object's own type; a failure there ends in the empty
                        ' Catch.
                        CObj(obj).PlaceFloatingBoxs()
                    End If
                Catch ex As Exception

                End Try
                ' Outside the Try, so the size change is pushed again even when a step above
                ' threw.
                docform.m_kernel.ReflectSizeChange(obj.objectname)
            End If


        Next
        docform.m_kernel.PlaceFloatingBoxs()
        docform.m_kernel.UndoPropertyMarkEnd(True)
        m_InEventMarginToolbar = False
    End Sub

    ''' <summary>
    ''' Same path as UpdateMargin but for padding: each selected object whose NeedPaddingToolbar is
    ''' true gets a snapshot, then the side set to value, then a size change, with errors swallowed
    ''' per object. The padding flag stays raised for the whole loop.
    ''' </summary>
    Private Sub UpdatePadding(ByVal paddingType As PADDING_TYPE, ByVal value As Integer)
        Dim listselect() As String
        Dim obj As LMHypObject
        Dim kname As String


        If (m_updatetoolbar = True) Then
            Exit Sub
        End If

        Dim docform As FormDocument
        docform = DirectCast(ActiveMdiChild(), FormDocument)

        If (docform Is Nothing) OrElse (docform.m_kernel Is Nothing) Then
            Exit Sub
        End If
        If (docform.m_kernel.isjQueryMobileVersion() = False) Then
            Exit Sub
        End If

        ' Si on change le float des éléments enfants ne pas passer par dans la commande mais par le kernel
        ' This puts undo information on the screen
        docform.m_kernel.GetListNameSelect(listselect)
        If listselect Is Nothing Then
            Exit Sub
        End If
        docform.m_kernel.UndoPropertyMarkBegin(True)
        m_InEventPaddingToolbar = True
        For Each kname In listselect
            docform.m_kernel.GetObjectFromName(kname, obj)
            If obj.NeedPaddingToolbar Then
                docform.m_kernel.PushUndoModifyObject(obj, True)

                Try
                    Select Case paddingType
                        Case PADDING_TYPE.LEFT
                            obj.padding_left = value
                        Case PADDING_TYPE.RIGHT
                            obj.padding_right = value
                        Case PADDING_TYPE.TOP
                            obj.padding_top = value
                        Case PADDING_TYPE.BOTTOM
                            obj.padding_bottom = value
                    End Select

                    docform.m_kernel.ReflectSizeChange(obj.objectname)

                    If (obj.floating <> 0) Then
                        CObj(obj).PlaceFloatingBoxs()
                    End If
                Catch ex As Exception

                End Try
                ' Outside the Try, so the size change is pushed again even after an exception.
                docform.m_kernel.ReflectSizeChange(obj.objectname)
            End If
        Next
        docform.m_kernel.PlaceFloatingBoxs()
        docform.m_kernel.UndoPropertyMarkEnd(True)
        m_InEventPaddingToolbar = False
    End Sub

#Region "Position (Content alignment)"

    ''' <summary>
    ''' Center passes 2, which SetContentAlignment turns into float LEFT just like left; only the
    ''' IsChildsAlign value stored on the container tells the two apart.
    ''' </summary>
    Private Sub ribContentAlignmentLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribContentAlignmentLeft.Click
        UpdateContentAlignment(1)
    End Sub

    Private Sub ribContentAlignmentCenter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribContentAlignmentCenter.Click
        UpdateContentAlignment(2)
    End Sub

    Private Sub ribContentAlignmentRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribContentAlignmentRight.Click
        UpdateContentAlignment(3)
    End Sub

    Private Sub ribContentAlignmentNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribContentAlignmentNone.Click
        UpdateContentAlignment(0)
    End Sub
#End Region

#Region "Float"

    ''' <summary>
    ''' These handlers pass fixed positions 0 to 5 to UpdateRelativeAlignment, which decodes them in
    ''' its Select Case.
    ''' </summary>
    Private Sub ribRelativeAlignmentNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribRelativeAlignmentNone.Click
        UpdateRelativeAlignment(0)
    End Sub

    Private Sub ribRelativeAlignmentLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribRelativeAlignmentLeft.Click
        UpdateRelativeAlignment(1)
    End Sub

    Private Sub ribRelativeAlignmentRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribRelativeAlignmentRight.Click
        UpdateRelativeAlignment(2)
    End Sub

    Private Sub ribRelativeAlignmentTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribRelativeAlignmentTop.Click
        UpdateRelativeAlignment(3)
    End Sub

    Private Sub ribRelativeAlignmentBottom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribRelativeAlignmentBottom.Click
        UpdateRelativeAlignment(4)
    End Sub

    ''' <summary>
    ''' The button's Pressed state, read inside UpdateRelativeAlignment, decides whether clear
    ''' becomes 3 or 0.
    ''' </summary>
    Private Sub ribRelativeAlignmentLineBreak_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribRelativeAlignmentLineBreak.Click
        'call UpdateRelativeAlignment
        UpdateRelativeAlignment(5)
    End Sub
#End Region

#Region "Margin"

    ''' <summary>
    ''' Convert.ToInt32 on the decimal Value rounds half to even, so 2.5 becomes 2 and 3.5 becomes 4
    ''' before the margin is applied.
    ''' </summary>
    Private Sub ribMarginLeft_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribMarginLeft.ValueChanged
        Dim num As Elegant.Ui.NumericUpDown = DirectCast(sender, Elegant.Ui.NumericUpDown)
        UpdateMargin(MARGIN_TYPE.LEFT, Convert.ToInt32(num.Value))
    End Sub

    Private Sub ribMarginRight_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribMarginRight.ValueChanged
        Dim num As Elegant.Ui.NumericUpDown = DirectCast(sender, Elegant.Ui.NumericUpDown)
        UpdateMargin(MARGIN_TYPE.RIGHT, Convert.ToInt32(num.Value))
    End Sub

    Private Sub ribMarginTop_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribMarginTop.ValueChanged
        Dim num As Elegant.Ui.NumericUpDown = DirectCast(sender, Elegant.Ui.NumericUpDown)
        UpdateMargin(MARGIN_TYPE.TOP, Convert.ToInt32(num.Value))
    End Sub
#End Region

End Class
