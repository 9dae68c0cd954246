''' <summary>
''' Lets the user pick a project template listed in .lml library files and creates a new project
''' folder from it. The constructor restores the window geometry from the registry. The first
''' activation then resolves the application folder and the base folder and proposes a free project
''' name. RefreshDlg then loads the .lml files into the shared cat collection, builds one thumbnail
''' per entry and fills the list view, whose image indices depend on both steps using the same entry
''' order. On OK the template's folder is copied and its project file is renamed, its LIB_FROM block
''' is rewritten and the new path is kept in ProjectSelect. A timer reloads everything when the
''' number of .lml files changes.
''' </summary>
Public Class FormSelectProject
    ''' <summary>
    ''' Set while LoadWindowState assigns Width and Height, which raise SizeChanged and so call
    ''' SaveWindowState; the flag stops those half-restored values from being written back.
    ''' </summary>
    Private m_loadingReg As Boolean = False

    Public Sub New(ByVal kern As LMHypKernelWrp9.CLMKernel, lng As String, slng As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        m_kernel = kern
        ' Must follow the m_kernel assignment, because LoadWindowState exits at once when m_kernel
        ' is Nothing.
        LoadWindowState()
        lang = lng
        slang = slng
        LMInitControls(Me.Controls, kern)
        cboExt.Text = ".html"
    End Sub

    ''' <summary>
    ''' Activation fires every time the form regains focus, so this flag limits the folder lookup
    ''' and list loading to the first activation.
    ''' </summary>
    Private m_blnInitDone As Boolean = False
    ''' <summary>
    ''' Holds UBound of the last .lml file array (count minus one, -1 for none), which Timer1_Tick
    ''' compares to detect added or removed files.
    ''' </summary>
    Private NbLML As Integer
    Private m_kernel As LMHypKernelWrp9.CLMKernel
    ''' <summary>
    ''' One category collects the entries of all .lml files; LoadLibFiles resets it to Nothing and
    ''' the first LoadFile that reaches a Projects block creates it.
    ''' </summary>
    Public cat As Categorie
    Public ProjectSelect As LibProject

    ''' <summary>
    ''' One template entry: Filename is the absolute path of the template project file, whose whole
    ''' folder is copied, and LibFilename is the .lml it was read from.
    ''' </summary>
    Public Class LibProject
        Public Description As String
        Public Thumbnail As String
        Public Filename As String
        Public LibFilename As String
        Public read_only As Boolean
        Public removable As Boolean
    End Class

    Public Class Categorie
        Public name As String
        Public Filename As String
        ''' <summary>
        ''' VB Collection, so indices start at 1; its order is load order, which BuildImageList and
        ''' UpdateListView both rely on.
        ''' </summary>
        Public ListObjects As New Collection
    End Class

    Private apppath As String
    Private lmutil As New LMUtilCOM9.CLMUtil
    Private m_ResMan As New System.Resources.ResourceManager("RalreRel.strings", Me.GetType().Assembly)

    Const FILE_GIF = 2
    Const FILE_JFIF = 10

    Protected Overrides Sub OnActivated(ByVal e As System.EventArgs)
        If m_blnInitDone = True Then Exit Sub

        Dim fi As New System.IO.FileInfo(System.Windows.Forms.Application.ExecutablePath)
        ' Ends with a backslash, so the "Lib\..." strings can be appended directly.
        apppath = fi.Directory.FullName & "\"

        ' Fills m_baseDir by reference from the stored Path_Projects setting; GenerateProjectName
        ' appends to it directly, and the values this form stores end with a backslash.
        m_kernel.GetOpenFileInitialDirectory("Path_Projects", m_baseDir)

        GenerateProjectName()

        RefreshDlg()

        m_blnInitDone = True

    End Sub

    Private m_baseDir As String

    Public lang As String
    Public slang As String

    ''' <summary>
    ''' The order matters: the image list and the list view both read cat, which LoadLibFiles
    ''' rebuilds first.
    ''' </summary>
    Private Sub RefreshDlg()
        LoadLibFiles()
        BuildImageList()
        UpdateListView()
    End Sub


    ''' <summary>
    ''' Tries prefix+1, prefix+2, ... until no folder of that name exists under m_baseDir; with
    ''' prefix P and folders P1 and P2 present, the name becomes P3. Only folders are tested, so a
    ''' file named P1 does not skip the number.
    ''' </summary>
    Private Sub GenerateProjectName()
        Dim str As String
        Dim a
        Dim i
        Dim fi As System.IO.FileInfo

        a = m_ResMan.GetString("RES_PROJECTSTR")
        i = 1

        While 1
            str = m_baseDir + a + CStr(i)
            If System.IO.Directory.Exists(str) Then
                i = i + 1
            Else
                fi = New IO.FileInfo(str)
                Me.TextProjectName.Text = fi.Name
                Exit Sub
            End If
        End While

    End Sub

    Private Sub BuildImageList()
        Dim i
        Dim objlib As LibProject
        Dim bmp As Bitmap

        ' Cleared first so image indices restart at 0 and match i - 1 in UpdateListView.
        ImageList.Images.Clear()

        For i = 1 To cat.ListObjects.Count
            objlib = cat.ListObjects.Item(i)
            ' An empty or unreadable thumbnail falls back to notfound.bmp, so every entry adds
            ' exactly one image and the indices stay aligned; a failure loading notfound.bmp
            ' itself is not caught.
            If objlib.Thumbnail = "" Then
                System.GC.WaitForPendingFinalizers()
                bmp = Image.FromFile(apppath + "Lib\Materials\Projects\notfound.bmp")
            Else
                Try
                    System.GC.WaitForPendingFinalizers()
                    bmp = Image.FromFile(objlib.Thumbnail)
                Catch e As Exception
                    System.GC.WaitForPendingFinalizers()
                    bmp = Image.FromFile(apppath + "Lib\Materials\Projects\notfound.bmp")
                End Try
            End If

            ' GetThumbnailImage at full size returns a separate image, so bmp can be disposed
            ' right after, releasing the file lock that Image.FromFile holds.
            ImageList.Images.Add(bmp.GetThumbnailImage(bmp.Size.Width, bmp.Size.Height, Nothing, Nothing))
            bmp.Dispose()
            bmp = Nothing
        Next i

    End Sub

    ''' <summary>
    ''' Four passes set the display order: names starting with "Project", then entries whose folder
    ''' contains "V5Modele", then "Modele" names outside such folders, then all others. ImageIndex
    ''' is i - 1 because the collection is 1-based and the image list is 0-based.
    ''' </summary>
    Private Sub UpdateListView()
        Dim objlib As LibProject
        Dim i As Integer
        Dim j As Integer = 1
        Dim fi As System.IO.FileInfo

        ListView.Items.Clear()
        ListView.BeginUpdate()

        For i = 1 To cat.ListObjects.Count
            objlib = CType(cat.ListObjects.Item(i), LibProject)

            fi = New System.IO.FileInfo(objlib.Filename)
            If fi.Name.StartsWith("Project") Then
                Dim lvi As System.Windows.Forms.ListViewItem

                lvi = ListView.Items.Add(objlib.Description)
                lvi.Tag = objlib
                lvi.ImageIndex = i - 1
            End If
        Next

        For i = 1 To cat.ListObjects.Count
            objlib = CType(cat.ListObjects.Item(i), LibProject)

            fi = New System.IO.FileInfo(objlib.Filename)
            If fi.DirectoryName.Contains("V5Modele") Then
                Dim lvi As System.Windows.Forms.ListViewItem

                lvi = ListView.Items.Add(objlib.Description)
                lvi.Tag = objlib
                lvi.ImageIndex = i - 1
            End If
        Next

        For i = 1 To cat.ListObjects.Count
            objlib = CType(cat.ListObjects.Item(i), LibProject)

            fi = New System.IO.FileInfo(objlib.Filename)
            If fi.Name.StartsWith("Modele") And Not fi.DirectoryName.Contains("V5Modele") Then
                Dim lvi As System.Windows.Forms.ListViewItem

                lvi = ListView.Items.Add(objlib.Description)
                lvi.Tag = objlib
                lvi.ImageIndex = i - 1
            End If
        Next

        For i = 1 To cat.ListObjects.Count
            objlib = CType(cat.ListObjects.Item(i), LibProject)

            fi = New System.IO.FileInfo(objlib.Filename)
            If Not fi.Name.StartsWith("Modele") And Not fi.Name.StartsWith("Project") And Not fi.DirectoryName.Contains("V5Modele") Then
                Dim lvi As System.Windows.Forms.ListViewItem

                lvi = ListView.Items.Add(objlib.Description)
                lvi.Tag = objlib
                lvi.ImageIndex = i - 1
            End If
        Next

        ListView.EndUpdate()


    End Sub

    ''' <summary>
    ''' Expected layout: "Description {", a category line (read but not used), a line containing
    ''' "Projects", a flags line, then lines up to "Projects {". After that come records of
    ''' description, thumbnail and filename, each followed by one more line that ends the list if it
    ''' is "}". Reading past the end makes ReadLine return Nothing, and Trim then throws; the outer
    ''' Catch keeps whatever entries were already added.
    ''' </summary>
    Private Sub LoadFile(ByVal libfilename As String)
        Dim f As IO.StreamReader
        Dim categorie As String
        Dim str As String
        Dim str2 As String
        Dim objlib As LibProject
        ' Entries default to read-only and not removable unless the flags line says otherwise.
        Dim read_only As Object
        Dim removable As Object

        f = New IO.StreamReader(libfilename, System.Text.Encoding.UTF8)

        Try
            str = f.ReadLine().Trim()
            If str <> "Description {" Then
                f.Close()
                Exit Sub
            End If
            categorie = f.ReadLine().Trim()
            str2 = f.ReadLine().Trim()
            ' InStr returns 0 when the text is absent, so a file without "Projects" on its third
            ' line is ignored.
            If InStr(str2, "Projects") <= 0 Then
                f.Close()
                Exit Sub
            End If
            read_only = True
            removable = False
            str2 = f.ReadLine().Trim()
            ' A nonzero InStr position converts to True.
            If InStr(str2, "Read_Write") Then
                read_only = False
            End If
            If InStr(str2, "Removable") Then
                removable = True
            End If
            While Not f.EndOfStream()
                str = f.ReadLine().Trim()
                If str = "Projects {" Then
                    Exit While
                End If
            End While
            ' No entries are added if "Projects {" is missing or is the last line.
            If f.EndOfStream Then
                f.Close()
                Exit Sub
            End If
            ' Only the first .lml that gets this far sets the category name and Filename; later
            ' files just append.
            If cat Is Nothing Then
                cat = New Categorie
                cat.name = "Web Creator Project"
                cat.Filename = libfilename
                cat.ListObjects = New Collection
            End If
            While Not f.EndOfStream()
                objlib = New LibProject
                objlib.LibFilename = libfilename
                objlib.read_only = read_only
                objlib.removable = removable
                str2 = f.ReadLine().Trim()
                If str2 = "}" Then
                    Exit While
                End If
                objlib.Description = str2
                If objlib.Description = "NULL" Then
                    objlib.Description = ""
                End If
                str2 = f.ReadLine().Trim()
                If str2 = "}" Then
                    Exit While
                End If
                objlib.Thumbnail = str2
                If objlib.Thumbnail = "NULL" Then
                    objlib.Thumbnail = ""
                End If
                ' Relative paths in the .lml are resolved against the application folder.
                objlib.Thumbnail = lmutil.FileToAbsolutePath(apppath, objlib.Thumbnail)
                str = f.ReadLine().Trim()
                objlib.Filename = str
                objlib.Filename = lmutil.FileToAbsolutePath(apppath, objlib.Filename)
                ' Added before the separator line is read, so an entry whose filename is the
                ' file's last line is still kept.
                cat.ListObjects.Add(objlib)
                Try
                    str2 = f.ReadLine().Trim()
                    If str2 = "}" Then
                        Exit While
                    End If
                Catch e As Exception
                    Exit While
                End Try
            End While

        Catch e As Exception

        End Try

        f.Close()

    End Sub

    Private Sub LoadLibFiles()
        Dim fileNames As String()
        Dim strpath1 As String

        cat = Nothing

        ' Loaded first so its entries lead the collection; the loop below skips any name ending in
        ' "default.lml" (case-insensitive) so it is not loaded twice.
        LoadFile(apppath & "Lib\default.lml")

        Try
            strpath1 = apppath & "Lib\"
            fileNames = System.IO.Directory.GetFiles(strpath1, "*.lml")

            For Each fileName As String In fileNames
                If Not fileName.ToLower.EndsWith("default.lml") Then
                    LoadFile(fileName)
                End If
            Next
        Catch

        End Try

        ' UBound gives count minus one, e.g. 3 files give 2.
        NbLML = UBound(fileNames)

    End Sub

    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click
        SaveWindowState()

        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Both paths must end with a backslash because names are appended directly. On Error Resume
    ''' Next skips any file or folder that fails and continues. Each subfolder is created before the
    ''' recursive call fills it.
    ''' </summary>
    Private Sub CopyDirectory(ByVal dirsrc As String, ByVal dirdest As String)
        Dim dir_src As System.IO.DirectoryInfo
        Dim afile As System.IO.FileInfo
        Dim files() As System.IO.FileInfo
        Dim sousdirs() As System.IO.DirectoryInfo
        Dim sousdir As System.IO.DirectoryInfo

        On Error Resume Next
        dir_src = New System.IO.DirectoryInfo(dirsrc)

        files = dir_src.GetFiles("*.*")
        For Each afile In files
            FileCopy(dirsrc & afile.Name, dirdest & afile.Name)
        Next

        sousdirs = dir_src.GetDirectories("*.*")
        For Each sousdir In sousdirs
            System.IO.Directory.CreateDirectory(dirdest & sousdir.Name)
            CopyDirectory(dirsrc & sousdir.Name & "\", dirdest & sousdir.Name & "\")
        Next

    End Sub

    ''' <summary>
    ''' Set by butOK_Click to the normalized extension chosen in cboExt.
    ''' </summary>
    Public extention As String = ".html"

    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOK.Click
        Dim lwcFiles() As System.IO.FileInfo
        Dim lmcFiles() As System.IO.FileInfo
        Dim di As System.IO.DirectoryInfo
        Dim itm As System.Windows.Forms.ListViewItem

        ' The base folder is created if missing so the ancestor scan below has a starting point.
        di = New System.IO.DirectoryInfo(m_baseDir)
        If Not di.Exists Then
            di.Create()
        End If

        ' Walks from the base folder up to the drive root, where Parent becomes Nothing. It
        ' refuses when any folder on the way holds an .LWC or .LMC file, so a new project is never
        ' created inside an existing project's tree.
        While Not (di Is Nothing)
            lwcFiles = di.GetFiles("*.LWC")
            If lwcFiles Is Nothing Then
                Exit Sub
            End If
            lmcFiles = di.GetFiles("*.LMC")
            If lmcFiles Is Nothing Then
                Exit Sub
            End If
            If lwcFiles.Length > 0 Or lmcFiles.Length > 0 Then
                MsgBox(m_ResMan.GetString("RES_LWC_INPATH"), MsgBoxStyle.Exclamation, m_ResMan.GetString("RES_ERROR"))
                Exit Sub
            End If
            di = di.Parent
        End While

        ' An empty name makes the button do nothing, with no message.
        If TextProjectName.Text = "" Then
            Exit Sub
        End If

        ' Exactly one selection is required; this also guarantees SelectedItems(0) exists.
        If ListView.SelectedIndices.Count <> 1 Then
            MsgBox(m_ResMan.GetString("RES_MUST_SINGLE_SEL"), MsgBoxStyle.Exclamation, m_ResMan.GetString("RES_ERROR"))
            Exit Sub
        End If

        SaveWindowState()
        itm = Me.ListView.SelectedItems(0)
        If Not itm Is Nothing Then
            Dim objlib As LibProject
            Dim fi As System.IO.FileInfo
            Dim strpathsrc As String
            Dim strpathdest As String
            Dim dirsrc As System.IO.DirectoryInfo
            Dim filelmc As String
            Dim lang As String
            Dim r As System.IO.StreamReader
            Dim w As System.IO.StreamWriter
            Dim filelwc() As System.IO.FileInfo
            Dim filelmc2() As System.IO.FileInfo
            Dim found As Boolean
            Dim param As Object
            Dim tmpfilename As String


            objlib = CType(itm.Tag, LibProject)

            ' Replaced before the checks below, so after an early exit it holds an empty entry
            ' with no Filename.
            ProjectSelect = New LibProject

            fi = New System.IO.FileInfo(objlib.Filename)

            strpathsrc = fi.DirectoryName & "\"
            strpathdest = m_baseDir & Me.TextProjectName.Text & "\"

            If System.IO.Directory.Exists(m_baseDir & Me.TextProjectName.Text) Then
                MsgBox(m_ResMan.GetString("RES_PROJECT_ALREADY_EXIST"), MsgBoxStyle.Exclamation, m_ResMan.GetString("RES_ERROR"))
                Exit Sub
            End If

            If Not System.IO.File.Exists(objlib.Filename) Then
                MsgBox(m_ResMan.GetString("RES_PROJECT_SRC_NOTFOUND"), MsgBoxStyle.Exclamation, m_ResMan.GetString("RES_ERROR"))
                Exit Sub
            End If

            dirsrc = New System.IO.DirectoryInfo(strpathsrc)
            filelwc = dirsrc.GetFiles("*.lwc")
            filelmc2 = dirsrc.GetFiles("*.lmc")
            ' The template folder must hold exactly one .lwc file and at most one .lmc file; the
            ' .lwc is the one renamed later.
            If filelwc.Length > 1 Or filelmc2.Length > 1 Then
                MsgBox(m_ResMan.GetString("RES_TO_MUCH_PROJECT"), MsgBoxStyle.Exclamation, m_ResMan.GetString("RES_ERROR"))
                Exit Sub
            End If
            If filelwc.Length = 0 Then
                MsgBox(m_ResMan.GetString("RES_PROJECT_SRC_NOTFOUND"), MsgBoxStyle.Exclamation, m_ResMan.GetString("RES_ERROR"))
                Exit Sub
            End If

            System.IO.Directory.CreateDirectory(strpathdest)

            ' Checked again after creating the folder, because CreateDirectory may leave nothing
            ' behind and the copy needs the target.
            If System.IO.Directory.Exists(strpathdest) = False Then
                MsgBox(m_ResMan.GetString("RES_ERROR_CREATE_FOLDER"), MsgBoxStyle.Exclamation, m_ResMan.GetString("RES_ERROR"))
                Exit Sub
            End If

            Call CopyDirectory(strpathsrc, strpathdest)

            ' Normalizes the extension: "htm" becomes ".htm", and an empty box becomes "." and
            ' then ".html".
            lang = Me.cboExt.Text
            If Not lang.StartsWith(".") Then
                lang = "." & lang
            End If
            If lang.Length = 1 Then
                lang = ".html"
            End If
            extention = lang

            Dim infoDir As System.IO.DirectoryInfo
            infoDir = New System.IO.DirectoryInfo(strpathdest)

            ' The project file takes the folder name: for C:\P\Proj3\ it becomes
            ' C:\P\Proj3\Proj3.lmc in the jQuery Mobile mode, else C:\P\Proj3\Proj3.lwc.
            Dim FilePath = strpathdest & infoDir.Name
            If m_kernel.isjQueryMobileVersion() Then
                FilePath += ".lmc"
            Else
                FilePath += ".lwc"
            End If
            Rename(strpathdest & filelwc(0).Name, FilePath)

            ProjectSelect.Filename = FilePath

            ' Copies the project file into a .tmp file line by line. Each line starting with
            ' LIB_FROM is kept, followed by the source .lml name, the description and "}", and the
            ' old block is skipped through its closing "}".
            r = New IO.StreamReader(FilePath, System.Text.Encoding.UTF8)
            tmpfilename = strpathdest & infoDir.Name + ".tmp"
            w = New IO.StreamWriter(tmpfilename, False, System.Text.Encoding.UTF8)
            found = False

            While (Not (r.EndOfStream))
                filelmc = r.ReadLine()
                w.Write(filelmc & vbCrLf)
                If filelmc.StartsWith("LIB_FROM") Then
                    found = True
                    fi = New System.IO.FileInfo(objlib.LibFilename)
                    w.Write(fi.Name & vbCrLf)
                    w.Write(objlib.Description & vbCrLf)
                    w.Write("}" & vbCrLf)
                    While (Not (r.EndOfStream))
                        filelmc = r.ReadLine()
                        If filelmc = "}" Then
                            Exit While
                        End If
                    End While
                End If
            End While

            ' With no LIB_FROM block in the file, a new one is appended at the end.
            If found = False Then
                fi = New System.IO.FileInfo(objlib.LibFilename)
                w.WriteLine("LIB_FROM {")
                w.WriteLine(fi.Name)
                w.WriteLine(objlib.Description)
                w.WriteLine("}")
            End If

            r.Close()
            w.Close()

            ' The original is deleted first so the .tmp file can be renamed over its name.
            Kill(FilePath)
            Rename(tmpfilename, FilePath)

            ' Drops the trailing backslash and cuts after the last one: "C:\P\Proj3\" gives
            ' "C:\P\Proj3" and then "C:\P\", which is stored as the next default base folder.
            strpathdest = Mid(strpathdest, 1, strpathdest.Length - 1)
            param = InStrRev(strpathdest, "\")
            strpathdest = Mid(strpathdest, 1, param)
            m_kernel.SetOpenFileInitialDirectory("Path_Projects", strpathdest)
        End If

        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub


    Private Sub ListView_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView.DoubleClick
        ' A double-click runs the same checks and copy as OK.
        butOK_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Escape and Enter go to the Cancel and OK handlers; returning True marks the key as handled
    ''' so the base class does not act on it too.
    ''' </summary>
    Protected Overrides Function ProcessDialogKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If keyData = Keys.Escape Then
            Me.butCancel_Click(Nothing, Nothing)
            Return True
        ElseIf keyData = Keys.Enter Then
            Me.butOK_Click(Nothing, Nothing)
            Return True
        End If
        Return MyBase.ProcessDialogKey(keyData)
    End Function

    ''' <summary>
    ''' Writes under HKCU at the kernel's base key plus "Environnement\LibProject" and creates the
    ''' key if missing. StartPosition is always stored as Manual so the saved location is used next
    ''' time. Size and location are saved only in the Normal state, so a maximized or minimized
    ''' window does not overwrite the normal bounds.
    ''' </summary>
    Public Function SaveWindowState()
        Dim HKCU As Microsoft.Win32.RegistryKey
        Dim REGKEY As String
        Dim HKEY_KLM As Microsoft.Win32.RegistryKey

        If m_kernel Is Nothing Then Exit Function

        If m_loadingReg = True Then Exit Function

        m_kernel.GetRegKeyBase(REGKEY)
        REGKEY &= "Environnement\LibProject"

        HKCU = Microsoft.Win32.Registry.CurrentUser
        HKEY_KLM = HKCU.OpenSubKey(REGKEY, True)
        If HKEY_KLM Is Nothing Then
            HKEY_KLM = HKCU.CreateSubKey(REGKEY)
            If HKEY_KLM Is Nothing Then
                Exit Function
            End If
        End If

        HKEY_KLM.SetValue("StartPosition", CInt(Windows.Forms.FormStartPosition.Manual))
        HKEY_KLM.SetValue("WindowState", CType(Me.WindowState, Integer))
        If Me.WindowState = Windows.Forms.FormWindowState.Normal Then
            HKEY_KLM.SetValue("Width", Me.Width)
            HKEY_KLM.SetValue("Height", Me.Height)

            HKEY_KLM.SetValue("X", Me.Location.X)
            HKEY_KLM.SetValue("Y", Me.Location.Y)
        End If
        HKEY_KLM.Close()

    End Function

    ''' <summary>
    ''' With no key yet, the form centers on its parent and an empty key is created, so every
    ''' GetValue below returns its default (CenterParent, current size and location). m_loadingReg
    ''' keeps the resizes from being saved while this runs.
    ''' </summary>
    Public Function LoadWindowState()
        Dim HKCU As Microsoft.Win32.RegistryKey
        Dim REGKEY As String
        Dim HKEY_KLM As Microsoft.Win32.RegistryKey

        If m_kernel Is Nothing Then Exit Function

        m_loadingReg = True

        m_kernel.GetRegKeyBase(REGKEY)
        REGKEY &= "Environnement\LibProject"

        HKCU = Microsoft.Win32.Registry.CurrentUser
        HKEY_KLM = HKCU.OpenSubKey(REGKEY, True)
        If HKEY_KLM Is Nothing Then
            Me.StartPosition = Windows.Forms.FormStartPosition.CenterParent
            HKEY_KLM = HKCU.CreateSubKey(REGKEY)
            If HKEY_KLM Is Nothing Then
                m_loadingReg = False
                Exit Function
            End If
        End If

        Me.StartPosition = CType(HKEY_KLM.GetValue("StartPosition", Windows.Forms.FormStartPosition.CenterParent), Integer)
        Me.Width = CType(HKEY_KLM.GetValue("Width", Me.Width), Integer)
        Me.Height = CType(HKEY_KLM.GetValue("Height", Me.Height), Integer)

        Me.Location = New Point(CType(HKEY_KLM.GetValue("X", Me.Location.X), Integer), CType(HKEY_KLM.GetValue("Y", Me.Location.Y), Integer))

        Me.WindowState = CType(HKEY_KLM.GetValue("WindowState", Windows.Forms.FormWindowState.Normal), Integer)
        HKEY_KLM.Close()

        m_loadingReg = False

    End Function

    ''' <summary>
    ''' Every resize is persisted, subject to the m_loadingReg guard.
    ''' </summary>
    Private Sub FormSelectProject_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        SaveWindowState()
    End Sub

    ''' <summary>
    ''' The folder dialog's result is ignored; on cancel SelectedPath keeps the preset value, so the
    ''' same folder is checked and applied again. The chosen folder must pass the same ancestor scan
    ''' as OK, and is then stored, used for a new name and repainted.
    ''' </summary>
    Private Sub butNewFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butNewFolder.Click
        Dim strbase As String
        Dim cache As String

        Dim di As System.IO.DirectoryInfo
        Dim lwcFiles() As System.IO.FileInfo
        Dim lmcFiles() As System.IO.FileInfo

        ' Removes the trailing backslash that m_baseDir carries, since the dialog takes a plain
        ' path.
        strbase = Mid(m_baseDir, 1, m_baseDir.Length - 1)
        FolderBrowserDialog1.SelectedPath = strbase
        FolderBrowserDialog1.ShowDialog(Me)
        If Me.FolderBrowserDialog1.SelectedPath = "" Then
            Exit Sub
        End If
        cache = Me.FolderBrowserDialog1.SelectedPath & "\"

        di = New System.IO.DirectoryInfo(cache)
        While Not (di Is Nothing)
            lwcFiles = di.GetFiles("*.LWC")
            If lwcFiles Is Nothing Then
                Exit Sub
            End If
            lmcFiles = di.GetFiles("*.LMC")
            If lmcFiles Is Nothing Then
                Exit Sub
            End If
            If lwcFiles.Length > 0 Or lmcFiles.Length > 0 Then
                MsgBox(m_ResMan.GetString("RES_LWC_INPATH"), MsgBoxStyle.Exclamation, m_ResMan.GetString("RES_ERROR"))
                Exit Sub
            End If
            di = di.Parent
        End While

        m_baseDir = cache

        m_kernel.SetOpenFileInitialDirectory("Path_Projects", m_baseDir)

        GenerateProjectName()

        Me.Panel2.Invalidate()
    End Sub


    ''' <summary>
    ''' Draws m_baseDir with path ellipsis, so a long path loses its middle part while its last
    ''' folder stays visible.
    ''' </summary>
    Private Sub Panel2_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel2.Paint
        Dim StrFormat As StringFormat = New StringFormat(StringFormatFlags.NoWrap)

        StrFormat.Trimming = StringTrimming.EllipsisPath
        e.Graphics.DrawString(m_baseDir, TextProjectName.Font, Brushes.Black, New RectangleF(-1, 2, Me.Panel2.Width, Me.Panel2.Height), StrFormat)
    End Sub

    Private Sub FormSelectProject_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        ' Stops polling so a tick cannot reload the lists after the form has closed.
        Timer1.Stop()
    End Sub

    ''' <summary>
    ''' Polls the Lib folder and reloads only when the count of .lml files changes, so replacing a
    ''' file without changing the count is not seen. apppath stays empty until the first activation,
    ''' so earlier ticks return at once.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim fileNames As String()
        Dim strpath1 As String

        If m_kernel Is Nothing Then
            Exit Sub
        End If

        If apppath = "" Then
            Exit Sub
        End If

        strpath1 = apppath & "Lib\"
        fileNames = System.IO.Directory.GetFiles(strpath1, "*.lml")

        If NbLML = UBound(fileNames) Then
            Exit Sub
        End If

        NbLML = UBound(fileNames)
        RefreshDlg()
    End Sub

End Class
