' Ribbon handlers on the main MDI form that pass selection-layout and text-formatting commands to
' the active document window. Each handler gets the active child as a FormDocument and then either
' calls its kernel (m_kernel) directly or runs one of that form's own menu handlers with Nothing
' arguments. The group and parent popups are rebuilt whenever the pointer enters their ribbon
' buttons. Each rebuilt entry is a Button carrying its CLMObject in Tag, and clicking it goes to
' AddGroup_Click or AddParent_Click. The text handlers read a setting from the first selected
' object, set or toggle it, and send it back through RaiseTextToolbarEvent, while m_updatetoolbar
' makes several of them ignore changes made while the toolbar itself is being updated.
Imports System.Drawing.Printing
Imports Elegant.Ui
Imports System.Collections.Generic
Imports System.Drawing
Imports LMWebCreatorPageRes9
Imports La2App
Imports LMUtilRes9
Imports LMHypKernelWrp9

Partial Public Class FormApp
  Inherits System.Windows.Forms.Form


  ''' <summary>
  ''' Aligne verticalement le centre des objets sélectionnés.
  ''' </summary>
  Private Sub ribSelectCenterVert_Click(sender As Object, e As System.EventArgs) Handles ribSelectCenterVert.Click
    ' Every layout handler starts with this guard because the kernel belongs to the active
    ' document form, so without an open document there is nothing to act on.
    If ActiveMdiChild Is Nothing Then Exit Sub
    Dim frmDoc As FormDocument = ActiveMdiChild
    ' Goes straight to the kernel instead of through a document-form menu handler, as the spacing
    ' commands below also do.
    frmDoc.m_kernel.CenterClick(1)
  End Sub

  ''' <summary>
  ''' Ajuste horizontalement l'espace entre les objets sélectionnés.
  ''' </summary>
  Private Sub ribSelectSpaceHorz_Click(sender As Object, e As System.EventArgs) Handles ribSelectSpaceHorz.Click
    If ActiveMdiChild Is Nothing Then Exit Sub
    Dim frmDoc As FormDocument = ActiveMdiChild
    ' Only the first argument differs between the horizontal spacing handler (2) and the vertical
    ' one (1); both pass 5 as the second argument to the kernel.
    frmDoc.m_kernel.SpacingClick(2, 5)
  End Sub

  ''' <summary>
  ''' Ajuste verticalement l'espace entre les objets sélectionnés.
  ''' </summary>
  Private Sub ribSelectSpaceVert_Click(sender As Object, e As System.EventArgs) Handles ribSelectSpaceVert.Click
    If ActiveMdiChild Is Nothing Then Exit Sub
    Dim frmDoc As FormDocument = ActiveMdiChild
    frmDoc.m_kernel.SpacingClick(1, 5)
  End Sub

  ''' <summary>
  ''' Redimensionne haut de l'objet sélectionné.
  ''' </summary>
  Private Sub ribSelectEnlargeTop_Click(sender As Object, e As System.EventArgs) Handles ribSelectEnlargeTop.Click
    If ActiveMdiChild Is Nothing Then Exit Sub
    Dim frmDoc As FormDocument = ActiveMdiChild
    ' Reuses the document form's own menu handler and passes Nothing for sender and event args, so
    ' that handler has to work without them; the other enlarge and z-order handlers follow the
    ' same pattern.
    frmDoc.MenuItemEnlargeTop_Click(Nothing, Nothing)
  End Sub

  ''' <summary>
  ''' Redimensionne bas de l'objet sélectionné.
  ''' </summary>
  Private Sub ribSelectEnlargeBottom_Click(sender As Object, e As System.EventArgs) Handles ribSelectEnlargeBottom.Click
    If ActiveMdiChild Is Nothing Then Exit Sub
    Dim frmDoc As FormDocument = ActiveMdiChild
    frmDoc.MenuItemEnlargeBottom_Click(Nothing, Nothing)
  End Sub

  ''' <summary>
  ''' Redimensionne gauche de l'objet sélectionné.
  ''' </summary>
  Private Sub ribSelectEnlargeLeft_Click(sender As Object, e As System.EventArgs) Handles ribSelectEnlargeLeft.Click
    If ActiveMdiChild Is Nothing Then Exit Sub
    Dim frmDoc As FormDocument = ActiveMdiChild
    frmDoc.MenuItemEnlargeLeft_Click(Nothing, Nothing)
  End Sub

  ''' <summary>
  ''' Redimensionne droite de l'objet sélectionné.
  ''' </summary>
  Private Sub ribSelectEnlargeRight_Click(sender As Object, e As System.EventArgs) Handles ribSelectEnlargeRight.Click
    If ActiveMdiChild Is Nothing Then Exit Sub
    Dim frmDoc As FormDocument = ActiveMdiChild
    frmDoc.MenuItemEnlargeRight_Click(Nothing, Nothing)
  End Sub

  ''' <summary>
  ''' Mettre au premier plan l'objet sélectionné.
  ''' </summary>
  Private Sub ribSelectBringToFront_Click(sender As Object, e As System.EventArgs) Handles ribSelectBringToFront.Click
    If ActiveMdiChild Is Nothing Then Exit Sub
    Dim frmDoc As FormDocument = ActiveMdiChild
    frmDoc.MenuItemBringtoFront_Click(Nothing, Nothing)
  End Sub

  ''' <summary>
  ''' Mettre en arrière plan l'objet sélectionné.
  ''' </summary>
  Private Sub ribSelectSendToBack_Click(sender As Object, e As System.EventArgs) Handles ribSelectSendToBack.Click
    If ActiveMdiChild Is Nothing Then Exit Sub
    Dim frmDoc As FormDocument = ActiveMdiChild
    frmDoc.MenuItemSendtoBack_Click(Nothing, Nothing)
  End Sub

  ''' <summary>
  ''' Ajouter la sélection à un groupe.
  ''' </summary>
  Private Sub ribSelectAddToGroup_Click(sender As Object, e As System.EventArgs) Handles ribSelectAddToGroup.Click
    If ActiveMdiChild Is Nothing Then Exit Sub
    Dim frmDoc As FormDocument = ActiveMdiChild
    ' Adding to an existing group goes through the document's group command; the popup entries
    ' built by RefreshGroupList use AddGroup_Click instead.
    frmDoc.C1CmdGroup_Click(Nothing, Nothing)
  End Sub

  ''' <summary>
  ''' Ajouter la sélection à un nouveau groupe.
  ''' </summary>
  Private Sub ribSelectAddToNewGroup_Click(sender As Object, e As System.EventArgs) Handles ribSelectAddToNewGroup.Click
    If ActiveMdiChild Is Nothing Then Exit Sub
    Dim frmDoc As FormDocument = ActiveMdiChild
    ' The undo mark opened here is closed after the If block whether or not a group was created,
    ' so the begin and end calls always come in pairs.
    frmDoc.m_kernel.UndoPropertyMarkBegin(False)
    Dim newGroupName = ""
    Dim _listoldsel() As String
    ' The selection is captured before the group object is created because creating it may change
    ' the selection, and AddGroup_Click later works on whatever is selected.
    frmDoc.m_kernel.GetListNameSelect(_listoldsel)
    ' An empty returned name is treated as "no group created", and in that case nothing else
    ' happens apart from closing the undo mark.
    newGroupName = frmDoc.m_kernel.AddObjectNoDlgDim0("LMGRP")
    If newGroupName <> "" Then
      ' This Button is never shown; it only imitates a popup entry by carrying the new group in
      ' Tag, so AddGroup_Click can add the members exactly as it does for an existing group.
      Dim oButton As Button = New Button
      Dim obj As CLMObject
      frmDoc.m_kernel.GetObjectFromName(newGroupName, obj)
      oButton.Tag = obj
      ' The old selection is restored before AddGroup_Click runs; otherwise that method would see
      ' the selection as left by the object creation rather than the user's objects.
      frmDoc.m_kernel.SetListNameSelect(_listoldsel)
      AddGroup_Click(oButton, Nothing)
    End If
    frmDoc.m_kernel.UndoPropertyMarkEnd(False)
    ' The object tree is reloaded only in group mode, because only that view shows group
    ' membership.
    If m_FormBarListElements.UcObjectTree1.GroupMode Then m_FormBarListElements.UcObjectTree1.ReloadAll()
  End Sub

  ''' <summary>
  ''' Rafraîchit la liste des groupes.
  ''' </summary>
  Private Sub ribSelectAddToGroup_MouseOverChanged(sender As Object, e As EventArgs) Handles ribSelectAddToGroup.MouseOverChanged
    ' MouseOverChanged fires when the pointer both enters and leaves, so the client-coordinate
    ' test rebuilds the list only while the pointer is inside the bounds; with Width 80, X = 80
    ' already counts as outside.
    Dim p = ribSelectAddToGroup.PointToClient(MousePosition)
    If p.X >= 0 And p.X < ribSelectAddToGroup.Width And p.Y >= 0 And p.Y < ribSelectAddToGroup.Height Then
      RefreshGroupList()
    End If
  End Sub

  Private Sub RefreshGroupList()
    If ActiveMdiChild Is Nothing Then Exit Sub

    Dim frmDoc As FormDocument = ActiveMdiChild
    Dim document As CLMKernel = frmDoc.m_kernel
    Dim ctx As PopupMenu = ribSelectAddToGroup.Popup
    Try

      ' Item 0 stays in place; each later item is a group button from an earlier rebuild, and it
      ' is detached from AddGroup_Click and then removed. Removing the handler from a disabled
      ' button that never had one does nothing.
      While (ctx.Items.Count > 1)

        Dim item As Button = CType(ctx.Items(1), Button)
        RemoveHandler item.Click, New EventHandler(AddressOf AddGroup_Click)
        ctx.Items.RemoveAt(1)
      End While

      ' -----------------------------------------------------
      ' Get groups
      ' -----------------------------------------------------
      Dim liste() As String = Nothing
      Dim _button As Button
      ' GetListObjectName fills liste with every object name in the document; Nothing leaves the
      ' popup with only its first item.
      document.GetListObjectName(liste)
      If liste Is Nothing Then Exit Sub
      For k As Integer = 0 To UBound(liste)
        Dim obj As CLMObject = Nothing
        document.GetObjectFromName(liste(k), obj)
        ' Only groups become entries; locked groups are listed but disabled and get no Click
        ' handler, so objects cannot be added to them from here.
        If obj.isGroup Then
          _button = New Button()
          _button.Text = obj.objectname
          _button.Tag = obj
          ctx.Items.Add(_button)
          If obj.IsLock = True Then
            _button.Enabled = False
          Else
            AddHandler _button.Click, New EventHandler(AddressOf AddGroup_Click)
          End If
        End If
      Next
    Catch

    End Try
  End Sub
  ''' <summary>
  ''' Adds every selected object to the group held in the sender Button's Tag, whether the sender is
  ''' a popup entry or the temporary button from ribSelectAddToNewGroup_Click.
  ''' </summary>
  Sub AddGroup_Click(ByVal sender As Object, ByVal e As EventArgs)
    If ActiveMdiChild Is Nothing Then Exit Sub
    Dim frmDoc As FormDocument = ActiveMdiChild

    Dim i As Integer
    Dim oButton As Button = CType(sender, Button), groupobj As CLMObject = oButton.Tag
    ' With an empty selection there is nothing to add, so the group is left unchanged.
    If frmDoc.m_kernel.GetNSelect() = 0 Then Exit Sub

    Dim ar() As Object, qname As String
    Dim objt As CLMObject
    Dim listQuiz As New List(Of String)

    ' qname is the first name in the document's full object list, and the loop below never adds
    ' the object with that name to a group.
    frmDoc.m_kernel.GetListObjectName(ar)
    If ar Is Nothing Then Exit Sub
    qname = ar(0)

    ' The ar array is reused to hold the selected names and replaces the full list read above.
    frmDoc.m_kernel.GetListNameSelect(ar)
    If ar Is Nothing Then Exit Sub

    ' Missing objects, members already in this group, groups themselves and the qname object are
    ' skipped; for example, a selection {A, G1, B} aimed at G1, with A already in G1, adds only B.
    For i = 0 To UBound(ar)
      frmDoc.m_kernel.GetObjectFromName(ar(i), objt)
      If objt Is Nothing Then Continue For
      If objt.groupName = groupobj.objectname Then Continue For
      If objt.isGroup Then Continue For
      If objt.objectname = qname Then Continue For

      groupobj.GroupAddObject(objt.objectname)
    Next
    ' The tree is refreshed only in group mode, as after creating a new group.
    If m_FormBarListElements.UcObjectTree1.GroupMode Then m_FormBarListElements.UcObjectTree1.ReloadAll()
  End Sub

  ''' <summary>
  ''' Retire la sélection de son groupe.
  ''' </summary>
  Private Sub ribSelectRemoveFromGroup_Click(sender As Object, e As System.EventArgs) Handles ribSelectRemoveFromGroup.Click
    If ActiveMdiChild Is Nothing Then Exit Sub
    Dim frmDoc As FormDocument = ActiveMdiChild
    ' Removing from a group is handled entirely by the document form's own command.
    frmDoc.C1CmdRemoveFromGroup_Click(Nothing, Nothing)
  End Sub

  ''' <summary>
  ''' Both ribbon buttons are wired to this one handler, so clicking either one puts the selection
  ''' into a new panel; the popup entries built by RefreshParentList use AddParent_Click instead.
  ''' </summary>
  Private Sub ribSelectAddToParent_Click(sender As Object, e As EventArgs) Handles ribSelectAddToParent.Click, ribSelectAddToNewPanel.Click
    If ActiveMdiChild Is Nothing Then Exit Sub
    Dim frmDoc As FormDocument = ActiveMdiChild

    frmDoc.AddObjectsInNewPanel()
  End Sub


  ''' <summary>
  ''' Rafraîchit la liste des parents.
  ''' </summary>
  Private Sub ribSelectAddToParent_MouseOverChanged(sender As Object, e As EventArgs) Handles ribSelectAddToParent.MouseOverChanged
    Dim p = ribSelectAddToParent.PointToClient(MousePosition)
    ' This is the same inside-bounds test as for the group button, so leaving the button does not
    ' rebuild the list.
    If p.X >= 0 And p.X < ribSelectAddToParent.Width And p.Y >= 0 And p.Y < ribSelectAddToParent.Height Then
      RefreshParentList()
    End If
  End Sub


  Private Sub RefreshParentList()
    If ActiveMdiChild Is Nothing Then Exit Sub

    Dim frmDoc As FormDocument = ActiveMdiChild
    Dim document As CLMKernel = frmDoc.m_kernel
    Dim ctx As PopupMenu = ribSelectAddToParent.Popup
    Try
      ' The popup is cleared as in RefreshGroupList, keeping item 0 and detaching AddParent_Click
      ' from each generated entry.
      While (ctx.Items.Count > 1)

        Dim item As Button = CType(ctx.Items(1), Button)
        RemoveHandler item.Click, New EventHandler(AddressOf AddParent_Click)
        ctx.Items.RemoveAt(1)
      End While

      ' -----------------------------------------------------
      ' Get parents
      ' -----------------------------------------------------
      Dim sel() As String = {}
      Dim liste() As String = Nothing
      Dim _button As Button
      frmDoc.m_kernel.GetListNameSelect(sel)
      ' With no selection there is nothing to move under a parent, so only the kept item remains.
      If (sel.Length = 0) Then Exit Sub
      document.GetListObjectName(liste)
      If liste Is Nothing Then Exit Sub
      For k As Integer = 0 To UBound(liste)
        Dim obj As CLMObject = Nothing
        document.GetObjectFromName(liste(k), obj)
        ' Candidate parents are objects that accept children and are not selected themselves, so a
        ' selected object is never offered as its own parent; locked candidates appear but are
        ' disabled.
        If obj.IsCanBeParent AndAlso Not sel.Contains(liste(k)) Then
          _button = New Button()
          _button.Text = obj.objectname
          _button.Tag = obj
          ctx.Items.Add(_button)
          If obj.IsLock = True Then
            _button.Enabled = False
          Else
            AddHandler _button.Click, New EventHandler(AddressOf AddParent_Click)
          End If
        End If
      Next
    Catch

    End Try
  End Sub

  ''' <summary>
  ''' Change la fonte du texte.
  ''' </summary>
  Private Sub ribTextFontCombo_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles ribTextFontCombo.SelectedIndexChanged
    ' While m_updatetoolbar is set, the combo is being changed from code, so the change must not
    ' be sent back to the selected object.
    If (Me.m_updatetoolbar) Then Exit Sub

    ' Text containing "-----" is treated as a separator line; choosing it resets the combo to its
    ' first item instead of applying a font.
    If InStr(ribTextFontCombo.Text, "-----") <> 0 Then
      ribTextFontCombo.SelectedIndex = 0
      Exit Sub
    End If


    Dim frmDoc As FormDocument = CType(Me.ActiveMdiChild, FormDocument)
    If frmDoc Is Nothing Then Exit Sub
    Dim bIsSimpleSelection As Boolean
    bIsSimpleSelection = True
    ' The font is applied only when exactly one object is selected and that object asks for the
    ' text toolbar.
    If frmDoc.m_kernel.GetNSelect() <> 1 Then bIsSimpleSelection = False

    'Il y a un seul objet sélectionné
    If bIsSimpleSelection = True Then
      'récupération de l'objet sélectionné
      Dim listSel() As String
      Dim obj As CLMObject
      frmDoc.m_kernel.GetListNameSelect(listSel)
      frmDoc.m_kernel.GetObjectFromName(listSel(0), obj)
      If obj Is Nothing Then
        bIsSimpleSelection = False
      Else
        bIsSimpleSelection = obj.NeedTextToolbar
      End If
      If bIsSimpleSelection = False Then
        Exit Sub
      End If

      Dim bFindFont As Boolean = False, i As Integer
      ' The combo text is compared case-insensitively with every item, so typing "arial" matches a
      ' listed "Arial". The loop continues after a match and compares the rewritten text on later
      ' items.
      For i = 0 To ribTextFontCombo.Items.Count - 1
        If ribTextFontCombo.Text.ToUpper = CStr(ribTextFontCombo.Items(i)).ToUpper Then
          'on renvoie au textblock le nom de la nouvelle fonte
          Dim PhysicalFontName = ConvertToPhysicalFontName(ribTextFontCombo.Text)
          ' m_InEventTextToolbar is set only for the duration of the call that sends the change to
          ' the object.
          m_InEventTextToolbar = True
          obj.RaiseTextToolbarEvent(TTB_FONT, PhysicalFontName)
          m_InEventTextToolbar = False

          'par contre, s'il s'agit d'un changement par setclavier, la fonte
          'affichée doit toujours être exprimée en nom logique
          ribTextFontCombo.Text = ConvertToLogicalFontName(PhysicalFontName)
          bFindFont = True
        End If
      Next
      'si aucun nom n'a été saisi manuellement, on prend la valeur du textblock
      If bFindFont = False Then
        Dim PhysicalFontName As String, LogicFontName
        obj.GetTextToolbarState(TTB_FONT, PhysicalFontName)

        'la fonte affichée doit toujours être exprimée en nom logique
        LogicFontName = ConvertToLogicalFontName(PhysicalFontName)
        ribTextFontCombo.Text = LogicFontName
      End If
    End If
    ' Focus returns to the document window after a font change.
    frmDoc.Focus()
  End Sub

  Private Sub ribTextFontCombo_DropDown(sender As Object, e As EventArgs) Handles ribTextFontCombo.DropDown
    ' The wait cursor stays from the moment the drop-down opens until the combo's next state
    ' change, when StateChanged restores the default cursor.
    Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
  End Sub

  Private Sub ribTextFontCombo_StateChanged(sender As Object, e As Elegant.Ui.ControlStateChangedEventArgs) Handles ribTextFontCombo.StateChanged
    Me.Cursor = System.Windows.Forms.Cursors.Default
  End Sub


  Private Sub ribTextUnderline_PressedChanged(sender As Object, e As System.EventArgs) Handles ribTextUnderline.PressedChanged
    If (Me.m_updatetoolbar) Then Exit Sub

    ' This handler, like the other text handlers, reads listSel(0) and so expects at least one
    ' selected object.
    Dim frmDoc As FormDocument = CType(Me.ActiveMdiChild, FormDocument)
    Dim listSel() As String
    Dim obj As CLMObject
    Dim state As String
    frmDoc.m_kernel.GetListNameSelect(listSel)
    frmDoc.m_kernel.GetObjectFromName(listSel(0), obj)
    obj.GetTextToolbarState(TTB_UNDERLINE, state)
    ' The new value comes from the object's current state, not from the button's pressed state:
    ' "1" becomes "0", and any other value, including empty, becomes "1".
    If state = "1" Then state = "0" Else state = "1"
    m_InEventTextToolbar = True
    obj.RaiseTextToolbarEvent(TTB_UNDERLINE, state)
    m_InEventTextToolbar = False
  End Sub

  Private Sub ribTextItalic_PressedChanged(sender As Object, e As System.EventArgs) Handles ribTextItalic.PressedChanged
    If (Me.m_updatetoolbar) Then Exit Sub

    Dim frmDoc As FormDocument = CType(Me.ActiveMdiChild, FormDocument)
    Dim listSel() As String
    Dim obj As CLMObject
    Dim state As String
    frmDoc.m_kernel.GetListNameSelect(listSel)
    frmDoc.m_kernel.GetObjectFromName(listSel(0), obj)
    obj.GetTextToolbarState(TTB_ITALIC, state)
    If state = "1" Then state = "0" Else state = "1"
    m_InEventTextToolbar = True
    obj.RaiseTextToolbarEvent(TTB_ITALIC, state)
    m_InEventTextToolbar = False
  End Sub

  Private Sub ribTextBold_PressedChanged(sender As Object, e As System.EventArgs) Handles ribTextBold.PressedChanged
    If (Me.m_updatetoolbar) Then Exit Sub

    Dim frmDoc As FormDocument = CType(Me.ActiveMdiChild, FormDocument)
    Dim listSel() As String
    Dim obj As CLMObject
    Dim state As String
    frmDoc.m_kernel.GetListNameSelect(listSel)
    frmDoc.m_kernel.GetObjectFromName(listSel(0), obj)
    obj.GetTextToolbarState(TTB_BOLD, state)
    If state = "1" Then state = "0" Else state = "1"
    m_InEventTextToolbar = True
    obj.RaiseTextToolbarEvent(TTB_BOLD, state)
    m_InEventTextToolbar = False
  End Sub

  ''' <summary>
  ''' Alignment is set, not toggled; the four alignment handlers send "0", "1", "2" and "3" for
  ''' left, centre, right and justify.
  ''' </summary>
  Private Sub ribTextAlignLeft_PressedChanged(sender As Object, e As System.EventArgs) Handles ribTextAlignLeft.PressedChanged
    If (Me.m_updatetoolbar) Then Exit Sub

    Dim frmDoc As FormDocument = CType(Me.ActiveMdiChild, FormDocument)
    Dim listSel() As String
    Dim obj As CLMObject
    frmDoc.m_kernel.GetListNameSelect(listSel)
    frmDoc.m_kernel.GetObjectFromName(listSel(0), obj)
    m_InEventTextToolbar = True
    obj.RaiseTextToolbarEvent(TTB_ALIGNMENT, "0")
    m_InEventTextToolbar = False
  End Sub

  Private Sub ribTextAlignCenter_PressedChanged(sender As Object, e As System.EventArgs) Handles ribTextAlignCenter.PressedChanged
    If (Me.m_updatetoolbar) Then Exit Sub

    Dim frmDoc As FormDocument = CType(Me.ActiveMdiChild, FormDocument)
    Dim listSel() As String
    Dim obj As CLMObject
    frmDoc.m_kernel.GetListNameSelect(listSel)
    frmDoc.m_kernel.GetObjectFromName(listSel(0), obj)
    m_InEventTextToolbar = True
    obj.RaiseTextToolbarEvent(TTB_ALIGNMENT, "1")
    m_InEventTextToolbar = False
  End Sub

  Private Sub ribTextAlignRight_PressedChanged(sender As Object, e As System.EventArgs) Handles ribTextAlignRight.PressedChanged
    If (Me.m_updatetoolbar) Then Exit Sub

    Dim frmDoc As FormDocument = CType(Me.ActiveMdiChild, FormDocument)
    Dim listSel() As String
    Dim obj As CLMObject
    frmDoc.m_kernel.GetListNameSelect(listSel)
    frmDoc.m_kernel.GetObjectFromName(listSel(0), obj)
    m_InEventTextToolbar = True
    obj.RaiseTextToolbarEvent(TTB_ALIGNMENT, "2")
    m_InEventTextToolbar = False
  End Sub

  Private Sub ribTextAlignJustify_PressedChanged(sender As Object, e As System.EventArgs) Handles ribTextAlignJustify.PressedChanged
    If (Me.m_updatetoolbar) Then Exit Sub

    Dim frmDoc As FormDocument = CType(Me.ActiveMdiChild, FormDocument)
    Dim listSel() As String
    Dim obj As CLMObject
    frmDoc.m_kernel.GetListNameSelect(listSel)
    frmDoc.m_kernel.GetObjectFromName(listSel(0), obj)
    m_InEventTextToolbar = True
    obj.RaiseTextToolbarEvent(TTB_ALIGNMENT, "3")
    m_InEventTextToolbar = False
  End Sub

  ''' <summary>
  ''' The bullet and numbered-list handlers toggle in the same way as bold, but they neither check
  ''' m_updatetoolbar nor set m_InEventTextToolbar.
  ''' </summary>
  Private Sub ribTextBullet_Click(sender As Object, e As System.EventArgs) Handles ribTextBullet.Click
    Dim frmDoc As FormDocument = CType(Me.ActiveMdiChild, FormDocument)
    Dim listSel() As String
    Dim obj As CLMObject
    Dim state As String
    frmDoc.m_kernel.GetListNameSelect(listSel)
    frmDoc.m_kernel.GetObjectFromName(listSel(0), obj)
    obj.GetTextToolbarState(TTB_BULLET, state)
    If state = "1" Then state = "0" Else state = "1"
    obj.RaiseTextToolbarEvent(TTB_BULLET, state)
  End Sub

  Private Sub ribTextNumbered_Click(sender As Object, e As System.EventArgs) Handles ribTextNumbered.Click
    Dim frmDoc As FormDocument = CType(Me.ActiveMdiChild, FormDocument)
    Dim listSel() As String
    Dim obj As CLMObject
    Dim state As String
    frmDoc.m_kernel.GetListNameSelect(listSel)
    frmDoc.m_kernel.GetObjectFromName(listSel(0), obj)
    obj.GetTextToolbarState(TTB_BULLETNUM, state)
    If state = "1" Then state = "0" Else state = "1"
    obj.RaiseTextToolbarEvent(TTB_BULLETNUM, state)
  End Sub

  ''' <summary>
  ''' Both indent handlers send TTB_TABULATE, with "0" for the left button and "1" for the right
  ''' one.
  ''' </summary>
  Private Sub ribTextIndentLeft_Click(sender As Object, e As System.EventArgs) Handles ribTextIndentLeft.Click
    Dim frmDoc As FormDocument = CType(Me.ActiveMdiChild, FormDocument)
    Dim listSel() As String
    Dim obj As CLMObject
    frmDoc.m_kernel.GetListNameSelect(listSel)
    frmDoc.m_kernel.GetObjectFromName(listSel(0), obj)
    obj.RaiseTextToolbarEvent(TTB_TABULATE, "0")
  End Sub

  Private Sub ribTextIndentRight_Click(sender As Object, e As System.EventArgs) Handles ribTextIndentRight.Click
    Dim frmDoc As FormDocument = CType(Me.ActiveMdiChild, FormDocument)
    Dim listSel() As String
    Dim obj As CLMObject
    frmDoc.m_kernel.GetListNameSelect(listSel)
    frmDoc.m_kernel.GetObjectFromName(listSel(0), obj)
    obj.RaiseTextToolbarEvent(TTB_TABULATE, "1")
  End Sub

  Private Sub ribTextNextLink_Click(sender As Object, e As System.EventArgs) Handles ribTextNextLink.Click
    Dim frmDoc As FormDocument = CType(Me.ActiveMdiChild, FormDocument)
    ' Unlike the text handlers above, this one checks both the document and its kernel before
    ' passing the command to the document form.
    If frmDoc Is Nothing Then Exit Sub
    If frmDoc.m_kernel Is Nothing Then Exit Sub
    frmDoc.C1CmdNextLink_Click(Nothing, Nothing)
  End Sub

  ''' <summary>
  ''' Owner-draws each colour entry as a swatch followed by the colour name, using the TextColor
  ''' stored at that item index.
  ''' </summary>
  Private Sub ribTextColorCombo_DrawItem(sender As Object, e As Elegant.Ui.DrawComboBoxItemEventArgs) Handles ribTextColorCombo.DrawItem

    Try
      Dim gfx As Graphics = e.Graphics
      If e.IsSelected Then
        e.PaintSelectedBackground()
      Else
        e.PaintNormalBackground()
      End If
      Dim tc As TextColor = CType(ribTextColorCombo.Items.Item(e.ItemIndex), TextColor)
      Dim br As New SolidBrush(Color.FromArgb(tc.r, tc.g, tc.b))
      ' A black 22x13 rectangle at offset (1,1) with a 20x11 colour fill at (2,2) leaves a
      ' one-pixel black border; for bounds starting at (0,40) the fill covers x 2 to 21 and y 42
      ' to 52.
      gfx.FillRectangle(Brushes.Black, e.Bounds.X + 1, e.Bounds.Y + 1, 22, 13)
      gfx.FillRectangle(br, e.Bounds.X + 2, e.Bounds.Y + 2, 20, 11)
      ' Only the brush created here is disposed; the SystemBrushes brush assigned next is a shared
      ' system object and is left undisposed.
      br.Dispose()
      br = CType(SystemBrushes.WindowText, SolidBrush)
      gfx.DrawString(tc.colorName, ribTextColorCombo.Font, br, e.Bounds.X + 25, e.Bounds.Y + 1)
    Catch ex As Exception
      ' A drawing failure is shown to the user in a message box instead of being rethrown from the
      ' paint event.
      MsgBox(ex.Message)
    End Try
  End Sub


End Class
