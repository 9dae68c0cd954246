' Implements a property tab that shows and edits the position, size, padding, margin, float,
' clear, display and auto-height settings of one layout object held by a kernel. InitTP binds an
' object and copies it into the controls through FillControls, and ManageStates then enables only
' the controls that the caller's flags and the current float mode allow. Each edit compares the
' typed value with the stored one, pushes an undo entry on the kernel before changing the object,
' then asks the kernel to re-layout. Width, height and x/y are shown in full-size coordinates and
' converted back to element coordinates before they are stored. m_blnInitDone stops the check-box
' and radio handlers from writing back while the controls are being filled.
Imports LMHypKernelWrp9

Public Class LMTabPosition
    ''' <summary>
    ''' Kernel used for undo, object lookup and re-layout; SetKernel must be called before InitTP,
    ''' because every edit handler and Refresh go through it.
    ''' </summary>
    Dim m_kernel As CLMKernel
    Dim m_object As CLMObject
    ''' <summary>
    ''' False while InitTP runs, so the CheckedChanged handlers ignore the Checked values that
    ''' FillControls assigns; set to True only once controls and states are consistent.
    ''' </summary>
    Public m_blnInitDone As Boolean = False

    ''' <summary>
    ''' Holds PropertyReflector instances, one per text box for x, y, padding and margin; rebuilt
    ''' each time InitTP binds a different object.
    ''' </summary>
    Dim m_reflectors As New ArrayList

    ''' <summary>
    ''' Caller-supplied flags that say which groups of controls may be enabled; ManageStates
    ''' combines them with the object's current state.
    ''' </summary>
    Dim m_enableFloating As Boolean
    Dim m_enableClear As Boolean
    Dim m_enableDisplay As Boolean
    Dim m_enableAutoHeight As Boolean
    Dim m_enablePadding As Boolean
    Dim m_enableMargin As Boolean
    Dim m_enableHeight As Boolean
    Dim m_enableWidth As Boolean
    Dim m_enableXY As Boolean

    'Vignette manual automatic layout 24/10/2007
    Public m_proportionnal As Boolean
    ''' <summary>
    ''' Width divided by height, used when m_proportionnal is set; for example 1.5 links a width of
    ''' 300 to a height of 200.
    ''' </summary>
    Public m_propWsurH As Double

    Dim m_gallery43ratio As Boolean
    Enum CLEAR
        NONE = 0
        LEFT = 1
        RIGHT = 2
        BOTH = 3
    End Enum

    Enum DISPLAY
        NONE = 0
        INLINE = 1
    End Enum

    Enum FLOAT
        NONE = 0
        LEFT = 1
        RIGHT = 2
        INHERIT = 3
    End Enum

    Public Sub New()
        InitializeComponent()
    End Sub


    Public Sub SetKernel(ByVal k As CLMKernel)
        m_kernel = k
    End Sub

    Public Sub InitTP(ByVal obj As CLMObject, _
                      ByVal enableFloating As Boolean, _
                      ByVal enableClear As Boolean, _
                      ByVal enableDisplay As Boolean, _
                      ByVal enableAutoHeight As Boolean, _
                      ByVal enablePadding As Boolean, _
                      ByVal enableMargin As Boolean, _
                      Optional ByVal enableHeight As Boolean = True, _
                      Optional ByVal enableWidth As Boolean = True, _
                      Optional ByVal enableXY As Boolean = True, _
                      Optional ByVal proportionnal As Boolean = False, _
                      Optional ByVal propWsurH As Double = 0)

        ' Cleared first so the handlers stay inert while the controls are refilled below.
        m_blnInitDone = False

        ' Same instance as before: only refresh values and enabled states, and keep the earlier
        ' flags and reflectors; the flag arguments of this call are not applied.
        If m_object Is obj Then
            FillControls()
            ManageStates()

            m_blnInitDone = True

            Exit Sub
        End If

        m_object = obj
        m_enableFloating = enableFloating
        m_enableClear = enableClear
        m_enableDisplay = enableDisplay
        m_enableAutoHeight = enableAutoHeight
        m_enablePadding = enablePadding
        m_enableMargin = enableMargin
        m_enableHeight = enableHeight
        m_enableWidth = enableWidth
        m_enableXY = enableXY
        m_proportionnal = proportionnal
        m_propWsurH = propWsurH

        If m_object.dllname = "LMGAL.DLL" Then
            m_gallery43ratio = True
        Else
            m_gallery43ratio = False
        End If

        ' Absolute X/Y only make sense for a non-floating object, so they are locked whenever any
        ' float mode is set.
        If m_enableXY = False Or m_object.floating <> 0 Then
            txtPosLeft.Enabled = False
            txtPosTop.Enabled = False
        Else
            txtPosLeft.Enabled = True
            txtPosTop.Enabled = True
        End If

        txtPosWidth.Enabled = enableWidth
        If m_enableAutoHeight Then
            ' At this point chkAutoHeight still holds the previous value; ManageStates at the end
            ' recomputes this from the freshly filled check box.
            txtPosHeight.Enabled = m_enableHeight And Not chkAutoHeight.Checked
        Else
            txtPosHeight.Enabled = m_enableHeight
        End If

        ' Filled before the reflectors are created and before m_blnInitDone is set, so the
        ' assignments trigger no writes.
        FillControls()

        ' Setting each reflector's WithEvents field to Nothing detaches its handlers; otherwise
        ' the old reflectors would stay hooked to the same text boxes, and every key press or
        ' focus loss would apply the change again.
        For Each refl As PropertyReflector In m_reflectors
            refl.Destroy()
        Next
        m_reflectors.Clear()
        ' The last argument selects the re-layout rule in ApplyChangeInt: True for padding
        ' (depends on children), False for x/y and margin (depends on floating).
        m_reflectors.Add(New PropertyReflector(Me, "y", txtPosTop, False))
        m_reflectors.Add(New PropertyReflector(Me, "x", txtPosLeft, False))
        m_reflectors.Add(New PropertyReflector(Me, "padding", txtPaddingAll, True))
        m_reflectors.Add(New PropertyReflector(Me, "padding_top", txtPaddingTop, True))
        m_reflectors.Add(New PropertyReflector(Me, "padding_left", txtPaddingLeft, True))
        m_reflectors.Add(New PropertyReflector(Me, "padding_bottom", txtPaddingBottom, True))
        m_reflectors.Add(New PropertyReflector(Me, "padding_right", txtPaddingRight, True))
        m_reflectors.Add(New PropertyReflector(Me, "margin", txtMarginAll, False))
        m_reflectors.Add(New PropertyReflector(Me, "margin_top", txtMarginTop, False))
        m_reflectors.Add(New PropertyReflector(Me, "margin_left", txtMarginLeft, False))
        m_reflectors.Add(New PropertyReflector(Me, "margin_bottom", txtMarginBottom, False))
        m_reflectors.Add(New PropertyReflector(Me, "margin_right", txtMarginRight, False))

        ManageStates()

        m_blnInitDone = True
    End Sub

    ''' <summary>
    ''' Fetches the object again from the kernel by name and reinitialises with the stored flags; if
    ''' the kernel hands back the same instance, InitTP takes its short path. Any exception is
    ''' swallowed and leaves the tab as it was.
    ''' </summary>
    Public Overloads Sub Refresh()
        If m_object Is Nothing Then
            Exit Sub
        End If
        Dim obj As CLMObject
        Try
            m_kernel.GetObjectFromName(m_object.objectname, obj)
            InitTP(obj, m_enableFloating, m_enableClear, m_enableDisplay, m_enableAutoHeight, m_enablePadding, m_enableMargin, m_enableHeight, m_enableWidth, m_enableXY, m_proportionnal, m_propWsurH)
        Catch ex As Exception
        End Try
    End Sub


#Region "Redimensionnements object par fiche position"

    ''' <summary>
    ''' Applies a typed width: takes the current geometry in full-size coordinates, substitutes the
    ''' typed width and converts the result back to element coordinates. Non-numeric text makes CInt
    ''' throw, which is caught, and the object is left unchanged.
    ''' </summary>
    Private Sub txtPosWidth_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPosWidth.LostFocus
        Try
            Dim x, y, w, h As Integer
            m_object.CalculElementToFullSize(0, 0, 0, 0, x, y, w, h)
            m_object.CalculFullSizeToElement(x, y, CInt(txtPosWidth.Text), h, x, y, w, h)
            ' No change means no undo entry and no re-layout.
            If m_object.w = w Then Exit Sub

            ' The undo snapshot has to be taken before the object is modified.
            m_kernel.PushUndoModifyObject(m_object, False)

            If m_proportionnal Then
                m_object.w = w
                ' Height follows width through the ratio; for example w 300 and m_propWsurH 1.5
                ' give 300 / 1.5 = 200. CInt rounds to the nearest integer.
                m_object.h = CInt(w * 1.0 / m_propWsurH)
            Else
                m_object.w = w

            End If
            ' Re-layout of floating boxes is also needed when the object has children, since their
            ' placement depends on its width.
            m_kernel.ReflectSizeChange(m_object.objectname)
            'Vignette manual automatic layout
            If m_object.floating <> 0 Or m_object.ChildCount > 0 Then
                m_kernel.PlaceFloatingBoxs()
            End If
            'fin
        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' Enter applies the value at once by calling the focus-loss handler directly. Escape discards
    ''' the typed text, restores the stored width and moves the caret to the end.
    ''' </summary>
    Private Sub txtPosWidth_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPosWidth.KeyUp
        If e.KeyCode = Keys.Enter Then txtPosWidth_LostFocus(Nothing, Nothing)

        If e.KeyCode = Keys.Escape Then
            Dim x, y, w, h As Integer
            m_object.CalculElementToFullSize(0, 0, 0, 0, x, y, w, h)
            txtPosWidth.Text = w.ToString
            txtPosWidth.SelectionStart = txtPosWidth.Text.Length
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the width handler with the height substituted. Here floating boxes are re-placed
    ''' only when the object floats.
    ''' </summary>
    Private Sub txtPosHeight_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPosHeight.LostFocus
        Try

            Dim x, y, w, h As Integer
            m_object.CalculElementToFullSize(0, 0, 0, 0, x, y, w, h)
            m_object.CalculFullSizeToElement(x, y, w, CInt(txtPosHeight.Text), x, y, w, h)
            If m_object.h = h Then Exit Sub

            m_kernel.PushUndoModifyObject(m_object, False)
            If m_proportionnal Then
                ' Width follows height through the ratio; for example h 200 and ratio 1.5 give
                ' 300.
                m_object.w = CInt(h * m_propWsurH)
                m_object.h = h
            Else
                m_object.h = h
            End If
            m_kernel.ReflectSizeChange(m_object.objectname)
            If m_object.floating <> 0 Then
                m_kernel.PlaceFloatingBoxs()
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtPosHeight_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPosHeight.KeyUp
        If e.KeyCode = Keys.Enter Then
            txtPosHeight_LostFocus(Nothing, Nothing)
        End If

        If e.KeyCode = Keys.Escape Then
            Dim x, y, w, h As Integer
            m_object.CalculElementToFullSize(0, 0, 0, 0, x, y, w, h)
            txtPosHeight.Text = h.ToString
            txtPosHeight.SelectionStart = txtPosHeight.Text.Length
        End If
    End Sub

    ''' <summary>
    ''' Escape restores min_height straight from the object; it is not converted, because min_height
    ''' is stored as shown.
    ''' </summary>
    Private Sub txtPosMinHeight_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPosMinHeight.KeyUp
        If e.KeyCode = Keys.Enter Then
            txtPosMinHeight_LostFocus(Nothing, Nothing)
        End If

        If e.KeyCode = Keys.Escape Then
            txtPosMinHeight.Text = CStr(m_object.min_height)
            txtPosMinHeight.SelectionStart = txtPosMinHeight.Text.Length
        End If
    End Sub

    ''' <summary>
    ''' min_height is compared and stored with no coordinate conversion, and any change re-places
    ''' the floating boxes.
    ''' </summary>
    Private Sub txtPosMinHeight_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPosMinHeight.LostFocus
        Try

            If m_object.min_height = CInt(txtPosMinHeight.Text) Then Exit Sub

            m_kernel.PushUndoModifyObject(m_object, False)
            m_object.min_height = CInt(txtPosMinHeight.Text)
            m_kernel.PlaceFloatingBoxs()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Recomputes which controls are enabled. Display, clear and margin controls apply only to a
    ''' floating object, so they are enabled only when a float radio other than None is checked and
    ''' the matching caller flag is set.
    ''' </summary>
    Private Sub ManageStates()
        Dim gallerystate As Boolean = Not (radFloatNone.Checked)

        radFloatNone.Enabled = m_enableFloating

        radFloatLeft.Enabled = m_enableFloating
        radFloatRight.Enabled = m_enableFloating
        txtPosLeft.Enabled = m_enableXY And m_object.floating = 0
        txtPosTop.Enabled = m_enableXY And m_object.floating = 0

        radDisplayNone.Enabled = m_enableDisplay And gallerystate
        radDisplayInline.Enabled = m_enableDisplay And gallerystate

        radClearNone.Enabled = m_enableClear And gallerystate
        radClearLeft.Enabled = m_enableClear And gallerystate
        radClearRight.Enabled = m_enableClear And gallerystate
        radClearBoth.Enabled = m_enableClear And gallerystate

        chkAutoHeight.Enabled = m_enableAutoHeight
        ' Min height is edited only in auto-height mode, while the fixed height box is locked in
        ' that mode, so the two are mutually exclusive.
        txtPosMinHeight.Enabled = m_enableAutoHeight And chkAutoHeight.Checked

        txtPosWidth.Enabled = m_enableWidth
        If m_enableAutoHeight Then
            txtPosHeight.Enabled = m_enableHeight And Not chkAutoHeight.Checked
        Else
            txtPosHeight.Enabled = m_enableHeight
        End If

        panPadding.Enabled = m_enablePadding
        panMargin.Enabled = m_enableMargin And Not radFloatNone.Checked

    End Sub

    ''' <summary>
    ''' Copies the object's values into the controls. Position and size go through
    ''' CalculElementToFullSize with zero inputs, which yields the full-size geometry of the current
    ''' element.
    ''' </summary>
    Private Sub FillControls()

        ' fill positions
        Dim x, y, w, h As Integer
        m_object.CalculElementToFullSize(0, 0, 0, 0, x, y, w, h)
        txtPosTop.Text = y.ToString
        txtPosLeft.Text = x.ToString
        If m_enableXY = False Or m_object.floating <> 0 Then
            txtPosLeft.Enabled = False
            txtPosTop.Enabled = False
        Else
            txtPosLeft.Enabled = True
            txtPosTop.Enabled = True
        End If

        txtPosWidth.Text = CStr(w)
        txtPosHeight.Text = CStr(h)
        txtPosMinHeight.Text = CStr(m_object.min_height)

        ' fill padding
        txtPaddingAll.Text = m_object.padding.ToString
        txtPaddingTop.Text = m_object.padding_top.ToString
        txtPaddingLeft.Text = m_object.padding_left.ToString
        txtPaddingBottom.Text = m_object.padding_bottom.ToString
        txtPaddingRight.Text = m_object.padding_right.ToString

        ' fill margin
        txtMarginAll.Text = m_object.margin.ToString
        txtMarginTop.Text = m_object.margin_top.ToString
        txtMarginLeft.Text = m_object.margin_left.ToString
        txtMarginBottom.Text = m_object.margin_bottom.ToString
        txtMarginRight.Text = m_object.margin_right.ToString

        'fill display
        Select Case m_object.display
            ' The enum values are compared against the object's raw integers; a value with no
            ' matching case leaves the radio buttons as they were.
            Case DISPLAY.NONE
                radDisplayNone.Checked = True
            Case DISPLAY.INLINE
                radDisplayInline.Checked = True
        End Select

        'fill clear
        Select Case m_object.clear
            Case CLEAR.NONE
                radClearNone.Checked = True
            Case CLEAR.LEFT
                radClearLeft.Checked = True
            Case CLEAR.RIGHT
                radClearRight.Checked = True
            Case CLEAR.BOTH
                radClearBoth.Checked = True
        End Select

        'fill floating
        Select Case m_object.floating
            Case FLOAT.NONE
                radFloatNone.Checked = True
            Case FLOAT.LEFT
                radFloatLeft.Checked = True
            Case FLOAT.RIGHT
                radFloatRight.Checked = True
            Case FLOAT.INHERIT
                ' INHERIT has no radio button, so a message box is shown and the float radios keep
                ' their previous state.
                MsgBox("FLOAT VALUE NOT HANLDED: INHERIT")
        End Select

        chkAutoHeight.Checked = m_object.autoheight

        ' The can-be-parent option is shown only for objects whose dllname starts with LMBOX; for
        ' any other object its panel is hidden and sent behind.
        If m_object.dllname.StartsWith("LMBOX") Then
            PanelParent.Visible = True
            PanelParent.BringToFront()
            ' m_blnInitDone keeps chkCanBeParent_CheckedChanged from writing back or recording
            ' undo during this assignment.
            chkCanBeParent.Checked = m_object.IsCanBeParent
        Else
            PanelParent.Visible = False
            PanelParent.SendToBack()
        End If
    End Sub

    ''' <summary>
    ''' CheckedChanged fires for both the radio being cleared and the one being set, so the Checked
    ''' = False exit ensures only the newly checked radio updates the object. The Exit Sub calls
    ''' inside Try leave the whole method, so ManageStates runs only after a change or after an
    ''' exception.
    ''' </summary>
    Private Sub radFloatNone_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radFloatNone.CheckedChanged
        If m_blnInitDone = False Then Exit Sub
        Try
            If radFloatNone.Checked = False Then Exit Sub
            ' Re-checking the current mode records no undo entry.
            If m_object.floating = FLOAT.NONE Then Exit Sub
            m_kernel.PushUndoModifyObject(m_object, False)
            m_object.floating = FLOAT.NONE
            ' Changing the float mode changes both the size and the layout, so both are refreshed
            ' before ManageStates re-locks X/Y and the dependent groups.
            m_kernel.ReflectSizeChange(m_object.objectname)
            m_kernel.PlaceFloatingBoxs()
        Catch ex As Exception
        End Try
        ManageStates()
    End Sub

    Private Sub radFloatLeft_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radFloatLeft.CheckedChanged
        If m_blnInitDone = False Then Exit Sub
        Try
            If radFloatLeft.Checked = False Then Exit Sub
            If m_object.floating = FLOAT.LEFT Then Exit Sub
            m_kernel.PushUndoModifyObject(m_object, False)
            m_object.floating = FLOAT.LEFT
            m_kernel.ReflectSizeChange(m_object.objectname)
            m_kernel.PlaceFloatingBoxs()
        Catch ex As Exception
        End Try
        ManageStates()
    End Sub

    Private Sub radFloatRight_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radFloatRight.CheckedChanged
        If m_blnInitDone = False Then Exit Sub
        Try
            If radFloatRight.Checked = False Then Exit Sub
            If m_object.floating = FLOAT.RIGHT Then Exit Sub
            m_kernel.PushUndoModifyObject(m_object, False)
            m_object.floating = FLOAT.RIGHT
            m_kernel.ReflectSizeChange(m_object.objectname)
            m_kernel.PlaceFloatingBoxs()
        Catch ex As Exception
        End Try
        ManageStates()
    End Sub

    ''' <summary>
    ''' Display and clear affect only the floating layout, so boxes are re-placed only when the
    ''' object floats; these handlers leave the enabled states unchanged.
    ''' </summary>
    Private Sub radDisplayNone_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radDisplayNone.CheckedChanged
        If m_blnInitDone = False Then Exit Sub
        Try
            If radDisplayNone.Checked = False Then Exit Sub
            If m_object.display = DISPLAY.NONE Then Exit Sub
            m_kernel.PushUndoModifyObject(m_object, False)
            m_object.display = DISPLAY.NONE
            If m_object.floating <> 0 Then m_kernel.PlaceFloatingBoxs()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub radDisplayInline_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radDisplayInline.CheckedChanged
        If m_blnInitDone = False Then Exit Sub
        Try
            If radDisplayInline.Checked = False Then Exit Sub
            If m_object.display = DISPLAY.INLINE Then Exit Sub
            m_kernel.PushUndoModifyObject(m_object, False)
            m_object.display = DISPLAY.INLINE
            If m_object.floating <> 0 Then m_kernel.PlaceFloatingBoxs()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub radClearNone_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radClearNone.CheckedChanged
        If m_blnInitDone = False Then Exit Sub
        Try
            If radClearNone.Checked = False Then Exit Sub
            If m_object.clear = CLEAR.NONE Then Exit Sub
            m_kernel.PushUndoModifyObject(m_object, False)
            m_object.clear = CLEAR.NONE
            If m_object.floating <> 0 Then m_kernel.PlaceFloatingBoxs()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub radClearLeft_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radClearLeft.CheckedChanged
        If m_blnInitDone = False Then Exit Sub
        Try
            If radClearLeft.Checked = False Then Exit Sub
            If m_object.clear = CLEAR.LEFT Then Exit Sub
            m_kernel.PushUndoModifyObject(m_object, False)
            m_object.clear = CLEAR.LEFT
            If m_object.floating <> 0 Then m_kernel.PlaceFloatingBoxs()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub radClearRight_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radClearRight.CheckedChanged
        If m_blnInitDone = False Then Exit Sub
        Try
            If radClearRight.Checked = False Then Exit Sub
            If m_object.clear = CLEAR.RIGHT Then Exit Sub
            m_kernel.PushUndoModifyObject(m_object, False)
            m_object.clear = CLEAR.RIGHT
            If m_object.floating <> 0 Then m_kernel.PlaceFloatingBoxs()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub radClearBoth_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radClearBoth.CheckedChanged
        If m_blnInitDone = False Then Exit Sub
        Try
            If radClearBoth.Checked = False Then Exit Sub
            If m_object.clear = CLEAR.BOTH Then Exit Sub
            m_kernel.PushUndoModifyObject(m_object, False)
            m_object.clear = CLEAR.BOTH
            If m_object.floating <> 0 Then m_kernel.PlaceFloatingBoxs()
        Catch ex As Exception
        End Try
    End Sub

    ' called from the space control to update position fields
    Public Sub ModifyObjectSizeAndPos(ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer)
        ' Converts element geometry received from outside into full-size values and only updates
        ' the four text boxes; the object itself is not written.
        Dim xin, yin, win, hin As Integer
        m_object.CalculElementToFullSize(x, y, w, h, xin, yin, win, hin)
        txtPosLeft.Text = CStr(xin)
        txtPosTop.Text = CStr(yin)
        txtPosWidth.Text = CStr(win)
        txtPosHeight.Text = CStr(hin)
    End Sub

    ''' <summary>
    ''' Records undo on every toggle without comparing to the stored value. ManageStates runs before
    ''' re-layout so the height and min-height boxes switch over immediately.
    ''' </summary>
    Private Sub chkAutoHeight_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAutoHeight.CheckedChanged
        If m_blnInitDone = False Then Exit Sub
        Try
            m_kernel.PushUndoModifyObject(m_object, False)
            m_object.autoheight = chkAutoHeight.Checked
            ManageStates()
            m_kernel.PlaceFloatingBoxs()
        Catch ex As Exception
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Guarded only by m_blnInitDone, with no exception handling; it stores the check state
    ''' directly.
    ''' </summary>
    Private Sub chkCanBeParent_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCanBeParent.CheckedChanged
        If m_blnInitDone = False Then Exit Sub
        m_kernel.PushUndoModifyObject(m_object, False)
        m_object.IsCanBeParent = Me.chkCanBeParent.Checked
    End Sub

    'Nested Class
    Private Class PropertyReflector
        Dim m_tabposition As LMTabPosition
        Dim m_propname As String
        Dim m_forPadding As Boolean
        ''' <summary>
        ''' WithEvents, so assigning a text box hooks m_control_KeyUp and m_control_LostFocus to it,
        ''' and assigning Nothing unhooks them.
        ''' </summary>
        Dim WithEvents m_control As TextBox

        ''' <summary>
        ''' Puts the stored value back into the box and places the caret at the end.
        ''' </summary>
        Private Sub ResetValue()
            m_control.Text = ShownValue()
            m_control.SelectionStart = m_control.Text.Length
        End Sub

        Private Function ShownValue() As String
            ' Non-position properties are shown exactly as stored.
            If m_propname <> "x" And m_propname <> "y" Then Return CStr(CallByName(m_tabposition.m_object, m_propname, CallType.Get, Nothing))
            Dim x, y, w, h As Integer
            m_tabposition.m_object.CalculElementToFullSize(0, 0, 0, 0, x, y, w, h)
            If m_propname = "x" Then Return CStr(x)
            Return CStr(y)
        End Function

        ''' <summary>
        ''' Turns a typed full-size x or y into its element value: the current full-size geometry is
        ''' taken, the one coordinate is replaced, and the whole rectangle is converted back. For
        ''' example, typing 50 for x keeps the full-size y, w and h and returns the element x
        ''' computed from (50, y, w, h).
        ''' </summary>
        Private Function ToElementValue(ByVal propname As String, ByVal val As Integer) As Integer
            If propname <> "x" And propname <> "y" Then Return val
            Dim x, y, w, h As Integer
            m_tabposition.m_object.CalculElementToFullSize(0, 0, 0, 0, x, y, w, h)
            If propname = "x" Then x = val Else y = val
            m_tabposition.m_object.CalculFullSizeToElement(x, y, w, h, x, y, w, h)
            If propname = "x" Then Return x
            Return y
        End Function

        ''' <summary>
        ''' Reads the stored element value and converts the typed text; equal values end without an
        ''' undo entry.
        ''' </summary>
        Private Sub ApplyChangeInt(ByVal tbox As TextBox, ByVal propname As String)
            Try

                Dim curval As Integer = CInt(CallByName(m_tabposition.m_object, propname, CallType.Get))
                Dim newval As Integer = ToElementValue(propname, CInt(tbox.Text))
                If curval = newval Then Exit Sub

                m_tabposition.m_kernel.PushUndoModifyObject(m_tabposition.m_object, False)

                ' Late-bound write; the undo snapshot was taken just before it.
                CallByName(m_tabposition.m_object, propname, CallType.Let, newval)

                ' Padding changes the inside of the box, so children are re-placed if there are
                ' any; margin and position changes re-place boxes only when the object floats, and
                ' otherwise only the size change is reflected.
                If m_forPadding Then
                    If m_tabposition.m_object.ChildCount > 0 Then
                        m_tabposition.m_kernel.PlaceFloatingBoxs()
                    Else
                        m_tabposition.m_kernel.ReflectSizeChange(m_tabposition.m_object.objectname)
                    End If
                Else
                    If m_tabposition.m_object.floating <> 0 Then
                        m_tabposition.m_kernel.PlaceFloatingBoxs()
                    Else
                        m_tabposition.m_kernel.ReflectSizeChange(m_tabposition.m_object.objectname)
                    End If
                End If
            Catch ex As Exception
            End Try
            ' Runs on every path, including an exception from non-numeric text, so the box always
            ' ends up showing the value actually stored.
            ResetValue()
        End Sub


        ''' <summary>
        ''' After Enter applies the value, a later focus loss on a plain property finds it unchanged
        ''' and records no second undo entry.
        ''' </summary>
        Private Sub m_control_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles m_control.KeyUp
            If e.KeyCode = Keys.Enter Then
                ApplyChangeInt(m_control, m_propname)
                m_control.SelectionStart = m_control.Text.Length
            End If
            If e.KeyCode = Keys.Escape Then
                ResetValue()
            End If
        End Sub

        Private Sub m_control_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_control.LostFocus
            ApplyChangeInt(m_control, m_propname)
        End Sub

        ''' <summary>
        ''' ctrl must be a TextBox, or CType throws InvalidCastException; assigning it to the
        ''' WithEvents field is what hooks the event handlers.
        ''' </summary>
        Public Sub New(ByVal tab As LMTabPosition, ByVal propname As String, ByVal ctrl As Control, ByVal forPadding As Boolean)
            m_tabposition = tab
            m_propname = propname
            m_control = CType(ctrl, TextBox)
            m_forPadding = forPadding
        End Sub

        ''' <summary>
        ''' Assigning Nothing to m_control detaches the handlers, so this reflector no longer reacts
        ''' to the text box once InitTP replaces it.
        ''' </summary>
        Public Sub Destroy()
            m_tabposition = Nothing
            m_propname = Nothing
            m_control = Nothing
            m_forPadding = False
        End Sub
    End Class

End Class
