' A tab that edits an object's roll-over and event actions by rewriting functions in the kernel's
' script. SetTabActionData must run first to supply the kernel, the object and the event lists.
' ActivateForm fills the roll-over list on its first call and only refreshes the thumbnail and the
' object name on later calls. Script functions are named from the object name, the optional subset
' suffix and the event name. Check changes and action edits write to the script at once inside
' undo marks, and OK writes the same data again.
Imports LMHypKernelWrp9
Imports LMUtilRes9

Public Class LMTabAction

    Public Sub New()
        MyBase.New()

        InitializeComponent()

        ' Keeps the label's designer text as a prefix, because the title is later rebuilt as this
        ' text plus the current object name.
        m_textroolover = lblTitreRollOVer.Text

        AddHandler lbRollOver.CheckedItemsChanged, AddressOf RollOverCheckChanged
        AddHandler UcEventAction21.ActionsChange, AddressOf ActionsChange

        VBHelpers.LMInitControlsButton(Me.Controls)
    End Sub

    ''' <summary>
    ''' m_ObjectName is used to build script function names, and m_LastObjectName is the name the
    ''' event-action control was last told about, which RenameObjectNameInTab passes as the old
    ''' name.
    ''' </summary>
    Dim m_ObjectName As String
    Dim m_LastObjectName As String
    Dim m_SubSet As String

    Private m_kernel As CLMKernel
    Private m_object As CLMObject
    Private m_ListEventsName() As String
    Private m_ListEventsDescription() As String
    Dim m_lang As String, m_slang As String

    ''' <summary>
    ''' Stores the editing context and hands the object, suffix and event lists to the event-action
    ''' control. The lists may be Nothing, and FillControls then disables the event panel.
    ''' </summary>
    Public Sub SetTabActionData(ByVal lang As String, ByVal slang As String, ByVal newKernel As Object, ByVal newObject As Object, ByVal newSubSet As String, ByVal EnableRollOver As Boolean, ByVal EnableEventAction As Boolean, ByVal ListEventsName() As String, ByVal ListEventsDescription() As String)
        m_lang = lang
        m_slang = slang
        m_kernel = newKernel
        m_object = newObject

        m_ListEventsName = ListEventsName
        m_ListEventsDescription = ListEventsDescription

        m_EnableRollOver = EnableRollOver
        m_EnableEventAction = EnableEventAction

        m_ObjectName = m_object.objectname
        m_LastObjectName = m_object.objectname

        m_SubSet = ""
        ' An empty subset adds nothing, so "Btn" gives functions such as "Btn_OnMouseEnter", while
        ' subset "A" gives "Btn_A_OnMouseEnter".
        If newSubSet <> "" Then
            m_SubSet = "_" + newSubSet
        End If

        UcEventAction21.Init(m_object, m_SubSet, m_ListEventsName, m_ListEventsDescription)

        lbRollOver.m_kernel = m_kernel
    End Sub


    Dim m_names As New ListBox
    ''' <summary>
    ''' Thumbnail handles filled by GetListObjectNameFull in parallel with the object-name array, so
    ''' m_hbitmaps(i) belongs to name i.
    ''' </summary>
    Dim m_hbitmaps() As Int32

    Dim m_EnableRollOver As Boolean
    Dim m_EnableEventAction As Boolean

    Public m_blnInitDone As Boolean = False
    Dim m_textroolover As String
    Dim ResMan As Resources.ResourceManager = New Resources.ResourceManager("RalreRel.strings", Me.GetType().Assembly)
    Dim OpenFile As New ClassOpenFile
    Dim KernelUtil As New Util
    ''' <summary>
    ''' Reads and rewrites the roll-over and event functions inside m_kernel.LMScript.
    ''' </summary>
    Dim scriptparser As LMScriptParserPrj9.CLMScriptParser9 = New LMScriptParserPrj9.CLMScriptParser9Class

    ''' <summary>
    ''' Returns True only when the object's action names contain both the exact strings "Show();"
    ''' and "Hide();", whichever flag each one sets. Only such objects are offered as roll-over
    ''' targets.
    ''' </summary>
    Public Function IsHaveShowHideActions(ByVal obj As LMHypKernelWrp9.CLMObject) As Boolean
        Dim tb0() As String
        Dim act As String
        Dim blnHide As Boolean = False
        Dim blnShow As Boolean = False
        obj.GetActionsName(tb0)
        For Each act In tb0
            If act = "Show();" Then
                blnHide = True
            End If
            If act = "Hide();" Then
                blnShow = True
            End If
        Next
        If blnHide And blnShow Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Sub ActivateForm()
        Dim groupIds() As Int32
        Dim parentIds() As Int32
        Dim tb0() As String
        Dim tbnameObject() As String
        Dim tb As CLMObject
        Dim fctnames As String
        Dim index As Int32

        ' Later activations keep the list as built and only refresh the thumbnail at the highest
        ' index of m_hbitmaps. Any failure there is swallowed, and a failed thumbnail is stored as
        ' 0.
        If m_blnInitDone Then
            ' Dit la mise à jour de l'aperçu...
            m_object.RefreshThumnail()
            ' ...car on vient d'une visite de floater action !
            If m_hbitmaps IsNot Nothing Then
                Try
                    Dim indexrollover As Object = UBound(m_hbitmaps)
                    Dim memiconsize As Object = LbRollOver.ItemHeight - 2
                    Try
                        m_hbitmaps(indexrollover) = m_object.GetThumnail(memiconsize, memiconsize)
                    Catch ex As Exception
                        m_hbitmaps(indexrollover) = 0
                    End Try
                Catch ex As Exception
                End Try
            End If
            ' The control must be told about a rename before m_LastObjectName is overwritten,
            ' because it receives that field as the old name.
            If m_LastObjectName <> m_object.objectname Then
                RenameObjectNameInTab(m_object.objectname)
                m_LastObjectName = m_object.objectname
                m_ObjectName = m_object.objectname
                lblTitreRollOVer.Text = m_textroolover + " " + m_object.objectname
            End If
        Else
            lblTitreRollOVer.Text = m_textroolover + " " + m_object.objectname
            FillControls(m_EnableRollOver, m_EnableEventAction)
            LbRollOver.ItemsClear()

            If PanelRollOver.Enabled Then

                Dim memiconsize As Object = LbRollOver.ItemHeight - 2
                ' The icon size is the item height minus 2, so thumbnails fit inside a list row.
                m_kernel.GetListObjectNameFull(tbnameObject, groupIds, parentIds, m_hbitmaps, memiconsize, memiconsize)
                fctnames = m_ObjectName + m_SubSet + "_OnMouseEnter"
                ' Gets the objects currently named in this object's OnMouseEnter function, so they
                ' can be shown checked.
                scriptparser.GetRollOverObjectsInFunction(m_kernel.LMScript, fctnames, tb0)

                If tbnameObject Is Nothing Then
                    PanelRollOver.Enabled = False
                Else
                    Dim info As String
                    Dim listIndexes() As Int32
                    Dim nbItems As Int32 = 0
                    ReDim listIndexes(UBound(tbnameObject))
                    LbRollOver.BeginUpdate()
                    ' Walks downward and skips index 0 and the object's own name. List positions
                    ' are therefore given in reverse of source order. With names {X, A, B, C}, C
                    ' gets position 0, B position 1 and A position 2, provided each has show and
                    ' hide actions.
                    For index = UBound(tbnameObject) To 1 Step -1 ' pour ne pas inclure l'objet lui meme
                        ' -1 marks names that were not added: the object itself, unknown objects,
                        ' and objects without both show and hide actions.
                        listIndexes(index) = -1
                        If tbnameObject(index) <> m_object.objectname Then

                            info = ""
                            m_kernel.GetObjectFromName(tbnameObject(index), tb)
                            If tb Is Nothing Then
                                Continue For
                            End If
                            If IsHaveShowHideActions(tb) = False Then
                                Continue For
                            End If

                            If Not (tb Is Nothing) Then
                                info = tb.Info
                            End If

                            LbRollOver.Add(tbnameObject(index), info, False, m_hbitmaps(index))
                            listIndexes(index) = nbItems
                            nbItems = nbItems + 1
                        End If
                    Next
                    ' Uses listIndexes to map each script-listed name back to its list row. Names
                    ' that were filtered out stay unchecked.
                    If Not (tb0 Is Nothing) Then
                        Dim indexj As Int32
                        For index = 0 To UBound(tb0)
                            For indexj = 1 To UBound(tbnameObject)
                                If tb0(index) = tbnameObject(indexj) AndAlso listIndexes(indexj) >= 0 Then
                                    LbRollOver.SetItemChecked(listIndexes(indexj), True)
                                End If
                            Next
                        Next
                    End If
                    LbRollOver.EndUpdate()
                End If

            End If

            If m_LastObjectName <> m_object.objectname Then
                RenameObjectNameInTab(m_object.objectname)
                m_LastObjectName = m_object.objectname
                m_ObjectName = m_object.objectname
            End If

            m_blnInitDone = True
        End If
    End Sub

    Public Class EventObjectAction
        Public EventName As String
        Public ListObjectAction() As String


    End Class


    ''' <summary>
    ''' Appends objectaction to the entry whose EventName equals fctname, or adds a new entry at the
    ''' end when none matches. A Nothing action only registers the event, leaving its list Nothing
    ''' for a new entry. For example, registering "OnClick" and then adding "OnClick"/"Obj2" gives
    ''' one entry with ["Obj2"].
    ''' </summary>
    Private Sub AddEventObjectAction(ByRef ListEventObjectAction() As EventObjectAction, ByRef fctname As String, ByRef objectaction As String)
        Dim index As Int32
        Dim size As Int32
        If Not (ListEventObjectAction Is Nothing) Then
            For index = 0 To UBound(ListEventObjectAction)
                If fctname = ListEventObjectAction(index).EventName Then
                    'ajout de l'action d'un objet
                    size = 0
                    If Not (ListEventObjectAction(index).ListObjectAction Is Nothing) Then
                        size = UBound(ListEventObjectAction(index).ListObjectAction) + 1
                    End If
                    If Not (objectaction Is Nothing) Then
                        ReDim Preserve ListEventObjectAction(index).ListObjectAction(size)
                        ListEventObjectAction(index).ListObjectAction(size) = objectaction
                    End If
                    Return
                End If
            Next
        End If
        'ajout d'un nouveau évènement + action
        size = 0
        If Not (ListEventObjectAction Is Nothing) Then
            size = UBound(ListEventObjectAction) + 1
        End If
        ReDim Preserve ListEventObjectAction(size)
        ListEventObjectAction(size) = New EventObjectAction
        ListEventObjectAction(size).EventName = fctname
        If Not (objectaction Is Nothing) Then
            ReDim Preserve ListEventObjectAction(size).ListObjectAction(0)
            ListEventObjectAction(size).ListObjectAction(0) = objectaction
        End If
    End Sub

    ''' <summary>
    ''' Forces a first activation so the roll-over list reflects the script. It then reports True
    ''' when any roll-over item is checked or the event-action control has work.
    ''' </summary>
    Public Function IsDoingSometing() As Boolean
        If Not (m_blnInitDone) Then
            ActivateForm()
        End If
        IsDoingSometing = False

        If LbRollOver.CheckedItemsCount() Then
            IsDoingSometing = True
        End If
        If UcEventAction21.IsDoingSomething() Then
            IsDoingSometing = True
        End If
    End Function


    Public Sub OK()
        Dim act As String
        Dim target As String
        Dim index As Int32
        Dim tbEventObjectaction() As EventObjectAction
        Dim fctname As String
        Dim tb() As String
        Dim inda As Int32
        Dim ch As String

        ' Does nothing before the first activation, because the list would be empty and writing it
        ' would clear the script functions.
        If Not (m_blnInitDone) Then
            Exit Sub
        End If

        If m_ObjectName <> m_object.objectname Then
            RenameObjectNameInTab(m_object.objectname)
            m_ObjectName = m_object.objectname
        End If

        UcEventAction21.NotifyOK()

        If LbRollOver.Items.Count > 0 Then
            ' tb stays Nothing when no item is checked, and that value is passed on to the parser
            ' and kernel.
            For index = 0 To LbRollOver.CheckedItemsCount - 1
                ReDim Preserve tb(index)
                tb(index) = LbRollOver.GetCheckedItem(index)
            Next
            fctname = m_ObjectName + m_SubSet + "_OnMouseEnter"
            ' The same checked names go to OnMouseEnter with -1 and to OnMouseLeave with 0.
            scriptparser.SetRollOverObjectsInFunction(m_kernel.LMScript, fctname, tb, -1, m_kernel.LMScript)
            '--------------
            fctname = m_ObjectName + m_SubSet + "_OnMouseLeave"
            scriptparser.SetRollOverObjectsInFunction(m_kernel.LMScript, fctname, tb, 0, m_kernel.LMScript)
            m_kernel.HideVisibleStateToObjects(tb)
        End If

        ' Every declared event is registered first, so each one gets its function rewritten even
        ' when no action line targets it.
        If m_ListEventsName Is Nothing = False Then
            For index = 0 To UBound(m_ListEventsName)
                AddEventObjectAction(tbEventObjectaction, m_ListEventsName(index), Nothing)
            Next

            For index = 0 To UcEventAction21.lbEventAction.Items.Count - 1
                act = UcEventAction21.lbEventAction.Items.Item(index)
                ' Each line is split at its first colon. For "OnClick : Obj2", inda is 9, ch is
                ' "OnClick" and target is "Obj2". Lines without a colon are ignored.
                inda = InStr(1, act, ":", CompareMethod.Text)
                If inda > 0 Then
                    ch = LTrim(RTrim(Mid(act, 1, inda - 1)))
                    target = LTrim(RTrim(Mid(act, inda + 1, Len(act) - inda)))
                    AddEventObjectAction(tbEventObjectaction, ch, target)
                End If
            Next
            If (tbEventObjectaction Is Nothing) = False Then
                Dim indexa As Int32
                For indexa = 0 To UBound(tbEventObjectaction)
                    ' For example, object "Btn", subset "A" and event "OnClick" give
                    ' "Btn_A_OnClick". Event names found only in the list, and not declared, also
                    ' get functions.
                    fctname = m_ObjectName + m_SubSet + "_" + tbEventObjectaction(indexa).EventName
                    scriptparser.SetEventActionInFunction(m_kernel.LMScript, fctname, tbEventObjectaction(indexa).ListObjectAction, m_kernel.LMScript)
                Next
            End If
        End If
    End Sub

    Private Sub RenameObjectNameInTab(ByRef objname As String)
        UcEventAction21.ObjectRenamed(objname, m_LastObjectName)

    End Sub


    ''' <summary>
    ''' The event panel is disabled whenever either event array is Nothing, whatever
    ''' EnableEventAction says.
    ''' </summary>
    Public Sub FillControls(ByVal EnableRollOver As Boolean, ByVal EnableEventAction As Boolean)
        PanelRollOver.Enabled = EnableRollOver
        PanelEventAction.Enabled = EnableEventAction
        If m_ListEventsName Is Nothing Or m_ListEventsDescription Is Nothing Then
            PanelEventAction.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Applies check changes to the script at once, bracketed by the kernel's undo begin and end
    ''' marks, after PushUndoScript. The write is the same roll-over write that OK does.
    ''' </summary>
    Private Sub RollOverCheckChanged()
        m_kernel.UndoPropertyMarkBegin(False)

        m_kernel.PushUndoScript(False)
        Dim index As Int32
        Dim fctname As String
        Dim tb() As String
        If LbRollOver.Items.Count > 0 Then
            For index = 0 To LbRollOver.CheckedItemsCount - 1
                ReDim Preserve tb(index)
                tb(index) = LbRollOver.GetCheckedItem(index)
            Next
            fctname = m_ObjectName + m_SubSet + "_OnMouseEnter"
            scriptparser.SetRollOverObjectsInFunction(m_kernel.LMScript, fctname, tb, -1, m_kernel.LMScript)
            '--------------
            fctname = m_ObjectName + m_SubSet + "_OnMouseLeave"
            scriptparser.SetRollOverObjectsInFunction(m_kernel.LMScript, fctname, tb, 0, m_kernel.LMScript)
            m_kernel.HideVisibleStateToObjects(tb)
        End If

        m_kernel.UndoPropertyMarkEnd(False)
    End Sub

    ''' <summary>
    ''' Raised by the event-action control. It rebuilds the event-to-actions table from the
    ''' control's list and rewrites each event function inside undo marks, in the same way as OK.
    ''' </summary>
    Public Sub ActionsChange()
        m_kernel.UndoPropertyMarkBegin(False)

        m_kernel.PushUndoScript(False)

        Dim act As String
        Dim target As String
        Dim index As Int32
        Dim tbEventObjectaction() As EventObjectAction
        Dim fctname As String

        If m_ListEventsName Is Nothing = False Then
            For index = 0 To UBound(m_ListEventsName)
                AddEventObjectAction(tbEventObjectaction, m_ListEventsName(index), Nothing)
            Next
            Dim inda As Int32
            Dim ch As String
            For index = 0 To UcEventAction21.lbEventAction.Items.Count - 1
                act = UcEventAction21.lbEventAction.Items.Item(index)
                inda = InStr(1, act, ":", CompareMethod.Text)
                If inda > 0 Then
                    ch = LTrim(RTrim(Mid(act, 1, inda - 1)))
                    target = LTrim(RTrim(Mid(act, inda + 1, Len(act) - inda)))
                    AddEventObjectAction(tbEventObjectaction, ch, target)
                End If
            Next
            If (tbEventObjectaction Is Nothing) = False Then
                Dim indexa As Int32
                For indexa = 0 To UBound(tbEventObjectaction)
                    fctname = m_ObjectName + m_SubSet + "_" + tbEventObjectaction(indexa).EventName
                    scriptparser.SetEventActionInFunction(m_kernel.LMScript, fctname, tbEventObjectaction(indexa).ListObjectAction, m_kernel.LMScript)
                Next
            End If
        End If

        m_kernel.UndoPropertyMarkEnd(False)
    End Sub
End Class
