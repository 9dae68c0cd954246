''' <summary>
''' A user control that lists the other objects having both Show(); and Hide(); actions, lets the
''' user check some, and stores the checked names in the kernel script's OnMouseEnter and
''' OnMouseLeave functions for the current object. The kernel must be set first, through SetKernel
''' before Init or through SetTabRollOverData. Init then calls ActivateForm, whose first run fills
''' and pre-checks the list; later runs only refresh the thumbnail and title. Each checkbox change,
''' and OK, rewrites both functions from the checked names, and a checkbox change also wraps that
''' rewrite in an undo mark.
''' </summary>
Public Class LMTabRollOver
    Inherits System.Windows.Forms.UserControl

    Private m_ObjectName As String
    Private m_LastObjectName As String
    ''' <summary>
    ''' Holds either nothing or "_" plus the subset name, so object "Btn" with subset "A" gives
    ''' function names like "Btn_A_OnMouseEnter".
    ''' </summary>
    Private m_SubSet As String
    Private m_kernel As LMHypKernelWrp9.CLMKernel
    Private m_object As LMHypKernelWrp9.CLMObject
    Private m_lang As String
    Private m_slang As String
    Private m_names As New ListBox
    ''' <summary>
    ''' Thumbnail handles filled by GetListObjectNameFull, indexed the same way as the returned name
    ''' array.
    ''' </summary>
    Private m_hbitmaps() As Integer
    ''' <summary>
    ''' While False, OK and RollOverCheckChanged exit at once, so the checks set while filling the
    ''' list do not rewrite the script.
    ''' </summary>
    Public m_blnInitDone As Boolean = False
    ''' <summary>
    ''' Keeps the label's designer text so the object name is appended to it each time, not to an
    ''' already extended title.
    ''' </summary>
    Private m_textroolover As String

    'Fichiers de ressources
    Private ResMan As New System.Resources.ResourceManager("RalreRel.strings", MyBase.GetType().Assembly)

    Private OpenFile As New ClassOpenFile()
    Private KernelUtil As New Util()
    Private scriptparser As LMScriptParserPrj9.CLMScriptParser9 = New LMScriptParserPrj9.CLMScriptParser9Class()

    Public Sub New()
        InitializeComponent()
        m_textroolover = Me.lblTitreRollOVer.Text

        AddHandler lbRollOver.CheckedItemsChanged, AddressOf RollOverCheckChanged
        VBHelpers.LMInitControlsButton(Me.Controls)
    End Sub

    Public Sub SetKernel(ByVal k As LMHypKernelWrp9.CLMKernel)
        m_kernel = k
    End Sub

    ''' <summary>
    ''' Clears m_blnInitDone so this ActivateForm call rebuilds the list; m_kernel must already be
    ''' set because it is handed to the list here.
    ''' </summary>
    Public Sub Init(ByVal newObject As Object, ByVal newSubSet As String)
        m_object = newObject
        m_ObjectName = m_object.objectname
        m_LastObjectName = m_object.objectname
        m_SubSet = ""

        If newSubSet <> "" Then
            m_SubSet = "_" & newSubSet
        End If
        lbRollOver.m_kernel = m_kernel
        m_blnInitDone = False
        ActivateForm()
    End Sub

    ''' <summary>
    ''' Same setup as Init but without resetting m_blnInitDone or filling the list.
    ''' </summary>
    Public Sub SetTabRollOverData(ByVal lang As String, ByVal slang As String, _
    ByVal newKernel As Object, ByVal newObject As Object, ByVal newSubSet As String)

        m_lang = lang
        m_slang = slang
        m_kernel = newKernel
        m_object = newObject
        m_ObjectName = m_object.objectname
        m_LastObjectName = m_object.objectname
        m_SubSet = ""
        If newSubSet <> "" Then
            m_SubSet = "_" & newSubSet
        End If
        lbRollOver.m_kernel = m_kernel
    End Sub

    ''' <summary>
    ''' True only when the action names include both exact strings "Show();" and "Hide();"; either
    ''' one alone gives False.
    ''' </summary>
    Public Function IsHaveShowHideActions(ByVal obj As LMHypKernelWrp9.CLMObject) As Boolean
        Dim s As String
        Dim StrActions() As String
        Dim blnIsShow As Boolean = False
        Dim blnIsHide As Boolean = False

        obj.GetActionsName(StrActions)


        For Each s In StrActions
            If s = "Show();" Then
                blnIsShow = True
            End If

            If s = "Hide();" Then
                blnIsHide = True
            End If
        Next

        If blnIsShow And blnIsHide Then
            Return True
        End If

        Return False
    End Function

    Public Sub ActivateForm()
        Dim groupIds() As Integer
        Dim parentIds() As Integer
        Dim texts() As String
        Dim i, j As Integer
        Dim obj As LMHypKernelWrp9.CLMObject
        Dim s As String
        Dim events() As String


        ' Once filled, the list is never rebuilt here; only the thumbnail and title follow the
        ' current object.
        If m_blnInitDone Then

            'on vérifie si c'est le meme objet

            m_object.RefreshThumnail()
            If m_hbitmaps IsNot Nothing Then
                Try
                    ' The refreshed thumbnail of the current object goes into the last slot; a
                    ' failed GetThumnail stores 0 and any other error is ignored.
                    Dim index As Object = UBound(m_hbitmaps)
                    Dim thumbSize As Object = lbRollOver.ItemHeight - 2
                    Try
                        m_hbitmaps(index) = m_object.GetThumnail(thumbSize, thumbSize)
                    Catch
                        m_hbitmaps(index) = 0
                    End Try
                Catch
                End Try
            End If

            If m_LastObjectName <> m_object.objectname Then

                'l'objet a été changé
                m_LastObjectName = m_object.objectname

                Me.lblTitreRollOVer.Text = m_textroolover & " " & m_object.objectname

                Exit Sub
            End If

            Exit Sub
        End If


        Me.lblTitreRollOVer.Text = m_textroolover & " " & m_object.objectname
        lbRollOver.ItemsClear()

        If lbRollOver.Enabled Then
            Dim itemSize As Object = lbRollOver.ItemHeight - 2
            ' Thumbnails are requested two pixels smaller than a list row, so a row height of 34
            ' gives 32 by 32.
            m_kernel.GetListObjectNameFull(texts, groupIds, parentIds, m_hbitmaps, itemSize, itemSize)

            s = m_ObjectName & m_SubSet & "_OnMouseEnter"
            ' Reads the names already listed in this object's OnMouseEnter function so they can be
            ' checked below.
            scriptparser.GetRollOverObjectsInFunction(m_kernel.LMScript, s, events)

            If texts Is Nothing Then
                lbRollOver.Enabled = False
            Else
                lbRollOver.BeginUpdate()
                ' Walks down from the last index to 1, so entry 0 is never listed, and skips the
                ' current object.
                For j = UBound(texts) To 1 Step -1
                    If texts(j) <> m_object.objectname Then
                        s = ""

                        m_kernel.GetObjectFromName(texts(j), obj)

                        If obj IsNot Nothing Then
                            If IsHaveShowHideActions(obj) Then
                                If obj IsNot Nothing Then
                                    s = obj.Info
                                End If
                                lbRollOver.Add(texts(j), s, False, m_hbitmaps(j))
                            End If
                        End If

                    End If
                Next

                ' Every existing script name is compared with every listed item; names with no
                ' matching item are simply not checked.
                If events IsNot Nothing Then
                    For i = 0 To events.Count - 1
                        For j = 0 To lbRollOver.Items.Count - 1
                            If events(i) = lbRollOver.GetNameItem(j) Then
                                lbRollOver.SetItemChecked(j, True)
                            End If
                        Next
                    Next
                End If

                lbRollOver.EndUpdate()

            End If


        End If

        ' Records the name so a later ActivateForm can tell when the object was renamed.
        If m_LastObjectName <> m_object.objectname Then

            'l'objet a été changé
            m_LastObjectName = m_object.objectname
        End If


        m_blnInitDone = True
    End Sub

    ''' <summary>
    ''' Forces a first fill if needed, then reports whether any item is checked.
    ''' </summary>
    Public Function IsDoingSometing() As Boolean
        If Not m_blnInitDone Then
            ActivateForm()
        End If

        Dim blnIsBehaviorUsed As Boolean = False

        If lbRollOver.CheckedItemsCount <> 0 Then
            blnIsBehaviorUsed = True
        End If

        Return blnIsBehaviorUsed
    End Function

    Public Sub OK()
        Dim i As Integer
        Dim events() As String
        Dim s As String

        If m_blnInitDone = False Then
            Exit Sub
        End If

        'on vérifie si c'est le meme objet
        If m_ObjectName <> m_object.objectname Then
            'l'objet a été changé
            m_ObjectName = m_object.objectname
        End If

        ' An empty list leaves the script untouched; with items but none checked, events stays
        ' Nothing and is passed as such.
        If lbRollOver.Items.Count > 0 Then

            For i = 0 To lbRollOver.CheckedItemsCount - 1
                ReDim Preserve events(i)
                events(i) = lbRollOver.GetCheckedItem(i)
            Next

            s = m_ObjectName & m_SubSet & "_OnMouseEnter"
            ' The same checked names go to OnMouseEnter with -1 and to OnMouseLeave with 0, and
            ' the result is written back into the kernel script.
            scriptparser.SetRollOverObjectsInFunction(m_kernel.LMScript, s, events, -1, m_kernel.LMScript)

            s = m_ObjectName & m_SubSet & "_OnMouseLeave"
            scriptparser.SetRollOverObjectsInFunction(m_kernel.LMScript, s, events, 0, m_kernel.LMScript)

            m_kernel.HideVisibleStateToObjects(events)
        End If

    End Sub

    ''' <summary>
    ''' Runs on each checkbox change and applies the same rewrite as OK, pushing the script to undo
    ''' inside an undo mark first.
    ''' </summary>
    Private Sub RollOverCheckChanged()
        Dim i As Integer

        Dim events() As String
        Dim s As String

        If m_blnInitDone = False Then
            Exit Sub
        End If


        'affectaction pour actualiser le script 
        m_kernel.UndoPropertyMarkBegin(False)
        m_kernel.PushUndoScript(False)

        If lbRollOver.Items.Count > 0 Then

            For i = 0 To lbRollOver.CheckedItemsCount - 1
                ReDim Preserve events(i)
                events(i) = lbRollOver.GetCheckedItem(i)
            Next

            s = m_ObjectName & m_SubSet & "_OnMouseEnter"
            scriptparser.SetRollOverObjectsInFunction(m_kernel.LMScript, s, events, -1, m_kernel.LMScript)

            s = m_ObjectName & m_SubSet & "_OnMouseLeave"
            scriptparser.SetRollOverObjectsInFunction(m_kernel.LMScript, s, events, 0, m_kernel.LMScript)

            m_kernel.HideVisibleStateToObjects(events)

        End If

        ' The mark is closed even when the list is empty and nothing was rewritten.
        m_kernel.UndoPropertyMarkEnd(False)
    End Sub
End Class
