' Lets a user view and edit an object's name and alternate text through two text boxes bound to a
' kernel and object. Init must run first: it stores both, generates an unused default name when
' the object has none, then fills the boxes. A name edit is checked on Enter or on Validating and,
' if accepted, pushed onto the undo stack before the kernel is told of the rename. Alternate text
' is saved on Enter or on losing focus, also with an undo step.
#Region "Imports"
Imports System.ComponentModel
Imports System.Resources
#End Region

Public Class UCManageNameAndAlt

#Region "Class objects"
    ''' <summary>
    ''' The object being edited; it is Nothing until Init runs, and FillControls exits early in that
    ''' case.
    ''' </summary>
    Private m_objet As LMHypKernelWrp9.CLMObject
    Private m_kernel As LMHypKernelWrp9.CLMKernel
    Private vbhelper As New VBHelpers
    Private m_blnInitDone As Boolean = False
    ''' <summary>
    ''' Supplies the localized message box texts and the alternate label text from the strings
    ''' resource in this assembly.
    ''' </summary>
    Private ResMan As New ResourceManager("RalreRel.strings", Me.GetType().Assembly)
#End Region

    Public Sub Init(ByVal kernel As LMHypKernelWrp9.CLMKernel, ByVal obj As LMHypKernelWrp9.CLMObject, ByVal defObjNamePrefix As String)
        m_blnInitDone = False

        ' The root object's name cannot be edited, and the alternate text controls are shown only
        ' for objects that support it.
        Me.txtName.Enabled = Not (obj.IsRoot)
        Me.lblAlternate.Visible = obj.SupportsAlternate
        Me.txtAlternate.Visible = obj.SupportsAlternate

        If obj.SupportsAlternate Then
            Dim tool As LMHypKernelWrp9.CLMToolTip = New LMHypKernelWrp9.CLMToolTip
            obj.GetToolTip(tool)
            Me.txtAlternate.Text = tool.Message
        End If

        Me.m_objet = obj
        Me.m_kernel = kernel

        If Me.m_objet.objectname = "" Then
            'New object: generate a default name

            Dim i As Integer = 1
            Dim success As Object = False
            Dim nName As String = ""

            ' Counts up from 1 until a name passes the syntax check, is not already used and is
            ' not the reserved "Page". For prefix "Image" with "Image1" taken, it tries "Image1"
            ' and settles on "Image2".
            While success = False
                nName = defObjNamePrefix & CStr(i)
                If vbhelper.IsObjectNameValid(Me.m_kernel, nName) Then
                    If (Me.m_kernel.IsObjectNameExist(nName) = 0) And (nName <> "Page") Then
                        success = True
                    Else
                        i = i + 1
                    End If
                Else
                    i = i + 1
                End If
            End While

            Me.m_objet.objectname = nName
        End If

        FillControls()

        ' The jQuery Mobile layout relabels the alternate field and moves it beside the name.
        If Me.m_kernel.isjQueryMobileVersion Then
            Me.lblAlternate.Text = ResMan.GetString("RES_IMG_ALT") & ":"
            Me.lblAlternate.Location = New Point(147, 27)
            Me.txtAlternate.Location = New Point(230, 25)
            Me.txtAlternate.Size = New Size(65, 20)
        End If

        m_blnInitDone = True
    End Sub

    Private Sub FillControls()
        'Verifier si le MObject existe
        If Me.m_objet Is Nothing Then
            Exit Sub
        End If

        Me.txtName.Text = Me.m_objet.objectname
        Dim tool As New LMHypKernelWrp9.CLMToolTip
        Me.m_objet.GetToolTip(tool)
        If tool Is Nothing Then
            Me.txtAlternate.Enabled = False
        Else
            Me.txtAlternate.Text = tool.Message
        End If

    End Sub

    Private Sub txtName_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyUp
        If e.KeyCode = Keys.Enter Then
            ' Enter runs the same checks as leaving the box; Nothing is passed as e, which is why
            ' each e.Cancel below is guarded.
            txtName_Validating(Nothing, Nothing)
        End If

        If e.KeyCode = Keys.Escape Then
            ' Escape discards the typed text and restores the stored name with the caret at the
            ' end.
            Me.txtName.Text = Me.m_objet.objectname
            Me.txtName.SelectionStart = Me.txtName.Text.Length
        End If
    End Sub


    Private Sub txtName_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtName.Validating
        'Verifier si le mKernel n'a pas ete cree
        If Me.m_kernel Is Nothing Then
            Exit Sub
        End If

        'verifier nom vide revenir avant
        If Me.txtName.Text = "" Then
            'validation that the text is not empty
            MsgBox(ResMan.GetString("RES_GENERAL_EMPTY_NAME"), MsgBoxStyle.Exclamation, ResMan.GetString("RES_ERROR"))
            If Not (e Is Nothing) Then e.Cancel = True
            Exit Sub
        ElseIf Not (vbhelper.IsObjectNameValid(Me.m_kernel, Me.txtName.Text)) Then
            MsgBox(ResMan.GetString("RES_GENERAL_BAD_JAVASCRIPT_NAME"), MsgBoxStyle.Exclamation, ResMan.GetString("RES_ERROR"))
            If Not (e Is Nothing) Then e.Cancel = True
            Exit Sub
        Else
            'Si le nom est le meme que avant revenir
            If Me.txtName.Text = Me.m_objet.objectname Then
                ' An unchanged name skips the duplicate check, which would otherwise report the
                ' object's own name as taken.
                Exit Sub
            End If
            'Si le nom existe deja
            If (Me.m_kernel.IsObjectNameExist(Me.txtName.Text) = True) Or (Me.txtName.Text = "Page") Then
                MsgBox(ResMan.GetString("RES_GENERAL_BAD_NAME_EXISTS"), MsgBoxStyle.Exclamation, ResMan.GetString("RES_ERROR"))
                If Not (e Is Nothing) Then e.Cancel = True
                Exit Sub
            End If

            ' The undo record is pushed before the name changes so that it holds the old state;
            ' the old name is kept so the kernel can be told which name was replaced.
            Me.m_kernel.PushUndoModifyObject(Me.m_objet, False)
            Dim oldName As String = Me.m_objet.objectname
            Me.m_objet.objectname = Me.txtName.Text
            Me.m_kernel.NotifyObjectNameChanged(oldName, Me.txtName.Text)


        End If
    End Sub

    Private Sub txtAlternate_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAlternate.KeyUp
        If e.KeyCode = Keys.Enter Then
            txtAlternate_LostFocus(Nothing, Nothing)
        End If

        If e.KeyCode = Keys.Escape Then
            Me.txtAlternate.Text = Me.m_objet.TextToolTip
            Me.txtAlternate.SelectionStart = Me.txtAlternate.Text.Length
        End If
    End Sub

    Private Sub txtAlternate_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAlternate.LostFocus
        ' Any exception while saving is discarded, and the text box keeps what was typed.
        Try
            ' Unchanged text adds no undo step.
            If Me.m_objet.TextToolTip = Me.txtAlternate.Text Then Exit Sub

            Me.m_kernel.PushUndoModifyObject(Me.m_objet, False)
            Me.m_objet.TextToolTip = Me.txtAlternate.Text

        Catch ex As Exception
            'do nothing
        End Try

    End Sub

    Public Function SetName(ByVal name As String) As Boolean

        ' Only sets the box text; the object is renamed later, when the box is validated.
        Me.txtName.Text = name

    End Function


End Class
