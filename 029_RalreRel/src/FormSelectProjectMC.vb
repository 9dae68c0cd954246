' A dialog that creates a new project folder from a template that the user picks in an embedded
' page-creation control. On finish it checks that no project file sits in the target folder or any
' of its parents, that the project folder does not yet exist, and that the template folder holds
' at most one project file of each kind. It then creates the folder, points the kernel's scene
' path at it, has the control create a page and save palettes, and writes a rewritten copy of the
' template project file. Changing the folder proposes a numbered default project name that no
' existing subfolder uses. Window bounds persist in the current user's registry, and a loading
' flag suppresses saving while saved values are applied.
Imports LMHypKernelWrp9
Imports System.IO
Imports Microsoft.Win32
Imports System.Resources

Public Class FormSelectProjectMC

    ''' <summary>
    ''' Set on the first activation so that the one-time setup in the Activated handler runs once
    ''' per dialog.
    ''' </summary>
    Private m_blnInitDone As Boolean = False
    ''' <summary>
    ''' True only while LoadWindowState applies stored values, so SaveWindowState writes nothing in
    ''' that time.
    ''' </summary>
    Private m_loadingReg As Boolean = False

    ''' <summary>
    ''' Path of the written project file, set just before copying starts and returned by
    ''' GetProjectFilename.
    ''' </summary>
    Private ProjectFilename As String

    Private m_kernel As CLMKernel
    Private m_ResMan As ResourceManager = New ResourceManager("RalreRel.strings", Me.GetType().Assembly)

    ''' <summary>
    ''' Every failed check shows a message, or returns silently for an empty name, and leaves the
    ''' dialog open. Only a completed copy sets OK and closes it.
    ''' </summary>
    Private Sub ButFinish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UCCreatePageMC.FinishClick
        Dim ReadLine As String
        Dim dir As DirectoryInfo = New DirectoryInfo(TextBoxFolder.Text)
        Dim srcDirInfo As DirectoryInfo
        Dim newInfo As FileInfo
        Dim lwcs() As FileInfo
        Dim lmcs() As FileInfo

        'Check if there is some project in dest
        While (Not dir Is Nothing)
            ' Extensions are compared in upper case, so ".lmc" and ".LMC" both count. For example,
            ' folder C:\A\B is rejected when C:\A holds x.LMC, because the loop climbs through
            ' each parent up to the root.
            lwcs = Array.FindAll(dir.GetFiles(), Function(f) f.Extension.ToUpper = ".LWC")
            If (lwcs Is Nothing) Then Exit Sub
            lmcs = Array.FindAll(dir.GetFiles(), Function(f) f.Extension.ToUpper = ".LMC")
            If (lmcs Is Nothing) Then Exit Sub
            If (lwcs.Length > 0 Or lmcs.Length > 0) Then
                MsgBox(m_ResMan.GetString("RES_LWC_INPATH"), MsgBoxStyle.Exclamation, m_ResMan.GetString("RES_ERROR"))
                Exit Sub
            End If
            dir = dir.Parent
        End While

        If (TextProjectName.Text = "") Then
            Exit Sub
        End If

        Dim info As RalreRel.UCCreatePageMC.LibStyle = UCCreatePageMC.GetCurrentStyle
        newInfo = New FileInfo(info.Filename)
        ' Template folder with a trailing backslash, taken from the selected style's file path.
        Dim srcFolder As String = newInfo.DirectoryName & "\"
        Dim dest As String
        ' For example, folder C:\Work and name Projet2 give C:\Work\Projet2\.
        dest = TextBoxFolder.Text & "\" & TextProjectName.Text & "\"

        If (Directory.Exists(TextBoxFolder.Text & "\" & TextProjectName.Text)) Then
            MsgBox(m_ResMan.GetString("RES_PROJECT_ALREADY_EXIST"), MsgBoxStyle.Exclamation, m_ResMan.GetString("RES_ERROR"))
            Exit Sub
        End If

        If (Not File.Exists(info.Filename)) Then
            MsgBox(m_ResMan.GetString("RES_PROJECT_SRC_NOTFOUND"), MsgBoxStyle.Exclamation, m_ResMan.GetString("RES_ERROR"))
            Exit Sub
        End If

        srcDirInfo = New DirectoryInfo(srcFolder)
        Dim lwc() As FileInfo = srcDirInfo.GetFiles("*.lwc")
        Dim lmc() As FileInfo = srcDirInfo.GetFiles("*.lmc")

        ' Zero project files of a kind is accepted. Only more than one is rejected.
        If (lwc.Length > 1 Or lmc.Length > 1) Then
            MsgBox(m_ResMan.GetString("RES_TO_MUCH_PROJECT"), MsgBoxStyle.Exclamation, m_ResMan.GetString("RES_ERROR"))
            Exit Sub
        End If

        Directory.CreateDirectory(dest)
        If (Directory.Exists(dest) = False) Then
            MsgBox(m_ResMan.GetString("RES_ERROR_CREATE_FOLDER"), MsgBoxStyle.Exclamation, m_ResMan.GetString("RES_ERROR"))
            Exit Sub
        End If

        ' The scene path is switched to the new folder before the control creates the page and
        ' saves and copies its palettes, in this order.
        m_kernel.ScnPath = dest
        Dim newPageName = UCCreatePageMC.CreatePage
        UCCreatePageMC.SavePalette()
        Me.UCCreatePageMC.CopyPalettes()
        UCCreatePageMC.SavePaletteToPage(newPageName)

        Dim srclwc As String

        Dim dstlwc As String
        srclwc = info.Filename
        dir = New DirectoryInfo(dest)
        ' The Name of the dest directory is the last folder name, so C:\Work\Projet2\ gives
        ' C:\Work\Projet2\Projet2.lmc in the mobile version, or .lwc otherwise.
        dstlwc = dest & dir.Name
        If (m_kernel.isjQueryMobileVersion) Then
            dstlwc &= ".lmc"
        Else
            dstlwc &= ".lwc"
        End If
        ProjectFilename = dstlwc
        ' Copies the template line by line in UTF-8. Every written line ends in CRLF, whatever the
        ' source line endings are.
        Dim reader As StreamReader = New StreamReader(srclwc, System.Text.Encoding.UTF8)
        Dim writer As StreamWriter = Nothing
        Try
            writer = New StreamWriter(dstlwc, False, System.Text.Encoding.UTF8)
        Dim LibPresent As Boolean = False
        While (Not reader.EndOfStream())

            ReadLine = reader.ReadLine
            ' The header line is kept and the line after it is read and dropped. In its place goes
            ' a relative path to the new page, built from the control's trimmed page-name text,
            ' which overwrites the name returned by CreatePage.
            If (ReadLine.StartsWith("GENERAL {")) Then
                writer.Write(ReadLine & vbCrLf)
                ReadLine = reader.ReadLine
                newPageName = UCCreatePageMC.TextPageName.Text.Trim & ".pag"
                writer.Write(".\" + newPageName + vbCrLf)
            Else
                ' The line after this header is likewise replaced, here by index.html.
                If (ReadLine.StartsWith("EXPORTHTML {")) Then
                    writer.Write(ReadLine & vbCrLf)
                    ReadLine = reader.ReadLine
                    writer.Write("index.html" + vbCrLf)
                Else
                    writer.Write(ReadLine & vbCrLf)
                    ' The library block body is written fresh: the library file name without its
                    ' folder, the description, NULL and a closing brace. Source lines are then
                    ' skipped up to and including the first line that is exactly "}", or to the
                    ' end of the file if none is found.
                    If (ReadLine.StartsWith("LIB_FROM")) Then
                        LibPresent = True
                        newInfo = New FileInfo(info.LibFilename)
                        writer.Write(newInfo.Name & vbCrLf)
                        writer.Write(info.Description & vbCrLf)
                        writer.Write("NULL" & vbCrLf)
                        writer.Write("}" & vbCrLf)
                        While (Not reader.EndOfStream())
                            ReadLine = reader.ReadLine
                            If (ReadLine = "}") Then
                                Exit While
                            End If
                        End While
                    End If
                End If

            End If
        End While
        ' A template without a library block gets one appended at the end.
        If (LibPresent = False) Then

            newInfo = New FileInfo(info.LibFilename)
            writer.Write("LIB_FROM {" & vbCrLf)
            writer.Write(newInfo.Name & vbCrLf)
            writer.Write(info.Description & vbCrLf)
            writer.Write("NULL" & vbCrLf)
            writer.Write("}" & vbCrLf)

        End If
        'fin de la copie
        Finally
            reader.Close()
            ' The writer may be Nothing if its constructor threw, so it is closed only when it was
            ' created.
            If (writer IsNot Nothing) Then writer.Close()
        End Try

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Escape goes through the cancel handler, so the dialog closes with Cancel. Returning True
    ''' marks the key as handled.
    ''' </summary>
    Protected Overrides Function ProcessDialogKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If (keyData = Keys.Escape) Then
            ButCancel_Click(Nothing, Nothing)
            Return True
        End If

        Return MyBase.ProcessDialogKey(keyData)
    End Function

    ''' <summary>
    ''' If the folder is missing and cannot be created, it falls back to the kernel's
    ''' ProjectDirectory under the user's Personal folder. Setting the folder text there fires
    ''' TextChanged, which calls this method again.
    ''' </summary>
    Sub SetDefaultProjectName()
        '--- Cherche Projet<nombre>

        Dim suffix As Integer
        Dim DirectoryInfo As DirectoryInfo
        Dim targetedDirs() As DirectoryInfo
        Dim targetedDir As String
        Dim targetedDirProject As String
        Dim dirProject As String
        Dim dirWorkspace As String

        suffix = 1
        DirectoryInfo = New DirectoryInfo(TextBoxFolder.Text)
        If (Not DirectoryInfo.Exists) Then
            Try
                DirectoryInfo.Create()
            Catch ex As System.Exception
                m_kernel.GetApplicationData("ProjectDirectory", dirProject)
                dirWorkspace = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\" & dirProject
                If (Directory.Exists(dirWorkspace) = False) Then
                    Directory.CreateDirectory(dirWorkspace)
                End If
                TextBoxFolder.Text = dirWorkspace
                DirectoryInfo = New DirectoryInfo(TextBoxFolder.Text)
            End Try
        End If
        Try
            targetedDirs = DirectoryInfo.GetDirectories
        Catch ex As System.Exception
            MsgBox(ex.Message)
            Exit Sub
        End Try
nouveau:
        ' After every name hit the scan restarts from the first subfolder. For example, subfolders
        ' <s>2 and <s>1 in that order give suffix 2 on the first pass, 3 on the second and none on
        ' the third, so the name becomes <s>3. The comparison ignores case.
        For dir As Integer = 1 To targetedDirs.Length
            targetedDirProject = (m_ResMan.GetString("RES_PROJECTSTR") & suffix.ToString).ToLower
            targetedDir = targetedDirs(dir - 1).Name
            If (targetedDir.ToLower = targetedDirProject) Then
                suffix += 1
                GoTo nouveau
            End If
        Next
        TextProjectName.Clear()
        TextProjectName.AppendText(m_ResMan.GetString("RES_PROJECTSTR") & suffix.ToString)
    End Sub

    ''' <summary>
    ''' The dialog's result is ignored, and only an empty selected path stops here. Setting the
    ''' folder text fires TextChanged, which proposes a new default name.
    ''' </summary>
    Private Sub BrowseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseButton.Click
        Dim pos As Object
        FolderBrowserDialog1.SelectedPath = TextBoxFolder.Text
        FolderBrowserDialog1.ShowDialog(Me)
        If (FolderBrowserDialog1.SelectedPath = "") Then Exit Sub
        TextBoxFolder.Text = FolderBrowserDialog1.SelectedPath
        Dim tmp As String = TextBoxFolder.Text & "\" & TextProjectName.Text & "\"

        ' Drops the trailing backslash and cuts after the last remaining one. C:\Work\Projet2\
        ' becomes C:\Work\, the chosen folder with a trailing backslash, which is stored as the
        ' projects start directory.
        tmp = Mid(tmp, 1, tmp.Length - 1)
        pos = InStrRev(tmp, "\")
        tmp = Mid(tmp, 1, pos)

        m_kernel.SetOpenFileInitialDirectory("Path_Projects", tmp)
    End Sub

    Private Sub ButCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Leaving the name box warns only when the named folder exists and holds a project file, then
    ''' proposes a fresh default name. An existing folder without one passes here but is still
    ''' refused on finish.
    ''' </summary>
    Private Sub TextProjectName_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextProjectName.LostFocus
        Dim lwcs() As FileInfo, lmcs() As FileInfo

        Dim dir As DirectoryInfo = New DirectoryInfo(TextBoxFolder.Text & "\" & TextProjectName.Text)

        If (dir.Exists) Then
            lwcs = Array.FindAll(dir.GetFiles(), Function(f) f.Extension.ToUpper = ".LWC")
            lmcs = Array.FindAll(dir.GetFiles(), Function(f) f.Extension.ToUpper = ".LMC")
            If (lwcs.Length > 0 Or lmcs.Length > 0) Then
                MsgBox(m_ResMan.GetString("RES_PROJECT_ALREADY_EXIST"), MsgBoxStyle.Exclamation, m_ResMan.GetString("RES_ERROR"))

                SetDefaultProjectName()
            Else
                If (lwcs Is Nothing) Then Exit Sub
            End If
        End If
    End Sub

    Private Sub TextBoxFolder_TextChanged() Handles TextBoxFolder.TextChanged
        If (TextBoxFolder.Text = "") Then Exit Sub

        SetDefaultProjectName()
    End Sub

    Function GetProjectFilename() As String
        Return ProjectFilename
    End Function

    ''' <summary>
    ''' Stores values under the kernel's registry base plus Environnement\LibProject. StartPosition
    ''' is always saved as Manual so the next load uses the stored location. Bounds are saved only
    ''' in the Normal state, so a maximized window does not overwrite the restored size.
    ''' </summary>
    Function SaveWindowState()

        If (m_kernel Is Nothing) Then Exit Function
        If (m_loadingReg) Then Exit Function

        Dim pathkey As String
        Dim key As RegistryKey
        m_kernel.GetRegKeyBase(pathkey)
        pathkey &= "Environnement\LibProject"
        key = Registry.CurrentUser.OpenSubKey(pathkey, True)
        If (key Is Nothing) Then
            key = Registry.CurrentUser.CreateSubKey(pathkey)
            If (key Is Nothing) Then Exit Function
        End If

        key.SetValue("StartPosition", CInt(FormStartPosition.Manual))
        key.SetValue("WindowState", CInt(Me.WindowState))

        If (Me.WindowState = FormWindowState.Normal) Then
            key.SetValue("Width", Me.Width)
            key.SetValue("Height", Me.Height)
            key.SetValue("X", Me.Location.X)
            key.SetValue("Y", Me.Location.Y)
        End If
        key.Close()

    End Function

    ''' <summary>
    ''' A missing key means centering on the parent and creating an empty key. Each value read falls
    ''' back to the current one, so an empty key leaves the form's bounds unchanged.
    ''' </summary>
    Function LoadWindowState()

        If (m_kernel Is Nothing) Then Exit Function

        m_loadingReg = True

        Dim pathkey As String
        Dim key As RegistryKey
        m_kernel.GetRegKeyBase(pathkey)
        pathkey &= "Environnement\LibProject"
        key = Registry.CurrentUser.OpenSubKey(pathkey, True)
        If (key Is Nothing) Then
            Me.StartPosition = FormStartPosition.CenterParent
            key = Registry.CurrentUser.CreateSubKey(pathkey)
            If (key Is Nothing) Then
                m_loadingReg = False
                Exit Function
            End If
        End If

        Me.StartPosition = key.GetValue("StartPosition", FormStartPosition.CenterParent)

        Me.Width = key.GetValue("Width", Me.Width)
        Me.Height = key.GetValue("Height", Me.Height)
        Me.Location = New Point(key.GetValue("X", Me.Location.X), key.GetValue("Y", Me.Location.Y))
        ' The window state is applied after the bounds, so a restored window still has the stored
        ' normal size.
        Me.WindowState = key.GetValue("WindowState", FormWindowState.Normal)
        key.Close()


        m_loadingReg = False

    End Function

    ''' <summary>
    ''' Window state is loaded before the form is shown. The project panel is reparented into the
    ''' control's bottom panel at its top-left corner.
    ''' </summary>
    Sub New(ByVal kern As CLMKernel)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()


        ' Add any initialization after the InitializeComponent() call.
        m_kernel = kern

        If (m_kernel.isjQueryMobileVersion) Then
            Dim app As New IO.FileInfo(Application.ExecutablePath)

            ' The mobile version takes mobile.ico from the executable's folder.
            Me.Icon = New Icon(app.Directory.FullName & "\mobile.ico")
        End If
        LoadWindowState()

        Me.PanelProject.Parent = Me.UCCreatePageMC.PanelBottom
        Me.PanelProject.Left = 0
        Me.PanelProject.Top = 0
    End Sub

    ''' <summary>
    ''' The control is disposed first, then the window state is saved.
    ''' </summary>
    Private Sub FormSelectProjectMC_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Me.UCCreatePageMC.UCDispose()
        SaveWindowState()
    End Sub

    Private Sub FormSelectProjectMC_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Activated fires on every activation, so this guard limits the setup to the first one.
        If (m_blnInitDone) Then Exit Sub

        Dim i

        Dim LastDir As String
        m_kernel.GetOpenFileInitialDirectory("Path_Projects", LastDir)

        ' Drops the last character of the stored directory, which BrowseButton saves with a
        ' trailing backslash. Setting the text also triggers the default project name.
        TextBoxFolder.Text = Mid(LastDir, 1, LastDir.Length - 1)

        Me.Cursor = Cursors.WaitCursor

        Me.UCCreatePageMC.Init(m_kernel)
        Me.UCCreatePageMC.SetForNewProject()

        Me.Cursor = Cursors.Default


        Me.UCCreatePageMC.TextTitle.Text = LabelTitle.Text
        m_blnInitDone = True

        ' Requests a repaint 101 times after the setup.
        For i = 0 To 100
            Me.Update()
        Next

    End Sub

    Private Sub LabelTitle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LabelTitle.Click

    End Sub

    Private Sub UCCreatePageMC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UCCreatePageMC.Load

    End Sub
End Class
