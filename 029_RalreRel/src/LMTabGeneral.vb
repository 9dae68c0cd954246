' A property tab that shows and edits one kernel object's name, border frame, appearance effect,
' appear and disappear delays, initial visibility and alternate text. SetKernel must come before
' Init, because Init uses the kernel to propose a free name and to load the border frame list,
' then calls FillControls to load the controls. The m_blnInitDone flag stays False while the
' controls are filled, so change handlers fired by filling neither push undo nor write back. After
' that, each edit pushes an undo step through the kernel, then writes the new value to the object;
' a rename also raises ObjetNameChanged with the old and new names.
Public Partial Class LMTabGeneral
    Inherits System.Windows.Forms.UserControl

    Private m_objet As LMHypKernelWrp9.CLMObject
    Private m_kernel As LMHypKernelWrp9.CLMKernel
    Private vbhelper As New VBHelpers
    ''' <summary>
    ''' False while Init fills the controls. Change handlers check it, so values set during filling
    ''' are not taken for user edits.
    ''' </summary>
    Private m_blnInitDone As Boolean = False

    ''' <summary>
    ''' Effect IDs from the kernel, index-aligned with the name array that FillControls gets with
    ''' them.
    ''' </summary>
    Private ListIDApp() As Integer

    ''' <summary>
    ''' Set when the preview should play the effect rather than only draw it; the next paint of the
    ''' preview clears it.
    ''' </summary>
    Private DrawEffectApp As Boolean


    ' propriétés média double arrays
    Public m_ListBorderPhysName() As String = Nothing
    ''' <summary>
    ''' The four border arrays share one index. They are filled once by the kernel and kept for
    ''' later Init calls.
    ''' </summary>
    Public m_ListBorderLogicName() As String = Nothing
    Public m_ListBorderExtention() As String = Nothing
    Public m_ListBorderPath() As String = Nothing

    ''' <summary>
    ''' Combo item. ToString returns Text, so the combos display Text. Value is an array index in
    ''' the border combo but an effect ID in the effect combo.
    ''' </summary>
    Private Class Node
        Public Text As String
        Public Value As Integer
        Public Overrides Function ToString() As String
            ToString = Text
        End Function
    End Class

    ''' <summary>
    ''' Raised only after the object has been renamed. It carries the name from before the rename.
    ''' </summary>
    Public Event ObjetNameChanged(ByVal OldName As String, ByVal NewName As String)

    Private ResMan As New System.Resources.ResourceManager("RalreRel.strings", Me.GetType().Assembly)

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' The body is empty, so a Refresh call made through this type does nothing.
    ''' </summary>
    Public Overloads Sub Refresh()

    End Sub

    ''' <summary>
    ''' Replaces the appearance titles with sound wording from the resources; later fills do not
    ''' reset these labels.
    ''' </summary>
    Public Sub ModifyAspectForSound()
        Me.lblApparitionDisparition.Text = ResMan.GetString("RES_EFF_SND_TITLE")
        Me.lblApDelay.Text = ResMan.GetString("RES_EFF_SND_ACT")
        Me.lblDispDelay.Text = ResMan.GetString("RES_EFF_SND_DEACT")
    End Sub

    Public Sub Init(ByVal obj As LMHypKernelWrp9.CLMObject, ByVal defObjNamePrefix As String)
        Dim idx As Integer
        Dim okName As Object
        Dim proposedName As String
        Dim tt As LMHypKernelWrp9.CLMToolTip

        ' Cleared first so that handlers fired while FillControls runs do nothing.
        m_blnInitDone = False

        ' flag : est ce la racine ?
        Me.PanelDelayEffect.Visible = Not obj.IsRoot
        Me.chkDisplayAppear.Visible = Not obj.IsRoot
        Me.txtName.Enabled = Not obj.IsRoot
        Me.LabelInitialState.Visible = Not obj.IsRoot
        Me.LmShadowLine4.Visible = Not obj.IsRoot


        ' flag : cet objet peut-il apparaitre/disparaitre ? 
        Me.PanelDelayEffect.Visible = Not obj.IsVirtual
        Me.chkDisplayAppear.Enabled = Not obj.IsVirtual


        ' cadre ?
        Me.PanelDelayEffect.Visible = obj.SupportsApparition
        Me.LabelFrame.Visible = obj.SupportsFrame
        Me.cboFrameBorder.Visible = obj.SupportsFrame
        Me.lblAlternate.Visible = obj.SupportsAlternate
        Me.txtAlternate.Visible = obj.SupportsAlternate

        If obj.SupportsAlternate Then
            tt = New LMHypKernelWrp9.CLMToolTipClass
            obj.GetToolTip(tt)
            txtAlternate.Text = tt.Message
        End If

        m_objet = obj
        If m_objet.objectname = "" Then
            ' Candidates are the prefix followed by a counter: with prefix "Box", if "Box1" is
            ' taken the next try is "Box2". A candidate is accepted when the helper finds it
            ' valid, the kernel returns 0 for it, and it is not "Page".
            idx = 1
            okName = False
            proposedName = ""

            Do While okName = False
                proposedName = defObjNamePrefix & idx
                If vbhelper.IsObjectNameValid(m_kernel, proposedName) = True Then
                    If m_kernel.IsObjectNameExist(proposedName) = 0 And proposedName <> "Page" Then
                        okName = True
                    Else
                        idx = idx + 1
                    End If
                End If
            Loop
            m_objet.objectname = proposedName
        End If

        ' The border list is requested from the kernel only while the arrays are still Nothing, so
        ' every later Init reuses the first result.
        If m_ListBorderPhysName Is Nothing Then
            m_kernel.GetListBorderFrames(m_ListBorderPhysName, m_ListBorderLogicName, m_ListBorderPath, m_ListBorderExtention)
        End If

        FillControls()

        m_blnInitDone = True
    End Sub

    Public Sub SetKernel(ByVal newKernel As LMHypKernelWrp9.CLMKernel)
        m_kernel = newKernel
    End Sub

    ''' <summary>
    ''' Loads the controls from m_objet, the border arrays and the kernel's effect list. Init calls
    ''' it while m_blnInitDone is False.
    ''' </summary>
    Private Sub FillControls()
        Dim t() As String
        Dim tt As LMHypKernelWrp9.CLMToolTip
        Dim i As Integer
        Dim pNode As Node

        If m_objet Is Nothing Then Exit Sub

        DrawEffectApp = False
        Me.txtName.Text = m_objet.objectname

        cboFrameBorder.Items.Clear()
        If m_ListBorderPhysName Is Nothing Then
            cboFrameBorder.Enabled = False
        Else
            For i = 0 To UBound(m_ListBorderLogicName)
                pNode = New Node
                pNode.Text = m_ListBorderLogicName(i)
                pNode.Value = i
                cboFrameBorder.Items.Add(pNode)
                ' Setting Text selects the matching entry. The entry is matched by physical name
                ' but shown by logical name.
                If m_objet.BorderFrame = m_ListBorderPhysName(i) Then cboFrameBorder.Text = m_ListBorderLogicName(i)
            Next i
        End If

        ' If the kernel call throws, t stays Nothing and the effect combo is disabled.
        Try
            m_kernel.GetListEffectApp(ListIDApp, t)
        Catch ex As Exception
        End Try

        cboApparitionEffect.Items.Clear()
        If t Is Nothing Then
            cboApparitionEffect.Enabled = False
        Else
            For i = 0 To UBound(ListIDApp)
                ' Effect IDs 1 to 15, 23, 28 and 29 are not listed. For IDs {0, 5, 16}, only 0 and
                ' 16 become items, each with Value set to its ID rather than its index.
                If (ListIDApp(i) >= 1 And ListIDApp(i) <= 15) Or ListIDApp(i) = 23 Or ListIDApp(i) = 28 Or ListIDApp(i) = 29 Then
                    ' null ne marche pas ?
                Else
                    pNode = New Node
                    pNode.Text = t(i)
                    pNode.Value = ListIDApp(i)
                    cboApparitionEffect.Items.Add(pNode)
                    If m_objet.EffectAppId = ListIDApp(i) Then cboApparitionEffect.Text = t(i)
                End If
            Next
        End If
        txtApparitionDelay.Text = m_objet.DelayApp
        chkDisplayAppear.Checked = m_objet.IsInitialyVisible
        txtDisparitionDelay.Text = m_objet.DelayDisp

        ' Both delay fields and their labels are enabled only while the object is initially
        ' visible; chkDisplayAppear_CheckedChanged follows the same rule.
        lblApDelay.Enabled = chkDisplayAppear.Checked
        lblDispDelay.Enabled = chkDisplayAppear.Checked
        txtApparitionDelay.Enabled = chkDisplayAppear.Checked
        txtDisparitionDelay.Enabled = chkDisplayAppear.Checked

        tt = New LMHypKernelWrp9.CLMToolTipClass
        m_objet.GetToolTip(tt)
        If tt Is Nothing Then
            txtAlternate.Enabled = False
        Else
            txtAlternate.Text = tt.Message
        End If

    End Sub

    ''' <summary>
    ''' Owner-draws each border entry: a thumbnail of height-2 pixels by 1.5 times that width, then
    ''' the name 5 pixels to its right. For bounds 18 high this gives a 16 by 24 image and text at X
    ''' + 30.
    ''' </summary>
    Private Sub cboFrameBorder_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cboFrameBorder.DrawItem
        Dim br As SolidBrush
        Dim g As Graphics
        Dim rect As Rectangle
        Dim imgName As String
        Dim bm As Bitmap

        If m_kernel Is Nothing Then Exit Sub


        g = e.Graphics
        If sender.Enabled = True Then
            e.DrawBackground()
        End If

        ' Index -1 is drawn for an empty edit area; only the background is painted.
        If e.Index = -1 Then
            Exit Sub
        End If

        If (e.State And DrawItemState.Selected) <> 0 Then
            br = SystemBrushes.HighlightText
        Else
            br = SystemBrushes.WindowText
        End If

        ' Only this brush is created here; the system brushes are shared and are not disposed,
        ' hence the matching condition at the end.
        If sender.Enabled = False Then
            br = New SolidBrush(Color.FromArgb(255, 192, 192, 192))
        End If

        rect = e.Bounds
        rect.X = rect.X + 1
        rect.Y = rect.Y + 1
        rect.Height = e.Bounds.Height - 2
        rect.Width = rect.Height * 1.5

        ' Entry 0 gets no image. The file name is built from the path, the physical name and
        ' ".jpg", and the bitmap is disposed right after drawing.
        If e.Index <> 0 Then
            imgName = m_ListBorderPath(e.Index) & m_ListBorderPhysName(e.Index) & ".jpg"
            GC.WaitForPendingFinalizers()
            bm = New Bitmap(imgName)
            bm.MakeTransparent()
            e.Graphics.DrawImage(bm, rect)
            bm.Dispose()
            bm = Nothing
        End If
        g.DrawString(cboFrameBorder.Items(e.Index).Text, cboFrameBorder.Font, br, rect.X + rect.Width + 5, rect.Y + 1)
        If sender.Enabled = False Then br.Dispose()
    End Sub

    ''' <summary>
    ''' pnode.Value is an index into the parallel arrays, so the physical name stored on the object
    ''' matches the logical name shown.
    ''' </summary>
    Private Sub cboFrameBorder_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFrameBorder.SelectedIndexChanged
        Dim pnode As Node

        If m_blnInitDone = False Then Exit Sub

        If m_objet IsNot Nothing Then
            pnode = cboFrameBorder.Items(cboFrameBorder.SelectedIndex)
            m_kernel.PushUndoModifyObject(m_objet, False)

            m_objet.BorderFrame = m_ListBorderPhysName(pnode.Value)
            ' The kernel is told of the size change after the frame is set. Floating boxes are
            ' also placed again, since they may shift.
            m_kernel.ReflectSizeChange(m_objet.objectname)
            If m_objet.floating Then
                m_kernel.PlaceFloatingBoxs()
            End If
        End If
    End Sub

    Private Sub cboApparitionEffect_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboApparitionEffect.SelectedIndexChanged
        Dim pnode As Node

        If m_blnInitDone = False Then Exit Sub

        If m_objet IsNot Nothing Then
            pnode = cboApparitionEffect.Items(cboApparitionEffect.SelectedIndex)
            m_kernel.PushUndoModifyObject(m_objet, False)
            ' Here Value is the effect ID itself. The preview is then forced to play it.
            m_objet.EffectAppId = pnode.Value
        End If
        DrawEffectApp = True
        UpdatePreviewEffectApp()
    End Sub

    Private Sub txtApparitionDelay_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtApparitionDelay.Validating
        Dim result As Integer
        ' A text that cannot be stored as a delay jumps to mError. OK keeps the focus in the box;
        ' Cancel reverts the text. A tab not yet given an object (validated when Mono closes the
        ' window) has nothing to store.
        If m_objet Is Nothing Then Exit Sub
        On Error GoTo mError

        m_kernel.PushUndoModifyObject(m_objet, False)
        m_objet.DelayApp = txtApparitionDelay.Text

        Exit Sub
mError:
        result = MsgBox(ResMan.GetString("RES_GENERAL_BAD_APP_DELAY"), MsgBoxStyle.OkCancel Or MsgBoxStyle.Critical, ResMan.GetString("RES_ERROR"))
        If result = MsgBoxResult.Cancel Then
            txtApparitionDelay.Undo()
        Else
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Same as the appear delay handler, for the disappear delay and its message.
    ''' </summary>
    Private Sub txtDisparitionDelay_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDisparitionDelay.Validating
        Dim result As Integer
        If m_objet Is Nothing Then Exit Sub
        On Error GoTo mError

        m_kernel.PushUndoModifyObject(m_objet, False)
        m_objet.DelayDisp = txtDisparitionDelay.Text

        Exit Sub
mError:
        result = MsgBox(ResMan.GetString("RES_GENERAL_BAD_DISP_DELAY"), MsgBoxStyle.OkCancel Or MsgBoxStyle.Critical, ResMan.GetString("RES_ERROR"))
        If result = MsgBoxResult.Cancel Then
            txtDisparitionDelay.Undo()
        Else
            e.Cancel = True
        End If
    End Sub

    Private Sub txtName_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyUp
        If e.KeyCode = Keys.Enter Then
            ' Enter runs the full name check at once. Nothing is passed for e, and the handler
            ' checks for that before it cancels anything.
            txtName_Validating(Nothing, Nothing)
        End If
        If e.KeyCode = Keys.Escape Then
            ' Escape puts back the object's current name and moves the caret to the end.
            txtName.Text = m_objet.objectname
            txtName.SelectionStart = txtName.Text.Length
        End If
    End Sub

    ''' <summary>
    ''' Checks run in order: empty, invalid for the helper, unchanged (no action), then taken or
    ''' "Page". Any failure shows a message and, when e exists, keeps the focus in the box.
    ''' </summary>
    Private Sub txtName_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtName.Validating
        Dim oldName As String

        If m_kernel Is Nothing Or m_objet Is Nothing Then
            Exit Sub
        End If

        If txtName.Text = "" Then
            MsgBox(ResMan.GetString("RES_GENERAL_EMPTY_NAME"), MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, ResMan.GetString("RES_ERROR"))
            If e IsNot Nothing Then
                e.Cancel = True
            End If
            Exit Sub
        End If

        If vbhelper.IsObjectNameValid(m_kernel, txtName.Text) = False Then
            MsgBox(ResMan.GetString("RES_GENERAL_BAD_JAVASCRIPT_NAME"), MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, ResMan.GetString("RES_ERROR"))
            If e IsNot Nothing Then
                e.Cancel = True
            End If
            Exit Sub
        End If

        If txtName.Text = m_objet.objectname Then
            Exit Sub
        End If

        ' Here -1 from the kernel means the name is taken, while Init treats 0 as free.
        If m_kernel.IsObjectNameExist(txtName.Text) = -1 Or txtName.Text = "Page" Then
            ' existe deja...
            MsgBox(ResMan.GetString("RES_GENERAL_BAD_NAME_EXISTS"), MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, ResMan.GetString("RES_ERROR"))
            If e IsNot Nothing Then
                e.Cancel = True
            End If
            Exit Sub
        End If
        ' The undo step is pushed before the rename, and the old name is kept so that listeners
        ' receive both.
        m_kernel.PushUndoModifyObject(m_objet, False)
        oldName = m_objet.objectname
        m_objet.objectname = txtName.Text
        RaiseEvent ObjetNameChanged(oldName, txtName.Text)

    End Sub

    Private Sub panApparitionPreview_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles panApparitionPreview.Paint
        Dim pNode As Node

        If cboApparitionEffect.SelectedIndex < 0 Then
            Exit Sub
        End If
        pNode = cboApparitionEffect.Items(cboApparitionEffect.SelectedIndex)
        ' The flag tells the kernel whether to play the effect or only draw it. It is then
        ' cleared, so ordinary repaints do not replay it.
        m_kernel.DrawEffectApp(panApparitionPreview.Handle, pNode.Value, DrawEffectApp)

        DrawEffectApp = False
    End Sub

    ''' <summary>
    ''' Invalidate followed by Update repaints at once, so the play flag set just before is used in
    ''' that paint.
    ''' </summary>
    Private Sub UpdatePreviewEffectApp()
        Me.panApparitionPreview.Invalidate()
        Me.panApparitionPreview.Update()
    End Sub

    Private Sub butPlayEffectApp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPlayEffectApp.Click
        DrawEffectApp = True
        UpdatePreviewEffectApp()
    End Sub

    Private Sub chkDisplayAppear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDisplayAppear.CheckedChanged
        If m_blnInitDone = False Then
            Exit Sub
        End If

        ' No check for a missing object is made here; after Init has run, m_objet is set.
        m_kernel.PushUndoModifyObject(m_objet, False)
        m_objet.IsInitialyVisible = chkDisplayAppear.Checked

        lblApDelay.Enabled = chkDisplayAppear.Checked
        lblDispDelay.Enabled = chkDisplayAppear.Checked
        txtApparitionDelay.Enabled = chkDisplayAppear.Checked
        txtDisparitionDelay.Enabled = chkDisplayAppear.Checked
    End Sub

    ''' <summary>
    ''' Focusing the tab, then validating, runs the pending Validating handler of the edited box, so
    ''' its text is stored before the dialog closes.
    ''' </summary>
    Public Sub ParentClosingWithOK()
        Me.Focus()
        Me.Validate()
    End Sub

    Private Sub txtAlternate_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAlternate.KeyUp
        If e.KeyCode = Keys.Enter Then
            ' Enter stores the alternate text now rather than waiting for the focus to leave.
            txtAlternate_LostFocus(Nothing, Nothing)
        End If
        If e.KeyCode = Keys.Escape Then
            txtAlternate.Text = m_objet.TextToolTip
            txtAlternate.SelectionStart = txtAlternate.Text.Length
        End If
    End Sub

    Private Sub txtAlternate_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAlternate.LostFocus
        Try
            ' If the text is unchanged, no undo step is pushed. Any exception while storing the
            ' text is ignored.
            If m_objet.TextToolTip = txtAlternate.Text Then Exit Sub

            m_kernel.PushUndoModifyObject(m_objet, False)
            m_objet.TextToolTip = txtAlternate.Text
        Catch ex As Exception

        End Try

    End Sub
End Class
