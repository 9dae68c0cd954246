Imports System.Resources
Public Class FormSelectProject2
    ''' <summary>
    ''' Set after the first activation has initialized the page control, so later activations skip
    ''' that setup.
    ''' </summary>
    Dim m_blnInitDone As Boolean = False
    ''' <summary>
    ''' True while LoadWindowState applies saved values; SaveWindowState does nothing while it is
    ''' set.
    ''' </summary>
    Private m_loadingReg As Boolean = False
    ''' <summary>
    ''' Full path of the project file written by the finish handler and returned by
    ''' GetProjectFilename.
    ''' </summary>
    Private ProjectFilename As String
    Private m_kernel As LMHypKernelWrp9.CLMKernel
    ''' <summary>
    ''' Supplies the localized message texts and the prefix used for default project names.
    ''' </summary>
    Private m_ResMan As ResourceManager _
        = New ResourceManager("RalreRel.strings", Me.GetType().Assembly)

    ''' <summary>
    ''' Checks the target location, creates the project folder, has the page control create the page
    ''' and save its palettes, then copies the selected style's project file while rewriting three
    ''' sections. DialogResult becomes OK only after the copy completes; each failed check shows a
    ''' message and leaves the form open.
    ''' </summary>
    Private Sub ButFinish_Click(ByVal sender As Object, ByVal e As EventArgs) Handles UCCreatePage.FinishClick


        ' With no style in the list there is nothing to copy, so the dialog closes as cancelled.
        If Me.UCCreatePage.ListViewStyleV5.Items.Count = 0 Then
            DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
            Exit Sub
        End If


        'Vérifier que la racine n'existe pas
        Dim szText As String
        Dim finfo As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(TextBoxFolder.Text)
        Dim tabFiles() As System.IO.FileInfo
        Dim tabFiles2() As System.IO.FileInfo
        ' Walks from the chosen folder up to the drive root, where Parent is Nothing; a .LWC or
        ' .LMC file in any of these folders rejects the location, so a project can't be created
        ' inside another one.
        While Not finfo Is Nothing
            tabFiles = finfo.GetFiles("*.LWC")
            If tabFiles Is Nothing Then
                Exit Sub
            End If
            tabFiles2 = finfo.GetFiles("*.LMC")
            If tabFiles2 Is Nothing Then
                Exit Sub
            End If

            If tabFiles.Length > 0 Or tabFiles2.Length > 0 Then
                MsgBox(m_ResMan.GetString("RES_LWC_INPATH"), MsgBoxStyle.Exclamation, m_ResMan.GetString("RES_ERROR"))
                Exit Sub
            End If
            finfo = finfo.Parent
        End While
        ' An empty project name leaves the form open without a message.
        If TextProjectName.Text = "" Then Exit Sub


        Dim srcreader As System.IO.StreamReader
        Dim deststream As System.IO.StreamWriter

        Dim tabFiles_l_src() As System.IO.FileInfo
        Dim tabFiles_l_dest() As System.IO.FileInfo
        Dim paletteloaded As Boolean

        Dim sel_style As UCCreatePage.LibStyle
        sel_style = Me.UCCreatePage.GetCurrentStyle

        Dim pagename As Object
        Dim pathorigine As String
        Dim pathdestination As String
        Dim szDestProjFilename As String
        Dim sel_theme As UCCreatePage.LibTheme
        sel_theme = Me.UCCreatePage.GetCurrentTheme

        Dim info As System.IO.FileInfo

        'Calculer le nom de fichier
        info = New System.IO.FileInfo(sel_style.Filename)
        ' Folder holding the style's project file, used below to count the project files it
        ' contains.
        pathorigine = info.DirectoryName & "\"

        ' For example, folder C:\Work and name P1 give C:\Work\P1\ with a trailing backslash.
        pathdestination = TextBoxFolder.Text & "\" & TextProjectName.Text & "\"
        'Vérifier si le repertoire destination ne présente pas d'erreur
        If (System.IO.Directory.Exists(TextBoxFolder.Text & "\" & TextProjectName.Text)) Then
            MsgBox(m_ResMan.GetString("RES_PROJECT_ALREADY_EXIST"), MsgBoxStyle.Exclamation, m_ResMan.GetString("RES_ERROR"))
            Exit Sub
        End If
        If (Not System.IO.File.Exists(sel_style.Filename)) Then
            MsgBox(m_ResMan.GetString("RES_PROJECT_SRC_NOTFOUND"), MsgBoxStyle.Exclamation, m_ResMan.GetString("RES_ERROR"))
            Exit Sub
        End If

        ' 1) créer le repertoire
        System.IO.Directory.CreateDirectory(pathdestination)
        If (Not System.IO.Directory.Exists(pathdestination)) Then
            MsgBox(m_ResMan.GetString("RES_ERROR_CREATE_FOLDER"), MsgBoxStyle.Exclamation, m_ResMan.GetString("RES_ERROR"))
            Exit Sub
        End If


        Dim dirl_srcinfo As System.IO.DirectoryInfo
        dirl_srcinfo = New System.IO.DirectoryInfo(pathorigine)
        ' The style folder may hold at most one project file of each kind; otherwise the new
        ' folder, still empty at this point, is deleted before the message.
        tabFiles_l_src = dirl_srcinfo.GetFiles("*.lwc")
        tabFiles_l_dest = dirl_srcinfo.GetFiles("*.lmc")
        If (tabFiles_l_src.Length > 1 Or tabFiles_l_dest.Length > 1) Then
            System.IO.Directory.Delete(pathdestination)
            MsgBox(m_ResMan.GetString("RES_TO_MUCH_PROJECT"), MsgBoxStyle.Exclamation, m_ResMan.GetString("RES_ERROR"))
            Exit Sub
        End If


        ' Set before the page and palette calls below, so they run with the kernel pointed at the
        ' new folder.
        m_kernel.ScnPath = pathdestination

        'Créer la page
        pagename = Me.UCCreatePage.CreatePage

        'Sauvegarder la palette
        Me.UCCreatePage.SavePalette()

        Me.UCCreatePage.CopyPalettes()
        Me.UCCreatePage.SavePaletteToPage(pagename)

        ' From here pathorigine holds the style's project file itself, not its folder.
        pathorigine = sel_style.Filename
        'Nom du fichier destination:
        Dim r As System.IO.DirectoryInfo
        r = New System.IO.DirectoryInfo(pathdestination)
        ' The file is named after the folder: C:\Work\P1\ gives C:\Work\P1\P1, plus .lmc or .lwc
        ' depending on the kernel's mode.
        szDestProjFilename = pathdestination & r.Name
        If (m_kernel.isjQueryMobileVersion) Then
            szDestProjFilename &= ".lmc"
        Else
            szDestProjFilename &= ".lwc"
        End If
        ProjectFilename = szDestProjFilename

        ' Both streams use UTF-8; False makes the writer overwrite any existing file.
        srcreader = New System.IO.StreamReader(pathorigine, System.Text.Encoding.UTF8)
        deststream = New System.IO.StreamWriter(szDestProjFilename, False, System.Text.Encoding.UTF8)
        'Modifier le projet pour que la page créée soit en page principale lors d'un lancement standard
        paletteloaded = False
        ' Copies line by line; GENERAL, EXPORTHTML and LIB_FROM sections get special handling, and
        ' every other line is copied unchanged.
        While Not srcreader.EndOfStream
            szText = srcreader.ReadLine
            ' The header is kept and the next source line is read and dropped, replaced by the new
            ' page's relative path; a page name of " Home " becomes .\Home.pag.
            If szText.StartsWith("GENERAL {") Then
                deststream.Write(szText & vbCrLf)
                szText = srcreader.ReadLine
                'Ecrire des infos
                pagename = Me.UCCreatePage.TextPageName.Text.Trim & ".pag"
                deststream.Write(".\" + pagename + vbCrLf)
            Else
                ' Same pattern: the line after the EXPORTHTML header is replaced by index.html.
                If szText.StartsWith("EXPORTHTML {") Then
                    deststream.Write(szText & vbCrLf)
                    szText = srcreader.ReadLine
                    'Remplacer par index 
                    deststream.Write("index.html" & vbCrLf)
                Else
                    deststream.Write(szText & vbCrLf)
                    ' The LIB_FROM header is kept, but its body up to the closing brace is
                    ' replaced by the library file name, style description, theme and a new brace.
                    If (szText.StartsWith("LIB_FROM")) Then

                        paletteloaded = True

                        info = New System.IO.FileInfo(sel_style.LibFilename)
                        deststream.Write(info.Name & vbCrLf)
                        deststream.Write(sel_style.Description & vbCrLf)
                        deststream.Write(sel_theme.Theme & vbCrLf)
                        deststream.Write("}" & vbCrLf)

                        ' Skips source lines through the first line that is exactly "}"; without
                        ' one, the rest of the file is consumed.
                        Do While Not srcreader.EndOfStream
                            szText = srcreader.ReadLine
                            If szText = "}" Then Exit Do
                        Loop
                    End If
                End If
            End If
        End While
        ' A source with no LIB_FROM section gets one appended at the end, so the new project
        ' always names its library and theme.
        If paletteloaded = False Then
            info = New System.IO.FileInfo(sel_style.LibFilename)
            deststream.Write("LIB_FROM {" & vbCrLf)
            deststream.Write(info.Name & vbCrLf)
            deststream.Write(sel_style.Description & vbCrLf)
            deststream.Write(sel_theme.Theme & vbCrLf)
            deststream.Write("}" & vbCrLf)
        End If

        ' Closing the writer flushes the rewritten project to disk before the dialog reports OK.
        srcreader.Close()
        deststream.Close()
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Escape is routed to the cancel handler and consumed; other keys get default processing.
    ''' </summary>
    Protected Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean
        If keyData = Keys.Escape Then
            ButCancel_Click(Nothing, Nothing)
            Return True
        End If
        Return MyBase.ProcessDialogKey(keyData)
    End Function

    ''' <summary>
    ''' Finds the first free name made of the localized prefix and a counter starting at 1, compared
    ''' case-insensitively with the subfolders of the chosen folder.
    ''' </summary>
    Public Sub SetDefaultProjectName()
        Dim num As Integer = 1
        Dim bol As Boolean
        Dim Info As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(TextBoxFolder.Text)
        Dim tabdir() As System.IO.DirectoryInfo

        'Vérifier si le chemin existe
        If (Not Info.Exists) Then
            'Créer le chemin
            Try
                Info.Create()
            Catch exp As Exception
                Dim poss As String
                Dim home As String
                m_kernel.GetApplicationData("ProjectDirectory", home)

                'Ouvrir sur mes documents
                poss = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\" & home
                If (Not System.IO.Directory.Exists(poss)) Then
                    System.IO.Directory.CreateDirectory(poss)
                End If
                TextBoxFolder.Text = poss
                Info = New System.IO.DirectoryInfo(TextBoxFolder.Text)

            End Try
        End If
        Try
            ' If listing fails, the message is shown and the current name is kept.
            tabdir = Info.GetDirectories()
        Catch exc As System.Exception
            MsgBox(exc.Message)
            Exit Sub
        End Try

' Each match bumps the counter and rescans the whole list, so order doesn't matter: with prefix P
' and folders P2 and P1, the first pass hits P1 (num 2), the next hits P2 (num 3), and the last
' finds nothing, giving P3.
Restart:
        For Each dirp As System.IO.DirectoryInfo In tabdir
            If (dirp.Name.ToLower = (m_ResMan.GetString("RES_PROJECTSTR") & num.ToString).ToLower) Then
                num = num + 1
                GoTo Restart
            End If
        Next
        TextProjectName.Clear()
        TextProjectName.AppendText(m_ResMan.GetString("RES_PROJECTSTR") & num.ToString)
    End Sub

    ''' <summary>
    ''' Assigning TextBoxFolder.Text raises TextChanged, so TextProjectName already holds the new
    ''' default name when the path is built.
    ''' </summary>
    Private Sub BrowseButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BrowseButton.Click
        Dim szInitial As String
        Dim obj As Object

        FolderBrowserDialog1.SelectedPath = TextBoxFolder.Text
        FolderBrowserDialog1.ShowDialog(Me)
        If FolderBrowserDialog1.SelectedPath = "" Then Exit Sub
        TextBoxFolder.Text = FolderBrowserDialog1.SelectedPath

        'Sauvegarder le chemin dans la config
        szInitial = TextBoxFolder.Text & "\" & TextProjectName.Text & "\"
        szInitial = Mid(szInitial, 1, szInitial.Length - 1)
        obj = InStrRev(szInitial, "\")
        szInitial = Mid(szInitial, 1, obj)
        m_kernel.SetOpenFileInitialDirectory("Path_Projects", szInitial)

    End Sub


    Private Sub ButCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' A name matching a folder that already holds a project file triggers a warning and is
    ''' replaced by the next free default name.
    ''' </summary>
    Private Sub TextProjectName_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles TextProjectName.LostFocus
        Dim Info As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(TextBoxFolder.Text & "\" & TextProjectName.Text)
        Dim tabFiles() As System.IO.FileInfo
        Dim tabFiles2() As System.IO.FileInfo

        If Info.Exists Then
            tabFiles = Info.GetFiles("*.LWC")
            tabFiles2 = Info.GetFiles("*.LMC")

            If tabFiles.Length > 0 Or tabFiles2.Length > 0 Then
                MsgBox(m_ResMan.GetString("RES_PROJECT_ALREADY_EXIST"), MsgBoxStyle.Exclamation, m_ResMan.GetString("RES_ERROR"))

                SetDefaultProjectName()
            Else
                If tabFiles Is Nothing Then
                    Exit Sub
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each non-empty folder change recomputes the default project name.
    ''' </summary>
    Private Sub TextBoxFolder_TextChanged() Handles TextBoxFolder.TextChanged
        If Me.TextBoxFolder.Text = "" Then Exit Sub

        SetDefaultProjectName()
    End Sub

    Public Function GetProjectFilename() As String
        GetProjectFilename = ProjectFilename
    End Function


    ''' <summary>
    ''' Stores the form's state under the kernel's base key plus Environnement\LibProject in HKCU.
    ''' StartPosition is saved as Manual so the next opening uses the saved location; size and
    ''' position are written only in Normal state, so maximized or minimized bounds don't overwrite
    ''' the restored ones.
    ''' </summary>
    Public Function SaveWindowState()
        Dim regk As Microsoft.Win32.RegistryKey
        Dim str As String

        If m_kernel Is Nothing Then Exit Function
        If m_loadingReg Then Exit Function

        m_kernel.GetRegKeyBase(str)
        str &= "Environnement\LibProject"

        regk = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(str, True)
        If (regk Is Nothing) Then
            regk = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(str)
            If (regk Is Nothing) Then
                Exit Function
            End If
        End If
        regk.SetValue("StartPosition", CInt(FormStartPosition.Manual))
        regk.SetValue("WindowState", CInt(Me.WindowState))
        If Me.WindowState = FormWindowState.Normal Then
            regk.SetValue("Width", Me.Width)
            regk.SetValue("Height", Me.Height)
            regk.SetValue("X", Me.Location.X)
            regk.SetValue("Y", Me.Location.Y)
        End If
        regk.Close()
    End Function

    ''' <summary>
    ''' Each value defaults to the current size, location or CenterParent when missing; a missing
    ''' key is created first. StartPosition is applied before the location, so a stored Manual value
    ''' lets the saved X and Y take effect.
    ''' </summary>
    Public Function LoadWindowState()
        Dim regk As Microsoft.Win32.RegistryKey
        Dim str As String

        If m_kernel Is Nothing Then Exit Function

        m_loadingReg = True

        m_kernel.GetRegKeyBase(str)
        str &= "Environnement\LibProject"

        regk = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(str, True)
        If (regk Is Nothing) Then
            Me.StartPosition = FormStartPosition.CenterParent
            regk = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(str)
            If (regk Is Nothing) Then
                ' The flag is cleared on every exit path.
                m_loadingReg = False
                Exit Function
            End If
        End If
        Me.StartPosition = CInt(regk.GetValue("StartPosition", FormStartPosition.CenterParent))
        Me.Width = CInt(regk.GetValue("Width", Me.Width))
        Me.Height = CInt(regk.GetValue("Height", Me.Height))
        Me.Location = New Point(CInt(regk.GetValue("X", Me.Location.X)), CInt(regk.GetValue("Y", Me.Location.Y)))

        Me.WindowState = CInt(regk.GetValue("WindowState", FormWindowState.Normal))
        regk.Close()

        m_loadingReg = False
    End Function


    ''' <summary>
    ''' The kernel is stored before LoadWindowState, which returns at once without it. The project
    ''' panel is then moved into the page control's bottom panel, at its top-left corner.
    ''' </summary>
    Public Sub New(ByVal kern As LMHypKernelWrp9.CLMKernel)

        ' Cet appel de méthode est requis par le concepteur.
        InitializeComponent()

        m_kernel = kern
        Me.LoadWindowState()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        Me.PanelProject.Parent = Me.UCCreatePage.PanelBottom
        Me.PanelProject.Left = 0
        Me.PanelProject.Top = 0
    End Sub


    Private Sub FormSelectProject2_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        ' The page control is released before the window state is saved.
        Me.UCCreatePage.UCDispose()
        Me.SaveWindowState()
    End Sub

    Private Sub FormSelectProject2_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Runs only on the first activation; Activated fires again each time the form regains
        ' focus.
        If m_blnInitDone Then Exit Sub
        Dim dummy As Object
        Dim sztempo As String
        m_kernel.GetOpenFileInitialDirectory("Path_Projects", sztempo)

        ' Drops the last character, the trailing backslash stored by BrowseButton_Click: C:\Work\
        ' becomes C:\Work; the TextChanged this raises also fills in the default name.
        TextBoxFolder.Text = Mid(sztempo, 1, sztempo.Length - 1)


        ' The wait cursor covers the page control's initialization.
        Me.Cursor = Cursors.WaitCursor
        Me.UCCreatePage.Init(m_kernel)
        Me.UCCreatePage.SetForNewProject()
        Me.Cursor = Cursors.Default
        Me.UCCreatePage.TextTitle.Text = LabelTitle.Text

        m_blnInitDone = True
        ' Repeated Update calls force the form to repaint after the setup.
        For dummy = 0 To 100 : Me.Update() : Next
    End Sub

    Private Sub LabelTitle_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LabelTitle.Click

    End Sub
End Class
