' Runs the Home and Text ribbon of the main MDI window: it paints the text color combo, sends font
' size and color choices to the one selected text-capable object of the active document, inserts
' new objects, forwards edit commands and saves grid preferences. Font and color handlers return
' at once while m_updatetoolbar is set. They act only when the kernel of the active FormDocument
' reports exactly one selected object whose NeedTextToolbar is true, and they set
' m_InEventTextToolbar around most RaiseTextToolbarEvent calls. Insert buttons either call the
' document's own menu handler or add an object by kernel type string and register the returned
' name with m_FormBarListElements. Grid handlers write m_preference, save it, and push it to the
' kernel of every open document.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Drawing.Printing
Imports RalreRel
Imports LMHypKernelWrp9
Imports LMHypAppWRP9
Imports C1.Win.C1Command
Imports Elegant.Ui
Imports SyreNix
Imports WebKitBrowser

Partial Public Class FormApp
    Inherits System.Windows.Forms.Form

    '************************************************************************************************************************************
    ' Contrl draw
    '************************************************************************************************************************************			

    Private Sub ribTextColorCombo_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles ribTextColorCombo.Paint
        ' Any exception while painting is shown in a message box instead of leaving the paint
        ' handler.
        Try
            Dim textbrush As SolidBrush
            Dim rect As Rectangle

            ' get strings to draw
            Dim displaytext As TextColor

            ' draw text and background rectangles
            rect = New Rectangle(1, 1, ribTextColorCombo.Width - 15, ribTextColorCombo.Height - 2)
            ' The rectangle built above starts at (1,1) and leaves 15 pixels free on the right, so
            ' a combo 120 wide and 22 high gets a 105 by 20 drawing area.
            With e.Graphics
                If ribTextColorCombo.Enabled Then
                    .FillRectangle(System.Drawing.Brushes.AliceBlue, rect)
                Else
                    ' The disabled background is a fixed pale blue built from ARGB values instead
                    ' of AliceBlue.
                    .FillRectangle(New SolidBrush(Color.FromArgb(255, 229, 239, 250)), rect)
                End If

                'select text interline

                displaytext = ribTextColorCombo.SelectedItem
                ' With nothing selected, the last selection kept in m_oldTextColorSel is painted.
                ' If that is -1, only the background has been drawn and the handler stops.
                If displaytext Is Nothing Then
                    If Me.m_oldTextColorSel <> -1 Then
                        displaytext = ribTextColorCombo.Items(Me.m_oldTextColorSel)
                    Else
                        Return
                    End If
                End If
                If ribTextColorCombo.Enabled Then
                    ' When enabled, the swatch takes the item's own r, g and b values. When
                    ' disabled, it is gray.
                    textbrush = New SolidBrush(Color.FromArgb(displaytext.r, displaytext.g, displaytext.b))
                Else
                    textbrush = System.Drawing.Brushes.Gray
                End If

                'draw color rect

                .FillRectangle(textbrush, rect.X + 4, rect.Y + 4, 20, rect.Height - 8)

                ' The swatch fills from X+4 and is 20 wide, and this outline starts one pixel
                ' further out and is 21 wide. With rect at (1,1) and height 20, the fill covers
                ' (5,5) at 20 by 12 and the border (4,4) at 21 by 13.
                .DrawRectangle(System.Drawing.Pens.Black, rect.X + 3, rect.Y + 3, 21, rect.Height - 7)

                ' draw text name

                If ribTextColorCombo.Enabled Then
                    ' The same brush variable is reused for the color name, which is drawn in the
                    ' window text color.
                    textbrush = SystemBrushes.WindowText
                Else
                    textbrush = System.Drawing.Brushes.Gray
                End If

                ' The name starts at X+27, just to the right of the swatch border, which ends at
                ' X+24.
                .DrawString(displaytext.colorName, ribTextColorCombo.Font, textbrush, rect.X + 27, rect.Y + 3)

            End With
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub 'ribTextColorCombo_Paint

    ''' <summary>
    ''' Typed font names are matched to the list without regard to case. A match selects that item
    ''' and applies it through the SelectedIndexChanged handler. Text that matches no item is
    ''' ignored.
    ''' </summary>
    Private Sub ribTextFontCombo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribTextFontCombo.TextChanged
        If m_updatetoolbar Then
            Return
        End If
        If Me.ribTextFontCombo.Text = "" Then
            Return
        End If
        For i As Integer = 0 To Me.ribTextFontCombo.Items.Count - 1
            Dim str As String = Me.ribTextFontCombo.Items(i)
            If str.ToUpper = ribTextFontCombo.Text.ToUpper Then
                ribTextFontCombo.SelectedIndex = i
                ' The selection handler is called directly with the same sender and arguments,
                ' then scanning stops.
                ribTextFontCombo_SelectedIndexChanged(sender, e)
                Return
            End If
        Next
    End Sub

    ''' <summary>
    ''' Handles a typed font size. An exact, case-sensitive match with a list entry is applied
    ''' through the selection handler. Otherwise any number from 1 to 250 is sent straight to the
    ''' selected text object as a free size.
    ''' </summary>
    Private Sub ribTextFontSizeCombo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribTextFontSizeCombo.TextChanged
        If m_updatetoolbar Then
            Return
        End If
        If ribTextFontSizeCombo.Text = "" Then
            Return
        End If
        For i As Integer = 0 To Me.ribTextFontSizeCombo.Items.Count - 1
            Dim str As String = Me.ribTextFontSizeCombo.Items(i)
            If str = ribTextFontSizeCombo.Text Then
                ribTextFontSizeCombo.SelectedIndex = i
                ribTextFontSizeCombo_SelectedIndexChanged(sender, e)
                Return
            End If
        Next
        'add free size
        Dim font_size As Single
        ' TryParse uses the current culture, so "13.5" parses where the decimal separator is a
        ' dot. Text that does not parse is ignored.
        If Not Single.TryParse(ribTextFontSizeCombo.Text, font_size) Then
            Return
        End If
        ' Sizes outside 1 to 250 are dropped silently, for example "0.5" or "300".
        If font_size < 1 Or font_size > 250 Then Return
        'updatefont


        Dim form As FormDocument = ActiveMdiChild
        If form Is Nothing Then
            Return
        End If
        ' Only a single selection is handled. With zero or several selected objects, nothing is
        ' sent.
        Dim singlesel As Boolean = form.m_kernel.GetNSelect = 1
        If singlesel Then
            Dim listnamesel() As String
            form.m_kernel.GetListNameSelect(listnamesel)
            Dim textObject As CLMObject
            ' The only selected name resolves to its object, which may come back as Nothing.
            form.m_kernel.GetObjectFromName(listnamesel(0), textObject)
            ' The object must exist and must request the text toolbar, otherwise the typed size is
            ' discarded.
            singlesel = Not (textObject Is Nothing) AndAlso (textObject.NeedTextToolbar)
            If singlesel Then
                m_InEventTextToolbar = True
                ' The size is sent as text formatted with the current culture, so 13.5 becomes
                ' "13.5" or "13,5".
                textObject.RaiseTextToolbarEvent(TTB_FONTSIZE, font_size.ToString)
                m_InEventTextToolbar = False
                ' After the free size is applied, focus goes back to the document form.
                form.Focus()
                Return
            End If
        End If

    End Sub

    ''' <summary>
    ''' Applies the combo's size to the single selected text object. A list entry is accepted first,
    ''' then a number written with exactly one decimal. If neither matches, the combo is reset to
    ''' the size the object reports.
    ''' </summary>
    Private Sub ribTextFontSizeCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribTextFontSizeCombo.SelectedIndexChanged
        If m_updatetoolbar Then
            Return
        End If
        Dim form As FormDocument = ActiveMdiChild
        If form Is Nothing Then
            Return
        End If
        Dim singlesel As Boolean = form.m_kernel.GetNSelect = 1
        If singlesel Then
            Dim listnamesel() As String
            form.m_kernel.GetListNameSelect(listnamesel)
            Dim textObject As CLMObject
            form.m_kernel.GetObjectFromName(listnamesel(0), textObject)
            singlesel = Not (textObject Is Nothing) AndAlso (textObject.NeedTextToolbar)
            ' When the single selected object does not use the text toolbar, the handler leaves
            ' without returning focus to the document.
            If Not singlesel Then
                Return
            End If

            Dim Accept As Boolean = False
            ' The scan compares without case and does not stop at a match, so each equal entry
            ' raises the event once more.
            For i As Integer = 0 To Me.ribTextFontSizeCombo.Items.Count - 1

                If ribTextFontSizeCombo.Text.ToUpper = CStr(Me.ribTextFontSizeCombo.Items(i)).ToUpper Then
                    Me.m_InEventTextToolbar = True
                    textObject.RaiseTextToolbarEvent(TTB_FONTSIZE, ribTextFontSizeCombo.Text)
                    Me.m_InEventTextToolbar = False
                    ' The text is rewritten with the entry's own spelling.
                    ribTextFontSizeCombo.Text = CStr(Me.ribTextFontSizeCombo.Items(i))
                    Accept = True
                End If
            Next

            If Not (Accept) Then
                ' If conversion fails, sz1 stays 0 and formats as "0.0", which can only equal text
                ' that is literally "0.0".
                Dim sz1 As Double = 0
                Try
                    sz1 = CDbl(ribTextFontSizeCombo.Text)
                Catch ex As Exception

                End Try
                ' Only text already in one-decimal form passes this check. "12.5" formats back to
                ' "12.5" and is accepted, while "12" becomes "12.0" and is rejected.
                Dim sz As String = Format(sz1, "0.0")
                If sz = ribTextFontSizeCombo.Text Then
                    textObject.RaiseTextToolbarEvent(TTB_FONTSIZE, ribTextFontSizeCombo.Text)
                    Accept = True
                End If

            End If

            If Not (Accept) Then
                Dim str As String
                ' A rejected entry is replaced by the size the object currently reports, so
                ' invalid text does not stay in the combo.
                textObject.GetTextToolbarState(TTB_FONTSIZE, str)
                If ribTextFontSizeCombo.Text <> str Then
                    ribTextFontSizeCombo.Text = str 'change font
                End If
            End If
        End If

        ' Focus returns to the document when no single object was selected, and after any single
        ' text object was handled.
        form.Focus()
    End Sub

    ''' <summary>
    ''' Sends the chosen text color to the single selected text object. Item 16 first opens a color
    ''' chooser.
    ''' </summary>
    Private Sub ribTextColorCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribTextColorCombo.SelectedIndexChanged

        If m_updatetoolbar Then
            Return
        End If

        ' Index -1 means nothing is selected, so there is no color to apply.
        If Me.ribTextColorCombo.SelectedIndex = -1 Then
            Return
        End If

        Dim form As FormDocument = ActiveMdiChild
        If form Is Nothing Then
            Return
        End If

        Dim kernel As CLMKernel = form.m_kernel

        'color can be invert
        Dim txc As TextColor = ribTextColorCombo.SelectedItem

        'at end  = create txcolor
        If ribTextColorCombo.SelectedIndex = 16 Then
            ' Item 16 opens the color chooser, starting from that item's color. If the dialog
            ' returns True, the chosen components replace txc's r, g and b. Otherwise the item's
            ' own color is sent.
            Dim u As New Util
            Dim c1 As Color = Color.FromArgb(txc.r, txc.g, txc.b)
            Dim c2 As Color
            If u.ChooseColor(kernel, Me, c1, c2) Then
                txc.r = c2.R
                txc.g = c2.G
                txc.b = c2.B
            End If
        End If

        ' The color is applied only to a single selection. Other selections just return focus to
        ' the document.
        Dim singlesel As Boolean = form.m_kernel.GetNSelect = 1

        If singlesel Then
            Dim listnamesel() As String
            form.m_kernel.GetListNameSelect(listnamesel)
            Dim textObject As CLMObject
            form.m_kernel.GetObjectFromName(listnamesel(0), textObject)
            singlesel = Not (textObject Is Nothing) AndAlso (textObject.NeedTextToolbar)
            If Not singlesel Then Return
            Me.m_InEventTextToolbar = True
            ' The color travels as a comma-separated "r,g,b" string, for example "255,0,128".
            textObject.RaiseTextToolbarEvent(TTB_COLOR, txc.r & "," & txc.g & "," & txc.b)
            Me.m_InEventTextToolbar = False
        End If
        ' Reached when the selection count is not one, or after the color has been sent.
        form.Focus()
    End Sub

    ''' <summary>
    ''' Kernel-typed insert: the kernel adds an "LMLABEL" object, and its returned name is added to
    ''' the element list before the canvas gets focus.
    ''' </summary>
    Private Sub ribObjLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribObjLabel.Click
        Dim form As FormDocument = ActiveMdiChild
        ' AddObjectNoDlgDim0 is given a type string and returns the new element's name, which
        ' AddElement registers.
        Dim eltname = form.m_kernel.AddObjectNoDlgDim0("LMLABEL")
        m_FormBarListElements.AddElement(eltname)
        form.panelPlay.Focus()
    End Sub

    ''' <summary>
    ''' Delegating insert: the document's own add-text menu handler does the work with no sender or
    ''' arguments, then the canvas gets focus.
    ''' </summary>
    Private Sub ribObjText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribObjText.Click
        If ActiveMdiChild Is Nothing Then Return
        Dim form As FormDocument = ActiveMdiChild
        form.MenuItemAddText_Click(Nothing, Nothing)
        form.panelPlay.Focus()
    End Sub

    Private Sub ribObjImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribObjImage.Click
        If ActiveMdiChild Is Nothing Then Return
        Dim form As FormDocument = ActiveMdiChild
        form.MenuItemAddImage_Click(Nothing, Nothing)
        form.panelPlay.Focus()
    End Sub

    Private Sub ribObjButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribObjButton.Click
        If ActiveMdiChild Is Nothing Then Return
        Dim form As FormDocument = ActiveMdiChild
        form.MenuItemAddButton_Click(Nothing, Nothing)
        form.panelPlay.Focus()
    End Sub

    Private Sub ribObjMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribObjMenu.Click
        If ActiveMdiChild Is Nothing Then Return
        Dim form As FormDocument = ActiveMdiChild
        form.MenuItemAddMenuSystem_Click(Nothing, Nothing)
        form.panelPlay.Focus()
    End Sub

    Private Sub ribObjPanel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribObjPanel.Click
        Dim form As FormDocument = ActiveMdiChild
        ' The panel button inserts the "SYRENIX" kernel type and registers it in the element list
        ' like the other kernel-typed inserts.
        Dim eltname = form.m_kernel.AddObjectNoDlgDim0("SYRENIX")
        m_FormBarListElements.AddElement(eltname)
        form.panelPlay.Focus()
    End Sub

    Private Sub ribObjBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribObjBox.Click
        If ActiveMdiChild Is Nothing Then Return
        Dim form As FormDocument = ActiveMdiChild
        form.MenuItemAddBox_Click(Nothing, Nothing)
        form.panelPlay.Focus()
    End Sub

    Private Sub ribObjWeb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribObjWeb.Click
        If ActiveMdiChild Is Nothing Then Return
        Dim form As FormDocument = ActiveMdiChild
        form.MenuItemAddWebObject_Click(Nothing, Nothing)
        form.panelPlay.Focus()
    End Sub

    Private Sub ribObjGoogleTranslate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribObjGoogleTranslate.Click
        Dim form As FormDocument = ActiveMdiChild
        ' Adds the "LMGOOGLETRANSLATE" type through the kernel and records its name in the element
        ' list.
        Dim eltname = form.m_kernel.AddObjectNoDlgDim0("LMGOOGLETRANSLATE")
        m_FormBarListElements.AddElement(eltname)
        form.panelPlay.Focus()

    End Sub

    Private Sub ribObjForm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribObjForm.Click
        If ActiveMdiChild Is Nothing Then Return
        Dim form As FormDocument = ActiveMdiChild
        ' Documents for which isjQueryMobileVersion is true get an "LMFORMW" object from the
        ' kernel, registered in the element list. Others use the document's form menu handler.
        If form.m_kernel.isjQueryMobileVersion Then
            Dim eltname = form.m_kernel.AddObjectNoDlgDim0("LMFORMW")
            m_FormBarListElements.AddElement(eltname)
            form.panelPlay.Focus()
        Else
            form.MenuItemAddForm_Click(Nothing, Nothing)
            form.panelPlay.Focus()
        End If
    End Sub

    Private Sub ribObjFormField_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribObjFormField.Click
        If ActiveMdiChild Is Nothing Then Return
        Dim form As FormDocument = ActiveMdiChild
        form.MenuItemAddFormField_Click(Nothing, Nothing)
        form.panelPlay.Focus()
    End Sub

    Private Sub ribObjGoogleMap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribObjGoogleMap.Click
        Dim form As FormDocument = ActiveMdiChild
        ' Adds the "LMGOOGLEMAP" type and registers the new name like the other kernel-typed
        ' inserts.
        Dim eltname = form.m_kernel.AddObjectNoDlgDim0("LMGOOGLEMAP")
        m_FormBarListElements.AddElement(eltname)
        form.panelPlay.Focus()
    End Sub

    Private Sub ribObjFlash_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribObjFlash.Click
        If ActiveMdiChild Is Nothing Then Return
        Dim form As FormDocument = ActiveMdiChild
        form.MenuItemAddFlash_Click(Nothing, Nothing)
        form.panelPlay.Focus()
    End Sub

    Private Sub ribObjSound_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribObjSound.Click
        If ActiveMdiChild Is Nothing Then Return
        Dim form As FormDocument = ActiveMdiChild
        form.MenuItemAddSound_Click(Nothing, Nothing)
        form.panelPlay.Focus()
    End Sub

    Private Sub ribObjVideo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribObjVideo.Click
        If ActiveMdiChild Is Nothing Then Return
        Dim form As FormDocument = ActiveMdiChild
        ' The video button goes through the document's FLV insert handler.
        form.MenuItemAddFLV_Click(Nothing, Nothing)
        form.panelPlay.Focus()
    End Sub

    Private Sub ribObjGallery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribObjGallery.Click
        If ActiveMdiChild Is Nothing Then Return
        Dim form As FormDocument = ActiveMdiChild
        form.MenuItemAddGalerie_Click(Nothing, Nothing)
        form.panelPlay.Focus()
    End Sub

    Private Sub ribObjMessage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribObjMessage.Click
        Dim form As FormDocument = ActiveMdiChild
        ' Message, RSS, social, tab control, accordion, iframe, popup, counter and PayPal buttons
        ' follow the same kernel pattern, each with its own type string.
        Dim eltname = form.m_kernel.AddObjectNoDlgDim0("LMMSG")
        m_FormBarListElements.AddElement(eltname)
        form.panelPlay.Focus()
    End Sub

    Private Sub ribObjRSS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribObjRSS.Click
        Dim form As FormDocument = ActiveMdiChild
        Dim eltname = form.m_kernel.AddObjectNoDlgDim0("LMRSS")
        m_FormBarListElements.AddElement(eltname)
        form.panelPlay.Focus()
    End Sub

    Private Sub ribObjCalendar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribObjCalendar.Click
        If ActiveMdiChild Is Nothing Then Return
        Dim form As FormDocument = ActiveMdiChild
        form.MenuItemAddBlogCalendar_Click(Nothing, Nothing)
        form.panelPlay.Focus()
    End Sub

    Private Sub ribObjSocial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribObjSocial.Click
        Dim form As FormDocument = ActiveMdiChild

        Dim eltname = form.m_kernel.AddObjectNoDlgDim0("LMSOCIAL")

        m_FormBarListElements.AddElement(eltname)

        form.panelPlay.Focus()

    End Sub

    Private Sub ribObjTabCtl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribObjTabCtl.Click

        Dim form As FormDocument = ActiveMdiChild

        Dim eltname = form.m_kernel.AddObjectNoDlgDim0("LMTABCTL")

        m_FormBarListElements.AddElement(eltname)

        form.panelPlay.Focus()

    End Sub

    Private Sub ribObjAccordion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribObjAccordion.Click

        Dim form As FormDocument = ActiveMdiChild

        Dim eltname = form.m_kernel.AddObjectNoDlgDim0("LMACCORDION")

        m_FormBarListElements.AddElement(eltname)

        form.panelPlay.Focus()

    End Sub

    Private Sub ribObjIFrame_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribObjIFrame.Click
        Dim form As FormDocument = ActiveMdiChild
        Dim eltname = form.m_kernel.AddObjectNoDlgDim0("LMIFRAME")
        m_FormBarListElements.AddElement(eltname)

        form.panelPlay.Focus()
    End Sub

    Private Sub ribObjLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribObjLine.Click
        If ActiveMdiChild Is Nothing Then Return
        Dim form As FormDocument = ActiveMdiChild
        form.MenuItemAddLine_Click(Nothing, Nothing)
        form.panelPlay.Focus()
    End Sub

    Private Sub ribObjPopup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribObjPopup.Click
        Dim form As FormDocument = ActiveMdiChild
        Dim eltname = form.m_kernel.AddObjectNoDlgDim0("LMPOPUP")
        ' The popup's element name is registered so it shows in the element list.
        m_FormBarListElements.AddElement(eltname)
        form.panelPlay.Focus()
    End Sub

    Private Sub ribObjCounter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribObjCounter.Click
        Dim form As FormDocument = ActiveMdiChild

        Dim eltname = form.m_kernel.AddObjectNoDlgDim0("LMCOUN")

        m_FormBarListElements.AddElement(eltname)

        form.panelPlay.Focus()
    End Sub

    Private Sub ribObjPaypal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribObjPaypal.Click
        Dim form As FormDocument = ActiveMdiChild
        ' Adds the "LMPAYPAL" type and registers its name like the other kernel-typed inserts.
        Dim eltname = form.m_kernel.AddObjectNoDlgDim0("LMPAYPAL")
        m_FormBarListElements.AddElement(eltname)
        form.panelPlay.Focus()
    End Sub

    '************************************************************************************************************************************
    ' Undo
    '************************************************************************************************************************************

    Public Sub ribHomeUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' This handler has no Handles clause, so it runs only if subscribed with AddHandler or
        ' called directly. It forwards Undo to the active document.
        If ActiveMdiChild Is Nothing Then Return
        Dim form As FormDocument = ActiveMdiChild
        form.MenuItemUndo_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Serves both the Home and Selection cut buttons.
    ''' </summary>
    Public Sub ribHomeCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribHomeCut.Click, ribSelectionCut.Click
        If ActiveMdiChild Is Nothing Then Return
        Dim form As FormDocument = ActiveMdiChild
        form.MenuItemCut_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Serves both the Home and Selection copy buttons.
    ''' </summary>
    Public Sub ribHomeCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribSelectionCopy.Click, ribHomeCopy.Click
        If ActiveMdiChild Is Nothing Then Return
        Dim form As FormDocument = ActiveMdiChild
        form.MenuItemCopy_Click(Nothing, Nothing)
    End Sub

    Public Sub ribHomePaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribHomePaste.Click
        If ActiveMdiChild Is Nothing Then Return
        Dim form As FormDocument = ActiveMdiChild
        form.MenuItemPaste_Click(Nothing, Nothing)
    End Sub

    Public Sub ribHomeDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribHomeDelete.Click, ribSelectDelete.Click
        If ActiveMdiChild Is Nothing Then Return
        Dim form As FormDocument = ActiveMdiChild
        ' Delete works only while the document or the object tree holds focus. Presses while focus
        ' is elsewhere do nothing.
        If form.ContainsFocus Or Me.m_FormBarListElements.UcObjectTree1.ContainsFocus Then
            form.MenuItemDelete_Click(Nothing, Nothing)
        End If

    End Sub

    Public Sub ribHomeSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribHomeSelectAll.Click
        If ActiveMdiChild Is Nothing Then Return
        Dim form As FormDocument = ActiveMdiChild
        form.MenuItemSelectAll_Click(Nothing, Nothing)
    End Sub


    Private Sub ribHomeRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribHomeRefresh.Click
        Dim doc As FormDocument = ActiveMdiChild
        If doc Is Nothing Then Return
        If doc.m_kernel Is Nothing Then Return
        ' The kernel regenerates its objects first, then every thumbnail in the object tree is
        ' refreshed so it shows the rebuilt objects.
        doc.m_kernel.RegenerateObjects()
        Me.m_FormBarListElements.UcObjectTree1.RefreshVisibleNodes(UCObjectTree.ThumbnailRefreshOptions.AllItems, False)
    End Sub

    Private Sub ribHomeReload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribHomeReload.Click
        If ActiveMdiChild Is Nothing Then Return
        Dim form As FormDocument = ActiveMdiChild
        form.MenuItemRefresh_Click(Nothing, Nothing)
    End Sub

    Private Sub ribHomePageWeight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribHomePageWeight.Click
        If ActiveMdiChild Is Nothing Then Return
        Dim form As FormDocument = ActiveMdiChild

        ' When IsSave is 0, the page weight dialog is not shown.
        If form.m_kernel.IsSave = 0 Then Return

        Dim f_download_time As New FormDownloadTime(form.m_kernel)
        f_download_time.ShowDialog()
        ' The modal dialog is disposed once it closes.
        f_download_time.Dispose()

    End Sub

    Private Sub ribHomeCustomCode_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribHomeCustomCode.Click
        Dim doc As FormDocument = ActiveMdiChild
        If doc Is Nothing Then Return
        Dim kernel As CLMKernel = doc.m_kernel
        If kernel Is Nothing Then Return
        ' The custom code editor is opened modally for the active document's kernel.
        Dim f As New FormEditCode(kernel)
        f.ShowDialog()
    End Sub

    Private Sub ribHomeGridVisible_PressedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribHomeGridVisible.PressedChanged
        If Me.ribHomeGridVisible.Pressed Then
            ' The preference stores -1 for on and 0 for off, matching the numeric value of True
            ' and False in Visual Basic.
            m_preference.GridVisible = -1
        Else
            m_preference.GridVisible = 0
        End If
        m_preference.Save()
        Dim i As Integer
        Dim fd As FormDocument
        For i = 0 To Me.MdiChildren.Length - 1
            fd = Me.MdiChildren(i)
            ' Each open document's kernel gets the saved preferences, and its canvas is repainted
            ' so the grid appears or disappears at once.
            Me.m_preference.SetKenelPreference(fd.m_kernel)
            fd.panelPlay.Refresh()
        Next
    End Sub

    Private Sub ribHomeGridActive_PressedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribHomeGridActive.PressedChanged
        If Me.ribHomeGridActive.Pressed Then
            m_preference.GridActive = -1
        Else
            m_preference.GridActive = 0
        End If
        m_preference.Save()
        Dim i As Integer
        Dim fd As FormDocument
        For i = 0 To Me.MdiChildren.Length - 1
            fd = Me.MdiChildren(i)
            ' Snapping to the grid does not change what is drawn, so the kernels are updated
            ' without a repaint.
            Me.m_preference.SetKenelPreference(fd.m_kernel)
        Next
    End Sub

    Private Sub ribHomeGridWidth_KeyUp(sender As Object, e As KeyEventArgs) Handles ribHomeGridWidth.KeyUp
        ' Enter applies the typed width. Escape puts back the saved width without applying
        ' anything.
        If e.KeyCode = Keys.Return Then
            ribHomeGridWidth_TextChanged()
        End If
        If e.KeyCode = Keys.Escape Then
            Me.ribHomeGridWidth.Text = m_preference.GridW.ToString   'restart
        End If
    End Sub

    Private Sub ribHomeGridWidth_LostFocus(sender As Object, e As EventArgs) Handles ribHomeGridWidth.LostFocus
        ' Leaving the field also applies the typed width, so a value is committed without pressing
        ' Enter.
        ribHomeGridWidth_TextChanged()
    End Sub

    Private Sub ribHomeGridWidth_TextChanged()

        Dim i As Integer

        Dim fd As FormDocument
        Dim accept As Boolean
        Dim v As Integer
        ' Text that is not an integer is ignored. No range is checked, so "0" or "-5" is saved as
        ' typed.
        If Not (Integer.TryParse(Me.ribHomeGridWidth.Text, v)) Then
            Return
        End If
        m_preference.GridW = v
        ' The preference is saved before it is pushed to each open document and its canvas
        ' repainted.
        m_preference.Save()
        For i = 0 To Me.MdiChildren.Length - 1
            fd = Me.MdiChildren(i)
            Me.m_preference.SetKenelPreference(fd.m_kernel)
            fd.panelPlay.Refresh()
        Next

    End Sub

    Private Sub ribHomeGridHeight_KeyUp(sender As Object, e As KeyEventArgs) Handles ribHomeGridHeight.KeyUp
        ' Enter applies the typed height. Escape restores the saved height.
        If e.KeyCode = Keys.Return Then
            ribHomeGridHeight_TextChanged()
        End If
        If e.KeyCode = Keys.Escape Then
            Me.ribHomeGridHeight.Text = m_preference.GridH.ToString 'restart 
        End If
    End Sub

    Private Sub ribHomeGridHeight_LostFocus(sender As Object, e As EventArgs) Handles ribHomeGridHeight.LostFocus
        ' Leaving the field applies the height the same way Enter does.
        ribHomeGridHeight_TextChanged()
    End Sub

    Private Sub ribHomeGridHeight_TextChanged()
        Dim i As Integer
        Dim fd As FormDocument
        Dim accept As Boolean
        Dim v As Integer
        ' Works like the width handler: only integers are accepted and any integer value is saved.
        If Not (Integer.TryParse(Me.ribHomeGridHeight.Text, v)) Then
            Return
        End If
        m_preference.GridH = v
        m_preference.Save()
        For i = 0 To Me.MdiChildren.Length - 1
            fd = Me.MdiChildren(i)
            Me.m_preference.SetKenelPreference(fd.m_kernel)
            ' Each document's canvas is repainted after its kernel takes the new grid height.
            fd.panelPlay.Refresh()
        Next
    End Sub

End Class
