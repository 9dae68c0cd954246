' Edits a video object's properties on a tab: its file or URL, its playback technology and its
' playback flags. Each user edit first records an undo snapshot with PushUndoModifyObject, then
' changes m_video, then calls ReflectPropertyChange. Init must run before any handler takes
' effect. Until m_blnInitDone is set, the change handlers return early, so filling the controls
' from the model records no undo steps. Choosing a technology builds a preview player in
' panPreview, and Finish tears it down.
Imports LMHypKernelWrp9
Imports RalreRel.VBHelpers
Imports RalreRel

Public Class TabVideo

    ''' <summary>
    ''' Wrapper for the edited object; it supplies the kernel, and its objectname identifies the
    ''' object for undo and change notification.
    ''' </summary>
    Public m_objwrp As CLMObject
    Public m_video As OBJFlv
    Public m_kernel As CLMKernel
    ''' <summary>
    ''' First part of the kernel's application language, split at the hyphen; slang holds the second
    ''' part.
    ''' </summary>
    Public lang As String
    Public slang As String

    ''' <summary>
    ''' Stays False until Init has filled the controls, so control events raised during filling are
    ''' ignored.
    ''' </summary>
    Private m_blnInitDone As Boolean = False
    ''' <summary>
    ''' Gets its kernel in Init, so the file dialogs need Init to have run first.
    ''' </summary>
    Private OpenFile As New ClassOpenFile


    Public Sub New(ByVal objmanage As OBJFlv, ByVal obj As CLMObject)
        MyBase.New()

        Dim strResource() As String
        Dim strResources As String

        m_video = objmanage
        m_objwrp = obj
        m_objwrp.GetKernel(m_kernel)
        Call m_kernel.GetAppliactionLanguage(strResources)

        'divide the language
        strResource = strResources.Split(New [Char]() {"-"c})
        ' The language string must contain a hyphen: "en-US" gives "en" and "US", and a string
        ' without one makes strResource(1) throw IndexOutOfRangeException.
        lang = strResource(0)
        slang = strResource(1)

        'initialize components
        InitializeComponent()

        ' In jQuery Mobile mode the library button is hidden; otherwise the naming panel is
        ' hidden.
        If m_kernel.isjQueryMobileVersion() = False Then
            'hide panel with autonaming
            PanelName.Visible = False
        Else
            btnSelFromLib.Visible = False
        End If
        'initialize components besides the form,if necessary (e.g. progressbar)
        Call LMInitControls(Me.Controls, m_kernel)
    End Sub

    ''' <summary>
    ''' Shows the current filename and loads it into the preview only when it is non-empty and
    ''' contains a backslash, so a local path such as "C:\v\a.mp4" is loaded but a URL is not. This
    ''' needs m_technologieObject to exist already, which SelectPlayer provides.
    ''' </summary>
    Private Sub ChangeFilenameInForm()
        txtFilename.Text = m_video.m_filename
        If m_video.m_filename.Length > 0 And m_video.m_filename.IndexOf("\") <> -1 Then
            m_video.m_technologieObject.PlayerLoadFile(m_video.m_filename)
        End If
    End Sub

    ''' <summary>
    ''' A cancelled dialog or an empty selection exits before PushUndoModifyObject, so no undo entry
    ''' is recorded.
    ''' </summary>
    Private Sub btnSelFromLib_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelFromLib.Click
        If RadioFlashVideo.Checked Then
            Dim sVideoSelect As String
            Dim dYesNo As Integer
            Using objformselectflash As New FormSelectFlashVideo(m_kernel)
            dYesNo = objformselectflash.ShowDialog(System.Windows.Forms.Application.OpenForms.Item(0))
            If dYesNo <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
            If objformselectflash.FlashVideoSelect Is Nothing Then
                Exit Sub
            End If
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            sVideoSelect = objformselectflash.FlashVideoSelect.Filename
            m_video.m_filename = sVideoSelect
            ChangeFilenameInForm()
            m_kernel.ReflectPropertyChange(m_objwrp.objectname)
            End Using
        Else
            Using objformselectanim As New FormSelectAnim(m_kernel)
            Dim iYesNo As Integer
            Dim sAnimSelect As String
            Dim slpfname As String
            Dim ipospoint As Integer
            Dim sExten As String
            iYesNo = objformselectanim.ShowDialog(System.Windows.Forms.Application.OpenForms.Item(0))
            If iYesNo <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
            If objformselectanim.AnimSelect Is Nothing Then
                Exit Sub
            End If
            slpfname = objformselectanim.AnimSelect.Filename
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_video.m_filename = slpfname
            ' InStrRev gives the 1-based position of the last dot and Mid takes the rest:
            ' "C:\v\clip.mov" gives "mov", then "MOV". With no dot, ipospoint is 0 and the whole
            ' name is taken.
            ipospoint = InStrRev(slpfname, ".")
            sExten = Mid(slpfname, ipospoint + 1, Len(slpfname) - ipospoint)
            If Not sExten Is Nothing Then
                sExten = UCase(sExten)
                ' Setting a radio's Checked raises its CheckedChanged handler if it was unchecked.
                ' Because Init has run, that handler stores the technology flag and pushes its own
                ' undo entry. The calls that follow then rebuild the preview player.
                If sExten = "MP4" Or sExten = "MOV" Then
                    RadioQuickTime.Checked = True
                    m_video.CreateTechnologieObject(2)
                    m_video.m_technologieObject.PlayerCreate(panPreview)
                ElseIf sExten = "MPG" Or sExten = "MPEG" Then
                    'do nothing for windows media player
                Else
                    RadioWMP.Checked = True
                    m_video.CreateTechnologieObject(1)
                    m_video.m_technologieObject.PlayerCreate(panPreview)
                End If
            End If
            ChangeFilenameInForm()
            m_kernel.ReflectPropertyChange(m_objwrp.objectname)
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Opens the file dialog that matches the checked technology radio. An empty result means
    ''' cancel and returns before any undo entry. If no radio is checked, only the form refresh and
    ''' the change notification at the end run.
    ''' </summary>
    Public Sub butFNSelUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butFNSelUp.Click
        Dim sfilename As String

        If RadioFlashVideo.Checked Then
            sfilename = OpenFile.GetFlashVideoFile(Me, txtFilename.Text, True)
            If sfilename = "" Then
                Exit Sub
            End If
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_video.m_filename = sfilename
        End If
        If RadioHTML5Video.Checked Then
            sfilename = OpenFile.GetHTML5VideoFile(Me, txtFilename.Text, True)
            If sfilename = "" Then
                Exit Sub
            End If
            'only mp4 files permitted, when jQuery Mobile is loaded
            If m_kernel.isjQueryMobileVersion() = True Then
                ' Takes the last four characters in lower case, so "clip.MP4" gives ".mp4" and
                ' "clip.webm" gives "webm", which is rejected.
                Dim extension As String = (sfilename.Substring(sfilename.Length - 4)).ToLower
                If extension <> ".mp4" Then
                    'show error message
                    MessageBox.Show(m_video.m_ResMan.GetString("RES_MSG_ERROR_MP4"), m_video.m_ResMan.GetString("RES_TITLE_ERROR_MP4"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ' Rejection exits before the undo push, so the model and the undo history stay
                    ' unchanged.
                    Exit Sub
                End If
            End If
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_video.m_filename = sfilename
        End If
        If RadioWMP.Checked Or RadioQuickTime.Checked Then
            sfilename = OpenFile.GetAnimFile(Me, txtFilename.Text, True)
            If sfilename = "" Then
                Exit Sub
            End If
            Dim sexten As String
            Dim ipospoint As Integer
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_video.m_filename = sfilename
            ' The extension is derived the same way as in btnSelFromLib_Click, and it switches
            ' between the QuickTime and WMP radios and players in the same way.
            ipospoint = InStrRev(sfilename, ".")
            sexten = Mid(sfilename, ipospoint + 1, Len(sfilename) - ipospoint)
            If Not sexten Is Nothing Then
                sexten = UCase(sexten)
                If sexten = "MP4" Or sexten = "MOV" Then
                    RadioQuickTime.Checked = True
                    m_video.CreateTechnologieObject(2)
                    m_video.m_technologieObject.PlayerCreate(panPreview)
                ElseIf sexten = "MPG" Or sexten = "MPEG" Then
                    'do nothing for windows media player
                Else
                    RadioWMP.Checked = True
                    m_video.CreateTechnologieObject(1)
                    m_video.m_technologieObject.PlayerCreate(panPreview)
                End If
            End If
        End If
        ChangeFilenameInForm()
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
    End Sub

    ''' <summary>
    ''' Runs only once. The flag is set last, so the control changes made by FillVideoTab do not
    ''' reach the model or the undo history.
    ''' </summary>
    Public Sub Init()
        If m_blnInitDone = True Then Exit Sub

        m_objwrp.GetKernel(m_kernel)
        OpenFile.m_kernel = m_kernel

        ' The name-and-alt control is given the kernel, the object wrapper and the video's preset
        ' name.
        UcManageNameAndAlt1.Init(m_kernel, m_objwrp, m_video.GetPresetName())
        FillVideoTab()
        m_blnInitDone = True
    End Sub

    ''' <summary>
    ''' Destroys the preview player and clears the reference. A later SelectPlayer creates a new
    ''' one.
    ''' </summary>
    Public Sub Finish()
        If Not m_video.m_technologieObject Is Nothing Then
            m_video.m_technologieObject.PlayerDestroy()
        End If
        m_video.m_technologieObject = Nothing
    End Sub

    ''' <summary>
    ''' Copies the model into the controls. When m_technologieflag matches none of the four
    ''' constants, no radio is checked, and SelectPlayer then passes 0 to CreateTechnologieObject.
    ''' </summary>
    Private Sub FillVideoTab()
        Select Case m_video.m_technologieflag
            Case OBJFlv.TechnoFlashVideo
                RadioFlashVideo.Checked = True
            Case OBJFlv.TechoWindowsMediaPlayer
                RadioWMP.Checked = True
            Case OBJFlv.TechoQuicktime
                RadioQuickTime.Checked = True
            Case OBJFlv.TechoHTML5Video
                RadioHTML5Video.Checked = True
        End Select
        ' Builds the preview before ChangeFilenameInForm, which needs the technology object.
        SelectPlayer()

        ChangeFilenameInForm()
        chkLoop.Checked = m_video.m_loop
        chkAutoStart.Checked = m_video.m_autostart
        chkControlBar.Checked = m_video.m_controlbar
        chkContextMenu.Checked = m_video.m_contextmenu
        ' m_quality must be a valid item index of ComboQuality, or setting SelectedIndex throws
        ' ArgumentOutOfRangeException.
        ComboQuality.SelectedIndex = m_video.m_quality

        'special case for jQuery Mobile, only html5 video is available
        If m_kernel.isjQueryMobileVersion = True Then
            RadioFlashVideo.Visible = False
            RadioHTML5Video.Visible = False
            RadioQuickTime.Visible = False
            RadioWMP.Visible = False
            chkContextMenu.Visible = False
            LabelQuality.Visible = False
            ComboQuality.Visible = False
            panPreview2.Visible = False
            chkAutoStart.Location = New Point(0, 0)
            chkControlBar.Location = New Point(0, 16)
            chkLoop.Location = New Point(0, 32)
        End If

    End Sub

    ''' <summary>
    ''' Maps the checked radio to a technology constant and enables quality only for Flash video. It
    ''' then creates the technology object, its player in panPreview, and loads any filename. It
    ''' does not set m_technologieflag; the radio handlers do that.
    ''' </summary>
    Private Sub SelectPlayer()
        Dim iTech As Integer
        If RadioFlashVideo.Checked Then
            iTech = OBJFlv.TechnoFlashVideo
            LabelQuality.Enabled = True
            ComboQuality.Enabled = True
        ElseIf RadioWMP.Checked Then
            iTech = OBJFlv.TechoWindowsMediaPlayer
            LabelQuality.Enabled = False
            ComboQuality.Enabled = False
        ElseIf RadioQuickTime.Checked Then
            iTech = OBJFlv.TechoQuicktime
            LabelQuality.Enabled = False
            ComboQuality.Enabled = False
        ElseIf RadioHTML5Video.Checked Then
            iTech = OBJFlv.TechoHTML5Video
            LabelQuality.Enabled = False
            ComboQuality.Enabled = False
        End If
        m_video.CreateTechnologieObject(iTech)
        m_video.m_technologieObject.PlayerCreate(panPreview)
        If m_video.m_filename <> "" Then
            m_video.m_technologieObject.PlayerLoadFile(m_video.m_filename)
        End If

    End Sub

    ''' <summary>
    ''' The current name is offered for editing only if it has no backslash, so a local path is
    ''' never prefilled as a URL.
    ''' </summary>
    Private Sub butUrl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butUrl.Click
        'Set URL using a string
        Dim sURL As String
        Using FormURL As New RalreRel.FormURL(m_kernel)
        Dim iYesNo As Integer
        If txtFilename.Text.IndexOf("\") = -1 Then
            FormURL.txtURL.Text = txtFilename.Text
        End If
        iYesNo = FormURL.ShowDialog(System.Windows.Forms.Application.OpenForms.Item(0))
        If FormURL.DialogResult = Windows.Forms.DialogResult.OK Then
            sURL = FormURL.txtURL.Text
            ' An empty or unchanged URL exits before the undo push, so no empty undo step is
            ' recorded.
            If sURL = "" Then Exit Sub
            If sURL = txtFilename.Text Then Exit Sub
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_video.m_filename = sURL
            ' A URL contains no backslash, so ChangeFilenameInForm shows it but does not load it
            ' into the preview.
            ChangeFilenameInForm()
            m_kernel.ReflectPropertyChange(m_objwrp.objectname)
        End If
        End Using
    End Sub

    ''' <summary>
    ''' CheckedChanged fires on both the radio being unchecked and the one being checked, so only
    ''' the newly checked radio acts. The undo snapshot is taken after the preview is rebuilt but
    ''' before the flag changes, so it captures the previous technology.
    ''' </summary>
    Private Sub RadioFlashVideo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioFlashVideo.CheckedChanged
        If m_blnInitDone = False Then Exit Sub
        If RadioFlashVideo.Checked = True Then
            SelectPlayer()
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_video.m_technologieflag = OBJFlv.TechnoFlashVideo
            m_kernel.ReflectPropertyChange(m_objwrp.objectname)
        End If
    End Sub
    Private Sub RadioWMP_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioWMP.CheckedChanged
        If m_blnInitDone = False Then Exit Sub
        If RadioWMP.Checked = True Then
            SelectPlayer()
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_video.m_technologieflag = OBJFlv.TechoWindowsMediaPlayer
            m_kernel.ReflectPropertyChange(m_objwrp.objectname)
        End If
    End Sub
    Private Sub RadioQuickTime_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioQuickTime.CheckedChanged
        If m_blnInitDone = False Then Exit Sub
        If RadioQuickTime.Checked = True Then
            SelectPlayer()
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_video.m_technologieflag = OBJFlv.TechoQuicktime
            m_kernel.ReflectPropertyChange(m_objwrp.objectname)
        End If
    End Sub

    Private Sub RadioHTML5Video_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioHTML5Video.CheckedChanged
        If m_blnInitDone = False Then Exit Sub
        If RadioHTML5Video.Checked = True Then
            SelectPlayer()
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_video.m_technologieflag = OBJFlv.TechoHTML5Video
            m_kernel.ReflectPropertyChange(m_objwrp.objectname)
        End If
    End Sub

    ''' <summary>
    ''' Each checkbox handler snapshots the object for undo before assigning, so undoing restores
    ''' the previous value.
    ''' </summary>
    Private Sub chkAutoStart_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAutoStart.CheckedChanged
        If m_blnInitDone = False Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_video.m_autostart = chkAutoStart.Checked
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
    End Sub

    Private Sub chkControlBar_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkControlBar.CheckedChanged
        If m_blnInitDone = False Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_video.m_controlbar = chkControlBar.Checked
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
    End Sub

    Private Sub chkLoop_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLoop.CheckedChanged
        If m_blnInitDone = False Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_video.m_loop = chkLoop.Checked
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
    End Sub

    Private Sub chkContextMenu_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkContextMenu.CheckedChanged
        If m_blnInitDone = False Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_video.m_contextmenu = chkContextMenu.Checked
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
    End Sub

    Private Sub ComboQuality_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboQuality.SelectedIndexChanged
        If m_blnInitDone = False Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        ' The combo's item index is stored directly as the quality value, matching the way
        ' FillVideoTab reads it back.
        m_video.m_quality = ComboQuality.SelectedIndex
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
    End Sub

End Class
