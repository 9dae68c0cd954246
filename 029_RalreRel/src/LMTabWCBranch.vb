' Provides a tab panel for editing a branch's link target and the browser window it opens in,
' working on the inherited m_branch and m_kernel. FillControls copies the branch into the controls
' while m_blnInitDone is false, so the change handlers neither push undo entries nor write back
' during loading. Each link picker follows the same order: push an undo snapshot with
' PushUndoLink, clear the old link fields with ResetBranch, then store the new link in both
' txtLink and m_branch.LinkTo. Target combo indexes 0 to 5 stand for _self, _parent, _top, _blank,
' a named window and an iframe. ManageControlStates then enables or hides the matching controls,
' and text fields commit on LostFocus or Enter.
Imports System.Resources
Imports System.Reflection
Imports LMUtilRes9
Imports LMHypKernelWrp9
Imports System.Windows.Forms

Public Class LMTabWCBranch
    Inherits LMTabBranch
    ''' <summary>
    ''' Localized strings for input boxes and message boxes come from the "RalreRel.strings"
    ''' resource in the assembly of the runtime type.
    ''' </summary>
    Dim ResMan As New ResourceManager("RalreRel.strings", Me.GetType().Assembly())
    ''' <summary>
    ''' One helper is reused for every file pick, and butFile_Click sets its m_kernel just before
    ''' each use.
    ''' </summary>
    Dim OpenFile As New ClassOpenFile
    ''' <summary>
    ''' While false, the CheckedChanged, TextChanged and SelectedIndexChanged handlers return early,
    ''' so changes made in code are not recorded. cboTarget_SelectedIndexChanged also clears it
    ''' briefly around a selection it makes itself.
    ''' </summary>
    Dim m_blnInitDone As Boolean = False

    Public Sub New()
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        VBHelpers.LMInitControlsButton(Me.Controls)
        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
    End Sub

    ''' <summary>
    ''' Rebuilds every control from m_branch in a set order: iframe list, target, window settings,
    ''' title, link text. It does nothing when no branch is assigned.
    ''' </summary>
    Public Overrides Sub FillControls()
        Dim arrObjName() As String
        Dim intObjID As Integer
        Dim objTmp As CLMObject
        Dim strObjName As String
        Dim objTarget As CLMObject
        Dim strTarget As String
        Dim arrGadgetID() As Integer
        Dim arrGadgetName() As String
        Dim intI As Integer
        Dim strText As String
        Dim intGadgetID As Integer

        If m_branch Is Nothing Then Exit Sub
        ' Clearing the flag first stops each assignment below from firing handlers that would push
        ' undo entries or write values back to the branch.
        m_blnInitDone = False

        ' Lists every kernel object whose dllname is "LMIFRAME.DLL". This runs before the target
        ' is chosen, so the iframe case below can set the combo text.
        cboIFrameName.Items.Clear()
        m_kernel.GetListObjectName(arrObjName)
        For Each strObjName In arrObjName
            m_kernel.GetObjectFromName(strObjName, objTmp)
            If Not objTmp Is Nothing Then
                If objTmp.dllname = "LMIFRAME.DLL" Then
                    Me.cboIFrameName.Items.Add(objTmp.objectname)
                End If
            End If
        Next

        txtLink.Text = ""

        txtDelay.Text = m_branch.delay
        txtWindowName.Text = m_branch.BrowserWindowName

        ' Window name maps to a target index. An empty name counts as _self. Any other name has a
        ' trailing "Inner" (5 characters) removed and is looked up, so "Frame1Inner" becomes
        ' "Frame1". If that object is an LMIFRAME.DLL object the index is 5, otherwise 4.
        Select Case m_branch.BrowserWindowName
            Case "_self", ""
                cboTarget.SelectedIndex = 0
            Case "_parent"
                cboTarget.SelectedIndex = 1
            Case "_top"
                cboTarget.SelectedIndex = 2
            Case "_blank"
                cboTarget.SelectedIndex = 3
            Case Else
                strText = m_branch.BrowserWindowName
                If strText.EndsWith("Inner") = True Then strText = strText.Substring(0, strText.Length - 5)
                m_kernel.GetObjectFromName(strText, objTarget)
                If Not objTarget Is Nothing Then
                    If objTarget.dllname = "LMIFRAME.DLL" Then
                        Me.cboTarget.SelectedIndex = 5
                        Me.cboIFrameName.Text = objTarget.objectname
                    Else
                        cboTarget.SelectedIndex = 4
                    End If
                Else
                    cboTarget.SelectedIndex = 4
                End If
        End Select

        If OpensInNewWindow() = True Then
            chkDimension.Checked = m_branch.BrowserSetDefaultWH
            txtWidth.Text = m_branch.BrowserW
            txtHeight.Text = m_branch.BrowserH
            chkResizable.Checked = m_branch.BrowserResizeEnable
            chkMenuBar.Checked = m_branch.BrowserMenuBar
            chkToolBar.Checked = m_branch.BrowserToolBar
            chkStatusBar.Checked = m_branch.BrowserStatus
            chkScrollbars.Checked = m_branch.BrowserScrollBar
        Else
            FillControlsWithDefaultValues()
        End If
        txtTitle.Text = m_branch.Title

        ' An upper-cased copy is used only to classify the link, while txtLink always shows LinkTo
        ' in its stored casing.
        strText = m_branch.LinkTo.ToUpper
        ' With no link, control states are still refreshed and the flag is set before the early
        ' exit.
        If strText = "" Then
            txtLink.Text = ""
            ManageControlStates()
            m_blnInitDone = True
            Exit Sub
        End If
        ' The recognised kinds (mailto, anchor, javascript, scheme URL, names ending PAG, EXE or
        ' COM) are shown as stored. The suffix tests have no leading dot.
        If strText.StartsWith("MAILTO") = True Then txtLink.Text = m_branch.LinkTo
        If strText.StartsWith("#ANCHOR_") = True Then txtLink.Text = m_branch.LinkTo
        If strText.StartsWith("JAVASCRIPT:") = True Then txtLink.Text = m_branch.LinkTo
        If strText.Contains("://") = True Then txtLink.Text = m_branch.LinkTo
        If strText.EndsWith("PAG") = True Then txtLink.Text = m_branch.LinkTo
        If strText.EndsWith("EXE") = True Then txtLink.Text = m_branch.LinkTo
        If strText.EndsWith("COM") = True Then txtLink.Text = m_branch.LinkTo
        ' Gadget links are shown by name instead of the stored id. The kernel's parallel id and
        ' name arrays are searched for GadgetID. If no id matches, strTarget stays Nothing and the
        ' text is just "GADGET : ".
        If strText.StartsWith("GADGET") And m_branch.GadgetID > 0 Then
            m_kernel.GetListGadget(arrGadgetID, arrGadgetName)
            For intI = 0 To UBound(arrGadgetID)
                If arrGadgetID(intI) = m_branch.GadgetID Then
                    strTarget = arrGadgetName(intI)
                End If
            Next
            txtLink.Text = "GADGET : " & strTarget
        End If

        ' A page with an anchor kept in Parameter is shown joined. For example, "Home.pag" plus
        ' "#ANCHOR_Top" displays as "Home.pag#ANCHOR_Top", the form SplitPageAnchor splits again.
        If m_branch.Parameter.ToUpper.StartsWith("#ANCHOR_") = True And strText.EndsWith(".PAG") Then txtLink.Text = m_branch.LinkTo & m_branch.Parameter

        ' Any other link kind is shown raw.
        If txtLink.Text = "" Then txtLink.Text = m_branch.LinkTo
        ManageControlStates()
        m_blnInitDone = True
    End Sub

    ''' <summary>
    ''' Returns true for "_blank" and for any custom name not ending in "Inner". FillControls
    ''' instead checks for a real iframe object, so a name ending in "Inner" with no such object
    ''' gets index 4 here but still counts as not opening a new window.
    ''' </summary>
    Private Function OpensInNewWindow() As Boolean
        Select Case m_branch.BrowserWindowName
            Case "_self", ""
                Return False
            Case "_parent"
                Return False
            Case "_top"
                Return False
            Case "_blank"
                Return True
            Case Else
                If m_branch.BrowserWindowName.EndsWith("Inner") = True Then
                    Return False
                Else
                    Return True
                End If
        End Select
    End Function

    ''' <summary>
    ''' Handles both the label and the button. The input box is prefilled with the current link only
    ''' when the stored link contains a scheme. An empty answer, including Cancel, leaves the branch
    ''' untouched.
    ''' </summary>
    Private Sub butURL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblUrl.Click, butURL.Click
        Dim strTitle As Object
        Dim strText As Object
        Dim strNewLink As String = ""

        If m_branch.LinkTo.Contains("://") = True Then
            strNewLink = txtLink.Text
        End If
        strTitle = ResMan.GetString("RES_URLTITLE")
        strText = ResMan.GetString("RES_URLTEXT")
        strNewLink = InputBox(strText, strTitle, strNewLink)

        If strNewLink = "" Then Exit Sub
        If strNewLink.ToUpper.StartsWith("WWW.") = True Then strNewLink = "http://" & strNewLink
        ' The format warning is only a message. Execution continues, and the text is stored below.
        If strNewLink.Contains("://") = False And strNewLink.Contains("./") = False Then
            MsgBox(ResMan.GetString("RES_URL_BAD_FORMAT"), MsgBoxStyle.Exclamation, ResMan.GetString("RES_ERROR"))
        End If
        ' The undo snapshot is taken before ResetBranch, so undo brings back the earlier link
        ' fields as well as LinkTo.
        m_kernel.PushUndoLink(m_branch, False)

        ResetBranch()

        txtLink.Text = strNewLink
        m_branch.LinkTo = strNewLink
        ManageControlStates()
    End Sub

    Private Sub butEmail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblEmail.Click, butEmail.Click
        Dim strTitle As Object
        Dim strText As Object
        Dim strNewLink As String = ""

        If txtLink.Text.ToUpper.StartsWith("MAILTO") = True Then
            strNewLink = Mid(txtLink.Text, 8)
        End If
        strTitle = ResMan.GetString("RES_EmailTitle")
        strText = ResMan.GetString("RES_EmailText")
        strNewLink = InputBox(strText, strTitle, strNewLink)
        If strNewLink = "" Then Exit Sub
        m_kernel.PushUndoLink(m_branch, False)

        ResetBranch()

        ' The lower-case prefix is stored, and FillControls recognises it case-insensitively.
        txtLink.Text = "mailto:" & strNewLink
        m_branch.LinkTo = txtLink.Text
        ManageControlStates()
    End Sub

    ''' <summary>
    ''' Clears every link-related field, so a new link does not inherit a gadget id, an anchor
    ''' parameter or program flags from the old one. Window name, size and bar settings are kept.
    ''' </summary>
    Private Sub ResetBranch()
        m_branch.LinkTo = ""
        m_branch.GadgetID = 0
        m_branch.BrowserOpenInNewWindow = False
        m_branch.CmdShow = True
        m_branch.IsProgDependant = False
        m_branch.IsCloseApp = False
        m_branch.Parameter = ""
        ManageControlStates()
    End Sub

    ''' <summary>
    ''' Setting txtLink to empty also fires txtLink_TextChanged once loading is done.
    ''' </summary>
    Private Sub butDelLink_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butDelLink.Click
        m_kernel.PushUndoLink(m_branch, False)

        txtLink.Text = ""
        ResetBranch()
        ManageControlStates()
    End Sub

    ''' <summary>
    ''' The chooser starts on the current link text and is shown modally, owned by the first open
    ''' form. Only OK changes the branch.
    ''' </summary>
    Private Sub butPage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblPage.Click, butPage.Click
        Dim Form1 As New FormPageChooser(m_kernel)
        Form1.PageName = txtLink.Text

        Form1.ShowDialog(Application.OpenForms.Item(0))
        If Form1.DialogResult = DialogResult.OK Then
            m_kernel.PushUndoLink(m_branch, False)

            ResetBranch()

            txtLink.Text = Form1.PageName
            m_branch.LinkTo = Form1.PageName
            ManageControlStates()
        End If
        Form1.Dispose()
    End Sub

    ''' <summary>
    ''' The list is built in a fixed order from the kernel arrays: indexes 0, 1, 5, 7, 8, 6, 2 and
    ''' 4, then every entry from 12 upward whose id is not 4. Indexes 3, 9, 10 and 11 are never
    ''' offered, and at least nine entries are needed before the loop.
    ''' </summary>
    Private Sub butGadget_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblGadget.Click, butGadget.Click
        Dim Form1 As New FormGadget(m_kernel)
        Dim intID() As Integer
        Dim arrName() As String
        Dim intI As Integer

        m_kernel.GetListGadget(intID, arrName)
        Form1.lbGadgets.Items.Add(arrName(0))
        Form1.lbGadgets.Items.Add(arrName(1))
        Form1.lbGadgets.Items.Add(arrName(5))
        Form1.lbGadgets.Items.Add(arrName(7))
        Form1.lbGadgets.Items.Add(arrName(8))
        Form1.lbGadgets.Items.Add(arrName(6))
        Form1.lbGadgets.Items.Add(arrName(2))
        Form1.lbGadgets.Items.Add(arrName(4))
        For intI = 12 To UBound(intID)
            If intID(intI) = 4 Then 'Let
            Else
                Form1.lbGadgets.Items.Add(arrName(intI))
            End If
        Next

        ' The current gadget is preselected only when the link is displayed as a gadget.
        If txtLink.Text.ToUpper.StartsWith("GADGET") = True Then
            For intI = 0 To UBound(intID)
                If intID(intI) = m_branch.GadgetID Then Form1.lbGadgets.SelectedItem = arrName(intI)
            Next
        End If
        Form1.ShowDialog(Application.OpenForms.Item(0))
        ' This dialog reports its outcome through blnOkPressed rather than DialogResult.
        If Form1.blnOkPressed = True Then
            m_kernel.PushUndoLink(m_branch, False)

            ResetBranch()

            ' Turns the chosen name back into an id. If two entries share a name, the last match
            ' wins.
            For intI = 0 To UBound(arrName)
                If arrName(intI) = Form1.lbGadgets.SelectedItem Then
                    m_branch.GadgetID = intID(intI)
                End If
            Next
            ' The display shows the name while LinkTo stores the number, such as "GADGET : 17".
            ' FillControls turns it back into a name through GadgetID.
            txtLink.Text = "GADGET : " + Form1.lbGadgets.SelectedItem
            m_branch.LinkTo = "GADGET : " & m_branch.GadgetID
            ManageControlStates()
        End If
        Form1.Dispose()
    End Sub

    Private Sub butAnchor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblAnchor.Click, butAnchor.Click
        Dim Form1 As New FormAnchorPageChooser(m_kernel)
        Dim strName As String
        Dim strPage As String
        Dim strAnchor As String

        Form1.AnchorName = txtLink.Text
        Form1.ShowDialog(Application.OpenForms.Item(0))
        ' The result is either "#ANCHOR_x", stored as LinkTo alone, or "Page#ANCHOR_x", split into
        ' LinkTo and Parameter.
        If Form1.DialogResult = DialogResult.OK Then
            m_kernel.PushUndoLink(m_branch, False)

            ResetBranch()

            txtLink.Text = Form1.AnchorName
            SplitPageAnchor(txtLink.Text, strPage, strAnchor)
            If strPage = "" Then
                m_branch.LinkTo = strAnchor
            Else
                m_branch.LinkTo = strPage
                m_branch.Parameter = strAnchor
            End If
            ManageControlStates()
        End If
        Form1.Dispose()

    End Sub

    ''' <summary>
    ''' Both outputs are reset first, so callers get empty strings when no anchor is found. For
    ''' example, "Home#ANCHOR_Top" finds the marker at position 4, giving "Home" and "#ANCHOR_Top".
    ''' </summary>
    Public Sub SplitPageAnchor(ByVal link As String, ByRef page As String, ByRef anchor As String)
        'Splittet"Meine Seite#ANCHOR_Test" in  "Meine Seite" und "#ANCHOR_Test"

        page = ""
        anchor = ""
        ' Links shorter than 4 characters give two empty strings.
        If link.Length < 4 Then Exit Sub
        Dim lngPos As Long

        ' The search is case-sensitive, so a lower-case marker counts as no anchor.
        lngPos = link.IndexOf("#ANCHOR_")
        If lngPos = -1 Then Exit Sub
        If lngPos = 0 Then
            anchor = link
            Exit Sub
        End If
        page = link.Substring(0, lngPos)
        anchor = link.Substring(lngPos)
    End Sub

    ''' <summary>
    ''' An empty or unchanged result returns before any undo entry is pushed.
    ''' </summary>
    Private Sub butFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblFile.Click, butFile.Click
        Dim strNewLink As String

        strNewLink = txtLink.Text
        OpenFile.m_kernel = m_kernel
        strNewLink = OpenFile.GetLinkFile(Me, strNewLink, True)

        If strNewLink = "" Then Exit Sub
        If strNewLink = txtLink.Text Then Exit Sub
        ' Page files are rejected here with a message, and the page chooser is the route for
        ' those.
        If strNewLink.ToUpper.EndsWith(".PAG") Then
            MsgBox(ResMan.GetString("RES_DONT_LINK_TO_PAGE"), MsgBoxStyle.Exclamation, ResMan.GetString("RES_ERROR"))
            Exit Sub
        End If

        m_kernel.PushUndoLink(m_branch, False)

        ResetBranch()

        txtLink.Text = strNewLink
        m_branch.LinkTo = strNewLink
        ManageControlStates()
    End Sub

    ''' <summary>
    ''' These values are only displayed, not stored. They are set while m_blnInitDone is false, so
    ''' no handler copies them to the branch.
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
    ''' Each checkbox handler follows the same pattern: skip while loading or with no kernel, push
    ''' undo, then write the branch. This one also refreshes states, because the width and height
    ''' boxes follow it.
    ''' </summary>
    Private Sub chkDimension_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDimension.CheckedChanged
        If m_blnInitDone = False Then Exit Sub
        If m_kernel Is Nothing Then Exit Sub
        m_kernel.PushUndoLink(m_branch, False)

        ManageControlStates()
        If Not m_branch Is Nothing Then m_branch.BrowserSetDefaultWH = chkDimension.Checked
    End Sub

    Private Sub chkMenuBar_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkMenuBar.CheckedChanged
        If m_blnInitDone = False Then Exit Sub
        If m_kernel Is Nothing Then Exit Sub
        m_kernel.PushUndoLink(m_branch, False)
        If Not m_branch Is Nothing Then m_branch.BrowserMenuBar = chkMenuBar.Checked
    End Sub

    Private Sub chkResizable_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkResizable.CheckedChanged
        If m_blnInitDone = False Then Exit Sub
        If m_kernel Is Nothing Then Exit Sub
        m_kernel.PushUndoLink(m_branch, False)
        If Not m_branch Is Nothing Then m_branch.BrowserResizeEnable = chkResizable.Checked
    End Sub

    Private Sub chkScrollbars_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkScrollbars.CheckedChanged
        If m_blnInitDone = False Then Exit Sub
        If m_kernel Is Nothing Then Exit Sub
        m_kernel.PushUndoLink(m_branch, False)
        If Not m_branch Is Nothing Then m_branch.BrowserScrollBar = chkScrollbars.Checked
    End Sub

    Private Sub chkToolBar_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkToolBar.CheckedChanged
        If m_blnInitDone = False Then Exit Sub
        If m_kernel Is Nothing Then Exit Sub
        m_kernel.PushUndoLink(m_branch, False)
        If Not m_branch Is Nothing Then m_branch.BrowserToolBar = chkToolBar.Checked
    End Sub

    Private Sub chkStatusBar_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkStatusBar.CheckedChanged
        If m_blnInitDone = False Then Exit Sub
        If m_kernel Is Nothing Then Exit Sub
        m_kernel.PushUndoLink(m_branch, False)
        If Not m_branch Is Nothing Then m_branch.BrowserStatus = chkStatusBar.Checked
    End Sub

    ''' <summary>
    ''' Changes to the link text only affect which controls are enabled, such as the delete button.
    ''' </summary>
    Private Sub txtLink_TextChanged() Handles txtLink.TextChanged
        If m_blnInitDone = False Then Exit Sub
        ManageControlStates()
    End Sub

    ''' <summary>
    ''' Enter commits through the LostFocus handler. Escape puts back the stored value and moves the
    ''' caret to the end.
    ''' </summary>
    Private Sub txtDelay_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDelay.KeyUp
        If e.KeyCode = Keys.Enter Then txtDelay_LostFocus(Nothing, Nothing)
        If e.KeyCode = Keys.Escape Then
            txtDelay.Text = m_branch.delay
            txtDelay.SelectionStart = txtDelay.Text.Length
        End If
    End Sub

    ''' <summary>
    ''' CSng follows the current culture. Negative values become 0, and undo is pushed only on a
    ''' real change. Text that cannot be parsed lands in Catch and is replaced by the stored delay.
    ''' </summary>
    Private Sub txtDelay_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDelay.LostFocus
        Dim singData As Single
        Try
            singData = CSng(txtDelay.Text)
            If singData < 0 Then singData = 0
            If m_branch.delay <> singData Then
                m_kernel.PushUndoLink(m_branch, False)
                m_branch.delay = singData
            End If
        Catch
            txtDelay.Text = m_branch.delay
            txtDelay.SelectionStart = txtDelay.Text.Length
        End Try
    End Sub

    Private Sub txtWidth_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtWidth.KeyUp
        If e.KeyCode = Keys.Enter Then txtWidth_LostFocus(Nothing, Nothing)
        If e.KeyCode = Keys.Escape Then
            txtWidth.Text = m_branch.BrowserW
            txtWidth.SelectionStart = txtWidth.Text.Length
        End If
    End Sub

    ''' <summary>
    ''' Values are clamped to 0 through 5000, so "9000" stores 5000. The box keeps showing what was
    ''' typed.
    ''' </summary>
    Private Sub txtWidth_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWidth.LostFocus
        Dim intData As Integer

        If m_branch Is Nothing Then Exit Sub
        Try
            intData = CInt(txtWidth.Text)
            If intData < 0 Then intData = 0
            If intData > 5000 Then intData = 5000
            If m_branch.BrowserW <> intData Then
                m_kernel.PushUndoLink(m_branch, False)
                m_branch.BrowserW = intData
            End If
        Catch
            txtWidth.Text = m_branch.BrowserW
            txtWidth.SelectionStart = txtWidth.Text.Length
        End Try
    End Sub

    Private Sub txtHeight_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHeight.KeyUp
        If e.KeyCode = Keys.Enter Then txtHeight_LostFocus(Nothing, Nothing)
        If e.KeyCode = Keys.Escape Then
            txtHeight.Text = m_branch.BrowserH
            txtHeight.SelectionStart = txtHeight.Text.Length
        End If
    End Sub

    ''' <summary>
    ''' Same parsing, clamping and undo rules as the width field.
    ''' </summary>
    Private Sub txtHeight_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHeight.LostFocus
        Dim intData As Integer

        If m_branch Is Nothing Then Exit Sub
        Try
            intData = CInt(txtHeight.Text)
            If intData < 0 Then intData = 0
            If intData > 5000 Then intData = 5000
            If m_branch.BrowserH <> intData Then
                m_kernel.PushUndoLink(m_branch, False)
                m_branch.BrowserH = intData
            End If
        Catch
            txtHeight.Text = m_branch.BrowserH
            txtHeight.SelectionStart = txtHeight.Text.Length
        End Try
    End Sub

    Private Sub txtTitle_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTitle.KeyUp
        If e.KeyCode = Keys.Enter Then txtTitle_LostFocus(Nothing, Nothing)
        If e.KeyCode = Keys.Escape Then
            txtTitle.Text = m_branch.Title
            txtTitle.SelectionStart = txtTitle.Text.Length
        End If
    End Sub

    ''' <summary>
    ''' No parsing happens here, so the Catch only covers failures from the kernel or branch calls.
    ''' </summary>
    Private Sub txtTitle_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTitle.LostFocus
        If m_branch Is Nothing Then Exit Sub
        Try
            If m_branch.Title <> txtTitle.Text Then
                m_kernel.PushUndoLink(m_branch, False)
                m_branch.Title = txtTitle.Text
            End If
        Catch
            txtTitle.Text = m_branch.Title
            txtTitle.SelectionStart = txtTitle.Text.Length
        End Try
    End Sub

    ''' <summary>
    ''' Only Enter is handled, and Escape does not restore the stored name.
    ''' </summary>
    Private Sub txtWindowName_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtWindowName.KeyUp
        If e.KeyCode = Keys.Enter Then txtWindowName_LostFocus(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' A non-empty name must pass IsObjectNameValid. A rejected name shows a message and changes
    ''' nothing. Clearing the box stores "_blank", and any exception is swallowed.
    ''' </summary>
    Private Sub txtWindowName_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWindowName.LostFocus
        If m_branch Is Nothing Then Exit Sub
        Try
            Dim objhelp As New VBHelpers
            If txtWindowName.Text <> "" Then
                If Not objhelp.IsObjectNameValid(m_kernel, txtWindowName.Text) Then
                    MsgBox(ResMan.GetString("RES_GENERAL_BAD_JAVASCRIPT_NAME"), MsgBoxStyle.Exclamation, ResMan.GetString("RES_ERROR"))
                    Exit Sub
                End If
            End If
            If m_branch.BrowserWindowName <> txtWindowName.Text Then
                m_kernel.PushUndoLink(m_branch, False)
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
    ''' After loading, every index change pushes undo, even when the stored window name ends up the
    ''' same.
    ''' </summary>
    Private Sub cboTarget_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTarget.SelectedIndexChanged
        Dim strLinkSource As String
        Dim strText As String

        If m_blnInitDone = False Then Exit Sub
        m_kernel.PushUndoLink(m_branch, False)

        Select Case cboTarget.SelectedIndex
            Case 0
                txtWindowName.Text = "_self"
                m_branch.BrowserWindowName = "_self"
            Case 1
                txtWindowName.Text = "_parent"
                m_branch.BrowserWindowName = "_parent"
            Case 2
                txtWindowName.Text = "_top"
                m_branch.BrowserWindowName = "_top"
            Case 3
                txtWindowName.Text = "_blank"
                m_branch.BrowserWindowName = "_blank"
            Case 4
                ' An empty name or one starting with "_" is cleared and stored as "_blank". Any
                ' other typed name is kept as the window name.
                If txtWindowName.Text = "" Then
                    txtWindowName.Text = ""
                    m_branch.BrowserWindowName = "_blank"
                ElseIf txtWindowName.Text.StartsWith("_") = True Then
                    txtWindowName.Text = ""
                    m_branch.BrowserWindowName = "_blank"
                Else
                    m_branch.BrowserWindowName = txtWindowName.Text
                End If
            Case 5
                ' With nothing selected but iframes listed, the first iframe is chosen, or the one
                ' matching the old name minus "Inner". The flag is cleared around this, so
                ' cboIFrameName_SelectedIndexChanged does not push a second undo entry.
                If cboIFrameName.SelectedIndex = -1 And cboIFrameName.Items.Count > 0 Then
                    strLinkSource = m_branch.BrowserWindowName
                    If strLinkSource.EndsWith("Inner") = True Then strLinkSource = strLinkSource.Substring(0, strLinkSource.Length - 5)
                    m_blnInitDone = False
                    cboIFrameName.SelectedIndex = 0
                    If cboIFrameName.Items.Contains(strLinkSource) = True Then cboIFrameName.Text = strLinkSource
                    m_blnInitDone = True
                End If
                txtWindowName.Text = ""
                ' Stores the iframe name plus "Inner", so "Frame1" becomes "Frame1Inner". With no
                ' iframe text, the window name is left unchanged.
                If cboIFrameName.Text <> "" Then m_branch.BrowserWindowName = cboIFrameName.Text & "Inner"
        End Select
        ManageControlStates()
    End Sub

    ''' <summary>
    ''' Derives enabled and visible states from the target index, the iframe count, the link text
    ''' and the dimension box. It changes no data.
    ''' </summary>
    Private Sub ManageControlStates()
        PanWindow.Enabled = True
        If cboTarget.SelectedIndex = 4 Or cboTarget.SelectedIndex = 5 Then
            Label8.Enabled = True
            txtWindowName.Enabled = True
            cboIFrameName.Enabled = True
        Else
            Label8.Enabled = False
            txtWindowName.Enabled = False
            cboIFrameName.Enabled = False
        End If
        ' Window settings are editable only for _blank and named windows, the targets that open a
        ' new window.
        GroupBoxSettings.Enabled = cboTarget.SelectedIndex = 3 Or cboTarget.SelectedIndex = 4
        ' The name box and iframe combo share one slot, and only index 5 shows the combo.
        If cboTarget.SelectedIndex = 5 Then
            cboIFrameName.Visible = True
            txtWindowName.Visible = False
        Else
            cboIFrameName.Visible = False
            txtWindowName.Visible = True
        End If
        ' This overrides the earlier enabling, so the combo is enabled whenever any iframe exists,
        ' whatever the target.
        cboIFrameName.Enabled = cboIFrameName.Items.Count > 0
        If txtLink.Text = "" Then
            butDelLink.Enabled = False
        Else
            butDelLink.Enabled = True
        End If
        txtWidth.Enabled = chkDimension.Checked
        txtHeight.Enabled = chkDimension.Checked
    End Sub

    ''' <summary>
    ''' A cleared selection (-1) or a change made during loading is ignored. Otherwise the window
    ''' name becomes the iframe name plus "Inner".
    ''' </summary>
    Private Sub cboIFrameName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboIFrameName.SelectedIndexChanged
        If cboIFrameName.SelectedIndex = -1 Then Exit Sub
        If m_blnInitDone = False Then Exit Sub
        m_kernel.PushUndoLink(m_branch, False)
        m_branch.BrowserWindowName = cboIFrameName.Text & "Inner"
    End Sub

End Class
