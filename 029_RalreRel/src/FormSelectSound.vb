' Lets the user pick a sound from library files (*.lml) in the Lib folder under apppath, grouped
' by category, preview it, and copy the chosen one into the document's Sounds folder. LoadLibFiles
' parses each file through LoadFile into the Categories collection, and UpdateListCategories and
' UpdateListView then display it. SaveLibFiles writes the writable categories back in the same
' layout. A timer watches the number of library files and, when it changes, saves and then
' reloads. Window size, position and splitter position persist in the current user's registry, and
' m_loadingReg stops loading from triggering a save.
Imports Microsoft.Win32
Imports LMHypKernelWrp9
Imports System.IO
Imports System.Text

Partial Public Class FormSelectSound
    Inherits System.Windows.Forms.Form

    Dim m_blnInitDone As Boolean = False
    ''' <summary>
    ''' Upper bound of the last list of *.lml files (file count minus one), compared on each timer
    ''' tick to detect added or removed libraries.
    ''' </summary>
    Dim NbLML As Integer
    Private m_kernel As CLMKernel
    Private m_sound As New CLMPreviewSound
    ''' <summary>
    ''' Categorie objects keyed by category name, in load order; the list box shows them in the same
    ''' order, so list index n maps to item n+1.
    ''' </summary>
    Public Categories As New Collection
    ''' <summary>
    ''' Result of the dialog: set by the OK button to the copied sound, or to Nothing when copying
    ''' fails.
    ''' </summary>
    Public SoundSelect As LibSound
    Dim apppath As String
    Dim lmutil As New LMUtilCOM9.CLMUtil
    Private m_ResMan As New Resources.ResourceManager("RalreRel.strings", Me.GetType().Assembly)


    Public Sub New(ByVal kern As CLMKernel)
        MyBase.New()

        'Cet appel est requis par le Concepteur Windows Form.
        InitializeComponent()

        'Ajoutez le code d'initialisation après l'appel InitializeComponent
        m_kernel = kern

        ' Restores saved size and position before the form is shown.
        LoadWindowState()

        ' Changement de l'icon si c'est la version mobile
        If m_kernel.isjQueryMobileVersion() Then
            Dim FicExe As New FileInfo(Application.ExecutablePath)
            Dim Appath As String = FicExe.Directory.FullName
            Me.Icon = New Icon(Appath & "\mobile.ico")
        End If

        ' Init composants avec langue app 
        VBHelpers.LMInitControls(Me.Controls, kern)

        AddHandler Me.Closed, AddressOf FormSelectSound_Closed
    End Sub

    ''' <summary>
    ''' Order matters: categories must be reloaded before the list box is filled, and the list box
    ''' selection decides which sounds UpdateListView shows.
    ''' </summary>
    Private Sub RefreshDlg()
        LoadLibFiles()
        UpdateListCategories()
        UpdateListView()
    End Sub

    Private Sub UpdateListCategories()
        ListBoxCategories.Items.Clear()
        ListBoxCategories.BeginUpdate()
        ' Ajout des catégories
        Dim Cat As Categorie
        For Each Cat In Categories
            ListBoxCategories.Items.Add(Cat.name)
        Next
        ListBoxCategories.EndUpdate()

        ' Retrouve la description de la catégorie concernant l'application
        Dim ld As String
        ' Preselects the category whose name equals the application's LMLDescription value. If
        ' none matches, SelectedIndex stays -1 and the first category is chosen instead. Each
        ' selection change raises SelectedIndexChanged, which refills the sound list.
        m_kernel.GetApplicationData("LMLDescription", ld)
        ListBoxCategories.SelectedItem = ld

        If ListBoxCategories.Items.Count > 0 And ListBoxCategories.SelectedIndex < 0 Then
            ListBoxCategories.SelectedIndex = 0
        End If
    End Sub

    Private Sub UpdateListView()
        ListView.Items.Clear()
        If ListBoxCategories.SelectedIndex < 0 Then Exit Sub

        ' Collection is 1-based while list indices start at 0, so list index 0 reads Item(1).
        Dim cat As Categorie = Categories.Item(ListBoxCategories.SelectedIndex + 1)
        ListView.BeginUpdate()
        For i As Integer = 1 To cat.ListObjects.Count()
            Dim lstS As LibSound = cat.ListObjects.Item(i)
            Dim lstitm As ListViewItem
            lstitm = ListView.Items.Add(lstS.Description)
            ' The tag keeps the LibSound object itself, so label edits and the OK and Play buttons
            ' read and change the object held in Categories.
            lstitm.Tag = lstS
            lstitm.ImageIndex = 0
        Next
        ListView.EndUpdate()
    End Sub


    Public Class LibSound
        Public Description As String
        Public Filename As String
        Public Sub New()

            MyBase.New()

        End Sub
    End Class

    Public Class Categorie
        Public name As String
        Public read_only As Boolean
        Public removable As Boolean
        Public Filename As String
        Public LibFilename As String
        Public Thumbnail As String
        Public ListObjects As New Collection

    End Class

    ''' <summary>
    ''' Parses one library file and silently skips any file that does not match the expected layout.
    ''' A missing line makes ReadLine return Nothing and Trim throw, which the outer Catch swallows.
    ''' A second category with a name already in use makes Categories.Add throw the same way, so
    ''' that file is dropped.
    ''' </summary>
    Private Sub LoadFile(ByVal libfilename As String)
        Dim Filename As String
        Dim Ligne As String

        Dim sr As StreamReader
        Try
            sr = New StreamReader(libfilename, Encoding.UTF8)
        Catch ex As Exception
            Exit Sub
        End Try
        Try
            Ligne = sr.ReadLine
            Ligne = Ligne.Trim()
            If Ligne <> "Description {" Then
                sr.Close()
                Exit Sub
            End If
            Filename = sr.ReadLine()
            Filename = Filename.Trim()

            ' Order of description
            '        Description {
            '     <name>
            '    Sounds
            '   <Read_Only>
            '    <thumbnail>       
            ' }

            Ligne = sr.ReadLine()
            Ligne = Ligne.Trim()

            If InStr(Ligne, "Sounds") <= 0 Then
                sr.Close()
                Exit Sub
            End If

            Dim ro As Object = True
            Dim bRemovable As Object = False
            Ligne = sr.ReadLine()
            Ligne = Ligne.Trim()
            ' Flags line: the default is read-only and not removable. "Read_Write" and "Removable"
            ' anywhere in the line switch each flag, so "Read_Write Removable" gives a writable,
            ' removable category.
            If InStr(Ligne, "Read_Write") <> 0 Then
                ro = False
            End If
            If InStr(Ligne, "Removable") <> 0 Then
                bRemovable = True
            End If

            Ligne = sr.ReadLine()
            Ligne = Ligne.Trim()
            ' A header with no thumbnail line ends here, so the closing brace is stored as NULL
            ' rather than as a path.
            If Ligne = "}" Then
                Ligne = "NULL"
            End If

            Ligne = lmutil.FileToAbsolutePath(apppath, Ligne)

            ' Skips the rest of the header up to the sound block. If "Sounds {" is missing or is
            ' the last line, EndOfStream is true and the file is ignored.
            While Not sr.EndOfStream
                If sr.ReadLine().Trim() = "Sounds {" Then Exit While
            End While
            If sr.EndOfStream Then
                sr.Close()
                Exit Sub
            End If

            Dim Categ As New Categorie
            Categ.name = Filename
            Categ.read_only = ro
            Categ.removable = bRemovable
            Categ.Filename = libfilename
            Categ.Thumbnail = Ligne
            Categ.ListObjects = New Collection
            Categories.Add(Categ, Filename)

            Dim pb As LibSound
            ' Each entry is three lines: a description (NULL meaning empty), a file path relative
            ' to apppath, and a separator line. A "}" in place of the description or the separator
            ' ends the block.
            While Not sr.EndOfStream
                pb = New LibSound

                Ligne = sr.ReadLine()
                Ligne = Ligne.Trim()
                If Ligne = "}" Then Exit While
                pb.Description = Ligne
                If pb.Description = "NULL" Then
                    pb.Description = ""
                End If
                pb.Filename = lmutil.FileToAbsolutePath(apppath, sr.ReadLine().Trim())
                Categ.ListObjects.Add(pb)

                Try
                    Ligne = sr.ReadLine()
                    Ligne = Ligne.Trim()
                    If Ligne = "}" Then Exit While
                Catch ex As Exception
                    Exit While
                End Try
            End While
        Catch ex As Exception

        End Try
        sr.Close()

    End Sub


    ''' <summary>
    ''' Rebuilds Categories from scratch. default.lml is loaded first so it heads the list, and any
    ''' later file whose name ends in default.lml is skipped so it is not loaded twice.
    ''' </summary>
    Private Sub LoadLibFiles()
        Categories = New Collection

        LoadFile(apppath & "Lib\default.lml")

        Dim files() As String
        Try
            files = Directory.GetFiles(apppath & "Lib\", "*.lml")
            Dim Ficname As String

            For Each Ficname In files
                If Ficname.ToLower.EndsWith("default.lml") Then        ' Already parse
                    Continue For
                End If
                LoadFile(Ficname)
            Next
        Catch
        End Try

        ' Stores the upper bound; for example, 3 library files give 2, which is the value
        ' Timer1_Tick compares.
        NbLML = UBound(files)
    End Sub

    ''' <summary>
    ''' Writes each writable category back to the file it came from, in the layout LoadFile reads;
    ''' read-only categories are never rewritten. Empty descriptions become NULL and sound paths are
    ''' made relative to apppath again, so a load/save round trip keeps the file readable.
    ''' </summary>
    Private Sub SaveLibFiles()
        If Categories Is Nothing Then Exit Sub

        Dim Categ As Categorie
        For Each Categ In Categories
            Dim Filename As String
            Dim nl As Integer
            Dim i As Integer

            If Categ.read_only Then Continue For
            Dim ficname As String = Categ.Filename

            Dim sw As New StreamWriter(ficname, False, Encoding.UTF8)
            sw.Write("Description {" + vbCrLf)
            sw.Write(Categ.name + vbCrLf)
            sw.Write("Sounds" + vbCrLf)
            If Categ.removable Then
                ' Only writable categories reach this point, so the flags line always starts with
                ' Read_Write.
                sw.Write("Read_Write Removable" + vbCrLf)
            Else
                sw.Write("Read_Write" + vbCrLf)
            End If

            sw.Write(Categ.Thumbnail + vbCrLf)
            sw.Write("}" + vbCrLf + vbCrLf)

            sw.Write("Sounds {" + vbCrLf)
            nl = Categ.ListObjects.Count()

            For i = 1 To nl
                Dim pb As LibSound
                pb = Categ.ListObjects.Item(i)
                If pb.Description = "" Then
                    sw.Write("NULL" + vbCrLf)
                Else
                    sw.Write(pb.Description + vbCrLf)
                End If

                Filename = lmutil.FileToRelatifPath(apppath, pb.Filename)
                sw.Write(Filename + vbCrLf)
                ' Blank separator line that LoadFile reads and discards after each filename.
                sw.Write(vbCrLf)
            Next
            sw.Write("}" + vbCrLf)
            sw.Close()
        Next
    End Sub


    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click
        SaveWindowState()
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Exactly one sound must be selected. The file is copied into the document's Sounds folder. On
    ''' failure SoundSelect is cleared and the dialog stays open; otherwise SoundSelect gets the
    ''' copied path and the library description.
    ''' </summary>
    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOK.Click
        ' Recupere son selectionné et copie le dans le dossier document
        If ListView.SelectedIndices.Count <> 1 Then
            MsgBox(m_ResMan.GetString("RES_MUST_SINGLE_SEL"), _
                   MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, _
                    m_ResMan.GetString("RES_ERROR"))
            Exit Sub
        End If

        SaveWindowState()

        Dim lvi As ListViewItem = ListView.SelectedItems(0)
        If lvi IsNot Nothing Then
            Dim sou As LibSound = lvi.Tag
            Dim vh As VBHelpers = New VBHelpers()
            Dim NewDestImgFilename As String
            Dim CR As Boolean = vh.CopyFileSrcToDest(Me.Parent, _
                                                     m_kernel, "Sounds", _
                                                     sou.Filename, _
                                                     NewDestImgFilename)
            If Not CR Then
                SoundSelect = Nothing
                Exit Sub
            End If

            SoundSelect = New LibSound
            SoundSelect.Filename = NewDestImgFilename
            SoundSelect.Description = sou.Description
        End If
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub ListBoxCategories_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBoxCategories.SelectedIndexChanged
        butPlay.Enabled = False
        butStop.Enabled = False

        UpdateListView()
    End Sub

    Private Sub ListView_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView.SelectedIndexChanged
        ' Stops any sound still playing before the selection moves. Play is enabled only when
        ' exactly one item is selected.
        If butStop.Enabled Then
            butStop_Click(Nothing, Nothing)
        End If
        If ListView.SelectedItems.Count = 0 Then
            butPlay.Enabled = False
            butStop.Enabled = False
        Else
            butPlay.Enabled = ListView.SelectedItems.Count = 1
            butStop.Enabled = False
        End If
    End Sub

    Private Sub ListView_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView.DoubleClick
        butOK_Click(Nothing, Nothing)
    End Sub

    Private Sub butPlay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPlay.Click
        If ListView.SelectedItems.Count = 0 Then Exit Sub
        Dim lvi As ListViewItem = ListView.SelectedItems(0)
        If lvi Is Nothing Then Exit Sub

        Dim sou As LibSound = lvi.Tag
        m_sound.LMPlaySound(sou.Filename)
        butPlay.Enabled = False
        butStop.Enabled = True
    End Sub

    Private Sub butStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butStop.Click
        m_sound.LMStopSound()
        butPlay.Enabled = True
        butStop.Enabled = False
    End Sub

    ''' <summary>
    ''' Resets the buttons the same way as Stop once playback has ended.
    ''' </summary>
    Private Sub OnSoundTerminate()
        m_sound.LMStopSound()
        butPlay.Enabled = True
        butStop.Enabled = False
    End Sub

    Private Sub ListView_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.LabelEditEventArgs) Handles ListView.AfterLabelEdit
        ' Label is Nothing when the edit is cancelled. Otherwise the new text updates the
        ' in-memory LibSound, which SaveLibFiles writes out for writable categories.
        If e.Label Is Nothing Then Exit Sub
        Dim sou As LibSound = ListView.Items(e.Item).Tag
        sou.Description = e.Label
    End Sub

    Private Sub ListView_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView.KeyDown
        Dim unLVI As Windows.Forms.ListViewItem

        Select Case e.KeyCode
            ' Ctrl+A selects every item in the sound list.
            Case Keys.A
                If e.Control Then
                    For Each unLVI In ListView.Items
                        unLVI.Selected = True
                    Next
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Escape and Enter are routed to Cancel and OK. Returning True marks the key as handled, so no
    ''' other control processes it.
    ''' </summary>
    Protected Overrides Function ProcessDialogKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If keyData = Keys.Escape Then
            butCancel_Click(Nothing, Nothing)
            Return True
        ElseIf keyData = Keys.Enter Then
            butOK_Click(Nothing, Nothing)
            Return True
        Else
            Return MyBase.ProcessDialogKey(keyData)
        End If
    End Function


    ''' <summary>
    ''' Set while LoadWindowState applies saved values. Changing Width or Height raises SizeChanged,
    ''' which would otherwise save half-restored values back to the registry.
    ''' </summary>
    Dim m_loadingReg As Boolean = False

    Public Function SaveWindowState()
        If m_kernel Is Nothing Then Exit Function
        If m_loadingReg Then Exit Function
        Dim RegKey As String
        Dim Key As RegistryKey
        Dim regbase As String

        m_kernel.GetRegKeyBase(regbase)
        RegKey = regbase + "Environnement\LibSon"

        Key = Registry.CurrentUser.OpenSubKey(RegKey, True)

        If Key Is Nothing Then
            Key = Registry.CurrentUser.CreateSubKey(RegKey)
            If Key Is Nothing Then Exit Function
        End If

        ' Stores Manual so the next load uses the saved X and Y instead of centering the window.
        Key.SetValue("StartPosition", CInt(System.Windows.Forms.FormStartPosition.Manual))

        Key.SetValue("WindowState", CInt(Me.WindowState))
        ' Size and position are saved only in the Normal state, so a maximized or minimized window
        ' does not overwrite the restore bounds.
        If Me.WindowState = FormWindowState.Normal Then
            Key.SetValue("Width", Me.Width)
            Key.SetValue("Height", Me.Height)
            Key.SetValue("X", Me.Location.X)
            Key.SetValue("Y", Me.Location.Y)
        End If

        Key.SetValue("SplitPosition", Me.Splitter1.SplitPosition)
        Key.Close()

    End Function

    Public Function LoadWindowState()
        If m_kernel Is Nothing Then Exit Function
        m_loadingReg = True
        Dim Key As RegistryKey
        Dim RegKey As String
        Dim regbase As String

        m_kernel.GetRegKeyBase(regbase)
        RegKey = regbase + "Environnement\LibSon"
        Key = Registry.CurrentUser.OpenSubKey(RegKey, True)

        ' No saved values exist yet, so the dialog is centered on its parent and an empty key is
        ' created for later saves.
        If Key Is Nothing Then
            Me.StartPosition = FormStartPosition.CenterParent
            Key = Registry.CurrentUser.CreateSubKey(RegKey)
            If Key Is Nothing Then
                m_loadingReg = False
                Exit Function
            End If
        End If
        Me.StartPosition = Key.GetValue("StartPosition", FormStartPosition.CenterParent)

        Me.Width = CInt(Key.GetValue("Width", Me.Width))
        Me.Height = CInt(Key.GetValue("Height", Me.Height))

        Me.Location = New Point(Key.GetValue("X", Me.Location.X), _
        CInt(Key.GetValue("Y", Me.Location.Y)))

        Me.Splitter1.SplitPosition = CInt(Key.GetValue("SplitPosition", Me.Splitter1.SplitPosition))

        ' WindowState is applied last, so the Normal bounds above are set before any maximize.
        Me.WindowState = CInt(Key.GetValue("WindowState", FormWindowState.Normal))
        Key.Close()

        m_loadingReg = False
    End Function

    Private Sub FormSelectSound_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        Me.SaveWindowState()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles Timer1.Tick
        If m_kernel Is Nothing Then
            Exit Sub
        End If

        ' No refresh happens until apppath is set, since the library folder path is built from it.
        If apppath = "" Then
            Exit Sub
        End If

        Dim files() As String
        files = Directory.GetFiles(apppath & "Lib\", "*.lml")

        ' Only a change in the file count triggers a reload. Writable categories are saved before
        ' RefreshDlg rebuilds Categories, so label edits made in the dialog are kept.
        If NbLML = UBound(files) Then Exit Sub

        NbLML = UBound(files)

        SaveLibFiles()
        RefreshDlg()
    End Sub
End Class
