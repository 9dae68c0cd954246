' A dialog edits a page's medium-detection settings: an on/off switch, the medium the page is
' designed for, and a target path for each of the desktop, mobile and tablet slots. The
' constructor stores the page and gets its kernel. OnActivated copies the stored settings into the
' controls once. ButOk_Click pushes an undo entry and writes the controls back. The selected
' medium index disables one of the three path panels and clears that path on save. When the kernel
' reports a jQuery Mobile version, only the desktop path is offered and saved.
Option Strict Off
Option Explicit On
Imports RalreRel
Public Class FormMediumDetection

    ''' <summary>
    ''' Set at the end of the first OnActivated. It stops later activations from reloading the
    ''' controls, and it makes the CheckedChanged and SelectedIndexChanged handlers ignore the
    ''' changes made while the controls are being filled.
    ''' </summary>
    Dim m_blnInitDone As Boolean = False

    Public m_page As LMHypPageWRP9.CLMPage = Nothing

    Public m_kernel As LMHypKernelWrp9.CLMKernel = Nothing

    Public Sub New(ByVal pg As LMHypPageWRP9.CLMPage)
        MyBase.New()

        InitializeComponent()

        m_page = pg
        ' m_kernel must be filled here, before LMInitControls receives it.
        m_page.GetKernel(m_kernel)
        RalreRel.VBHelpers.LMInitControls(Controls, m_kernel)
    End Sub

    ''' <summary>
    ''' The delete button is enabled only while there is a path to clear. The desktop and tablet
    ''' boxes follow the same rule.
    ''' </summary>
    Private Sub LmPathBoxMobile_TextChanged() Handles LmPathBoxMobile.TextChanged

        If LmPathBoxMobile.Text = "" Then

            butDelPageMobile.Enabled = False

        Else

            butDelPageMobile.Enabled = True

        End If

    End Sub

    Protected Overrides Sub OnActivated(ByVal e As System.EventArgs)
        ' Activated fires again whenever the form regains focus, for example after a chooser
        ' dialog closes, so loading runs only once.
        If m_blnInitDone Then Exit Sub

        Dim iDefaultObjectType As Integer
        Dim bMediumDetectionActive As Boolean
        Dim strDefaultMobilePage, strDefaultDesktopPage, strDefaultiPadPage As String

        m_page.GetKernel(m_kernel)
        m_page.GetMediumDetection(iDefaultObjectType, strDefaultDesktopPage, strDefaultMobilePage, strDefaultiPadPage, bMediumDetectionActive)

        CheckMediumDetection.Checked = bMediumDetectionActive

        ' All panels first follow the on/off switch. The medium selection below then disables one
        ' more panel, which changes nothing if detection is off.
        PanelDesktop.Enabled = bMediumDetectionActive
        PaneliPad.Enabled = bMediumDetectionActive
        panDesignedFor.Enabled = bMediumDetectionActive
        PanelMobile.Enabled = bMediumDetectionActive

        LmPathBoxDesktop.Text = strDefaultDesktopPage
        LmPathBoxMobile.Text = strDefaultMobilePage
        LmPathBoxiPad.Text = strDefaultiPadPage

        If m_kernel.isjQueryMobileVersion() = False Then

            ' Setting SelectedIndex raises SelectedIndexChanged, but that handler returns early
            ' because m_blnInitDone is still False.
            ComboDeseignFor.SelectedIndex = iDefaultObjectType

            ' Each index disables exactly one panel, the same one that
            ' ComboDeseignFor_SelectedIndexChanged disables and ButOk_Click clears.
            Select Case iDefaultObjectType

                Case 0    'iPhone / ANDROID
                    PanelDesktop.Enabled = False

                Case 1    'DESKTOP
                    PanelMobile.Enabled = False

                Case 2    'Tablet
                    PaneliPad.Enabled = False

            End Select

        Else

            PanelMobile.Visible = False
            PaneliPad.Visible = False

            butSelectPageDesktop.Visible = False
            ' The URL button is moved into the place of the hidden page-chooser button.
            butDesktopURL.Left = butSelectPageDesktop.Left

            ' Indices shift after the first removal. With items 0, 1 and 2, RemoveAt(0) leaves the
            ' old 1 and 2 at indices 0 and 1, and RemoveAt(1) then removes the old item 2. Only
            ' the old item 1 (desktop) remains, at index 0.
            ComboDeseignFor.Items.RemoveAt(0)
            ComboDeseignFor.Items.RemoveAt(1)
            ComboDeseignFor.SelectedIndex = 0

        End If

        m_blnInitDone = True
    End Sub
    Private Sub ButOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButOk.Click

        ' The undo entry records the page before SetMediumDetection changes it.
        m_kernel.PushUndoModifyObject(m_page, False)

        If m_kernel.isjQueryMobileVersion() = False Then

            ' The path for the slot whose panel is disabled is cleared, so a value left from an
            ' earlier selection is not saved. For example, index 0 saves an empty desktop path.
            Select Case ComboDeseignFor.SelectedIndex

                Case 0  'iPhone

                    LmPathBoxDesktop.Text = ""

                Case 1  'DESKTOP

                    LmPathBoxMobile.Text = ""

                Case 2  'Tablet

                    LmPathBoxiPad.Text = ""

            End Select

            m_page.SetMediumDetection(ComboDeseignFor.SelectedIndex, LmPathBoxDesktop.Text, LmPathBoxMobile.Text, LmPathBoxiPad.Text, CheckMediumDetection.Checked)

        Else

            ' Type 1 matches the single combo entry left by OnActivated. The mobile and tablet
            ' paths are always saved as empty.
            m_page.SetMediumDetection(1, LmPathBoxDesktop.Text, "", "", CheckMediumDetection.Checked)

        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK

        Me.Close()
    End Sub

    Protected Overloads Overrides Function ProcessDialogKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean

        If keyData = Keys.Escape Then

            DialogResult = Windows.Forms.DialogResult.Cancel
            Close()

            Return True

        ElseIf keyData = Keys.Enter Then

            ' Enter acts like the OK button. Passing Nothing is harmless because ButOk_Click does
            ' not use its arguments.
            ButOk_Click(Nothing, Nothing)
            Return True

        Else

            Return MyBase.ProcessDialogKey(keyData)

        End If

    End Function

    Private Sub butSelectPageDesktop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSelectPageDesktop.Click

        Dim frm As New RalreRel.FormPageChooser(m_kernel)

        ' The chooser starts at the current path. The box changes only if the user confirms with
        ' OK.
        frm.PageName = LmPathBoxDesktop.Text

        frm.ShowDialog(Me)

        If frm.DialogResult = DialogResult.OK Then

            LmPathBoxDesktop.Text = frm.PageName

        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
        frm.Dispose()

    End Sub

    Private Sub butDelPageDesktop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDelPageDesktop.Click
        LmPathBoxDesktop.Text = ""
    End Sub

    Private Sub LmPathBoxDesktop_TextChanged() Handles LmPathBoxDesktop.TextChanged

        If LmPathBoxDesktop.Text = "" Then

            butDelPageDesktop.Enabled = False

        Else

            butDelPageDesktop.Enabled = True

        End If

    End Sub

    Private Sub butSelectPageMobile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSelectPageMobile.Click

        Dim frm As New RalreRel.FormPageChooser(m_kernel)

        frm.PageName = LmPathBoxMobile.Text

        frm.ShowDialog(Me)

        If frm.DialogResult = DialogResult.OK Then

            LmPathBoxMobile.Text = frm.PageName

        End If
        frm.Dispose()

    End Sub

    Private Sub butDelPageMobile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDelPageMobile.Click
        LmPathBoxMobile.Text = ""
    End Sub

    Private Sub butSelectPageiPad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSelectPageiPad.Click

        Dim frm As New RalreRel.FormPageChooser(m_kernel)

        frm.PageName = LmPathBoxiPad.Text

        frm.ShowDialog(Me)

        If frm.DialogResult = DialogResult.OK Then

            LmPathBoxiPad.Text = frm.PageName

        End If
        frm.Dispose()

    End Sub

    Private Sub butDelPageiPad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDelPageiPad.Click
        LmPathBoxiPad.Text = ""
    End Sub

    Private Sub LmPathBoxiPad_TextChanged() Handles LmPathBoxiPad.TextChanged

        If LmPathBoxiPad.Text = "" Then

            butDelPageiPad.Enabled = False

        Else

            butDelPageiPad.Enabled = True

        End If

    End Sub

    Private Sub CheckMediumDetection_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckMediumDetection.CheckedChanged

        ' While OnActivated is filling the controls, the panel states it sets must not be
        ' overwritten.
        If m_blnInitDone = False Then Return

        ' Checking the box enables all four panels, including the one the medium selection had
        ' disabled, until the selection changes again.
        PanelDesktop.Enabled = CheckMediumDetection.Checked
        PaneliPad.Enabled = CheckMediumDetection.Checked
        panDesignedFor.Enabled = CheckMediumDetection.Checked
        PanelMobile.Enabled = CheckMediumDetection.Checked

    End Sub

    Private Sub ComboDeseignFor_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboDeseignFor.SelectedIndexChanged

        If m_blnInitDone = False Then Return
        ' In jQuery Mobile mode only the desktop entry remains and the other panels are hidden, so
        ' there is nothing to toggle.
        If m_kernel.isjQueryMobileVersion() Then Return

        Select Case ComboDeseignFor.SelectedIndex

            Case 0  'iPhone
                PanelDesktop.Enabled = False
                PanelMobile.Enabled = True
                PaneliPad.Enabled = True

            Case 1  'DESKTOP
                PanelDesktop.Enabled = True
                PanelMobile.Enabled = False
                PaneliPad.Enabled = True

            Case 2  'Tablet
                PanelDesktop.Enabled = True
                PanelMobile.Enabled = True
                PaneliPad.Enabled = False

        End Select

    End Sub

    Private Sub butDesktopURL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDesktopURL.Click
        Dim frm As New FormURL(m_kernel)

        frm.txtURL.Text = LmPathBoxDesktop.Text
        ' The edited URL replaces the path only on OK. Cancel leaves the box unchanged.
        If frm.ShowDialog() = DialogResult.OK Then
            LmPathBoxDesktop.Text = frm.txtURL.Text
        End If
        frm.Dispose()
    End Sub

    Private Sub butMobileURL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butMobileURL.Click
        Dim frm As New FormURL(m_kernel)

        frm.txtURL.Text = LmPathBoxMobile.Text
        If frm.ShowDialog() = DialogResult.OK Then
            LmPathBoxMobile.Text = frm.txtURL.Text
        End If
        frm.Dispose()
    End Sub

    Private Sub butTabletURL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butTabletURL.Click
        Dim frm As New FormURL(m_kernel)

        frm.txtURL.Text = LmPathBoxiPad.Text
        If frm.ShowDialog() = DialogResult.OK Then
            LmPathBoxiPad.Text = frm.txtURL.Text
        End If
        frm.Dispose()
    End Sub

End Class
