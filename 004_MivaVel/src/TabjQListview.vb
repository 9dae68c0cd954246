' Edits the settings of one list-view object and of the item selected in an embedded item editor.
' The constructor gets the kernel from the wrapped object and reads the application language, and
' Init then copies the object's fields into the controls once. Most handlers follow one order:
' push an undo snapshot of the wrapped object through the kernel, write the new value into the
' object or the selected item, commit items back through the item editor when an item changed,
' then redraw. Most object-level handlers return at once until Init has finished, so filling the
' controls records no undo entries.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Resources
Imports LMHypKernelWrp9
Imports LMUtilRes9
Imports RalreRel
Imports System.Drawing.Color

Public Class TabjQListview
  Inherits System.Windows.Forms.UserControl

  ''' <summary>
  ''' Wrapped object: it is snapshotted by every undo push, and its name is passed to
  ''' ReflectPropertyChange; set once in the constructor.
  ''' </summary>
  Public m_objwrp As CLMObject
  Public m_jQListview  As OBJjQListview
  ''' <summary>
  ''' Obtained from m_objwrp in the constructor; all undo, property-change, language and gadget-list
  ''' calls go through it.
  ''' </summary>
  Public m_kernel As CLMKernel
  ''' <summary>
  ''' Set from the application language in the constructor; the link-button handlers read the
  ''' language again into a local of the same name, which shadows this field inside them.
  ''' </summary>
  Public lang As String
  Public slang As String


  ''' <summary>
  ''' False until Init completes; checkbox, theme and search handlers return early while it is
  ''' false, so the Checked and Text assignments in FilljQListviewTab raise events that change
  ''' nothing. Because it is set only at the end of Init, any later Init call returns at once.
  ''' </summary>
  Dim m_blnInitDone As Boolean = False
  ''' <summary>
  ''' Receives the kernel in FilljQListviewTab before butFNSelUp_Click uses it to pick an image
  ''' file.
  ''' </summary>
  Dim OpenFile As New RalreRel.ClassOpenFile
  Dim ResMan As New ResourceManager("MivaVel.strings", Me.GetType().Assembly)

  ''' <summary>
  ''' GetKernel must run first, because the language query and LMInitControls both use m_kernel.
  ''' InitializeComponent must create the child controls before LMInitControls is handed the
  ''' Controls collection.
  ''' </summary>
  Public Sub New(ByVal objmanage As OBJjQListview, ByVal obj As CLMObject)

    Dim langParts As String()
    Dim appLanguage As String
    m_jQListview = objmanage
    m_objwrp = obj
    m_objwrp.GetKernel(m_kernel)
    m_kernel.GetAppliactionLanguage(appLanguage)
    ' "fr-FR" gives lang "fr" and slang "FR"; without a hyphen, slang is empty.
    langParts = appLanguage.Split("-"c)
    lang = langParts(0)
    If langParts.Length > 1 Then slang = langParts(1) Else slang = ""

    ' Cet appel est requis par le concepteur.
    InitializeComponent()
    LMInitControls(Controls, m_kernel)

  End Sub

  ''' <summary>
  ''' Bound to panScroller in Init so that m_panel_SizeChanged receives its resize events; no resize
  ''' is handled before that assignment.
  ''' </summary>
  Private WithEvents m_panel As Panel
  ''' <summary>
  ''' Exceptions from the name/alt setup and the tab fill are swallowed, so the scroller, item
  ''' editor and icon control are still initialised if filling fails. The direct call to
  ''' m_panel_SizeChanged sets the scrollbars for the starting size.
  ''' </summary>
  Public Sub Init()
    If m_blnInitDone Then
      Exit Sub
    End If
    Try
      Me.UcManageNameAndAlt1.Init(m_kernel, m_objwrp, m_jQListview.GetPresetName())
      FilljQListviewTab()
    Catch
    End Try
    m_panel = panScroller

    UcItemEditor1.Init(m_jQListview, Me.panScroller)
    UCjQueryIcon1.Init()


    m_panel_SizeChanged(Nothing, Nothing)


    m_blnInitDone = True
  End Sub
  ''' <summary>
  ''' Only regenerates the object's output; RedrawObject first tells the kernel that the object's
  ''' properties changed. The search and auto-category handlers call this one alone.
  ''' </summary>
  Private Sub RedrawPage()
    m_jQListview.ReGenerate()
  End Sub
  Private Sub RedrawObject()
    m_kernel.ReflectPropertyChange(m_objwrp.objectname)
    RedrawPage()
  End Sub
  ''' <summary>
  ''' Runs while m_blnInitDone is still false, so the CheckedChanged events raised here return
  ''' early. It disables the auto-bubbles box whenever auto categories are on, the same rule
  ''' CheckAutoCats_CheckedChanged applies. Each style control is initialised before its colour is
  ''' assigned.
  ''' </summary>
  Private Sub FilljQListviewTab()
    OpenFile.m_kernel = m_kernel

    CheckRoundedCorners.Checked = m_jQListview.m_roundedcorners
    CheckNumberedItems.Checked = m_jQListview.m_numberedItems
    CheckSplit.Checked = m_jQListview.m_splitbutton
    CheckSearch.Checked = m_jQListview.m_search
    txtSearchQ.Text = m_jQListview.m_searchQ
    CheckAutoCats.Checked = m_jQListview.m_auto_categorie
    CheckAutoBubbles.Checked = m_jQListview.m_auto_bubbles
    If m_jQListview.m_auto_categorie Then
      CheckAutoBubbles.Enabled = False
    Else
      CheckAutoBubbles.Enabled = True
    End If
    UCStyleCSS1.Init(m_kernel)
    UCStyleCSS2.Init(m_kernel)
    UCStyleCSS1.HideTrans = False
    UCStyleCSS2.HideTrans = False
    UCStyleCSS1.Couleur = m_jQListview.m_ColorItem
    UCStyleCSS2.Couleur = m_jQListview.m_ColorCategory


  End Sub
  ''' <summary>
  ''' A resize makes the item editor recalculate its scrollbars; the scroll position is saved first
  ''' and written back afterwards. Errors are ignored.
  ''' </summary>
  Private Sub m_panel_SizeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles m_panel.SizeChanged
    Try
      Dim prevScrollPos As Point = panScroller.AutoScrollPosition
      UcItemEditor1.ReajustScrollbars()
      panScroller.AutoScrollPosition = prevScrollPos
    Catch
    End Try
  End Sub

  ''' <summary>
  ''' A Nothing item only disables the property panel, which keeps the last item's values on show.
  ''' The tree is refreshed from the root in both cases.
  ''' </summary>
  Private Sub UcItemEditor1_SelectionChanged(ByRef newitem As jQListItem) Handles UcItemEditor1.SelectionChanged
    If newitem IsNot Nothing Then
      FillItemPanel(newitem)
    Else
      panProps.Enabled = False
    End If
    UcItemEditor1.RefreshTree(UCItemEditor.MIstruct.root)
  End Sub
  ''' <summary>
  ''' The item editor raises this after changing items itself; the object is re-reflected and
  ''' regenerated.
  ''' </summary>
  Private Sub UcItemEditor1_NeedsRefresh() Handles UcItemEditor1.NeedsRefresh
    RedrawObject()
  End Sub

  ''' <summary>
  ''' Each of these four theme methods stores the chosen theme name in one field of the object after
  ''' an undo snapshot, then redraws with a property-change notice.
  ''' </summary>
  Private Sub CSSCategorie_SelectionChanged(ByVal value As String)
    If Not m_blnInitDone Then
      Exit Sub
    End If
    m_kernel.PushUndoModifyObject(m_ObjWrp, False)
    m_jQListview.m_themeCategorie = value
    RedrawObject()
  End Sub
  Private Sub CSSBubbleCategorie_SelectionChanged(ByVal value As String)
    If Not m_blnInitDone Then
      Exit Sub
    End If
    m_kernel.PushUndoModifyObject(m_ObjWrp, False)
    m_jQListview.m_themeBubbleCategorie = value
    RedrawObject()
  End Sub
  Private Sub CSSItem_SelectionChanged(ByVal value As String)
    If Not m_blnInitDone Then
      Exit Sub
    End If
    m_kernel.PushUndoModifyObject(m_ObjWrp, False)
    m_jQListview.m_themeItem = value
    RedrawObject()
  End Sub
  Private Sub CSSBubbleItem_SelectionChanged(ByVal value As String)
    If Not m_blnInitDone Then
      Exit Sub
    End If
    m_kernel.PushUndoModifyObject(m_ObjWrp, False)
    m_jQListview.m_themeBubbleItem = value
    RedrawObject()
  End Sub

#Region "onglet 1"

  ''' <summary>
  ''' Each checkbox handler in this region pushes an undo snapshot, stores Checked into the matching
  ''' object field, then redraws.
  ''' </summary>
  Private Sub CheckRoundedCorners_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckRoundedCorners.CheckedChanged
    If Not m_blnInitDone Then
      Exit Sub
    End If
    m_kernel.PushUndoModifyObject(m_ObjWrp, False)
    m_jQListview.m_roundedcorners = CheckRoundedCorners.Checked
    RedrawObject()
  End Sub
  Private Sub CheckNumberedItems_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckNumberedItems.CheckedChanged
    If Not m_blnInitDone Then
      Exit Sub
    End If
    m_kernel.PushUndoModifyObject(m_ObjWrp, False)
    m_jQListview.m_numberedItems = CheckNumberedItems.Checked
    RedrawObject()
  End Sub

  ''' <summary>
  ''' After the redraw, the item panel is refilled for the selected item, because FillItemPanel
  ''' shows PanelSplit only when m_splitbutton is set.
  ''' </summary>
  Private Sub CheckSplit_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckSplit.CheckedChanged
    If Not m_blnInitDone Then
      Exit Sub
    End If
    m_kernel.PushUndoModifyObject(m_ObjWrp, False)
    m_jQListview.m_splitbutton = CheckSplit.Checked
    RedrawObject()
    If UcItemEditor1.mis_edit IsNot Nothing Then
      FillItemPanel(UcItemEditor1.mis_edit.m_jQListItem)
    End If
  End Sub

  Private Sub CheckSearch_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckSearch.CheckedChanged
    If Not m_blnInitDone Then
      Exit Sub
    End If
    m_kernel.PushUndoModifyObject(m_ObjWrp, False)
    m_jQListview.m_search = CheckSearch.Checked
    RedrawPage()

  End Sub
  ''' <summary>
  ''' Enter commits through the LostFocus handler; SuppressKeyPress keeps the key from reaching the
  ''' text box.
  ''' </summary>
  Private Sub txtSearchQ_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtSearchQ.KeyDown
    If Not m_blnInitDone Then
      Exit Sub
    End If
    If e.KeyCode = System.Windows.Forms.Keys.Enter Then
      e.SuppressKeyPress = True
      txtSearchQ_LostFocus(Nothing, Nothing)
    End If
  End Sub

  ''' <summary>
  ''' No comparison with the stored query is made here, so every focus loss after Init pushes an
  ''' undo snapshot, even when the text is unchanged.
  ''' </summary>
  Private Sub txtSearchQ_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtSearchQ.LostFocus
    If Not m_blnInitDone Then
      Exit Sub
    End If
    m_kernel.PushUndoModifyObject(m_ObjWrp, False)
    m_jQListview.m_searchQ = txtSearchQ.Text
    m_kernel.ReflectPropertyChange(m_jQListview.ObjectName)
    RedrawObject()
  End Sub

  ''' <summary>
  ''' Turning auto categories on disables the auto-bubbles box but leaves its stored value as it is.
  ''' The redraw is RedrawPage alone.
  ''' </summary>
  Private Sub CheckAutoCats_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckAutoCats.CheckedChanged
    If Not m_blnInitDone Then
      Exit Sub
    End If
    m_kernel.PushUndoModifyObject(m_ObjWrp, False)
    m_jQListview.m_auto_categorie = CheckAutoCats.Checked
    If m_jQListview.m_auto_categorie Then
      CheckAutoBubbles.Enabled = False
    Else
      CheckAutoBubbles.Enabled = True
    End If
    RedrawPage()
  End Sub

  Private Sub CheckAutoBubbles_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckAutoBubbles.CheckedChanged
    If Not m_blnInitDone Then
      Exit Sub
    End If
    m_kernel.PushUndoModifyObject(m_ObjWrp, False)
    m_jQListview.m_auto_bubbles = CheckAutoBubbles.Checked
    RedrawObject()
  End Sub

#End Region
#Region "onglet 2"

  ''' <summary>
  ''' Loads the selected item into the second tab. The caption box gets focus with its text
  ''' selected, so typing replaces it. The image and bubble checkboxes are enabled only for ITEM,
  ''' and categories also hide the left link row. The Checked assignments raise the handlers below,
  ''' which return before any undo push because the box then equals the item's stored value.
  ''' </summary>
  Private Sub FillItemPanel(ByRef item As jQListItem)

    'Fill title + Bubble count

    Me.txtCaption.Text = item.m_caption
    Me.txtCaption.SelectAll()
    Me.txtCaption.Focus()

    txtBubbleCount.Text = item.m_bubbleCount.ToString
    Me.CheckBubbleVisible.Checked = item.m_bubbleVisible
    PanelBubbleCount.Enabled = item.m_bubbleVisible

    Me.CheckImgVisible.Checked = item.m_imgVisible
    Me.ImagePanel.Enabled = item.m_imgVisible

    Me.txtFilename.Text = item.m_imgSrc
  
    'Fill appearance
    If item.m_itemType = UCItemEditor.ITEM_TYPE.ITEM Then
      CheckImgVisible.Enabled = True
      CheckBubbleVisible.Enabled = True
    Else
      CheckImgVisible.Enabled = False
      CheckBubbleVisible.Enabled = False
    End If

    Me.UCjQueryIcon1.SelectIcon(item.m_data_icon)


    'Fill actions
    RefreshTextLinkInPanel(item.m_branchLeft, txtLinkLeft)
    RefreshTextLinkInPanel(item.m_branchRight, txtLinkRight)


    panProps.Enabled = True

    'Remove link is "catgeory"
    If item.m_itemType = UCItemEditor.ITEM_TYPE.CATEGORY Then
      Label8.Visible = False
      txtLinkLeft.Visible = False
      butLinkLeft.Visible = False
      butLinkLeftDelete.Visible = False
    Else
      Label8.Visible = True
      txtLinkLeft.Visible = True
      butLinkLeft.Visible = True
      butLinkLeftDelete.Visible = True
    End If
    PanelSplit.Visible = m_jQListview.m_splitbutton

  End Sub

  ''' <summary>
  ''' Enter commits through the LostFocus handler, like the search box.
  ''' </summary>
  Private Sub txtCaption_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtCaption.KeyDown

    If UcItemEditor1.mis_edit Is Nothing Then
      Exit Sub
    End If

    If e.KeyCode = System.Windows.Forms.Keys.Enter Then
      e.SuppressKeyPress = True
      txtCaption_LostFocus(Nothing, Nothing)
    End If
  End Sub

  ''' <summary>
  ''' The equality check means that Enter, followed by the real focus loss, records only one undo
  ''' entry. The order is: write the caption into the item, commit items to the list, refresh the
  ''' tree, then redraw; the bubble, icon and image handlers use the same order.
  ''' </summary>
  Private Sub txtCaption_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtCaption.LostFocus
    If UcItemEditor1.mis_edit Is Nothing Then
      Exit Sub
    End If

    If UcItemEditor1.mis_edit.m_jQListItem.m_caption = Me.txtCaption.Text Then
      Exit Sub
    End If
    m_kernel.PushUndoModifyObject(m_ObjWrp, False)

    UcItemEditor1.mis_edit.m_jQListItem.m_caption = Me.txtCaption.Text
    UcItemEditor1.CommitItemsToListLisview()

    UcItemEditor1.RefreshTree(UCItemEditor.MIstruct.root)

    Me.RedrawObject()
  End Sub

  ''' <summary>
  ''' The equality check also stops FillItemPanel's assignment from recording an undo entry. The
  ''' count panel follows the box.
  ''' </summary>
  Private Sub CheckBubbleVisible_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBubbleVisible.CheckedChanged
    If Not m_blnInitDone Then
      Exit Sub
    End If
    If UcItemEditor1.mis_edit.m_jQListItem.m_bubbleVisible = CheckBubbleVisible.Checked Then
      Exit Sub
    End If
    m_kernel.PushUndoModifyObject(m_ObjWrp, False)

    PanelBubbleCount.Enabled = CheckBubbleVisible.Checked
    UcItemEditor1.mis_edit.m_jQListItem.m_bubbleVisible = CheckBubbleVisible.Checked
    UcItemEditor1.CommitItemsToListLisview()
    UcItemEditor1.RefreshTree(UCItemEditor.MIstruct.root)
    Me.RedrawObject()
  End Sub

  Private Sub txtBubbleCount_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtBubbleCount.KeyDown

    If UcItemEditor1.mis_edit Is Nothing Then
      Exit Sub
    End If

    If e.KeyCode = System.Windows.Forms.Keys.Enter Then
      e.SuppressKeyPress = True
      txtBubbleCount_LostFocus(Nothing, Nothing)
    End If
  End Sub
  Private Sub txtBubbleCount_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtBubbleCount.LostFocus
    If UcItemEditor1.mis_edit Is Nothing Then
      Exit Sub
    End If
    ' CInt throws on empty or non-numeric text such as "abc"; the box then shows the stored count
    ' again. It rounds halves to even: "12.5" gives 12, "12.6" gives 13. An unchanged count
    ' returns before any undo entry.
    Dim count As Integer
    Try
      count = CInt(txtBubbleCount.Text)
    Catch ex As Exception When TypeOf ex Is InvalidCastException OrElse TypeOf ex Is OverflowException
      txtBubbleCount.Text = UcItemEditor1.mis_edit.m_jQListItem.m_bubbleCount.ToString
      Exit Sub
    End Try
    If UcItemEditor1.mis_edit.m_jQListItem.m_bubbleCount = count Then
      Exit Sub
    End If
    m_kernel.PushUndoModifyObject(m_ObjWrp, False)

    UcItemEditor1.mis_edit.m_jQListItem.m_bubbleCount = count
    UcItemEditor1.CommitItemsToListLisview()

    UcItemEditor1.RefreshTree(UCItemEditor.MIstruct.root)

    Me.RedrawObject()
  End Sub

  ''' <summary>
  ''' Choosing the icon that is already stored returns before the undo push.
  ''' </summary>
  Private Sub ComboIcon_SelectedIndexChanged(ByVal value As String) Handles UCjQueryIcon1.IconChanged
    If UcItemEditor1.mis_edit Is Nothing Then
      Exit Sub
    End If
    If UcItemEditor1.mis_edit.m_jQListItem.m_data_icon = value Then
      Exit Sub
    End If
    m_kernel.PushUndoModifyObject(m_ObjWrp, False)
    UcItemEditor1.mis_edit.m_jQListItem.m_data_icon = value
    UcItemEditor1.CommitItemsToListLisview()
    UcItemEditor1.RefreshTree(UCItemEditor.MIstruct.root)
    Me.RedrawObject()
  End Sub

  ''' <summary>
  ''' Clears the box first, so a Nothing branch or an empty LinkTo leaves it empty. The prefix and
  ''' suffix tests compare case-insensitively through UCase. Each of them shows LinkTo unchanged,
  ''' and any other non-empty LinkTo is shown as is by the final fallback.
  ''' </summary>
  Private Sub RefreshTextLinkInPanel(ByVal b As CLMBranch, ByVal tb As TextBox)
    ' update text box
    tb.Text = ""
    If b Is Nothing Then Exit Sub

    Dim gad() As String
    Dim gadid() As Integer
    Dim t As String
    Dim i As Integer

    If b.LinkTo <> "" Then
      If UCase(Mid(b.LinkTo, 1, 6)) = "MAILTO" Then
        tb.Text = b.LinkTo
      End If
      If UCase(Mid(b.LinkTo, 1, 4)) = "TEL:" Then
        tb.Text = b.LinkTo
      End If
      If UCase(Mid(b.LinkTo, 1, 8)) = "#ANCHOR_" Then
        tb.Text = b.LinkTo
      End If
      If UCase(Mid(b.LinkTo, 1, 11)) = "JAVASCRIPT:" Then
        tb.Text = b.LinkTo
      End If
      If InStr(b.LinkTo, "://", CompareMethod.Text) <> 0 Then
        tb.Text = b.LinkTo
      End If
      If UCase(Strings.Right(b.LinkTo, 3)) = "PAG" Then
        tb.Text = b.LinkTo
      End If
      If UCase(Strings.Right(b.LinkTo, 3)) = "EXE" Then
        tb.Text = b.LinkTo
      End If
      If UCase(Strings.Right(b.LinkTo, 3)) = "COM" Then
        tb.Text = b.LinkTo
      End If
      ' A LinkTo starting with "gadget" and a positive GadgetID is shown by name. The name is
      ' looked up by matching GadgetID in the kernel's parallel id and name lists. If no id
      ' matches, t stays Nothing and the text is just "GADGET : ".
      If UCase(Mid(b.LinkTo, 1, 6)) = "GADGET" And b.GadgetID > 0 Then
        m_kernel.GetListGadget(gadid, gad)
        For i = 0 To UBound(gadid)
          If gadid(i) = b.GadgetID Then
            t = gad(i)
          End If
        Next
        tb.Text = "GADGET : " + t
      End If
      Dim lp As String
      lp = b.LinkTo
      lp = lp.ToLower()
      ' A page link with an anchor parameter shows both together: LinkTo "Page2.pag" with
      ' Parameter "#anchor_top" gives "Page2.pag#anchor_top".
      If UCase(Mid(b.Parameter, 1, 8)) = "#ANCHOR_" And lp.EndsWith(".pag") Then
        tb.Text = b.LinkTo & b.Parameter
      End If
      If tb.Text = "" Then
        tb.Text = b.LinkTo
      End If
    End If
  End Sub

  ''' <summary>
  ''' FormBranch edits a copy of the left branch. Only OK pushes undo and copies it back, so Cancel
  ''' leaves the item untouched. The first open form owns the dialog. The handler commits and
  ''' refreshes the link text but does not redraw.
  ''' </summary>
  Private Sub butLinkLeft_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butLinkLeft.Click

    If UcItemEditor1.mis_edit Is Nothing Then
      Exit Sub
    End If

    Dim lang As String
    m_kernel.GetAppliactionLanguage(lang)

    Dim b As CLMBranch = New CLMBranchClass
    UcItemEditor1.mis_edit.m_jQListItem.m_branchLeft.CopyTo(b)

    Dim dlg As New FormBranch(lang, m_kernel)
    dlg.SetKernelBranch(m_kernel, b)

    Dim parentForm As Form = Application.OpenForms(0)

    If dlg.ShowDialog(parentForm) = Windows.Forms.DialogResult.OK Then
      m_kernel.PushUndoModifyObject(m_ObjWrp, False)
      b.CopyTo(UcItemEditor1.mis_edit.m_jQListItem.m_branchLeft)

      UcItemEditor1.CommitItemsToListLisview()

      RefreshTextLinkInPanel(b, txtLinkLeft)
    End If
    dlg.Dispose()
    dlg = Nothing
  End Sub

  ''' <summary>
  ''' Only LinkTo is cleared; the branch's other fields keep their values.
  ''' </summary>
  Private Sub butLinkLeftDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butLinkLeftDelete.Click
    If UcItemEditor1.mis_edit Is Nothing Then
      Exit Sub
    End If

    m_kernel.PushUndoModifyObject(m_ObjWrp, False)
    UcItemEditor1.mis_edit.m_jQListItem.m_branchLeft.LinkTo = ""
    UcItemEditor1.CommitItemsToListLisview()
    RefreshTextLinkInPanel(UcItemEditor1.mis_edit.m_jQListItem.m_branchLeft, txtLinkLeft)
  End Sub
  ''' <summary>
  ''' Same as the left link, applied to the right branch and its text box.
  ''' </summary>
  Private Sub butLinkRight_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butLinkRight.Click
    If UcItemEditor1.mis_edit Is Nothing Then
      Exit Sub
    End If


    Dim lang As String
    m_kernel.GetAppliactionLanguage(lang)

    Dim b As CLMBranch = New CLMBranchClass
    UcItemEditor1.mis_edit.m_jQListItem.m_branchRight.CopyTo(b)

    Dim dlg As New FormBranch(lang, m_kernel)
    dlg.SetKernelBranch(m_kernel, b)

    Dim parentForm As Form = Application.OpenForms(0)

    If dlg.ShowDialog(parentForm) = Windows.Forms.DialogResult.OK Then
      m_kernel.PushUndoModifyObject(m_ObjWrp, False)
      b.CopyTo(UcItemEditor1.mis_edit.m_jQListItem.m_branchRight)
      UcItemEditor1.CommitItemsToListLisview()
      RefreshTextLinkInPanel(b, txtLinkRight)
    End If
    dlg.Dispose()
    dlg = Nothing

  End Sub
  ''' <summary>
  ''' Clears LinkTo of the right branch, commits the items, then refreshes the right link text.
  ''' </summary>
  Private Sub butLinkRightDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butLinkRightDelete.Click
    If UcItemEditor1.mis_edit Is Nothing Then
      Exit Sub
    End If

    m_kernel.PushUndoModifyObject(m_ObjWrp, False)
    UcItemEditor1.mis_edit.m_jQListItem.m_branchRight.LinkTo = ""

    With UcItemEditor1.mis_edit.m_jQListItem
      UcItemEditor1.mis_edit.m_jQListItem.m_branchRight.CopyTo(.m_branchRight)
    End With

    UcItemEditor1.CommitItemsToListLisview()
    RefreshTextLinkInPanel(UcItemEditor1.mis_edit.m_jQListItem.m_branchRight, txtLinkRight)
  End Sub

#End Region

  ''' <summary>
  ''' This handler has no m_blnInitDone check. It stores the item colour, notifies the kernel, then
  ''' regenerates.
  ''' </summary>
  Private Sub UCStyleCSS1_SettingChanged() Handles UCStyleCSS1.SettingChanged
    m_kernel.PushUndoModifyObject(m_objWrp, False)
    m_jQListview.m_ColorItem = UCStyleCSS1.Couleur
    m_kernel.ReflectPropertyChange(m_objWrp.objectname)
    m_jQListview.ReGenerate()
  End Sub

  ''' <summary>
  ''' The category colour counterpart of UCStyleCSS1_SettingChanged.
  ''' </summary>
  Private Sub UCStyleCSS2_SettingChanged() Handles UCStyleCSS2.SettingChanged
    m_kernel.PushUndoModifyObject(m_objWrp, False)
    m_jQListview.m_ColorCategory = UCStyleCSS2.Couleur
    m_kernel.ReflectPropertyChange(m_objWrp.objectname)
    m_jQListview.ReGenerate()
  End Sub

  Private Sub Label6_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Label6.Click

  End Sub

  ''' <summary>
  ''' The undo snapshot is pushed before the chooser opens, so each click records one entry whatever
  ''' is chosen. The font is read from m_textFontItem, its fontcolorStr is handed to the chooser,
  ''' and the font is assigned back after the chooser is disposed.
  ''' </summary>
  Private Sub ButPrjH1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButPrjH1.Click
    Dim choose As FormChooseFont
    m_kernel.PushUndoModifyObject(m_objWrp, False)
    Dim logf As New LMUtilRes9.CLogFont("", 0, 0)
    logf = m_jQListview.m_textFontItem
    choose = New FormChooseFont(m_kernel)
    choose.ChooseFontStr(logf.fontcolorStr)
    choose.Dispose()
    m_jQListview.m_textFontItem = logf
    m_kernel.ReflectPropertyChange(m_objWrp.objectname)
    m_jQListview.ReGenerate()

  End Sub

  Private Sub UCStyleCSS1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UCStyleCSS1.Load

  End Sub

  ''' <summary>
  ''' The same sequence as ButPrjH1_Click, applied to m_textFontCategory.
  ''' </summary>
  Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
    Dim choose As FormChooseFont
    m_kernel.PushUndoModifyObject(m_objWrp, False)
    Dim logf As New LMUtilRes9.CLogFont("", 0, 0)
    logf = m_jQListview.m_textFontCategory
    choose = New FormChooseFont(m_kernel)
    choose.ChooseFontStr(logf.fontcolorStr)
    choose.Dispose()
    m_jQListview.m_textFontCategory = logf
    m_kernel.ReflectPropertyChange(m_objWrp.objectname)
    m_jQListview.ReGenerate()
  End Sub

  ''' <summary>
  ''' An empty result or an unchanged path returns before the undo push. Otherwise the new path goes
  ''' to the selected item's m_imgSrc, followed by commit, tree refresh and redraw.
  ''' </summary>
  Private Sub butFNSelUp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butFNSelUp.Click
    Dim val As String
    val = OpenFile.GetImageFile(Me, txtFilename.Text, True)
    If val = "" Then Exit Sub
    If val = txtFilename.Text Then Exit Sub
    m_kernel.PushUndoModifyObject(m_ObjWrp, False)
    txtFilename.Text = val
    UcItemEditor1.mis_edit.m_jQListItem.m_imgSrc = txtFilename.Text
    UcItemEditor1.CommitItemsToListLisview()
    UcItemEditor1.RefreshTree(UCItemEditor.MIstruct.root)
    Me.RedrawObject()
  End Sub

  ''' <summary>
  ''' This mirrors the bubble checkbox: the equality check skips the undo when FillItemPanel sets
  ''' the box, and the image panel follows the box.
  ''' </summary>
  Private Sub CheckImgVisible_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckImgVisible.CheckedChanged
    If Not m_blnInitDone Then
      Exit Sub
    End If
    If UcItemEditor1.mis_edit.m_jQListItem.m_imgVisible = CheckImgVisible.Checked Then
      Exit Sub
    End If
    m_kernel.PushUndoModifyObject(m_ObjWrp, False)

    ImagePanel.Enabled = CheckImgVisible.Checked
    UcItemEditor1.mis_edit.m_jQListItem.m_imgVisible = CheckImgVisible.Checked
    UcItemEditor1.CommitItemsToListLisview()
    UcItemEditor1.RefreshTree(UCItemEditor.MIstruct.root)
    Me.RedrawObject()
  End Sub
End Class
