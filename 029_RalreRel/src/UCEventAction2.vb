''' <summary>
''' A user control that edits which object actions run on each of a fixed set of events of one
''' kernel object, and writes them back into the kernel script. Init must be called first: it stores
''' the object, subset and event lists, fills the event combo and the object list, and loads the
''' existing rows from the script. The user checks objects, picks an action they all share and adds
''' it as an "Event : Object.action" row in lbEventAction. Those rows are the only state
''' SaveToObject reads when it writes one script function per event. ActionsChange is raised
''' whenever rows are added or removed.
''' </summary>
Public Class UCEventAction2

    Private m_kernel As LMHypKernelWrp9.CLMKernel
    Private m_object As LMHypKernelWrp9.CLMObject
    Private m_names As New ListBox

    Public Class EventObjectAction
        Public EventName As String
        Public ListObjectAction() As String
    End Class

    Private m_subset As String
    Private m_hbitmaps() As Integer

    Public m_ListEventsName() As String
    Public m_ListEventsDescription() As String

    Private m_scriptparser As LMScriptParserPrj9.CLMScriptParser9 = New LMScriptParserPrj9.CLMScriptParser9Class

    ''' <summary>
    ''' The kernel, the object list and the thumbnails all come from _object, and m_names keeps
    ''' every known object name so later lookups and renames can find the same index. Event names
    ''' and descriptions are parallel arrays: the combo shows descriptions, while its SelectedIndex
    ''' picks the matching name elsewhere.
    ''' </summary>
    Public Function Init(ByVal _object As LMHypKernelWrp9.CLMObject, ByVal _subset As String, ByVal _ListEventsName() As String, ByVal _ListEventsDescription() As String)
        Dim nIndex%, nIndex2%
        Dim objnames() As String
        Dim groupIds() As Integer
        Dim parentIds() As Integer
        m_object = _object
        m_subset = _subset
        m_ListEventsName = _ListEventsName
        m_ListEventsDescription = _ListEventsDescription

        m_object.GetKernel(m_kernel)
        lbElements.m_kernel = m_kernel

        Try
            Dim ImageHeight
            ImageHeight = lbElements.ItemHeight - 2
            ' Errors from the kernel are swallowed here, so objnames and m_hbitmaps may stay
            ' Nothing and every later use checks for that first.
            m_kernel.GetListObjectNameFull(objnames, groupIds, parentIds, m_hbitmaps, ImageHeight, ImageHeight)
        Catch ex As Exception

        End Try

        If Not objnames Is Nothing Then
            For nIndex = 0 To UBound(objnames)
                Me.m_names.Items.Add(objnames(nIndex))
            Next nIndex
        End If

        ' Init Events
        cbEAEvents.BeginUpdate()
        cbEAEvents.Items.Clear()
        For nIndex = 0 To UBound(m_ListEventsDescription)
            cbEAEvents.Items.Add(m_ListEventsDescription(nIndex))
        Next
        cbEAEvents.EndUpdate()
        If cbEAEvents.Items.Count > 0 Then
            ' Selecting index 0 raises cbEAEvents_SelectedIndexChanged, which only refreshes the
            ' Add button state.
            cbEAEvents.SelectedIndex = 0
        End If

        ' Init Events Objects
        lbElements.BeginUpdate()
        lbElements.ItemsClear()
        If Not objnames Is Nothing Then
            Dim obj As LMHypKernelWrp9.CLMObject
            Dim actname() As String
            Dim sInfo$
            Dim bSelected As Boolean

            ' objnames and m_hbitmaps come from the same kernel call, so one index addresses both.
            ' Only objects that expose at least one action are listed. Objects currently selected
            ' in the kernel, other than the edited object itself, are passed with a true flag.
            For nIndex = UBound(objnames) To 0 Step -1
                m_kernel.GetObjectFromName(objnames(nIndex), obj)

                If Not obj Is Nothing Then
                    obj.GetActionsName(actname)
                    If actname.Count <> 0 Then
                        sInfo = obj.Info
                        bSelected = False
                        If (obj.IsSelected = True) And (obj.objectname <> m_object.objectname) Then bSelected = True
                        lbElements.Add(objnames(nIndex), sInfo, bSelected, m_hbitmaps(nIndex))
                    End If
                End If
            Next
            ' The handler is called directly so that lbEAActions reflects whatever lbElements
            ' holds once loading is done.
            lbElements_CheckedItemsChanged(0, 0)
        End If

        ' Init Events Object actions list (if the object itself isn't listed already)
        nIndex2 = m_names.FindStringExact(m_object.objectname)
        ' FindStringExact returns -1 when the edited object is missing from the kernel's name
        ' list. It is then appended to m_names and given its own thumbnail slot at the same index.
        If nIndex2 < 0 Then
            Dim actname() As String
            Dim count = 0

            m_names.Items.Add(m_object.objectname)
            If (Not m_hbitmaps Is Nothing) Then
                count = UBound(m_hbitmaps) + 1
            End If
            ' ReDim Preserve adds exactly one slot. With no earlier thumbnails, count stays 0 and
            ' a one-element array is created.
            ReDim Preserve m_hbitmaps(count)
            Dim ImageHeight = lbElements.ItemHeight - 2
            Try
                m_hbitmaps(count) = m_object.GetThumnail(ImageHeight, ImageHeight)
            Catch
                ' A failed thumbnail leaves 0 in the slot, so indexes stay aligned with m_names.
                m_hbitmaps(count) = 0
            End Try
            m_object.GetActionsName(actname)
            If actname.Count > 0 Then
                lbElements.Add(m_object.objectname, m_object.Info, False, m_hbitmaps(count))
            End If
        End If
        lbElements.EndUpdate()

        ' init Events actions Objects
        lbEventAction.Items.Clear()
        lbEventAction.BeginUpdate()
        Dim actlist() As String
        Dim fctname
        Dim item$
        Dim i&

        For nIndex = 0 To UBound(m_ListEventsName)
            ' For example, object "Door", subset "S" and event "OnClick" read the function
            ' "DoorS_OnClick". SaveToObject writes back to the same name, so both places must
            ' build it identically.
            fctname = m_object.ObjectName + m_subset + "_" + m_ListEventsName(nIndex)
            m_scriptparser.GetEventActionInFunction(m_kernel.LMScript, fctname, actlist)
            If Not actlist Is Nothing Then
                For i = 0 To UBound(actlist)
                    ' Rows use the exact "Event : action" format that SaveToObject and
                    ' ObjectRenamed split on the first colon.
                    item = m_ListEventsName(nIndex) & " : " & actlist(i)
                    lbEventAction.Items.Add(item)
                Next
            End If
        Next
        lbEventAction.EndUpdate()
    End Function

    ''' <summary>
    ''' Groups actions by event in an array that grows as needed. If fctname already has an entry,
    ''' objectaction is appended to it. Otherwise a new entry is added at the end. A Nothing
    ''' objectaction creates or finds the entry without adding an action, leaving ListObjectAction
    ''' Nothing for a new one. For example, adding ("OnClick", "A.Show") and then ("OnClick",
    ''' "B.Hide") gives one entry holding two actions.
    ''' </summary>
    Public Sub AddEventObjectAction(ByRef ListEventObjectAction() As EventObjectAction, ByRef fctname As String, ByRef objectaction As String)
        Dim nIndex%, nOldSize%

        If Not ListEventObjectAction Is Nothing Then
            For nIndex = 0 To UBound(ListEventObjectAction)
                If fctname = ListEventObjectAction(nIndex).EventName Then
                    nOldSize = 0
                    If (Not ListEventObjectAction(nIndex).ListObjectAction Is Nothing) Then
                        nOldSize = UBound(ListEventObjectAction(nIndex).ListObjectAction) + 1
                    End If
                    If objectaction IsNot Nothing Then
                        ReDim Preserve ListEventObjectAction(nIndex).ListObjectAction(nOldSize)
                        ListEventObjectAction(nIndex).ListObjectAction(nOldSize) = objectaction
                    End If
                    Exit Sub
                End If
            Next
        End If

        nOldSize = 0
        If (Not ListEventObjectAction Is Nothing) Then
            nOldSize = UBound(ListEventObjectAction) + 1
        End If
        ReDim Preserve ListEventObjectAction(nOldSize)
        ListEventObjectAction(nOldSize) = New EventObjectAction()
        ListEventObjectAction(nOldSize).EventName = fctname
        If objectaction IsNot Nothing Then
            ReDim Preserve ListEventObjectAction(nOldSize).ListObjectAction(0)
            ListEventObjectAction(nOldSize).ListObjectAction(0) = objectaction
        End If
    End Sub

    Private Sub cbEAEvents_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbEAEvents.SelectedIndexChanged
        If (cbEAEvents.SelectedIndex >= 0) And (lbElements.CheckedItemsCount > 0) And (lbEAActions.SelectedIndex >= 0) Then
            ButAddAction.Enabled = True
        Else
            ButAddAction.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Shows only the action descriptions that every checked object has. Each description is
    ''' counted once per occurrence across the checked objects, and only those whose count equals
    ''' the number of checked objects are kept. For example, with two checked objects offering
    ''' {Show, Hide} and {Show}, Show counts 2 and is listed, while Hide counts 1 and is dropped.
    ''' </summary>
    Private Sub lbElements_CheckedItemsChanged(ByVal index As Integer, ByVal newval As Integer) Handles lbElements.CheckedItemsChanged

        Dim len% = lbElements.CheckedItemsCount()

        lbEAActions.Items.Clear()

        ' The list was just cleared, so SelectedIndex is -1 at this point and the Add button ends
        ' up disabled until the user picks an action.
        If (cbEAEvents.SelectedIndex >= 0) And (len > 0) And (lbEAActions.SelectedIndex >= 0) Then
            ButAddAction.Enabled = True
        Else
            ButAddAction.Enabled = False
        End If

        If len = 0 Then
            Exit Sub
        End If

        Dim obj As LMHypKernelWrp9.CLMObject
        Dim actname$()
        Dim liste_actname$()
        Dim liste_actnameVis%()
        Dim i%, j%, k%
        Dim objectname$

        For i = 0 To len - 1
            objectname = lbElements.GetCheckedItem(i)
            m_kernel.GetObjectFromName(objectname, obj)
            If obj Is Nothing Then
                ' The edited object may be missing from the kernel's name lookup, so it is matched
                ' by name and m_object is used instead.
                If objectname = m_object.objectname Then
                    obj = m_object
                End If
            End If

            obj.GetActionsDescription(actname)
            For j = 0 To UBound(actname)
                If Not liste_actname Is Nothing Then
                    For k = 0 To UBound(liste_actname)
                        If liste_actname(k) = actname(j) Then
                            liste_actnameVis(k) = liste_actnameVis(k) + 1
                            ' A description already seen only has its counter bumped. The GoTo
                            ' skips the code that appends a new entry.
                            GoTo END_BOUCLE
                        End If
                    Next
                End If
                If liste_actname Is Nothing Then
                    ReDim liste_actname(0)
                    ReDim liste_actnameVis(0)
                Else
                    ReDim Preserve liste_actname(UBound(liste_actname) + 1)
                    ReDim Preserve liste_actnameVis(UBound(liste_actnameVis) + 1)
                End If
                liste_actname(UBound(liste_actname)) = actname(j)
                liste_actnameVis(UBound(liste_actnameVis)) = 1
END_BOUCLE:
            Next
        Next

        If Not liste_actname Is Nothing Then
            lbEAActions.BeginUpdate()
            For i = 0 To UBound(liste_actname)
                If liste_actnameVis(i) = len Then
                    lbEAActions.Items.Add(liste_actname(i))
                End If
            Next
            lbEAActions.EndUpdate()
        End If
    End Sub
    Private Sub lbEAActions_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbEAActions.SelectedIndexChanged
        If (cbEAEvents.SelectedIndex >= 0) And (lbElements.CheckedItemsCount > 0) And (lbEAActions.SelectedIndex >= 0) Then
            ButAddAction.Enabled = True
        Else
            ButAddAction.Enabled = False
        End If
    End Sub
    Private Sub lbEventAction_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbEventAction.SelectedIndexChanged
        If lbEventAction.SelectedIndex >= 0 Then
            ButRemoveAction.Enabled = True
        Else
            ButRemoveAction.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Compares each row as a whole against texte, so only an exact match of event, object and
    ''' action counts as a duplicate.
    ''' </summary>
    Private Function CheckIsAlreadyInList(ByVal texte As String) As Boolean
        Dim i%
        Dim t

        For i = 0 To lbEventAction.Items.Count - 1
            t = lbEventAction.Items.Item(i)
            If t = texte Then
                Return (True)
            End If
        Next
        Return (False)
    End Function

    ''' <summary>
    ''' Adds one row per checked object for the selected event and action, then unchecks every
    ''' object and clears the event and action selections. If a checked object cannot be resolved or
    ''' has no actions, the method returns early, skipping both the remaining objects and that
    ''' reset.
    ''' </summary>
    Private Sub AddEventActionToList()
        Dim objectname$
        Dim i%
        Dim actname() As String
        Dim actdesc() As String
        Dim obj As LMHypKernelWrp9.CLMObject
        Dim a As String

        For i = 0 To lbElements.CheckedItemsCount - 1
            objectname = lbElements.GetCheckedItem(i)

            m_kernel.GetObjectFromName(objectname, obj)
            If obj Is Nothing Then
                If objectname = m_object.objectname Then
                    obj = m_object
                End If
            End If
            If obj Is Nothing Then
                Exit Sub
            End If

            obj.GetActionsName(actname)
            If actname Is Nothing Then
                Exit Sub
            End If
            obj.GetActionsDescription(actdesc)
            ' Action names and descriptions are parallel arrays on each object, so the index of
            ' the selected description in actdesc picks the script-level action name.
            a = m_ListEventsName(cbEAEvents.SelectedIndex) & " : " & obj.ObjectName & "." & actname(Array.IndexOf(actdesc, CStr(lbEAActions.SelectedItem)))

            If Not CheckIsAlreadyInList(a) Then
                lbEventAction.Items.Add(a)
            End If
        Next

        lbElements.BeginUpdate()
        For i = 0 To lbElements.Items.Count - 1
            lbElements.SetItemChecked(i, False)
        Next
        cbEAEvents.SelectedIndex = -1
        lbElements.EndUpdate()
        lbEAActions.SelectedIndex = -1
    End Sub

    Private Sub ButRemoveAction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButRemoveAction.Click
        Dim i%
        Dim o As Object

        ' Walking the selected indices from last to first keeps the smaller, not yet removed
        ' indices pointing at the same rows.
        For i = lbEventAction.SelectedIndices.Count - 1 To 0 Step -1
            o = lbEventAction.Items.Item(lbEventAction.SelectedIndices(i))
            lbEventAction.Items.Remove(o)
        Next
        RaiseEvent ActionsChange()
    End Sub

    Private Sub ButAddAction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButAddAction.Click
        AddEventActionToList()
        If cbEAEvents.Items.Count > 0 Then
            ' AddEventActionToList leaves no event selected, so the first event is selected again
            ' for the next addition.
            cbEAEvents.SelectedIndex = 0
        End If
        RaiseEvent ActionsChange()
    End Sub

    Public Event ActionsChange()

    ''' <summary>
    ''' Rebuilds every event function from the rows. Each event in m_ListEventsName is seeded first
    ''' with an empty entry. An event whose rows were all removed is therefore still written, with a
    ''' Nothing action list.
    ''' </summary>
    Public Sub SaveToObject()

        Dim tmpobjectname$
        Dim objectaction$
        Dim k
        Dim j%
        Dim item$
        Dim fctname
        Dim ListEventObjAction() As EventObjectAction

        If m_ListEventsName Is Nothing Then Exit Sub
        For k = 0 To UBound(m_ListEventsName)
            Me.AddEventObjectAction(ListEventObjAction, m_ListEventsName(k), vbNullString)
        Next

        For k = 0 To lbEventAction.Items.Count - 1
            item = lbEventAction.Items.Item(k)
            ' The text before the first colon is the event name and the rest is the action. For
            ' example, "OnClick : Box1.Show" gives "OnClick" and "Box1.Show". Rows without a colon
            ' are ignored.
            j = InStr(1, item, ":", 1)
            If j > 0 Then
                tmpobjectname = LTrim(RTrim(Mid(item, 1, j - 1)))
                objectaction = LTrim(RTrim(Mid(item, j + 1, Len(item) - j)))
                AddEventObjectAction(ListEventObjAction, tmpobjectname, objectaction)
            End If
        Next

        If Not ListEventObjAction Is Nothing Then
            For k = 0 To UBound(ListEventObjAction)
                ' Rows whose event part is not in m_ListEventsName still get their own entry and
                ' are written under a function name built the same way.
                fctname = m_object.objectname + m_subset + "_" + ListEventObjAction(k).EventName
                m_scriptparser.SetEventActionInFunction(m_kernel.LMScript, fctname, ListEventObjAction(k).ListObjectAction, m_kernel.LMScript)
            Next
        End If

    End Sub


    Private Sub butDeleteAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDeleteAll.Click
        While lbEventAction.Items.Count > 0
            lbEventAction.Items.RemoveAt(0)
        End While
        RaiseEvent ActionsChange()
    End Sub

    ''' <summary>
    ''' True while at least one event-action row exists, whether loaded from the script or added by
    ''' the user.
    ''' </summary>
    Public ReadOnly Property IsDoingSomething() As Object
        Get
            Return (lbEventAction.Items.Count > 0)
        End Get
    End Property

    ''' <summary>
    ''' Commits the pending choice as if Add were clicked, but only when the Add button is enabled,
    ''' that is when an event, a checked object and an action are all selected.
    ''' </summary>
    Public Sub NotifyOK()
        If ButAddAction.Enabled = True Then
            AddEventActionToList()
        End If
    End Sub

    ''' <summary>
    ''' Renames the entry in m_names and lbElements, then rewrites every row whose object part
    ''' matches lastObjectName. For example, renaming Box1 to Crate turns "OnClick : Box1.Show" into
    ''' "OnClick : Crate.Show".
    ''' </summary>
    Public Sub ObjectRenamed(ByVal objname As String, ByVal lastObjectName As String)

        Dim index = m_names.FindStringExact(lastObjectName)
        If index >= 0 Then
            lbElements.Rename(m_names.Items(index), objname)
            m_names.Items(index) = objname
            lbElements.Refresh()
        End If

        For i As Integer = 0 To lbEventAction.Items.Count - 1
            Dim item$ = lbEventAction.Items.Item(i)
            Dim tmpobjectname$
            Dim tmpfunctionname$
            Dim objectaction$
            Dim j%

            j = InStr(1, item, ":", 1)
            If j > 0 Then
                tmpobjectname = LTrim(RTrim(Mid(item, 1, j - 1)))
                objectaction = LTrim(RTrim(Mid(item, j + 1, Len(item) - j)))

                ' Within the action part, the text before the first dot is the object name and is
                ' compared exactly against lastObjectName. Rows with no dot are left unchanged.
                j = InStr(1, objectaction, ".", 1)
                If j > 0 Then
                    tmpfunctionname = LTrim(RTrim(Mid(objectaction, 1, j - 1)))
                    objectaction = LTrim(RTrim(Mid(objectaction, j + 1, Len(objectaction) - j)))

                    If tmpfunctionname = lastObjectName Then
                        item = tmpobjectname & " : " & objname & "." & objectaction
                        Me.lbEventAction.Items.Item(i) = item
                    End If
                End If
            End If
        Next

    End Sub


End Class
