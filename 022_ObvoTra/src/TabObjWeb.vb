' Provides the editor tab for an OBJOWeb: a text box that shows the object's HTML code, plus a
' name and alt control. Edits reach m_code only when the box loses focus, when Enter is pressed or
' when Clear is clicked, and an undo step is recorded first each time.
Imports RalreRel
Imports LMHypKernelWrp9
''' <summary>
''' LMObjWeb Tab control implementation
''' </summary>
Public Class TabObjWeb
    Public m_objweb As OBJOWeb
    Public m_objwrp As LMHypKernelWrp9.CLMObject
    Public m_kernel As CLMKernel
    Dim m_blnInitDone As Boolean = False
    Public lang As String, slang As String

    Dim ResMan As New Resources.ResourceManager("ObvoTra.strings", Me.GetType().Assembly)
    ''' <summary>
    ''' Splits the application language at the hyphen, so "en-US" gives lang "en" and slang "US",
    ''' while "en" leaves slang empty.
    ''' </summary>
    Public Sub New(ByVal objmanage As OBJOWeb, ByVal obj As CLMObject)
        Dim ln As String

        m_objweb = objmanage : m_objwrp = obj
        m_objwrp.GetKernel(m_kernel)
        m_kernel.GetAppliactionLanguage(ln)
        Dim langParts() = ln.Split("-"c)
        lang = langParts(0) : If langParts.Length > 1 Then slang = langParts(1) Else slang = ""

        InitializeComponent()
        ' The name panel is shown only in jQuery Mobile mode.
        If Not m_kernel.isjQueryMobileVersion Then
            Me.PanelName.Visible = False
        End If

        ' The code box's font is saved before LMInitControls and put back afterwards, so the
        ' shared control setup does not change it.
        Dim fnt = Me.TextCode.Font
        VBHelpers.LMInitControls(Me.Controls, m_kernel)
        Me.TextCode.Font = fnt
    End Sub

    Public Sub Init()
        ' Runs only once; later calls return at once, so the name control and the text are not set
        ' up again.
        If m_blnInitDone Then Return
        Me.UcManageNameAndAlt1.Init(Me.m_kernel, Me.m_objwrp, "PTPWPTPPROP")
        Me.FillObjWebTab()
        m_blnInitDone = True

    End Sub

    Private Sub FillObjWebTab()
        Me.TextCode.Text = Me.m_objweb.m_code
    End Sub
    Private Sub ButClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButClear.Click
        Me.TextCode.ResetText()
        ' Clearing is committed right away through the same path as losing focus.
        TextCode_LostFocus(Nothing, Nothing)
    End Sub
    Private Sub TextCode_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles TextCode.PreviewKeyDown
        Select Case e.KeyCode
            ' Enter commits the text without waiting for focus to leave, and Ctrl+A selects all of
            ' the code.
            Case Keys.Enter
                Me.TextCode_LostFocus(Nothing, Nothing)
            Case Else
                If e.Control Then
                    Select Case e.KeyCode
                        Case Keys.A
                            Me.TextCode.SelectAll()
                    End Select
                End If
        End Select
    End Sub
    Private Sub TextCode_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextCode.LostFocus
        Try
            ' Unchanged text records no undo step. Otherwise the undo entry is pushed before
            ' m_code changes, so undo brings back the earlier code.
            If Me.m_objweb.m_code = Me.TextCode.Text Then Return
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            Me.m_objweb.m_code = Me.TextCode.Text
        Catch
        End Try
    End Sub
End Class
