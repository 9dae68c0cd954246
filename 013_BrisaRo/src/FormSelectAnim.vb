''' <summary>
''' Lets the user pick an animation from library files (*.lml) in the application's Lib folder,
''' grouped into categories. On first activation every library file is parsed into a Categorie
''' holding LibAnim entries, and the category list is filled. Each category selection rebuilds the
''' thumbnail ImageList and the ListView in the same order, so list item i uses image index i - 1.
''' OK copies the chosen animation through a helper and exposes the copied path in AnimSelect.
''' Closing writes writable categories back to their files, and a timer reloads everything when the
''' number of library files changes; window bounds and the splitter position persist in the
''' registry.
''' </summary>
Public Class FormSelectAnim
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds UBound of the last *.lml listing, which is the file count minus one; Timer1_Tick
    ''' compares against it to notice files being added or removed.
    ''' </summary>
    Private NbLML As Integer
    ''' <summary>
    ''' Makes OnActivated load the libraries only on the first activation, not each time the form
    ''' regains focus.
    ''' </summary>
    Private m_blnInitDone As Boolean = False
    Private m_kernel As LMHypKernelWrp9.CLMKernel
    ''' <summary>
    ''' A 1-based Collection of Categorie keyed by category name; its order matches
    ''' ListBoxCategories, so list index n maps to Item(n + 1).
    ''' </summary>
    Public Categories As Collection

    ''' <summary>
    ''' One animation entry; after loading, Thumbnail and Filename are absolute paths, and an empty
    ''' Description stands for "NULL" in the file.
    ''' </summary>
    Public Class LibAnim
        Public Description As String
        Public Thumbnail As String
        Public Filename As String
    End Class
    ''' <summary>
    ''' One library file; read_only stays True unless the flags line contains Read_Write, and only
    ''' categories that are not read-only are written back.
    ''' </summary>
    Public Class Categorie
        Public name As String
        Public read_only As Boolean
        Public removable As Boolean
        Public LibFilename As String
        Public Filename As String
        Public Thumbnail As String
        Public ListObjects As New Collection
    End Class
    ''' <summary>
    ''' Set by OK with the path of the copied file rather than the library path; set to Nothing when
    ''' the copy fails.
    ''' </summary>
    Public AnimSelect As LibAnim

    Private apppath As String
    Private lmutil As LMUtilCOM9.CLMUtil = New LMUtilCOM9.CLMUtilClass
    Private m_ResMan As System.Resources.ResourceManager = _
         New System.Resources.ResourceManager("BrisaRo.strings", _
         Me.GetType().Assembly)

    Public Sub New(ByVal kern As LMHypKernelWrp9.CLMKernel)
        MyBase.New()
        InitializeComponent()
        ' The kernel must be stored before LoadWindowState, which exits without touching the
        ' window when m_kernel is Nothing.
        m_kernel = kern
        Call LoadWindowState()

        If CType(m_kernel, LMHypKernelWrp9.ILMKernel).isjQueryMobileVersion() = True Then
            Dim fi As System.IO.FileInfo
            fi = New System.IO.FileInfo(System.Windows.Forms.Application.ExecutablePath)
            Me.Icon = New System.Drawing.Icon(fi.Directory.FullName & "\" & "mobile.ico")
        End If

        Call RalreRel.VBHelpers.LMInitControls(Me.Controls, m_kernel)
    End Sub

    Protected Overrides Sub OnActivated(ByVal e As System.EventArgs)
        Dim fi As System.IO.FileInfo

        If m_blnInitDone = True Then
            Exit Sub
        End If
        ' apppath is only set here; LoadFile, SaveLibFiles and the timer build every path from it,
        ' and the timer does nothing while it is empty.
        fi = New System.IO.FileInfo(System.Windows.Forms.Application.ExecutablePath)
        apppath = fi.Directory.FullName & "\"

        Call LoadLibFiles()
        Call UpdateListCategories()
        m_blnInitDone = True

    End Sub

    ''' <summary>
    ''' Order matters: categories are reloaded and reselected first, and the image list is built
    ''' before the list view so the image indices it assigns exist.
    ''' </summary>
    Private Sub RefreshDlg()
        LoadLibFiles()
        UpdateListCategories()
        BuildImageList()
        UpdateListView()
    End Sub
    ''' <summary>
    ''' Adds one image per animation of the selected category, in the order UpdateListView uses; a
    ''' missing thumbnail path or a load failure falls back to notfound.bmp.
    ''' </summary>
    Private Sub BuildImageList()
        Dim i As Object
        Dim anim As LibAnim
        Dim cat As Categorie
        Dim img As Bitmap
        ImageList.Images.Clear()

        If Me.ListBoxCategories.SelectedIndex < 0 Then
            Exit Sub
        End If

        cat = CType(Categories.Item((Me.ListBoxCategories.SelectedIndex + 1)), Categorie)
        For i = 1 To cat.ListObjects.Count
            anim = CType(cat.ListObjects.Item(i), LibAnim)
            If anim.Thumbnail = "" Then
                System.GC.WaitForPendingFinalizers()
                img = Bitmap.FromFile(Me.apppath & "Lib\Materials\Anims\notfound.bmp")
            Else
                Try
                    System.GC.WaitForPendingFinalizers()
                    img = Bitmap.FromFile(anim.Thumbnail)
                Catch exp As Exception
                    System.GC.WaitForPendingFinalizers()
                    img = Bitmap.FromFile(Me.apppath & "Lib\Materials\Anims\notfound.bmp")
                End Try
            End If
            ' GetThumbnailImage at the image's own size yields an independent copy, so the bitmap
            ' loaded from the file can be disposed and the file released.
            ImageList.Images.Add(img.GetThumbnailImage(img.Size.Width, img.Size.Height, Nothing, System.IntPtr.Zero))
            img.Dispose()
            img = Nothing
        Next
    End Sub
    ''' <summary>
    ''' Fills the list in Categories order, then tries to reselect the name stored under
    ''' "LMLDescription" in the kernel's application data; each selection change rebuilds the image
    ''' list and list view.
    ''' </summary>
    Private Sub UpdateListCategories()
        Dim cat As Categorie
        Me.ListBoxCategories.Items.Clear()
        Me.ListBoxCategories.BeginUpdate()
        For Each cat In Me.Categories
            ListBoxCategories.Items.Add(cat.name)
        Next
        Me.ListBoxCategories.EndUpdate()

        Dim val As String
        CType(m_kernel, LMHypKernelWrp9.ILMKernel).GetApplicationData("LMLDescription", val)
        ListBoxCategories.SelectedItem = val

        ' If the stored name matches no item, SelectedIndex stays -1; for example, with three
        ' categories and no match, the first one is selected.
        If (ListBoxCategories.Items.Count > 0) And (ListBoxCategories.SelectedIndex < 0) Then
            Me.ListBoxCategories.SelectedIndex = 0
        End If
    End Sub
    Private Sub UpdateListView()
        Me.ListView.Items.Clear()
        If Me.ListBoxCategories.SelectedIndex < 0 Then
            Exit Sub
        End If
        Dim cat As Categorie = CType(Categories.Item((Me.ListBoxCategories.SelectedIndex + 1)), Categorie)

        Me.ListView.BeginUpdate()
        Dim i As Integer
        Dim item As ListViewItem
        Dim anim As LibAnim
        For i = 1 To cat.ListObjects.Count
            anim = CType(cat.ListObjects.Item(i), LibAnim)
            item = Me.ListView.Items.Add(anim.Description)
            ' Tag keeps the LibAnim itself, so OK and label editing act on the object held in
            ' Categories, and edits are saved with it.
            item.Tag = anim
            item.ImageIndex = i - 1
        Next i
        Me.ListView.EndUpdate()
    End Sub

    ''' <summary>
    ''' Reads a library file: "Description {", the category name, a line containing Anims, a flags
    ''' line, a thumbnail or "}", then everything up to "Anims {" is skipped. Records follow until
    ''' "}". A file that cannot be opened is ignored, and parse exceptions are swallowed, so records
    ''' read before the error stay in the category.
    ''' </summary>
    Private Sub LoadFile(ByVal libfilename As String)
        Dim thumb As String
        Dim stream As System.IO.StreamReader
        Try
            stream = New System.IO.StreamReader(libfilename, System.Text.Encoding.UTF8)
        Catch exp As Exception
            Exit Sub
        End Try

        Try
            ' At end of file ReadLine returns Nothing and Trim throws, which the outer Catch
            ' absorbs.
            Dim line As String = stream.ReadLine.Trim()
            If line <> "Description {" Then
                stream.Close()
                Exit Sub
            End If
            Dim value As String = stream.ReadLine.Trim()

            line = stream.ReadLine.Trim()
            If InStr(line, "Anims") <= 0 Then
                stream.Close()
                Exit Sub
            End If
            Dim cat As Categorie
            Dim ro As Boolean = True
            Dim [rem] As Boolean = False
            line = stream.ReadLine.Trim()
            If InStr(line, "Read_Write") <> 0 Then
                ro = False
            End If
            If InStr(line, "Removable") <> 0 Then
                [rem] = True
            End If
            thumb = stream.ReadLine.Trim()
            ' A "}" here means the header has no thumbnail line, so "NULL" is used before
            ' conversion to an absolute path.
            If thumb = "}" Then thumb = "NULL"
            thumb = CType(Me.lmutil, LMUtilCOM9.ILMUtil).FileToAbsolutePath(apppath, thumb)

            Do While stream.EndOfStream = False
                line = stream.ReadLine.Trim()
                If line = "Anims {" Then
                    Exit Do
                End If
            Loop
            ' If the end is reached, whether "Anims {" was missing or was the last line, no
            ' category is added.
            If stream.EndOfStream = True Then
                stream.Close()
                Exit Sub
            End If
            cat = New Categorie
            cat.name = value
            cat.read_only = ro
            cat.removable = [rem]
            cat.Filename = libfilename
            cat.Thumbnail = thumb
            cat.ListObjects = New Microsoft.VisualBasic.Collection
            ' Collection.Add raises an error when the key already exists, so a second file with
            ' the same category name is dropped by the outer Catch.
            Categories.Add(cat, value)

            Dim anim As LibAnim

            ' Each record is description, thumbnail, file path, then one separator line; for
            ' example "Walk", "NULL", "Anims\walk.avi", "" gives Description "Walk" and an
            ' absolute Filename, and the blank line is consumed.
            Do While stream.EndOfStream = False
                anim = New LibAnim
                line = stream.ReadLine.Trim()
                If line = "}" Then
                    Exit Do
                End If
                anim.Description = line
                If anim.Description = "NULL" Then anim.Description = ""

                line = stream.ReadLine.Trim()
                If line = "}" Then
                    Exit Do
                End If
                anim.Thumbnail = line
                If anim.Thumbnail = "NULL" Then anim.Thumbnail = ""
                anim.Thumbnail = CType(Me.lmutil, LMUtilCOM9.ILMUtil).FileToAbsolutePath(apppath, anim.Thumbnail)
                anim.Filename = CType(Me.lmutil, LMUtilCOM9.ILMUtil).FileToAbsolutePath(apppath, stream.ReadLine.Trim())
                cat.ListObjects.Add(anim)
                ' The separator read has its own Try so that a file ending right after a record
                ' stops the loop without reaching the outer handler.
                Try
                    line = stream.ReadLine.Trim()
                    If (line = "}") Then Exit Do
                Catch exp As Exception
                    Exit Do
                End Try
            Loop
        Catch exp As Exception
        End Try
        stream.Close()
    End Sub
    ''' <summary>
    ''' default.lml is loaded first so its category heads the list; other library files follow in
    ''' GetFiles order, and any path ending in default.lml (case-insensitive) is skipped.
    ''' </summary>
    Private Sub LoadLibFiles()
        Me.Categories = New Microsoft.VisualBasic.Collection
        Call LoadFile(apppath & "Lib\default.lml")
        Dim files() As String
        Try
            files = System.IO.Directory.GetFiles(apppath & "Lib\", "*.lml")
            Dim i As String
            For Each i In files
                If Not (i.ToLower.EndsWith("default.lml")) Then
                    LoadFile(i)
                End If
            Next
        Catch exp As Exception
        End Try

        NbLML = UBound(files)
    End Sub
    ''' <summary>
    ''' Rewrites each writable category whose file still exists, in the layout LoadFile reads,
    ''' turning animation paths back into paths relative to apppath.
    ''' </summary>
    Private Sub SaveLibFiles()
        'On n'enregistre que les categories dont le champ read_only est false	
        If Me.Categories Is Nothing Then
            Exit Sub
        End If
        Dim cat As Categorie
        Dim anim As LibAnim
        Dim value As String
        Dim nb As Integer
        Dim i As Integer
        Dim filename, section As String
        For Each cat In Me.Categories
            If cat.read_only = False AndAlso System.IO.File.Exists(cat.Filename) Then
                filename = cat.Filename
                section = filename
                Dim stream As New System.IO.StreamWriter(section, False, System.Text.Encoding.UTF8)

                stream.Write("Description {" & vbCrLf)
                stream.Write(cat.name & vbCrLf)
                ' The flags line always carries Read_Write because only writable categories reach
                ' this point, so they load as writable again.
                stream.Write("Anims" & vbCrLf)
                If cat.removable Then
                    stream.Write("Read_Write Removable" & vbCrLf)
                Else
                    stream.Write("Read_Write" & vbCrLf)
                End If
                ' The category thumbnail is written as held in memory; only animation paths are
                ' made relative.
                stream.Write(cat.Thumbnail & vbCrLf)
                stream.Write("}" & vbCrLf & vbCrLf)
                stream.Write("Anims {" & vbCrLf)
                nb = cat.ListObjects.Count
                For i = 1 To nb
                    anim = CType(cat.ListObjects.Item(i), LibAnim)
                    If anim.Description = "" Then
                        stream.Write("NULL" & vbCrLf)
                    Else
                        stream.Write(anim.Description & vbCrLf)
                    End If
                    If anim.Thumbnail = "" Then
                        stream.Write("NULL" & vbCrLf)
                    Else
                        value = CType(Me.lmutil, LMUtilCOM9.ILMUtil).FileToRelatifPath(apppath, anim.Thumbnail)
                        stream.Write(value & vbCrLf)
                    End If
                    value = CType(Me.lmutil, LMUtilCOM9.ILMUtil).FileToRelatifPath(apppath, anim.Filename)
                    stream.Write(value & vbCrLf)
                    ' The blank line is the separator that LoadFile reads after each file path.
                    stream.Write(vbCrLf)
                Next
                stream.Write("}" & vbCrLf)
                stream.Close()
            End If
        Next
    End Sub

    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click
        ' Cancel still lets the Closed handler save the libraries, so label edits persist either
        ' way.
        Call SaveWindowState()
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOK.Click
        ' Exactly one item must be selected; a Ctrl+A selection of several items is refused with a
        ' message.
        If Me.ListView.SelectedIndices.Count() <> 1 Then
            MsgBox(m_ResMan.GetString("RES_MUST_SINGLE_SEL"), MsgBoxStyle.Exclamation, m_ResMan.GetString("RES_ERROR"))
            Exit Sub
        End If
        Call SaveWindowState()
        Dim item As ListViewItem
        Dim anim As LibAnim
        item = Me.ListView.SelectedItems(0)

        If Not (item Is Nothing) Then
            anim = CType(item.Tag, LibAnim)

            Dim filenamevideo As String

            Dim vhs As RalreRel.VBHelpers = New RalreRel.VBHelpers
            ' When the copy fails the dialog stays open with AnimSelect cleared; otherwise
            ' filenamevideo is used as the copied file's path.
            If vhs.CopyFileSrcToDest(Me.Parent, m_kernel, "Videos", anim.Filename, filenamevideo) = False Then
                AnimSelect = Nothing
                Exit Sub
            End If

            AnimSelect = New LibAnim
            AnimSelect.Filename = filenamevideo
            AnimSelect.Description = anim.Description

        End If
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub FormSelectAnim_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' The timer is stopped first so no reload runs after closing, then the in-memory
        ' libraries, including renamed descriptions, are saved.
        Timer1.Stop()
        SaveLibFiles()
    End Sub

    Private Sub ListBoxCategories_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBoxCategories.SelectedIndexChanged
        Call BuildImageList()
        Call UpdateListView()
    End Sub

    Private Sub ListView_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView.SelectedIndexChanged
        If (Me.ListView.SelectedItems.Count = 0) Then
        End If
    End Sub

    Private Sub ListView_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView.DoubleClick
        butOK_Click(Nothing, Nothing)
    End Sub

    Private Sub ListView_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.LabelEditEventArgs) Handles ListView.AfterLabelEdit
        ' Label is Nothing when the edit was cancelled; otherwise the new text goes into the
        ' LibAnim and reaches disk at the next SaveLibFiles.
        If (e.Label Is Nothing) Then
            Exit Sub
        End If
        Dim l As LibAnim = CType(ListView.Items(e.Item).Tag, LibAnim)
        l.Description = e.Label
    End Sub

    Private Sub ListView_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView.KeyDown
        Select Case e.KeyCode
            Case Keys.A
                If e.Control Then
                    Dim item As ListViewItem
                    For Each item In ListView.Items
                        item.Selected = True
                    Next
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Escape and Enter are routed to Cancel and OK even when the list view has focus; returning
    ''' True stops the default handling of those keys.
    ''' </summary>
    Protected Overrides Function ProcessDialogKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If (keyData = Keys.Escape) Then
            butCancel_Click(Nothing, Nothing)
            Return (True)

        ElseIf (keyData = Keys.Enter) Then
            butOK_Click(Nothing, Nothing)
            Return (True)

        End If
        Return (MyBase.ProcessDialogKey(keyData))
    End Function

    ''' <summary>
    ''' True while LoadWindowState runs: setting Width or Height raises SizeChanged, and without
    ''' this flag SaveWindowState would overwrite stored values mid-restore.
    ''' </summary>
    Dim m_loadingReg As Boolean = False

    ''' <summary>
    ''' Writes under the kernel's base key plus "Environnement\LibVideo". Bounds are saved only in
    ''' the Normal state, so maximizing keeps the restored size; StartPosition is stored as Manual
    ''' so the next load honours X and Y.
    ''' </summary>
    Public Function SaveWindowState()
        If m_kernel Is Nothing Then
            Exit Function
        End If

        If m_loadingReg = True Then
            Exit Function
        End If

        'save position
        Dim usreg As Microsoft.Win32.RegistryKey
        Dim cle As String
        CType(m_kernel, LMHypKernelWrp9.ILMKernel).GetRegKeyBase(cle)
        cle = cle & "Environnement\" & "LibVideo"

        usreg = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(cle, True)
        If usreg Is Nothing Then
            'if does not exist, create it
            usreg = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(cle)
            If usreg Is Nothing Then
                Exit Function
            End If
        End If

        'Save the user subkey
        usreg.SetValue("StartPosition", CType(FormStartPosition.Manual, Integer))
        usreg.SetValue("WindowState", CType(Me.WindowState, Integer))
        If Me.WindowState = FormWindowState.Normal Then
            usreg.SetValue("Width", Me.Width)
            usreg.SetValue("Height", Me.Height)
            usreg.SetValue("X", Me.Location.X)
            usreg.SetValue("Y", Me.Location.Y)
        End If
        usreg.SetValue("SplitPosition", Me.Splitter1.SplitPosition)
        usreg.Close()

    End Function
    ''' <summary>
    ''' Called from the constructor; on first run the key is created empty, so every GetValue falls
    ''' back to the current value and the form centres on its parent.
    ''' </summary>
    Public Function LoadWindowState()
        If m_kernel Is Nothing Then
            Exit Function
        End If
        m_loadingReg = True

        'load movie position if exist, omherwise save it
        Dim usreg As Microsoft.Win32.RegistryKey
        Dim cle As String

        CType(m_kernel, LMHypKernelWrp9.ILMKernel).GetRegKeyBase(cle)

        cle = cle & "Environnement\" & "LibVideo"
        usreg = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(cle, True)
        If usreg Is Nothing Then
            'if does not exist, create it
            Me.StartPosition = FormStartPosition.CenterParent
            usreg = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(cle)
            If usreg Is Nothing Then
                m_loadingReg = False
                Exit Function
            End If
        End If

        Me.StartPosition = CType(usreg.GetValue("StartPosition", CType(FormStartPosition.CenterParent, Integer)), FormStartPosition)
        Me.Width = CType(usreg.GetValue("Width", Me.Width), Integer)
        Me.Height = CType(usreg.GetValue("Height", Me.Height), Integer)

        Me.Location = New System.Drawing.Point(usreg.GetValue("X", Me.Location.X), usreg.GetValue("Y", Me.Location.Y))
        Me.Splitter1.SplitPosition = CType(usreg.GetValue("SplitPosition", Me.Splitter1.SplitPosition), Integer)
        ' WindowState is applied last, after the normal bounds have been set.
        Me.WindowState = CType(usreg.GetValue("WindowState", CType(FormWindowState.Normal, Integer)), FormWindowState)
        usreg.Close()

        m_loadingReg = False


    End Function

    Private Sub FormSelectAnim_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        ' Saves on every resize; ignored while loading because of m_loadingReg.
        Call SaveWindowState()
    End Sub

    ''' <summary>
    ''' Polls the Lib folder and reacts only to a change in file count; for example, four files give
    ''' NbLML 3, and a fifth makes UBound 4, so the current data is saved before everything is
    ''' reparsed.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If m_kernel Is Nothing Then
            Exit Sub
        End If

        If (apppath = "") Then
            Exit Sub
        End If
        Dim files() As String
        files = System.IO.Directory.GetFiles(apppath & "Lib\", "*.lml")
        If (NbLML = UBound(files)) Then
            Exit Sub
        End If
        NbLML = UBound(files)
        Call SaveLibFiles()
        Call RefreshDlg()

    End Sub
End Class
