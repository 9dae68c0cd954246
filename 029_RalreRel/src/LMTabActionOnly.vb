''' <summary>
''' Edits which actions are bound to each event of one script object and writes them back into the
''' kernel's script. Init or SetTabActionOnlyData stores the object, an optional subset suffix and
''' the event lists, and passes them to the embedded event-action control. ActivateForm keeps that
''' control in step when the object is renamed. Each time the control raises ActionsChange, and
''' again in OK, its "event : action" entries are grouped per event, and the script parser writes
''' each group into a function named from the object, subset and event. OK returns early until
''' ActivateForm has run at least once.
''' </summary>
Public Class LMTabActionOnly

    Private m_ObjectName As String
    ''' <summary>
    ''' Name the object had when this tab last synced it; ActivateForm compares it with the live
    ''' name to detect renames.
    ''' </summary>
    Private m_LastObjectName As String
    ''' <summary>
    ''' Holds either an empty string or an underscore followed by the subset, so it can be joined
    ''' directly into function names.
    ''' </summary>
    Private m_SubSet As String

    Private m_kernel As LMHypKernelWrp9.CLMKernel
    Private m_object As LMHypKernelWrp9.CLMObject
    Private m_ListEventsName As String()
    Private m_ListEventsDescription As String()
    Private m_lang As String
    Private m_slang As String
    Private m_names As ListBox = New ListBox
    Private m_EnableRollOver As Boolean
    Private m_EnableEventAction As Boolean

    ''' <summary>
    ''' ActivateForm sets this; while it is False, OK returns without writing anything and
    ''' IsDoingSometing runs ActivateForm first.
    ''' </summary>
    Public m_blnInitDone As Boolean = False

    Private m_textroolover As String
    Private scriptparser As LMScriptParserPrj9.CLMScriptParser9 = New LMScriptParserPrj9.CLMScriptParser9Class

#Region " Constructeur "
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Every edit in the event-action control rewrites the script at once through
        ' ActionsChange.
        AddHandler Me.UcEventAction21.ActionsChange, AddressOf ActionsChange

        VBHelpers.LMInitControlsButton(Me.Controls)
    End Sub
#End Region

#Region "LM Set kernel"
    Public Sub SetKernel(ByVal k As LMHypKernelWrp9.CLMKernel)
        m_kernel = k
    End Sub
#End Region

    ''' <summary>
    ''' Unlike SetTabActionOnlyData, this keeps the current kernel and language codes, and it ends
    ''' by activating the form.
    ''' </summary>
    Public Sub Init(ByVal newObject As Object, ByVal newSubSet As String, ByVal EnableRollOver As Boolean, ByVal EnableEventAction As Boolean, ByVal ListEventsName As String(), ByVal ListEventsDescription As String())
        m_object = newObject
        m_ListEventsName = ListEventsName
        m_ListEventsDescription = ListEventsDescription
        m_EnableRollOver = EnableRollOver
        m_EnableEventAction = EnableEventAction

        m_ObjectName = m_object.objectname()
        m_LastObjectName = m_object.objectname()
        m_SubSet = ""
        ' Example: subset "Over" becomes "_Over", while an empty subset leaves the suffix empty.
        If newSubSet <> "" Then m_SubSet = "_" & newSubSet

        UcEventAction21.Init(m_object, m_SubSet, m_ListEventsName, m_ListEventsDescription)

        ' Reset so that ActivateForm skips the thumbnail refresh on this first activation and then
        ' marks init as done.
        m_blnInitDone = False
        ActivateForm()
    End Sub

    ''' <summary>
    ''' Also stores the kernel and the language codes, but it neither resets m_blnInitDone nor calls
    ''' ActivateForm.
    ''' </summary>
    Public Sub SetTabActionOnlyData(ByVal lang As String, ByVal slang As String, ByVal newKernel As Object, ByVal newObject As Object, ByVal newSubSet As String, ByVal EnableRollOver As Boolean, ByVal EnableEventAction As Boolean, ByVal ListEventsName As String(), ByVal ListEventsDescription As String())

        m_lang = lang
        m_slang = slang

        m_kernel = newKernel
        m_object = newObject
        m_ListEventsName = ListEventsName
        m_ListEventsDescription = ListEventsDescription
        m_EnableRollOver = EnableRollOver
        m_EnableEventAction = EnableEventAction

        m_ObjectName = m_object.objectname()
        m_LastObjectName = m_object.objectname()
        m_SubSet = ""
        If newSubSet <> "" Then m_SubSet = "_" & newSubSet

        UcEventAction21.Init(m_object, m_SubSet, m_ListEventsName, m_ListEventsDescription)
    End Sub

    ''' <summary>
    ''' Returns True only when the object's action names include both the exact strings "Show();"
    ''' and "Hide();"; either one alone gives False.
    ''' </summary>
    Public Function IsHaveShowHideActions(ByVal obj As LMHypKernelWrp9.CLMObject) As Boolean
        Dim blnFoundShow As Boolean = False
        Dim blnFoundHide As Boolean = False

        Dim listactionname As String()
        Dim actionname As String
        listactionname = Nothing
        obj.GetActionsName(listactionname)
        For Each actionname In listactionname
            If actionname = "Show();" Then
                blnFoundShow = True
            End If
            If actionname = "Hide();" Then
                blnFoundHide = True
            End If
        Next actionname

        If blnFoundShow And blnFoundHide Then
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Passes any rename of the object made since the last sync on to the event-action control, and
    ''' marks init as done.
    ''' </summary>
    Public Sub ActivateForm()

        ' The thumbnail is refreshed only on activations after the first one that follows Init.
        If m_blnInitDone = True Then
            m_object.RefreshThumnail()
        End If

        ' m_LastObjectName is updated only after the rename call, because RenameObjectNameInTab
        ' reads it as the old name.
        If m_LastObjectName <> m_object.objectname Then
            Me.RenameObjectNameInTab(m_object.objectname)
            m_LastObjectName = m_object.objectname
        End If

        m_blnInitDone = True
    End Sub

    ''' <summary>
    ''' One event together with the actions bound to it, built up by AddEventObjectAction.
    ''' </summary>
    Class EventObjectAction
        Public EventName As String
        Public ListObjectAction As String()
    End Class
    ''' <summary>
    ''' Appends objectaction to the group whose EventName equals fctname, or creates that group at
    ''' the end of the array; both arrays are resized in place through ByRef. A Nothing objectaction
    ''' only makes sure the group exists, so seeding the same event twice never creates a duplicate
    ''' group.
    ''' </summary>
    Private Sub AddEventObjectAction(ByRef ListEventObjectAction() As EventObjectAction, ByRef fctname As String, ByRef objectaction As String)
        Dim j As Integer
        Dim cntobjectaction As Integer

        If ListEventObjectAction IsNot Nothing Then
            For j = 0 To UBound(ListEventObjectAction)
                If fctname = ListEventObjectAction(j).EventName Then
                    cntobjectaction = 0
                    ' Gives the next free index: one past the last action, or 0 when the group has
                    ' no actions yet.
                    If ListEventObjectAction(j).ListObjectAction IsNot Nothing Then cntobjectaction = UBound(ListEventObjectAction(j).ListObjectAction) + 1
                    If objectaction Is Nothing Then Exit Sub
                    ReDim Preserve ListEventObjectAction(j).ListObjectAction(cntobjectaction)
                    ListEventObjectAction(j).ListObjectAction(cntobjectaction) = objectaction
                    Exit Sub
                End If
            Next
        End If

        'Not Exist then create it
        cntobjectaction = 0
        ' The new group goes one past the end, or at index 0 when the array is still Nothing.
        If ListEventObjectAction IsNot Nothing Then cntobjectaction = UBound(ListEventObjectAction) + 1
        ReDim Preserve ListEventObjectAction(cntobjectaction)
        ListEventObjectAction(cntobjectaction) = New EventObjectAction
        ListEventObjectAction(cntobjectaction).EventName = fctname
        ' A group created for a Nothing action keeps a Nothing action list.
        If objectaction IsNot Nothing Then
            ReDim Preserve ListEventObjectAction(cntobjectaction).ListObjectAction(0)
            ListEventObjectAction(cntobjectaction).ListObjectAction(0) = objectaction
        End If
    End Sub
    ''' <summary>
    ''' Reports whether the event-action control has edits in progress, activating the form first if
    ''' that has not yet happened.
    ''' </summary>
    Public Function IsDoingSometing() As Boolean
        Dim blnIsDoingSomething As Boolean = False

        If m_blnInitDone = False Then
            ActivateForm()
        End If


        If UcEventAction21.IsDoingSomething Then
            blnIsDoingSomething = True
        End If
        Return blnIsDoingSomething
    End Function
    ''' <summary>
    ''' Commits the tab in order: syncs the object name, notifies the control, then rewrites every
    ''' event function in the script.
    ''' </summary>
    Public Sub OK()
        If Not m_blnInitDone Then Exit Sub

        ' m_ObjectName is only updated here, so the function names built below use the object's
        ' name as it stands when OK runs.
        If m_ObjectName <> m_object.objectname Then
            Me.RenameObjectNameInTab(m_object.objectname)
            m_ObjectName = m_object.objectname
        End If

        UcEventAction21.NotifyOK()

        'Simulate Event 
        Dim cntaction As Integer

        Dim objectaction, zeventname As String
        Dim listobjectaction As EventObjectAction()
        ' When there is no event list, nothing is written to the script.
        If m_ListEventsName IsNot Nothing Then
            For cntaction = 0 To UBound(m_ListEventsName)
                ' Seeds one empty group per known event, so events whose actions were all removed
                ' are still passed to the parser, with a Nothing action list.
                AddEventObjectAction(listobjectaction, m_ListEventsName(cntaction), Nothing)
            Next
            For cntaction = 0 To UcEventAction21.lbEventAction.Items.Count - 1
                Dim theaction, evname As String
                Dim poscp As Integer
                theaction = CType(UcEventAction21.lbEventAction.Items.Item(cntaction), String)
                ' Entries without a colon are skipped, and the first colon separates the event
                ' from the action.
                poscp = InStr(1, theaction, ":", CompareMethod.Text)
                If poscp > 0 Then
                    evname = LTrim(RTrim(Mid(theaction, 1, poscp - 1)))
                    ' Example: "OnClick : Show();" has its colon at 9, which gives the event
                    ' "OnClick" and the action "Show();" after trimming.
                    objectaction = LTrim(RTrim(Mid(theaction, poscp + 1, Len(theaction) - poscp)))
                    AddEventObjectAction(listobjectaction, evname, objectaction)
                End If
            Next

            'Rename functioname with new objectname
            If listobjectaction IsNot Nothing Then
                For cntaction = 0 To UBound(listobjectaction)
                    ' Example: object "Button1", suffix "_Over" and event "OnClick" give the
                    ' function name "Button1_Over_OnClick"; with no subset the name is
                    ' "Button1_OnClick".
                    zeventname = m_ObjectName & m_SubSet & "_" & listobjectaction(cntaction).EventName
                    ' The kernel script is passed both as the input and as the output argument.
                    scriptparser.SetEventActionInFunction(m_kernel.LMScript, zeventname, listobjectaction(cntaction).ListObjectAction, m_kernel.LMScript)
                Next
            End If
        End If

    End Sub
    ''' <summary>
    ''' The control receives the new name, with m_LastObjectName as it stands at this call as the
    ''' old name.
    ''' </summary>
    Private Sub RenameObjectNameInTab(ByRef objname As String)
        UcEventAction21.ObjectRenamed(objname, m_LastObjectName)
    End Sub

    Public Sub FillControls(ByVal EnableRollOver As Boolean, ByVal EnableEventAction As Boolean)
        PanelEventAction.Enabled = EnableEventAction
        ' The panel is disabled whenever either event list is missing, whatever EnableEventAction
        ' says.
        If m_ListEventsName Is Nothing Or m_ListEventsDescription Is Nothing Then
            PanelEventAction.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Handles the control's ActionsChange event and rebuilds every event function at once, using
    ''' the same grouping as OK.
    ''' </summary>
    Public Sub ActionsChange()
        ' The undo marks bracket the script rewrite, and the script is pushed for undo before it
        ' changes.
        m_kernel.UndoPropertyMarkBegin(False)
        m_kernel.PushUndoScript(False)

        'Simulate Event 
        Dim cntaction As Integer

        Dim objectaction, zeventname As String
        Dim listobjectaction As EventObjectAction()
        If m_ListEventsName IsNot Nothing Then
            For cntaction = 0 To UBound(m_ListEventsName)
                AddEventObjectAction(listobjectaction, m_ListEventsName(cntaction), Nothing)
            Next
            For cntaction = 0 To UcEventAction21.lbEventAction.Items.Count - 1
                Dim theaction, evname As String
                Dim poscp As Integer
                theaction = CType(UcEventAction21.lbEventAction.Items.Item(cntaction), String)
                poscp = InStr(1, theaction, ":", CompareMethod.Text)
                If poscp > 0 Then
                    evname = LTrim(RTrim(Mid(theaction, 1, poscp - 1)))
                    objectaction = LTrim(RTrim(Mid(theaction, poscp + 1, Len(theaction) - poscp)))
                    AddEventObjectAction(listobjectaction, evname, objectaction)
                End If
            Next

            'Rename functioname with new objectname
            If listobjectaction IsNot Nothing Then
                For cntaction = 0 To UBound(listobjectaction)
                    ' Unlike OK, this uses the live object name rather than m_ObjectName.
                    zeventname = m_object.objectname & m_SubSet & "_" & listobjectaction(cntaction).EventName
                    scriptparser.SetEventActionInFunction(m_kernel.LMScript, zeventname, listobjectaction(cntaction).ListObjectAction, m_kernel.LMScript)
                Next
            End If
        End If

        ' Closes the undo mark opened at the start of this method.
        m_kernel.UndoPropertyMarkEnd(False)
    End Sub

End Class
