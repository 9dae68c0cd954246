''' <summary>
''' Edits one branch object (m_branch) through a tab of controls: link target, delay, title, browser
''' target window, new-window options and a jQuery page effect, with lists of objects and gadgets
''' read from m_kernel. FillControls copies the branch into the controls while m_blnInitDone is
''' False, so the change handlers it fires do nothing; it sets the flag to True at the end. After
''' that, each handler calls m_kernel.PushUndoLink before it writes to m_branch, so the undo step
''' holds the earlier state. The link buttons all follow one order: ask for a value, push undo, call
''' ResetBranch, store the new link, then call ManageControlStates to match which controls are
''' enabled and visible.
''' </summary>
Public Class LMTabjQBranch
    Inherits LMTabBranch

    ''' <summary>
    ''' Gives the localized titles, prompts and error texts for the input boxes and message boxes.
    ''' </summary>
    Private ResMan As New Resources.ResourceManager("RalreRel.strings", [GetType]().Assembly)
    ''' <summary>
    ''' Kept for the life of the tab; butFile_Click gives it the current kernel before each use.
    ''' </summary>
    Private OpenFile As New ClassOpenFile
    ''' <summary>
    ''' False while FillControls loads values and while cboTarget_SelectedIndexChanged sets the
    ''' IFrame combo from code. Handlers that check it leave m_branch and the undo stack alone
    ''' during those times.
    ''' </summary>
    Private m_blnInitDone As Boolean = False

    ''' <summary>
    ''' VBHelpers.LMInitControlsButton must run after InitializeComponent, because the Controls
    ''' collection is empty until then.
    ''' </summary>
    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügt alle Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        VBHelpers.LMInitControlsButton(Me.Controls)
    End Sub

    ''' <summary>
    ''' Does nothing when no branch is set. Otherwise the order matters: the IFrame list is filled
    ''' first, because the target check below reads objects by name, and txtLink is cleared so the
    ''' fallback at the end can tell whether any link pattern matched.
    ''' </summary>
    Public Overrides Sub FillControls()
        If m_branch Is Nothing Then Exit Sub
        m_blnInitDone = False
        cboIFrameName.Items.Clear()
        Dim objects() As String
        ' Kernel objects whose dllname is LMIFRAME.DLL are the only ones offered as IFrame
        ' targets.
        m_kernel.GetListObjectName(objects) 'Objekte vom Kernel holen
        Dim obj As LMHypKernelWrp9.CLMObject = Nothing
        For Each name As String In objects
            m_kernel.GetObjectFromName(name, obj)
            If obj IsNot Nothing Then
                If obj.dllname = "LMIFRAME.DLL" Then
                    cboIFrameName.Items.Add(obj.objectname)
                End If
            End If
        Next


        txtLink.Text = ""
        txtDelay.Text = CStr(m_branch.delay)
        txtWindowName.Text = m_branch.BrowserWindowName

        Dim name2 As String = m_branch.BrowserWindowName
        ' Maps the stored window name to cboTarget positions 0 to 5. The empty name counts as
        ' _self.
        If name2 = "_self" OrElse name2 = "" Then
            cboTarget.SelectedIndex = 0
        ElseIf name2 = "_parent" Then
            cboTarget.SelectedIndex = 1
        ElseIf name2 = "_top" Then
            cboTarget.SelectedIndex = 2
        ElseIf name2 = "_blank" Then
            cboTarget.SelectedIndex = 3
        Else
            Dim obj2 As LMHypKernelWrp9.CLMObject = Nothing
            Dim name3 As String = m_branch.BrowserWindowName
            ' IFrame targets are stored as the frame's object name plus "Inner". For example,
            ' "frame1Inner" becomes "frame1"; if that names an LMIFRAME.DLL object, position 5 is
            ' chosen and the frame is shown. Any other name is treated as a named window (position
            ' 4).
            If name3.EndsWith("Inner") Then name3 = name3.Substring(0, name3.Length - "Inner".Length)
            m_kernel.GetObjectFromName(name3, obj2)
            If obj2 IsNot Nothing AndAlso obj2.dllname = "LMIFRAME.DLL" Then
                cboTarget.SelectedIndex = 5
                cboIFrameName.Text = obj2.objectname
            Else
                cboTarget.SelectedIndex = 4
            End If
        End If

        ' The stored window size and bar options are shown only when the target opens a new
        ' window. For any other target the controls get defaults, but m_branch is not changed.
        If OpensInNewWindow() Then
            chkDimension.Checked = m_branch.BrowserSetDefaultWH
            txtWidth.Text = CStr(m_branch.BrowserW)
            txtHeight.Text = CStr(m_branch.BrowserH)
            chkResizable.Checked = m_branch.BrowserResizeEnable
            chkMenuBar.Checked = m_branch.BrowserMenuBar
            chkToolBar.Checked = m_branch.BrowserToolBar
            chkStatusBar.Checked = m_branch.BrowserStatus
            chkScrollbars.Checked = m_branch.BrowserScrollBar
        Else
            'Laden der Standardwerte für die Einstellung des neuen Fensters
            FillControlsWithDefaultValues()
        End If

        'Title
        txtTitle.Text = m_branch.Title

        'jQuery Page Effekt
        FillComboPageEffect(m_branch.jQEffect)


        '--------------------
        ' Action:
        '--------------------
        Dim shortStr As String = m_branch.LinkTo.ToUpper
        ' An empty link still needs ManageControlStates and the init flag set before the early
        ' exit; otherwise the delete button state is wrong and every later change handler would
        ' stay silent.
        If shortStr = "" Then
            txtLink.Text = ""
            ManageControlStates()
            m_blnInitDone = True
            Exit Sub
        End If
        ' The checks run against the upper-cased copy and do not exclude each other, so a later
        ' match overwrites an earlier one. Each one shows the raw LinkTo except the gadget and
        ' anchor cases below.
        If shortStr.StartsWith("MAILTO:") Then
            txtLink.Text = m_branch.LinkTo
        End If
        If shortStr.StartsWith("TEL:") Then
            txtLink.Text = m_branch.LinkTo
        End If
        If shortStr.StartsWith("#ANCHOR_") Then
            txtLink.Text = m_branch.LinkTo
        End If
        If shortStr.StartsWith("JAVASCRIPT:") Then
            txtLink.Text = m_branch.LinkTo
        End If
        If shortStr.Contains("://") Then
            txtLink.Text = m_branch.LinkTo
        End If
        If shortStr.EndsWith("PAG") Then
            txtLink.Text = m_branch.LinkTo
        End If
        If shortStr.EndsWith("EXE") Then
            txtLink.Text = m_branch.LinkTo
        End If
        If shortStr.EndsWith("COM") Then
            txtLink.Text = m_branch.LinkTo
        End If
        ' Gadget links are shown by name, not by id. The kernel's gadget list is searched for
        ' GadgetID; if no id matches, the text shows as "GADGET : " with an empty name.
        If shortStr.StartsWith("GADGET") And m_branch.GadgetID > 0 Then
            Dim intSelectedGadgetId() As Integer
            Dim strSelectedGadgetName() As String
            m_kernel.GetListGadget(intSelectedGadgetId, strSelectedGadgetName)
            Dim i As Integer
            Dim tmpname As String = ""
            For i = 0 To UBound(intSelectedGadgetId)
                If intSelectedGadgetId(i) = m_branch.GadgetID Then tmpname = strSelectedGadgetName(i)
            Next
            txtLink.Text = "GADGET : " & tmpname
        End If
        ' A page link with an anchor keeps the anchor in Parameter. For example, LinkTo
        ' "index.pag" with Parameter "#ANCHOR_top" is shown as "index.pag#ANCHOR_top", the same
        ' form that SplitPageAnchor takes apart.
        If m_branch.Parameter.ToUpper.StartsWith("#ANCHOR_") And shortStr.EndsWith(".PAG") Then
            txtLink.Text = m_branch.LinkTo & m_branch.Parameter
        End If
        ' When no pattern matched, the raw LinkTo is still shown so the user can see and replace
        ' it.
        If txtLink.Text = "" Then
            txtLink.Text = m_branch.LinkTo  'ggf. Fehler in der Verknüpfung !!
        End If

        ManageControlStates()
        m_blnInitDone = True
    End Sub

    ''' <summary>
    ''' Must agree with the target mapping in FillControls. _blank and any other name that does not
    ''' end in "Inner" count as a new window. For example, "popup" gives True and "frame1Inner"
    ''' gives False.
    ''' </summary>
    Private Function OpensInNewWindow() As Boolean
        Dim name2 As String = m_branch.BrowserWindowName
        If name2 = "_self" OrElse name2 = "" Then Return False
        If name2 = "_parent" Then Return False
        If name2 = "_top" Then Return False
        If name2 = "_blank" Then Return True

        If m_branch.BrowserWindowName.EndsWith("Inner") Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Returns an empty value when the user cancels or enters nothing; callers check for "". The
    ''' current link is offered as the default only when the stored link already contains "://".
    ''' </summary>
    Private Function getURLStrResp() As String
        Dim URLStr As String = ""
        Dim enteredURL As String = ""
        If m_branch.LinkTo.Contains("://") Then URLStr = txtLink.Text
        Dim URLTitle = ResMan.GetString("RES_URLTITLE")
        Dim URLText = ResMan.GetString("RES_URLTEXT")
        enteredURL = InputBox(URLText, URLTitle, URLStr)
        If enteredURL = "" Then Exit Function
        If enteredURL.ToUpper.StartsWith("WWW.") Then enteredURL = "http://" & enteredURL
        ' Without "://" or "./" a warning is shown, but the entered text is still returned and
        ' stored by the caller.
        If Not enteredURL.Contains("://") And Not enteredURL.Contains("./") Then MsgBox(ResMan.GetString("RES_URL_BAD_FORMAT"), MsgBoxStyle.Exclamation, ResMan.GetString("RES_ERROR")) 'Format Fehler
        Return enteredURL
    End Function

    ''' <summary>
    ''' The label click shares this handler, so clicking the label acts like the button.
    ''' </summary>
    Private Sub butURL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butURL.Click, lblUrl.Click
        Dim URLStr As String = ""
        URLStr = getURLStrResp()
        If URLStr = "" Then Exit Sub
        ' Undo is pushed before ResetBranch clears the old link, so undo brings back the previous
        ' link with its gadget id and parameter.
        m_kernel.PushUndoLink(m_branch)
        ResetBranch()
        txtLink.Text = URLStr
        m_branch.LinkTo = URLStr
        ManageControlStates()
    End Sub

    Private Sub butEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butEmail.Click, lblEmail.Click
        Dim str As String = ""
        ' Mid is 1-based, so starting at 8 skips the seven characters of "mailto:" and leaves only
        ' the address for editing.
        If txtLink.Text.ToUpper.StartsWith("MAILTO:") Then str = Mid(txtLink.Text, 8)
        Dim ieEmailTitle = ResMan.GetString("RES_EmailTitle")
        Dim ieEmailText = ResMan.GetString("RES_EmailText")
        str = InputBox(ieEmailText, ieEmailTitle, str)
        If str = "" Then Return
        m_kernel.PushUndoLink(m_branch)
        ResetBranch()
        txtLink.Text = "mailto:" & str
        m_branch.LinkTo = txtLink.Text
        ManageControlStates()
    End Sub

    ''' <summary>
    ''' Clears every field that belongs to a particular kind of link, so that switching link type
    ''' leaves no old gadget id, anchor parameter or program settings behind. It does not touch the
    ''' window target, size, title, delay or effect.
    ''' </summary>
    Private Sub ResetBranch()
        m_branch.LinkTo = ""
        m_branch.GadgetID = 0
        m_branch.BrowserOpenInNewWindow = False
        m_branch.CmdShow = 1
        m_branch.IsProgDependant = 0
        m_branch.IsCloseApp = 0
        m_branch.Parameter = ""
        ManageControlStates()
    End Sub

    ''' <summary>
    ''' The undo step is pushed before anything is cleared, so a deleted link can be brought back.
    ''' </summary>
    Private Sub butDelLink_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDelLink.Click
        '--------------------------------
        'Löschen eines Links:
        '--------------------------------
        m_kernel.PushUndoLink(m_branch)
        txtLink.Text = ""
        ResetBranch()
        ManageControlStates()
    End Sub

    Private Sub butPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPage.Click, lblPage.Click
        Dim newForm As New FormPageChooser(m_kernel)
        newForm.PageName = txtLink.Text
        ' The first open form is used as the dialog owner.
        newForm.ShowDialog(System.Windows.Forms.Application.OpenForms.Item(0))
        ' On cancel the dialog is disposed and the branch is left as it was, with no undo step
        ' pushed.
        If Not newForm.DialogResult = DialogResult.OK Then
            newForm.Dispose()
            Exit Sub
        End If
        m_kernel.PushUndoLink(m_branch)
        ResetBranch()
        txtLink.Text = newForm.PageName
        m_branch.LinkTo = newForm.PageName
        ManageControlStates()
        newForm.Dispose()
    End Sub

    ''' <summary>
    ''' Fills the chooser from the kernel's gadget list, so the list must have at least nine
    ''' entries.
    ''' </summary>
    Private Sub butGadget_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butGadget.Click, lblGadget.Click
        Dim newFormGadget As New FormGadget(m_kernel)
        Dim i As Integer
        Dim gadgetid() As Integer
        Dim GadgetName() As String
        'Einfügen der bekannten Gadgets:
        m_kernel.GetListGadget(gadgetid, GadgetName)
        ' The first entries are added in a fixed order by index: 0, 1, 5, 7, 8, 6, 2, 4. Indices
        ' 3, 9, 10 and 11 are left out, and from index 12 on every entry is added unless its id is
        ' 4.
        newFormGadget.lbGadgets.Items.Add(GadgetName(0))
        newFormGadget.lbGadgets.Items.Add(GadgetName(1))
        newFormGadget.lbGadgets.Items.Add(GadgetName(5))
        newFormGadget.lbGadgets.Items.Add(GadgetName(7))
        newFormGadget.lbGadgets.Items.Add(GadgetName(8))
        newFormGadget.lbGadgets.Items.Add(GadgetName(6))
        newFormGadget.lbGadgets.Items.Add(GadgetName(2))
        newFormGadget.lbGadgets.Items.Add(GadgetName(4))
        For i = 12 To UBound(gadgetid)
            If gadgetid(i) <> 4 Then
                newFormGadget.lbGadgets.Items.Add(GadgetName(i))
            End If
        Next
        ' Preselects the current gadget only when the link text shows a gadget link, by matching
        ' the stored GadgetID to its name.
        If txtLink.Text.ToUpper.StartsWith("GADGET") Then
            For i = 0 To UBound(gadgetid)
                If gadgetid(i) = m_branch.GadgetID Then newFormGadget.lbGadgets.SelectedItem = GadgetName(i)
            Next
        End If
        newFormGadget.ShowDialog(Application.OpenForms.Item(0))
        If newFormGadget.blnOkPressed Then
            m_kernel.PushUndoLink(m_branch)
            ResetBranch()
            ' The id is found again by matching names. If two gadgets share a name, the last match
            ' in the list wins.
            For i = 0 To UBound(GadgetName)
                If GadgetName(i) = newFormGadget.lbGadgets.SelectedItem Then m_branch.GadgetID = gadgetid(i)
            Next
            txtLink.Text = "GADGET : " + newFormGadget.lbGadgets.SelectedItem
            ' LinkTo stores the numeric id ("GADGET : 7" for id 7), while txtLink shows the name.
            ' FillControls changes the id back to a name.
            m_branch.LinkTo = "GADGET : " & CStr(m_branch.GadgetID)
            ManageControlStates()
        End If
        newFormGadget.Dispose()
    End Sub

    Private Sub butAnchor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAnchor.Click, lblAnchor.Click
        Dim newForm As New FormAnchorPageChooser(m_kernel)
        newForm.AnchorName = txtLink.Text
        newForm.ShowDialog(System.Windows.Forms.Application.OpenForms.Item(0))
        If Not newForm.DialogResult = DialogResult.OK Then
            newForm.Dispose()
            Exit Sub
        End If
        Dim strpage As String
        Dim stranchor As String
        m_kernel.PushUndoLink(m_branch)
        ResetBranch()
        txtLink.Text = newForm.AnchorName
        ' The chooser returns page and anchor joined together. The anchor goes into Parameter so
        ' that LinkTo stays a plain page name, and FillControls joins them again for display.
        SplitPageAnchor(txtLink.Text, strpage, stranchor)
        If strpage = "" Then ' Anker ohne Seite: nur der Anker wird als Link gespeichert
            m_branch.LinkTo = stranchor
        Else
            m_branch.LinkTo = strpage
            m_branch.Parameter = stranchor
        End If
        ManageControlStates()
        newForm.Dispose()
    End Sub

    ''' <summary>
    ''' Splits at the first "#ANCHOR_", which must be upper case. For example, "a.pag#ANCHOR_x"
    ''' gives page "a.pag" and anchor "#ANCHOR_x", and "#ANCHOR_x" gives only the anchor. Text
    ''' shorter than four characters, or with no marker, leaves both parts empty.
    ''' </summary>
    Sub SplitPageAnchor(ByVal link As String, ByRef page As String, ByRef anchor As String)
        page = ""
        anchor = ""
        If link.Length < 4 Then Exit Sub
        Dim posAnchor As Long = link.IndexOf("#ANCHOR_")
        If posAnchor = -1 Then Exit Sub
        If posAnchor = 0 Then
            anchor = link
            Exit Sub
        End If
        page = link.Substring(0, posAnchor)
        anchor = link.Substring(posAnchor)
    End Sub

    ''' <summary>
    ''' Holds the chosen path, or "" on cancel. Nothing changes on cancel or when the same path is
    ''' chosen again.
    ''' </summary>
    Private Sub butFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butFile.Click, lblFile.Click
        Dim str As String = txtLink.Text
        Dim blnReturn As String
        OpenFile.m_kernel = m_kernel
        blnReturn = OpenFile.GetLinkFile(Me, str, True)
        If blnReturn = "" Then Exit Sub
        If blnReturn = txtLink.Text Then Exit Sub
        ' Page files are refused with a warning here; butPage_Click is the way to link a page.
        If blnReturn.ToUpper.EndsWith(".PAG") Then
            MsgBox(ResMan.GetString("RES_DONT_LINK_TO_PAGE"), MsgBoxStyle.Exclamation, ResMan.GetString("RES_ERROR"))
            Exit Sub
        End If
        m_kernel.PushUndoLink(m_branch)
        ResetBranch()
        txtLink.Text = blnReturn
        m_branch.LinkTo = blnReturn
        ManageControlStates()
    End Sub

    ''' <summary>
    ''' Shows a 640 by 480 resizable window with all bars on and default sizing off. Only the
    ''' controls change; m_branch keeps its stored values until the user edits a control.
    ''' </summary>
    Private Sub FillControlsWithDefaultValues()
        chkDimension.Checked = False
        txtWidth.Text = "640"
        txtHeight.Text = "480"
        chkResizable.Checked = True
        chkMenuBar.Checked = True
        chkToolBar.Checked = True
        chkStatusBar.Checked = True
        chkScrollbars.Checked = True
        txtWindowName.Text = ""
    End Sub

    ''' <summary>
    ''' Each item pairs a display label with the stored value. The loop selects the item whose value
    ''' matches exactly, with case counting, so "slideup" would not match "Slideup". If nothing
    ''' matches, nothing is selected.
    ''' </summary>
    Private Sub FillComboPageEffect(itemsel As String)
        cboPageEffect.Items.Clear()
        cboPageEffect.Items.Add(New cItem("None", "none"))
        cboPageEffect.Items.Add(New cItem("Fade", "fade"))
        cboPageEffect.Items.Add(New cItem("Pop", "pop"))
        cboPageEffect.Items.Add(New cItem("Flip", "flip"))
        cboPageEffect.Items.Add(New cItem("Turn", "turn"))
        cboPageEffect.Items.Add(New cItem("Flow", "flow"))
        cboPageEffect.Items.Add(New cItem("Slide", "slide"))
        cboPageEffect.Items.Add(New cItem("Slide Up", "Slideup"))
        cboPageEffect.Items.Add(New cItem("Slide Down", "Slidedown"))

        For Each obj As cItem In cboPageEffect.Items
            If obj.value = itemsel Then
                cboPageEffect.SelectedItem = obj
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' ManageControlStates reads chkDimension.Checked to enable the width and height boxes, so the
    ''' new state takes effect before the branch is written.
    ''' </summary>
    Private Sub chkDimension_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDimension.CheckedChanged
        If Not m_blnInitDone Then Exit Sub
        If m_kernel Is Nothing Then Exit Sub
        m_kernel.PushUndoLink(m_branch)
        ManageControlStates()
        If m_branch IsNot Nothing Then m_branch.BrowserSetDefaultWH = chkDimension.Checked
    End Sub

    Private Sub chkMenuBar_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMenuBar.CheckedChanged
        If Not m_blnInitDone Then Exit Sub
        If m_kernel Is Nothing Then Exit Sub
        m_kernel.PushUndoLink(m_branch)
        If m_branch IsNot Nothing Then m_branch.BrowserMenuBar = chkMenuBar.Checked
    End Sub

    Private Sub chkResizable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkResizable.CheckedChanged
        If Not m_blnInitDone Then Exit Sub
        If m_kernel Is Nothing Then Exit Sub
        m_kernel.PushUndoLink(m_branch)
        If m_branch IsNot Nothing Then m_branch.BrowserResizeEnable = chkResizable.Checked
    End Sub

    Private Sub chkScrollbars_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkScrollbars.CheckedChanged
        If Not m_blnInitDone Then Exit Sub
        If m_kernel Is Nothing Then Exit Sub
        m_kernel.PushUndoLink(m_branch)
        If m_branch IsNot Nothing Then m_branch.BrowserScrollBar = chkScrollbars.Checked
    End Sub

    Private Sub chkToolBar_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkToolBar.CheckedChanged
        If Not m_blnInitDone Then Exit Sub
        If m_kernel Is Nothing Then Exit Sub
        m_kernel.PushUndoLink(m_branch)
        If m_branch IsNot Nothing Then m_branch.BrowserToolBar = chkToolBar.Checked
    End Sub

    Private Sub chkStatusBar_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkStatusBar.CheckedChanged
        If Not m_blnInitDone Then Exit Sub
        If m_kernel Is Nothing Then Exit Sub
        m_kernel.PushUndoLink(m_branch)
        If m_branch IsNot Nothing Then m_branch.BrowserStatus = chkStatusBar.Checked
    End Sub

    ''' <summary>
    ''' Only refreshes control states, such as the delete button; typing here does not change
    ''' LinkTo.
    ''' </summary>
    Private Sub txtLink_TextChanged() Handles txtLink.TextChanged
        If Not m_blnInitDone Then Exit Sub
        ManageControlStates()
    End Sub

    Private Sub txtDelay_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDelay.KeyUp
        ' Enter commits by calling the focus-lost handler directly. Escape brings back the stored
        ' value and puts the cursor at the end.
        If e.KeyCode = Keys.Enter Then txtDelay_LostFocus(Nothing, Nothing)
        If e.KeyCode = Keys.Escape Then txtDelay.Text = CStr(m_branch.delay) : txtDelay.SelectionStart = txtDelay.Text.Length
    End Sub

    ''' <summary>
    ''' CSng throws on text that is not a number, and the catch puts back the stored delay. Negative
    ''' values are stored as 0, and undo is pushed only when the value really changes.
    ''' </summary>
    Private Sub txtDelay_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDelay.LostFocus
        Try
            Dim ieValue As Single = CSng(txtDelay.Text)
            If ieValue < 0 Then ieValue = 0
            If Not m_branch.delay = ieValue Then
                m_kernel.PushUndoLink(m_branch)
                m_branch.delay = ieValue
            End If
        Catch
            txtDelay.Text = CStr(m_branch.delay) 'Falls fehlerhafte Eingabe -> letzten Wert zurückschreiben
            txtDelay.SelectionStart = txtDelay.Text.Length
        End Try
    End Sub

    Private Sub txtWidth_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtWidth.KeyUp
        If e.KeyCode = Keys.Enter Then txtWidth_LostFocus(Nothing, Nothing)
        If e.KeyCode = Keys.Escape Then txtWidth.Text = CStr(m_branch.BrowserW) : txtWidth.SelectionStart = txtWidth.Text.Length
    End Sub

    ''' <summary>
    ''' Values are limited to the range 0 to 5000, so "7000" is stored as 5000 and "-5" as 0. Text
    ''' that is not a number, or that overflows Integer, puts back the stored width.
    ''' </summary>
    Private Sub txtWidth_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtWidth.LostFocus
        If m_branch Is Nothing Then Exit Sub
        Try
            Dim ieValue As Integer = CInt(txtWidth.Text)
            If ieValue < 0 Then ieValue = 0
            If ieValue > 5000 Then ieValue = 5000
            If Not m_branch.BrowserW = ieValue Then
                m_kernel.PushUndoLink(m_branch)
                m_branch.BrowserW = ieValue
            End If
        Catch
            txtWidth.Text = CStr(m_branch.BrowserW) 'Falls fehlerhafte Eingabe -> letzten Wert zurückschreiben
            txtWidth.SelectionStart = txtWidth.Text.Length
        End Try
    End Sub

    Private Sub txtHeight_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHeight.KeyUp
        If e.KeyCode = Keys.Enter Then txtHeight_LostFocus(Nothing, Nothing)
        If e.KeyCode = Keys.Escape Then txtHeight.Text = CStr(m_branch.BrowserH) : txtHeight.SelectionStart = txtHeight.Text.Length
    End Sub

    ''' <summary>
    ''' Uses the same 0 to 5000 limit and the same restore-on-error rule as the width.
    ''' </summary>
    Private Sub txtHeight_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtHeight.LostFocus
        If m_branch Is Nothing Then Exit Sub
        Try
            Dim ieValue As Integer = CInt(txtHeight.Text)
            If ieValue < 0 Then ieValue = 0
            If ieValue > 5000 Then ieValue = 5000
            If Not m_branch.BrowserH = ieValue Then
                m_kernel.PushUndoLink(m_branch)
                m_branch.BrowserH = ieValue
            End If
        Catch
            txtHeight.Text = CStr(m_branch.BrowserH) 'Falls fehlerhafte Eingabe -> letzten Wert zurückschreiben
            txtHeight.SelectionStart = txtHeight.Text.Length
        End Try
    End Sub


    ''' <summary>
    ''' Enter commits the title; Escape puts back the stored title.
    ''' </summary>
    Private Sub txtTitle_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTitle.KeyUp
        If e.KeyCode = Keys.Enter Then txtTitle_LostFocus(Nothing, Nothing)
        If e.KeyCode = Keys.Escape Then txtTitle.Text = m_branch.Title : txtTitle.SelectionStart = txtTitle.Text.Length
    End Sub

    ''' <summary>
    ''' Undo is pushed only when the title text differs from the stored one.
    ''' </summary>
    Private Sub txtTitle_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTitle.LostFocus
        If m_branch Is Nothing Then Exit Sub
        Try
            If Not m_branch.Title = txtTitle.Text Then
                m_kernel.PushUndoLink(m_branch)
                m_branch.Title = txtTitle.Text
            End If
        Catch
            txtTitle.Text = m_branch.Title 'Falls fehlerhafte Eingabe -> letzten Wert zurückschreiben
            txtTitle.SelectionStart = txtTitle.Text.Length
        End Try
    End Sub

    ''' <summary>
    ''' Only Enter is handled here; there is no Escape restore for the window name.
    ''' </summary>
    Private Sub txtWindowName_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtWindowName.KeyUp
        If e.KeyCode = Keys.Enter Then txtWindowName_LostFocus(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' A name that is not empty must pass VBHelpers.IsObjectNameValid. If it fails, a message is
    ''' shown and the old name stays. An empty box is stored as "_blank", so the branch always keeps
    ''' a window target. Any exception is ignored.
    ''' </summary>
    Private Sub txtWindowName_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtWindowName.LostFocus
        If m_branch Is Nothing Then Exit Sub
        Try
            Dim helper As New VBHelpers
            If Not txtWindowName.Text = "" Then
                If helper.IsObjectNameValid(m_kernel, txtWindowName.Text) = False Then
                    MsgBox(ResMan.GetString("RES_GENERAL_BAD_JAVASCRIPT_NAME"), MsgBoxStyle.Exclamation, ResMan.GetString("RES_ERROR"))
                    Exit Sub
                End If
            End If
            If Not m_branch.BrowserWindowName = txtWindowName.Text Then
                m_kernel.PushUndoLink(m_branch)
                If txtWindowName.Text = "" Then
                    m_branch.BrowserWindowName = "_blank"
                Else
                    m_branch.BrowserWindowName = txtWindowName.Text
                End If
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Pushes undo on every user change of target, then writes the matching window name. Positions
    ''' 0 to 3 are fixed names.
    ''' </summary>
    Private Sub cboTarget_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTarget.SelectedIndexChanged
        If Not m_blnInitDone Then Exit Sub
        m_kernel.PushUndoLink(m_branch)
        Select Case cboTarget.SelectedIndex
            Case 0 ' Ziel-Selbst
                txtWindowName.Text = "_self"
                m_branch.BrowserWindowName = "_self"
            Case 1 ' Ziel-Eltern
                txtWindowName.Text = "_parent"
                m_branch.BrowserWindowName = "_parent"
            Case 2 ' Ziel-Ganz
                txtWindowName.Text = "_top"
                m_branch.BrowserWindowName = "_top"
            Case 3 ' Neues Fenster
                txtWindowName.Text = "_blank"
                m_branch.BrowserWindowName = "_blank"
            Case 4 ' Benanntes Fenster
                ' A named window needs a user name. An empty name, or one starting with "_" (the
                ' form the fixed targets use), falls back to _blank and clears the text box.
                If txtWindowName.Text = "" Then
                    txtWindowName.Text = ""
                    m_branch.BrowserWindowName = "_blank"
                ElseIf txtWindowName.Text.StartsWith("_") Then
                    txtWindowName.Text = ""
                    m_branch.BrowserWindowName = "_blank"
                Else
                    m_branch.BrowserWindowName = txtWindowName.Text
                End If
            Case 5 ' IFrame
                ' When no frame is selected yet, the first frame is picked with the init flag off,
                ' so cboIFrameName_SelectedIndexChanged does not push a second undo step. Then the
                ' frame from the current stored name is chosen if it is in the list.
                If cboIFrameName.SelectedIndex = -1 And cboIFrameName.Items.Count > 0 Then
                    Dim name As String = m_branch.BrowserWindowName
                    If name.EndsWith("Inner") Then name = name.Substring(0, name.Length - "Inner".Length)
                    m_blnInitDone = False
                    cboIFrameName.SelectedIndex = 0
                    If cboIFrameName.Items.Contains(name) Then
                        cboIFrameName.Text = name
                    End If
                    m_blnInitDone = True
                End If
                txtWindowName.Text = ""
                ' The frame name plus "Inner" is the stored target, for example "frame1" becomes
                ' "frame1Inner". With no frames in the list, the window name stays as it was.
                If cboIFrameName.Text <> "" Then m_branch.BrowserWindowName = cboIFrameName.Text & "Inner"
        End Select
        ManageControlStates()

    End Sub

    ''' <summary>
    ''' Works only from the current state of the controls, so it can be called at any time, also
    ''' several times in a row.
    ''' </summary>
    Private Sub ManageControlStates()
        '------------------------------------
        'Der Deaktivierung der Kontrollelemente setzen:
        '------------------------------------
        PanWindow.Enabled = True
        ' The name controls are enabled only for a named window (4) or an IFrame (5). The size and
        ' bar settings are enabled only for a new (3) or named (4) window.
        If cboTarget.SelectedIndex = 4 Or cboTarget.SelectedIndex = 5 Then 'Benanntes Fenster oder IFrame Select
            Label8.Enabled = True 'Name
            txtWindowName.Enabled = True
            cboIFrameName.Enabled = True
        Else
            Label8.Enabled = False 'gesamt deaktiviert
            txtWindowName.Enabled = False
            cboIFrameName.Enabled = False
        End If
        GroupBoxSettings.Enabled = (cboTarget.SelectedIndex = 3 Or cboTarget.SelectedIndex = 4) 'neues Fenster Selected
        If cboTarget.SelectedIndex = 5 Then
            cboIFrameName.Visible = True
            txtWindowName.Visible = False
        Else
            cboIFrameName.Visible = False
            txtWindowName.Visible = True
        End If
        ' This overrides the enabling above: the frame combo is enabled whenever it has items,
        ' whatever the target.
        cboIFrameName.Enabled = cboIFrameName.Items.Count > 0

        If txtLink.Text = "" Then
            butDelLink.Enabled = False
        Else
            butDelLink.Enabled = True
        End If
        ' The size boxes follow chkDimension, even when the settings group around them is
        ' disabled.
        txtWidth.Enabled = chkDimension.Checked
        txtHeight.Enabled = chkDimension.Checked
    End Sub

    ''' <summary>
    ''' Skips an empty selection and changes made from code during loading. A user pick stores the
    ''' frame name plus "Inner" as the target.
    ''' </summary>
    Private Sub cboIFrameName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboIFrameName.SelectedIndexChanged
        If cboIFrameName.SelectedIndex = -1 Then Exit Sub
        If Not m_blnInitDone Then Exit Sub
        m_kernel.PushUndoLink(m_branch)
        m_branch.BrowserWindowName = cboIFrameName.Text & "Inner"
    End Sub

    ''' <summary>
    ''' Label5 shares this handler. Mid from 5 skips the four characters of "tel:" so only the
    ''' number is offered for editing.
    ''' </summary>
    Private Sub butPhone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPhone.Click, Label5.Click
        Dim str As String = ""
        If txtLink.Text.ToUpper.StartsWith("TEL:") Then str = Mid(txtLink.Text, 5)
        Dim ieEmailTitle = ResMan.GetString("RES_PhoneTitle")
        Dim ieEmailText = ResMan.GetString("RES_PhoneText")
        str = InputBox(ieEmailText, ieEmailTitle, str)
        If str = "" Then Return
        m_kernel.PushUndoLink(m_branch)
        ResetBranch()
        txtLink.Text = "tel:" & str
        m_branch.LinkTo = txtLink.Text
        ManageControlStates()
    End Sub

    ''' <summary>
    ''' Stores the value of the selected item, not its label, for example "Slideup" for "Slide Up".
    ''' </summary>
    Private Sub cboPageEffect_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboPageEffect.SelectedIndexChanged
        If Not m_blnInitDone Then Exit Sub
        m_kernel.PushUndoLink(m_branch)
        Dim objItem As cItem = cboPageEffect.SelectedItem
        m_branch.jQEffect = objItem.value
    End Sub

    ''' <summary>
    ''' Uses the same URL prompt as butURL_Click and then adds "?skipmobiledetection=true" to the
    ''' end as it is. A URL that already has a query string would end up with a second "?".
    ''' </summary>
    Private Sub butDesktopVersion_Click(sender As System.Object, e As System.EventArgs) Handles butDesktopVersion.Click
        Dim URLStr As String = ""
        Dim enteredURL As String = ""
        enteredURL = getURLStrResp()
        If enteredURL = "" Then Exit Sub
        URLStr = enteredURL & "?skipmobiledetection=true"
        m_kernel.PushUndoLink(m_branch)
        ResetBranch()
        txtLink.Text = URLStr
        m_branch.LinkTo = URLStr
        ManageControlStates()
    End Sub

    ''' <summary>
    ''' ComboBox shows an item through ToString, so the list shows text while the handlers read
    ''' value.
    ''' </summary>
    Class cItem
        Public text As String
        Public value As String
        Public Overrides Function toString() As String
            Return text
        End Function

        Sub New(ByVal t As String, ByVal v As String)
            text = t
            value = v
        End Sub
    End Class

End Class
