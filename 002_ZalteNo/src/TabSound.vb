' Edits a sound object's settings: its file or URL, the player technology used for the preview,
' and the loop, autostart, control bar and context menu flags. The constructor gets the kernel and
' the language and hides controls for the mobile or desktop variant. Init fills the controls once
' and only then sets m_blnInitDone, so change events raised while filling are ignored. Each user
' edit then pushes an undo snapshot, writes the new value to m_sound and tells the kernel which
' object changed. SelectPlayer builds a preview player inside panPreview, and Finish destroys it.
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports Microsoft.VisualBasic.FileIO
Imports LMUtilRes9
Imports LMHypKernelWrp9
Imports RalreRel
Imports System.Linq
Imports System.ComponentModel


Public Class TabSound

    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Wrapper of the edited object; it supplies the kernel and the object name passed to the undo
    ''' and reflect calls.
    ''' </summary>
    Public m_objwrp As CLMObject
    ''' <summary>
    ''' Sound object whose fields the controls read and write directly.
    ''' </summary>
    Public m_sound As OBJSnd
    Public m_kernel As CLMKernel
    Public lang As String
    Public slang As String

    ''' <summary>
    ''' Stays False until Init has filled the controls; every CheckedChanged handler exits while it
    ''' is False.
    ''' </summary>
    Private m_blnInitDone As Boolean = False
    Private fi_ToRemove As IO.FileInfo = Nothing
    ''' <summary>
    ''' Its kernel is assigned in Init, so butFNSelUp_Click relies on Init having run.
    ''' </summary>
    Dim OpenFile As New RalreRel.ClassOpenFile
    Dim KernelUtil As New Util

    '------------------------------------------------------------------------------------ 
    ' Sub      : New
    ' Parameter: objmanage = OBJSnd object
    ' Result   : initializes the TabSound User control
    '-----------------------------------------------------------------------------------
    Public Sub New(ByVal objmanage As OBJSnd, ByVal obj As CLMObject)

        MyBase.New()

        'Bug fix
        m_sound = objmanage
        m_objwrp = obj
        ' m_kernel must be filled here, because the language lookup and the visibility checks
        ' below use it.
        m_objwrp.getKernel(m_kernel)


        Dim language As String
        m_kernel.getAppliactionLanguage(language)

        ' The language is split on dashes. lang takes the part before the first dash and slang the
        ' part after it, or is empty without a dash.
        Dim LangSplitted() As String = language.Split("-"c)
        ' For example, "de-DE" gives lang "de" and slang "DE"; with three parts such as "a-b-c",
        ' the part "c" is dropped.
        lang = LangSplitted(0)
        If LangSplitted.Length > 1 Then slang = LangSplitted(1) Else slang = ""


        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' The desktop variant hides the name panel, and the mobile variant hides the library
        ' button.
        If Not m_kernel.isjQueryMobileVersion Then
            Me.PanelName.Visible = False
        Else
            Me.btnSelFromLib.Visible = False
        End If
        ' Runs after InitializeComponent because the controls exist only from then on.
        LMInitControls(Me.Controls, m_kernel)
    End Sub


    ''' <summary>
    ''' Shows the filename, but passes it to the player only when it contains a backslash, that is a
    ''' local path; a URL is only displayed.
    ''' </summary>
    Private Sub ChangeFilenameInForm()
        txtFilename.text = m_sound.m_filename
        If m_sound.m_filename.Length > 0 And Not m_sound.m_filename.IndexOf("\") = -1 Then
            m_sound.m_technologieObject.PlayerLoadFile(m_sound.m_filename)
        End If
    End Sub

    Private Sub btnSelFromLib_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelFromLib.Click
        Using fSndSelect As New FormSelectSound(m_kernel)
        ' The dialog is owned by the application's first open form rather than by this control.
        Dim hostForm As Form = Application.OpenForms(0)
        Dim ret As DialogResult = fSndSelect.ShowDialog(hostForm)

        ' Cancel or an empty selection leaves the object untouched and records no undo entry.
        If ret <> Windows.Forms.DialogResult.OK Then Exit Sub
        If fSndSelect.SoundSelect Is Nothing Then Exit Sub

        ' The undo snapshot is taken before the filename changes, so it holds the old value.
        m_kernel.PushUndoModifyObject(m_objwrp, False)

        m_sound.m_filename = fSndSelect.SoundSelect.Filename

        ChangeFilenameInForm()
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
        End Using
    End Sub

    '------------------------------------------------------------------------------------
    ' Name: butFNSelUp_Click
    '------------------------------------------------------------------------------------
    Sub butFNSelUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butFNSelUp.Click
        Dim filename As String

        ' GetSoundFile starts from the current filename and returns an empty string when the user
        ' cancels.
        filename = OpenFile.GetSoundFile(Me, txtFilename.text, True)

        If filename = "" Then
            'cancel was hit
            Exit Sub
        End If
        If m_kernel.isjQueryMobileVersion Then
            ' Compares the last four characters case-insensitively: "song.MP3" becomes ".mp3" and
            ' passes, while "song.wav" is rejected before any undo entry is made.
            Dim Extension As String = filename.Substring(filename.Length - 4).ToLower()
            If Extension <> ".mp3" Then
                MessageBox.Show("The file you have chosen is not a valid MP3 file", "Invalid audio format", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        End If

        m_kernel.PushUndoModifyObject(m_objwrp, False)

        m_sound.m_filename = filename

        ChangeFilenameInForm()
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
    End Sub

    '------------------------------------------------------------------------------------
    ' Name:        init
    ' Description: Called upon selection of this class
    '------------------------------------------------------------------------------------
    Public Sub Init()
        If m_blnInitDone Then Exit Sub
        m_objwrp.getKernel(m_kernel)
        OpenFile.m_kernel = Me.m_kernel
        UcManageNameAndAlt1.Init(m_kernel, m_objwrp, m_sound.GetPresetName())
        FillVideoTab()

        ' Set last, so the CheckedChanged events raised by FillVideoTab do not record undo steps
        ' or change m_sound.
        m_blnInitDone = True
    End Sub

    Public Sub Finish()

        ' The reference is cleared afterwards, so a later Finish call skips the destroy step.
        If m_sound.m_technologieObject IsNot Nothing Then m_sound.m_technologieObject.PlayerDestroy()

        m_sound.m_technologieObject = Nothing

    End Sub

    '------------------------------------------------------------------------------------ 
    ' Name        : FillVideoTab()
    ' Fills the controls from the sound object
    '------------------------------------------------------------------------------------
    Private Sub FillVideoTab()

        'set m_Technologie checkboxes
        Select Case m_sound.m_technologieflag
            ' A flag matching none of these cases leaves the radios as the designer set them, and
            ' SelectPlayer then picks its index from that state.
            Case OBJSnd.TechnoFlashVideo
                RadioFlashVideo.Checked = True
            Case OBJSnd.TechoWindowsMediaPlayer
                RadioWMP.Checked = True
            Case OBJSnd.TechoQuicktime
                RadioQuickTime.Checked = True
            Case OBJSnd.TechoHTML5Audio
                RadioHTML5Video.Checked = True
        End Select
        ' Builds the player for the radio just checked, then ChangeFilenameInForm shows the
        ' filename and reloads it if it is a local path.
        SelectPlayer()
        ChangeFilenameInForm()
        chkLoop.Checked = m_sound.m_loop
        chkAutoStart.Checked = m_sound.m_autostart
        chkControlBar.Checked = m_sound.m_controlbar
        chkContextMenu.Checked = m_sound.m_contextmenu
        ' The mobile variant offers only the HTML5 player, moved to the top-left spot of the
        ' hidden radios.
        If m_kernel.isjQueryMobileVersion Then
            RadioHTML5Video.Visible = True
            RadioHTML5Video.Location = New Point(4, 0)
            RadioFlashVideo.Visible = False
            RadioQuickTime.Visible = False
            RadioWMP.Visible = False
        End If


    End Sub

    '------------------------------------------------------------------------------------ 
    ' Name        : SelectPlayer()
    ' Creates the player for the selected technology
    '------------------------------------------------------------------------------------
    Private Sub SelectPlayer()
        ' Maps the checked radio to an index for CreateTechnologieObject: Flash 0, WMP 1,
        ' QuickTime 2, HTML5 3. If no radio is checked, the index stays at the Integer default of
        ' 0.
        Dim mycase As Integer
        If RadioFlashVideo.Checked = True Then
            mycase = 0
        ElseIf RadioWMP.Checked = True Then
            mycase = 1
        ElseIf RadioQuickTime.Checked = True Then
            mycase = 2
        ElseIf RadioHTML5Video.Checked = True Then
            mycase = 3
        End If

        m_sound.CreateTechnologieObject(mycase)
        ' The player is hosted inside panPreview.
        m_sound.m_technologieObject.PlayerCreate(Me.panPreview)

        'initialisation
        If m_sound.m_filename <> "" Then
            m_sound.m_technologieObject.PlayerLoadFile(m_sound.m_filename)
        End If
    End Sub

    ''' <summary>
    ''' Let user provide URL
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub butUrl_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butUrl.Click

        Using F As FormURL = New FormURL(m_kernel)
        ' Prefills the dialog only when the current value has no backslash, so a local path is
        ' never offered as a URL.
        If txtFilename.Text.IndexOf("\") = -1 Then
            F.txtURL.Text = txtFilename.Text
        End If
        Dim hostForm As Form = Application.OpenForms(0)
        F.ShowDialog(hostForm)

        If F.DialogResult = Windows.Forms.DialogResult.OK Then
            Dim url As String = F.txtURL.Text
            ' An empty or unchanged URL exits before the undo push, so cancelling adds no undo
            ' entry.
            If url = "" Then Exit Sub
            If url = txtFilename.Text Then Exit Sub '-- no change whatsoever
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_sound.m_filename = url
            ChangeFilenameInForm()
            m_kernel.ReflectPropertyChange(m_objwrp.objectname)
        End If
        End Using

    End Sub

    ''' <summary>
    ''' CheckedChanged fires on both the radio that loses the check and the one that gains it; only
    ''' the newly checked one acts. The preview player is rebuilt first, then the undo snapshot is
    ''' taken before the flag changes, and a size change is reported because the player technology
    ''' differs.
    ''' </summary>
    Private Sub RadioFlashVideo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioFlashVideo.CheckedChanged
        If Not m_blnInitDone Then Exit Sub

        If RadioFlashVideo.Checked = True Then
            SelectPlayer()
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_sound.m_technologieflag = OBJSnd.TechnoFlashVideo
            m_kernel.ReflectSizeChange(m_objwrp.objectname)
        End If
    End Sub

    Private Sub RadioWMP_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioWMP.CheckedChanged
        If Not m_blnInitDone Then Exit Sub

        If RadioWMP.Checked = True Then
            SelectPlayer()
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_sound.m_technologieflag = OBJSnd.TechoWindowsMediaPlayer
            m_kernel.ReflectSizeChange(m_objwrp.objectname)
        End If
    End Sub

    Private Sub RadioQuickTime_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioQuickTime.CheckedChanged
        If Not m_blnInitDone Then Exit Sub

        If RadioQuickTime.Checked = True Then
            SelectPlayer()
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_sound.m_technologieflag = OBJSnd.TechoQuicktime
            m_kernel.ReflectSizeChange(m_objwrp.objectname)
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the other radios; this radio maps to the HTML5 audio flag and player index
    ''' 3.
    ''' </summary>
    Private Sub RadioHTML5Video_CheckedChanged(sender As Object, e As EventArgs) Handles RadioHTML5Video.CheckedChanged
        If Not m_blnInitDone Then Exit Sub

        If RadioHTML5Video.Checked = True Then
            SelectPlayer()
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_sound.m_technologieflag = OBJSnd.TechoHTML5Audio
            m_kernel.ReflectSizeChange(m_objwrp.objectname)
        End If
    End Sub

    ''' <summary>
    ''' Each checkbox follows the same pattern: skip during Init, push undo, copy Checked into the
    ''' matching m_sound field, then report a property change.
    ''' </summary>
    Private Sub chkAutoStart_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAutoStart.CheckedChanged
        If Not m_blnInitDone Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_sound.m_autostart = chkAutoStart.Checked
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
    End Sub

    Private Sub chkControlBar_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkControlBar.CheckedChanged
        If Not m_blnInitDone Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_sound.m_controlbar = chkControlBar.Checked
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
    End Sub

    Private Sub chkLoop_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLoop.CheckedChanged
        If Not m_blnInitDone Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_sound.m_loop = chkLoop.Checked
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
    End Sub

    Private Sub chkContextMenu_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkContextMenu.CheckedChanged
        If Not m_blnInitDone Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_sound.m_contextmenu = chkContextMenu.Checked
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
    End Sub

    ''' <summary>
    ''' Reloads the file, URLs included, each time the tab becomes visible; any failure, such as
    ''' having no player, is swallowed.
    ''' </summary>
    Private Sub TabSound_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        Try
            If Me.Visible Then
                If m_sound IsNot Nothing AndAlso m_sound.m_filename <> "" Then
                    m_sound.m_technologieObject.PlayerLoadFile(m_sound.m_filename)
                End If
            End If
        Catch
        End Try
    End Sub

End Class
