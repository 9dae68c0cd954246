' Implements a dialog for editing the font strings of heading levels 1 to 6, at project level and
' for one page. Each level's string is kept in three six-slot arrays: built-in defaults, project
' values and page values. The arrays are filled once on the first activation, edited through the
' per-level buttons, and written back only by OK inside one undo group. Both OK and Cancel save
' the window's placement under the kernel's registry base, and the constructor restores it from
' there.
Imports RalreRel
Imports Microsoft.Win32
Imports LMHypAppWRP9
Imports LMUtilRes9
Imports LMHypKernelWrp9
Imports LMHypPageWRP9

Public Class FormTagHn

Private m_blnInitDone As Boolean = False
Private m_loadingReg As Boolean = False

Public lang As String
Public slang As String
Public m_project As CLMProject
Public m_page As CLMPage = Nothing
Public m_kernel As CLMKernel
''' <summary>
''' Slot i holds heading level i+1, so the (5) bound gives six slots. The other methods index these
''' arrays with level - 1.
''' </summary>
Public m_def_Hn(5) As CLogFont
Public m_projet_Hn(5) As CLogFont
Public m_page_Hn(5) As CLogFont

Public m_ResMan As New Resources.ResourceManager("DrareVex.strings", Me.GetType().Assembly)

Public Sub New(ByVal proj As LMHypAppWRP9.CLMProject, ByVal pag As LMHypPageWRP9.CLMPage)
    m_page = pag
    m_project = proj
    m_project.GetKernel(m_kernel)

    InitializeComponent()

    ' LoadWindowState exits at once when m_kernel is Nothing, so the kernel has to be fetched
    ' before this call.
    LoadWindowState()

End Sub

Protected Overrides Sub OnActivated(ByVal e As System.EventArgs)
    ' Activation fires each time the form regains focus. Without this guard, the arrays would be
    ' rebuilt and every edit made since the last activation would be lost.
    If m_blnInitDone = True Then
        Exit Sub
    End If

    ' The defaults must exist before the Init calls below, because those fall back to them when
    ' the stored string is empty.
    m_def_Hn(0) = New CLogFont("Times New Roman", -32, 700)
    m_def_Hn(1) = New CLogFont("Times New Roman", -24, 700)
    m_def_Hn(2) = New CLogFont("Times New Roman", -19, 700)
    m_def_Hn(3) = New CLogFont("Times New Roman", -16, 700)
    m_def_Hn(4) = New CLogFont("Times New Roman", -13, 700)
    m_def_Hn(5) = New CLogFont("Times New Roman", -10, 700)

    InitProjectFont(1)
    InitProjectFont(2)
    InitProjectFont(3)
    InitProjectFont(4)
    InitProjectFont(5)
    InitProjectFont(6)

    InitPageFont(1)
    InitPageFont(2)
    InitPageFont(3)
    InitPageFont(4)
    InitPageFont(5)
    InitPageFont(6)

    ' Setting Checked can raise CheckedChanged, which is ignored until m_blnInitDone is set, so
    ' the panel state is applied here directly.
    chkUseProjectTagHn.Checked = m_page.UseProjectTagHn
    PanelTagHn.Enabled = Not chkUseProjectTagHn.Checked

    m_blnInitDone = True

End Sub

Private Sub InitProjectFont(ByVal idx As Integer)
    Dim f As String

    ' An empty string from GetHn means the level was never customised, so the default's string is
    ' used instead.
    m_projet_Hn(idx - 1) = New CLogFont("", 0, 0)
    f = m_project.GetHn(idx)
    If f <> "" Then
        m_projet_Hn(idx - 1).fontcolorStr = f
    Else
        m_projet_Hn(idx - 1).fontcolorStr = m_def_Hn(idx - 1).fontcolorStr
    End If

End Sub

Private Sub InitPageFont(ByVal idx As Integer)
    Dim f As String

    m_page_Hn(idx - 1) = New CLogFont("", 0, 0)
    f = m_page.GetHn(idx)
    If f <> "" Then
        m_page_Hn(idx - 1).fontcolorStr = f
    Else
        m_page_Hn(idx - 1).fontcolorStr = m_def_Hn(idx - 1).fontcolorStr
    End If

End Sub

Private Sub FormTagHn_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    ' Any close other than OK, such as the title-bar button, goes through ButCancel_Click, so the
    ' window state is still saved.
    If DialogResult <> Windows.Forms.DialogResult.OK Then
        ButCancel_Click(Nothing, Nothing)
    End If
End Sub
Private Sub ButOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButOK.Click
    Dim f As String
    Dim intIdx As Integer


    ' The project and page are pushed as one marked undo group before any value changes, so a
    ' single undo restores both prior states.
    m_kernel.UndoPropertyMarkBegin(False)

    m_project.PushUndo()

    m_kernel.PushUndoModifyObject(m_page, False)

    m_kernel.UndoPropertyMarkEnd(False)

    For intIdx = 1 To 6

        f = m_projet_Hn(intIdx - 1).fontcolorStr
        ' A value equal to its default is stored as "". For example, if H2 is left at the default,
        ' "" is saved, and on the next opening InitProjectFont finds "" and falls back to
        ' m_def_Hn(1) again.
        If f = m_def_Hn(intIdx - 1).fontcolorStr Then
            f = ""
        End If
        m_project.SetHn(intIdx, f)
        ' The kernel receives the same six project values that are written to the project.
        m_kernel.SetGlobalHn(intIdx, f)

    Next

    m_page.UseProjectTagHn = chkUseProjectTagHn.Checked

    If chkUseProjectTagHn.Checked Then
        ' When the page follows the project, its own six values are all cleared, whatever was
        ' edited in the page slots.
        m_page.SetHn(1, "")
        m_page.SetHn(2, "")
        m_page.SetHn(3, "")
        m_page.SetHn(4, "")
        m_page.SetHn(5, "")
        m_page.SetHn(6, "")
    Else
        For intIdx = 1 To 6
            f = m_page_Hn(intIdx - 1).fontcolorStr
            If f = m_def_Hn(intIdx - 1).fontcolorStr Then
                f = ""
            End If
            m_page.SetHn(intIdx, f)
        Next
    End If
    m_kernel.InvalidateWindow()

    SaveWindowState()

    ' DialogResult is set to OK before Close, so FormClosing does not route this close through the
    ' cancel path.
    DialogResult = Windows.Forms.DialogResult.OK
    Close()

End Sub

Private Sub ButCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButCancel.Click

    SaveWindowState()
    DialogResult = Windows.Forms.DialogResult.Cancel
    Close()

End Sub

Private Sub ChooseProjectFont(ByVal idx As Integer)
    Dim l As New CLogFont("", 0, 0)
    Dim form As FormChooseFont

    ' The current string of the level is handed to FormChooseFont, and the object is then stored
    ' back into the same project slot.
    l = m_projet_Hn(idx - 1)

    form = New FormChooseFont(m_kernel)

    form.ChooseFontStr(l.fontcolorStr)

    m_projet_Hn(idx - 1) = l

End Sub
Private Sub ChoosePageFont(ByVal idx As Integer)
    Dim l As New CLogFont("", 0, 0)
    Dim form As FormChooseFont

    ' This mirrors ChooseProjectFont, but for the page slot of the level.
    l = m_page_Hn(idx - 1)

    form = New FormChooseFont(m_kernel)

    form.ChooseFontStr(l.fontcolorStr)

    m_page_Hn(idx - 1) = l

End Sub

Private Sub ButPageH1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButPageH1.Click
    ChoosePageFont(1)
End Sub
Private Sub ButPageH2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButPageH2.Click
    ChoosePageFont(2)
End Sub
Private Sub ButPageH3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButPageH3.Click
    ChoosePageFont(3)
End Sub
Private Sub ButPageH4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButPageH4.Click
    ChoosePageFont(4)
End Sub
Private Sub ButPageH5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButPageH5.Click
    ChoosePageFont(5)
End Sub
Private Sub ButPageH6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButPageH6.Click
    ChoosePageFont(6)
End Sub

Private Sub ButPrjH1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButPrjH1.Click
    ChooseProjectFont(1)
End Sub
Private Sub ButPrjH2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButPrjH2.Click
    ChooseProjectFont(2)
End Sub
Private Sub ButPrjH3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButPrjH3.Click
    ChooseProjectFont(3)
End Sub
Private Sub ButPrjH4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButPrjH4.Click
    ChooseProjectFont(4)
End Sub
Private Sub ButPrjH5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButPrjH5.Click
    ChooseProjectFont(5)
End Sub
Private Sub ButPrjH6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButPrjH6.Click
    ChooseProjectFont(6)
End Sub

Private Sub chkUseProjectTagHn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseProjectTagHn.CheckedChanged
    ' This skips the change that OnActivated causes while it sets the checkbox from the page.
    If m_blnInitDone = False Then
        Exit Sub
    End If
    PanelTagHn.Enabled = Not chkUseProjectTagHn.Checked

End Sub


Function SaveWindowState()
    Dim regKey As RegistryKey
    Dim strBaseRegKey As String

    If m_kernel Is Nothing Then
        Exit Function
    End If

    ' Saving is suppressed while LoadWindowState is applying values, because setting Location or
    ' WindowState there must not write back half-restored state.
    If m_loadingReg = True Then
        Exit Function
    End If

    m_kernel.GetRegKeyBase(strBaseRegKey)
    strBaseRegKey = strBaseRegKey & "Environnement\FormTagHn"

    regKey = Registry.CurrentUser.OpenSubKey(strBaseRegKey, True)
    If regKey Is Nothing Then
        regKey = Registry.CurrentUser.CreateSubKey(strBaseRegKey)
        If regKey Is Nothing Then Exit Function
    End If

    ' StartPosition is stored as Manual, so the next load places the form at the stored X and Y
    ' instead of centring it.
    regKey.SetValue("StartPosition", CInt(FormStartPosition.Manual))
    regKey.SetValue("WindowState", CInt(WindowState))
    ' Size and position are recorded only in the Normal state. This keeps minimized or maximized
    ' bounds from replacing the restored ones.
    If WindowState = FormWindowState.Normal Then
        regKey.SetValue("Width", Width)
        regKey.SetValue("Height", Height)
        regKey.SetValue("X", Location.X)
        regKey.SetValue("Y", Location.Y)
    End If
    regKey.Close()

End Function

Function LoadWindowState()
    Dim regKey As RegistryKey
    Dim strBaseRegKey As String

    If m_kernel Is Nothing Then
        Exit Function
    End If
    ' This flag is cleared on both exit paths below once a key has been sought.
    m_loadingReg = True

    m_kernel.GetRegKeyBase(strBaseRegKey)
    strBaseRegKey = strBaseRegKey & "Environnement\FormTagHn"

    regKey = Registry.CurrentUser.OpenSubKey(strBaseRegKey, True)
    If regKey Is Nothing Then
        ' On a first run, with no key yet, the form centres on its parent and the key is created
        ' empty. The reads below then fall back to their defaults.
        StartPosition = FormStartPosition.CenterParent
        regKey = Registry.CurrentUser.CreateSubKey(strBaseRegKey)
        If regKey Is Nothing Then
            m_loadingReg = False
            Exit Function
        End If
    End If

    StartPosition = CType(regKey.GetValue("StartPosition", FormStartPosition.CenterParent), FormStartPosition)
    ' A missing X or Y keeps the form's current coordinate.
    Location = New Point(regKey.GetValue("X", Location.X), regKey.GetValue("Y", Location.Y))
    WindowState = CType(regKey.GetValue("WindowState", FormWindowState.Normal), FormWindowState)
    regKey.Close()

    m_loadingReg = False

End Function

End Class
