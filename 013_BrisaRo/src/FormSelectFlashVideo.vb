' Shows a dialog that lists videos grouped into categories, reads those categories from ".lml"
' text libraries in the application's Lib folder, and returns the user's pick after a helper
' copies the file. On first activation every library is parsed into Categories and the category
' list is filled. Each category change rebuilds the thumbnail image list and then the list items,
' whose image indexes depend on matching entry order. Writable libraries are rewritten when the
' dialog closes and when a timer sees the number of library files change, and a reload follows
' that timer save. Window bounds, state and splitter position are kept in the current user's
' registry under a key built from the kernel's base path.
Imports LMUtilCOM9
Imports RalreRel
Imports Microsoft.Win32
Imports System.IO
Imports System.Text
Imports System.Reflection
Imports System.Resources

Public Class FormSelectFlashVideo
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New(ByVal kern As LMHypKernelWrp9.CLMKernel)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        m_kernel = kern
        ' The kernel is stored before this call because LoadWindowState exits when m_kernel is
        ' Nothing. The call also needs the designer controls, such as Splitter1, which
        ' InitializeComponent has already created.
        LoadWindowState()

        If m_kernel.isjQueryMobileVersion() Then
            Dim file As FileInfo = New FileInfo((System.Windows.Forms.Application.ExecutablePath))
            ' The icon file is looked up in the executable's own folder.
            Me.Icon = New System.Drawing.Icon(file.Directory.FullName + "\mobile.ico")
        End If

        Call VBHelpers.LMInitControls(Me.Controls, m_kernel)

    End Sub

#End Region

    ''' <summary>
    ''' The third line of a library's description block must contain this text for LoadFile to
    ''' accept the file, and SaveLibFiles writes it back on that line.
    ''' </summary>
    Const Identifier = "FlashVideos"
    ''' <summary>
    ''' Holds UBound of the last Lib\*.lml listing, which is the file count minus one. Timer1_Tick
    ''' compares against it to notice added or removed libraries.
    ''' </summary>
    Private NbLML As Integer
    Private m_blnInitDone As Boolean = False
    Private m_kernel As LMHypKernelWrp9.CLMKernel
    ''' <summary>
    ''' A 1-based Visual Basic Collection keyed by category name, filled in the same order as
    ''' ListBoxCategories. List index i therefore maps to Categories.Item(i + 1).
    ''' </summary>
    Public Categories As Collection
    Public Class LibFlashVideo
        Public Description As String
        Public Thumbnail As String
        Public Filename As String
    End Class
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
    ''' The result read by the caller after OK. It holds the copied file path and the description,
    ''' and is set to Nothing when the copy fails.
    ''' </summary>
    Public FlashVideoSelect As LibFlashVideo
    Private apppath As String
    Private lmutil As New CLMUtil
    Private m_ResMan As New ResourceManager("BrisaRo.strings", Me.GetType.Assembly)
    ''' <summary>
    ''' Set while LoadWindowState applies saved values. Changing Width or Height raises SizeChanged,
    ''' which would otherwise save half-restored bounds.
    ''' </summary>
    Private m_loadingReg As Boolean = False

    Protected Overrides Sub OnActivated(ByVal e As System.EventArgs)
        ' Loading runs on the first activation only. apppath is set here rather than in the
        ' constructor, and Timer1_Tick does nothing while it is still empty.
        If m_blnInitDone Then Exit Sub

        Dim file As FileInfo = New FileInfo((System.Windows.Forms.Application.ExecutablePath))
        apppath = file.Directory.FullName & "\"

        LoadLibFiles()
        UpdateListCategories()
        m_blnInitDone = True
    End Sub

    ''' <summary>
    ''' The image list and list view are rebuilt explicitly so they match the reloaded Categories
    ''' whether or not a selection event fired during UpdateListCategories.
    ''' </summary>
    Private Sub RefreshDlg()
        LoadLibFiles()
        UpdateListCategories()
        BuildImageList()
        UpdateListView()
    End Sub

    Private Sub BuildImageList()

        ' Images are added in the category's entry order, so the image at index i - 1 belongs to
        ' entry i. UpdateListView relies on this when it sets ImageIndex.
        ImageList.Images.Clear()

        If Me.ListBoxCategories.SelectedIndex > -1 Then


            Dim cat As Categorie
            cat = Me.Categories.Item(Me.ListBoxCategories.SelectedIndex + 1)
            Dim i
            Dim CurObj As LibFlashVideo
            Dim Pict As System.Drawing.Bitmap
            For i = 1 To cat.ListObjects.Count
                CurObj = CType(cat.ListObjects.Item(i), LibFlashVideo)
                ' An empty thumbnail, or one that fails to load, falls back to notfound.bmp under
                ' Lib\Materials\FlashVideos.
                If CurObj.Thumbnail = "" Then
                    System.GC.WaitForPendingFinalizers()
                    Pict = System.Drawing.Image.FromFile(Me.apppath & "Lib\Materials\FlashVideos\notfound.bmp")
                Else
                    Try
                        System.GC.WaitForPendingFinalizers()
                        Pict = System.Drawing.Image.FromFile(CurObj.Thumbnail)
                    Catch ex As Exception
                        System.GC.WaitForPendingFinalizers()
                        Pict = System.Drawing.Image.FromFile(Me.apppath & "Lib\Materials\FlashVideos\notfound.bmp")
                    End Try
                End If
                ' The list keeps a thumbnail copy at the bitmap's full size, so the bitmap opened
                ' by Image.FromFile can be disposed and its file released.
                ImageList.Images.Add(Pict.GetThumbnailImage(Pict.Size.Width, Pict.Size.Height, Nothing, IntPtr.Zero))
                Pict.Dispose()
                Pict = Nothing
            Next

        End If

    End Sub

    Private Sub UpdateListCategories()

        ListBoxCategories.Items.Clear()
        ListBoxCategories.BeginUpdate()

        Dim cat As Categorie
        Dim LastCat As String

        For Each cat In Me.Categories
            ListBoxCategories.Items.Add(cat.name)
        Next

        ListBoxCategories.EndUpdate()

        ' Reselects the category name stored under the "LMLDescription" application data. If no
        ' item matches, nothing is selected and the first category is chosen instead. Either
        ' selection raises SelectedIndexChanged, which fills the image list and the list view.
        m_kernel.GetApplicationData("LMLDescription", LastCat)

        ListBoxCategories.SelectedItem = LastCat

        If ListBoxCategories.Items.Count > 0 And ListBoxCategories.SelectedIndex < 0 Then
            ListBoxCategories.SelectedIndex = 0
        End If

    End Sub

    Private Sub UpdateListView()

        ListView.Items.Clear()

        ' ImageIndex = i - 1 assumes BuildImageList has just run for this same category.
        If Me.ListBoxCategories.SelectedIndex < 0 Then Exit Sub

        Dim cat As Categorie

        Dim flashVideo As LibFlashVideo
        cat = Me.Categories.Item(Me.ListBoxCategories.SelectedIndex + 1)
        Dim item As ListViewItem

        Me.ListView.BeginUpdate()

        For i As Integer = 1 To cat.ListObjects.Count
            flashVideo = CType(cat.ListObjects.Item(i), LibFlashVideo)
            item = ListView.Items.Add(flashVideo.Description)
            item.Tag = flashVideo
            item.ImageIndex = i - 1
        Next

        Me.ListView.EndUpdate()

    End Sub

    ''' <summary>
    ''' Reads one library laid out as "Description {", the category name, a line containing
    ''' Identifier, and an access line. The access line makes the category writable when it contains
    ''' Read_Write and removable when it contains Removable. Next come a thumbnail line, then a
    ''' "FlashVideos {" header, then groups of description, thumbnail, file path and a separator,
    ''' ended by "}". A file that cannot be opened is skipped silently.
    ''' </summary>
    Private Sub LoadFile(ByVal libfilename As String)
        Dim s As String
        Dim res As Integer
        Dim rdr As StreamReader
        Dim catName As String
        Dim thumb As String

        Try
            rdr = New StreamReader(libfilename, System.Text.Encoding.UTF8)
        Catch ex As Exception
            Exit Sub
        End Try

        Try
            s = rdr.ReadLine.Trim 'Ligne "Description {"

            If s = "Description {" Then
                catName = rdr.ReadLine.Trim 'Categorie
                s = rdr.ReadLine.Trim 'Flash Videos
                res = InStr(s, Me.Identifier)
                If res > 0 Then
                    Dim objcategorie As Categorie
                    Dim read_only As Boolean = True
                    Dim removable As Boolean = False
                    s = rdr.ReadLine.Trim 'Read Write ou read_only
                    If InStr(s, "Read_Write") Then
                        read_only = False
                    End If
                    If InStr(s, "Removable") Then
                        removable = True
                    End If
                    thumb = rdr.ReadLine.Trim 'Thumbnail descriptif
                    ' A block with no thumbnail line gives "}" here, which is replaced by the NULL
                    ' marker before path conversion.
                    If thumb = "}" Then thumb = "NULL"
                    thumb = lmutil.FileToAbsolutePath(Me.apppath, thumb)
                    Do Until rdr.EndOfStream
                        s = rdr.ReadLine.Trim
                        If s = "FlashVideos {" Then Exit Do
                    Loop
                    ' With no "FlashVideos {" header, no category is added for this file.
                    If rdr.EndOfStream Then 'pas de vidéos
                        rdr.Close()
                        Exit Sub
                    End If

                    objcategorie = New Categorie
                    objcategorie.name = catName
                    objcategorie.read_only = read_only
                    objcategorie.removable = removable
                    objcategorie.Filename = libfilename
                    objcategorie.Thumbnail = thumb
                    objcategorie.ListObjects = New Collection

                    ' The Collection key is the category name, so a second library with an already
                    ' loaded name throws here. The outer Catch then skips that library. Because
                    ' default.lml is loaded first, its categories win such clashes.
                    Me.Categories.Add(objcategorie, catName)

                    Do Until rdr.EndOfStream
                        Dim objflashvideo As New LibFlashVideo
                        s = rdr.ReadLine.Trim
                        ' A "}" in the description or thumbnail position ends the entry list
                        ' without adding a partial entry.
                        If s = "}" Then Exit Do

                        objflashvideo.Description = s
                        ' "NULL" stands for an empty description or thumbnail, and SaveLibFiles
                        ' writes empty values back as "NULL".
                        If objflashvideo.Description = "NULL" Then objflashvideo.Description = ""

                        s = rdr.ReadLine.Trim
                        If s = "}" Then Exit Do

                        objflashvideo.Thumbnail = s
                        If objflashvideo.Thumbnail = "NULL" Then objflashvideo.Thumbnail = ""
                        objflashvideo.Thumbnail = lmutil.FileToAbsolutePath(Me.apppath, objflashvideo.Thumbnail)

                        objflashvideo.Filename = lmutil.FileToAbsolutePath(Me.apppath, rdr.ReadLine.Trim)
                        objcategorie.ListObjects.Add(objflashvideo)
                        Try
                            ' Reads the blank separator after each entry. At end of stream
                            ' ReadLine returns Nothing, so Trim throws and the loop ends.
                            s = rdr.ReadLine.Trim
                            If s = "}" Then Exit Do
                        Catch ex As Exception
                            Exit Do
                        End Try
                    Loop
                End If
            End If
        Catch ex As Exception
        End Try
        rdr.Close()

    End Sub

    Private Sub LoadLibFiles()
        Dim FileName As String
        Dim Files() As String
        Me.Categories = New Collection

        ' default.lml is loaded first so its category heads the list. The loop below skips any
        ' name ending in "default.lml", compared without case.
        FileName = Me.apppath & "Lib\default.lml"

        LoadFile(FileName)

        Try
            Files = System.IO.Directory.GetFiles(Me.apppath & "Lib\", "*.lml")
            For Each FileName In Files
                If FileName.ToLower.EndsWith("default.lml") Then
                Else
                    LoadFile(FileName)
                End If
            Next
        Catch ex As Exception

        End Try

        ' For example, three library files give NbLML = 2.
        Me.NbLML = UBound(Files)

    End Sub

    Private Sub SaveLibFiles()

        If Me.Categories Is Nothing Then Exit Sub

        Dim max As Integer
        Dim i As Integer
        Dim filename As String
        Dim cat As Categorie
        Dim Pict As LibFlashVideo
        Dim lib_name As String
        Dim s As String
        Dim LibFile As System.IO.StreamWriter

        For Each cat In Me.Categories
            ' Only writable categories whose library file still exists are rewritten, in the
            ' layout LoadFile reads. That is why the access line always begins with Read_Write.
            If cat.read_only = False AndAlso File.Exists(cat.Filename) Then
                lib_name = cat.Filename
                filename = lib_name
                LibFile = New System.IO.StreamWriter(filename, False, System.Text.Encoding.UTF8)
                LibFile.Write("Description {" & vbCrLf)
                LibFile.Write(cat.name & vbCrLf)
                LibFile.Write(BrisaRo.FormSelectFlashVideo.Identifier & vbCrLf)
                If cat.removable Then
                    LibFile.Write("Read_Write Removable" & vbCrLf)
                Else
                    LibFile.Write("Read_Write" & vbCrLf)
                End If
                LibFile.Write(cat.Thumbnail & vbCrLf)
                LibFile.Write("}" & vbCrLf & vbCrLf)
                LibFile.Write("FlashVideos {" & vbCrLf)

                max = cat.ListObjects.Count
                For i = 1 To max
                    Pict = CType(cat.ListObjects.Item(i), LibFlashVideo)
                    If Pict.Description = "" Then
                        LibFile.Write("NULL" & vbCrLf)
                    Else
                        LibFile.Write(Pict.Description & vbCrLf)
                    End If
                    If Pict.Thumbnail = "" Then
                        LibFile.Write("NULL" & vbCrLf)
                    Else
                        ' Entry paths are written relative to apppath, the reverse of the absolute
                        ' conversion done in LoadFile.
                        s = lmutil.FileToRelatifPath(Me.apppath, Pict.Thumbnail)
                        LibFile.Write(s & vbCrLf)
                    End If
                    s = lmutil.FileToRelatifPath(Me.apppath, Pict.Filename)
                    LibFile.Write(s & vbCrLf)
                    ' The blank line is the separator that LoadFile reads after each entry's file
                    ' path.
                    LibFile.Write(vbCrLf)
                Next
                LibFile.Write("}" & vbCrLf)
                LibFile.Close()
            End If
        Next

    End Sub

    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click

        SaveWindowState()
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOK.Click
        ' Ctrl+A can select several items, but exactly one is required.
        If Me.ListView.SelectedIndices.Count <> 1 Then
            MsgBox(m_ResMan.GetString("RES_MUST_SINGLE_SEL"), MsgBoxStyle.Exclamation, m_ResMan.GetString("RES_ERROR"))
            Exit Sub
        End If

        SaveWindowState()

        Dim lvItem As ListViewItem = Me.ListView.SelectedItems(0)

        If lvItem IsNot Nothing Then
            Dim objFlash As LibFlashVideo = lvItem.Tag
            Dim lmcreator As New VBHelpers
            Dim NewFile As String
            ' The helper copies the chosen video under the kernel's "Videos" destination and
            ' returns the new path in NewFile. On failure the dialog stays open with no result.
            If lmcreator.CopyFileSrcToDest(Me.Parent, Me.m_kernel, "Videos", objFlash.Filename, NewFile) = False Then Me.FlashVideoSelect = Nothing : Exit Sub
            Me.FlashVideoSelect = New LibFlashVideo
            Me.FlashVideoSelect.Filename = NewFile
            Me.FlashVideoSelect.Description = objFlash.Description
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub FormSelectFlashVideo_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        ' The timer is stopped first so a timer reload cannot run during or after the final save.
        ' The save also persists descriptions renamed in the list.
        Me.Timer1.Stop()
        SaveLibFiles()
    End Sub

    Private Sub ListBoxCategories_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBoxCategories.SelectedIndexChanged
        ' Order matters: the images must exist before items reference them by index.
        Me.BuildImageList()
        Me.UpdateListView()
    End Sub

    Private Sub ListView_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView.SelectedIndexChanged
        If Me.ListView.SelectedItems.Count = 0 Then Exit Sub
    End Sub

    Private Sub ListView_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView.DoubleClick
        Me.butOK_Click(Nothing, Nothing)
    End Sub

    Private Sub ListView_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.LabelEditEventArgs) Handles ListView.AfterLabelEdit
        ' Label is Nothing when the edit is cancelled. A new description changes only the entry
        ' object and is written by the next SaveLibFiles.
        If e.Label Is Nothing Then Exit Sub
        Dim FlashVideo As LibFlashVideo
        FlashVideo = Me.ListView.Items.Item(e.Item).Tag
        FlashVideo.Description = e.Label
    End Sub

    Private Sub ListView_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView.KeyDown
        Select Case e.KeyCode
            Case Keys.A
                If e.Control Then
                    Dim item As ListViewItem
                    For Each item In Me.ListView.Items
                        item.Selected = True
                    Next
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Escape and Enter are routed to the Cancel and OK handlers from any focused control.
    ''' </summary>
    Protected Overloads Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean
        If keyData = Keys.Escape Then
            Me.butCancel_Click(Nothing, Nothing)
            Return True
        ElseIf keyData = Keys.Enter Then
            Me.butOK_Click(Nothing, Nothing)
            Return True
        Else
            Return MyBase.ProcessDialogKey(keyData)
        End If
    End Function

    Public Function SaveWindowState()
        If m_kernel Is Nothing Then Exit Function
        If m_loadingReg Then Exit Function

        Dim mainkey As RegistryKey
        Dim StrBase As String
        m_kernel.GetRegKeyBase(StrBase)
        ' Both window-state methods use the same key, the kernel's registry base followed by
        ' Environnement\LibFlashVideo.
        StrBase = StrBase & "Environnement\" & "LibFlashVideo"

        mainkey = Registry.CurrentUser.OpenSubKey(StrBase, True)

        If mainkey Is Nothing Then
            mainkey = Registry.CurrentUser.CreateSubKey(StrBase)
            If mainkey Is Nothing Then Exit Function
        End If

        'StartPosition
        mainkey.SetValue("StartPosition", CInt(System.Windows.Forms.FormStartPosition.Manual))
        mainkey.SetValue("WindowState", CInt(Me.WindowState))

        ' Bounds are saved only in the Normal state, so maximized or minimized sizes never replace
        ' the restored ones.
        If WindowState = System.Windows.Forms.FormWindowState.Normal Then
            mainkey.SetValue("Width", Me.Width)
            mainkey.SetValue("Height", Me.Height)
            mainkey.SetValue("X", Location.X)
            mainkey.SetValue("Y", Location.Y)
        End If

        mainkey.SetValue("SplitPosition", Splitter1.SplitPosition)
        mainkey.Close()
    End Function

    Public Function LoadWindowState()
        If m_kernel Is Nothing Then Exit Function
        m_loadingReg = True

        Dim mainkey As RegistryKey
        Dim StrBase As String
        m_kernel.GetRegKeyBase(StrBase)
        StrBase = StrBase & "Environnement\" & "LibFlashVideo"

        mainkey = Registry.CurrentUser.OpenSubKey(StrBase, True)

        If mainkey Is Nothing Then
            ' With no saved key the form centres on its parent. A new key holds no values, so
            ' every GetValue below returns its default.
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            mainkey = Registry.CurrentUser.CreateSubKey(StrBase)
            If mainkey Is Nothing Then m_loadingReg = False : Exit Function
        End If

        Me.StartPosition = mainkey.GetValue(("StartPosition"), System.Windows.Forms.FormStartPosition.CenterParent)
        Me.Width = CType(mainkey.GetValue("Width", Me.Width), Integer)
        Me.Height = CType(mainkey.GetValue("Height", Me.Height), Integer)

        Me.Location = New System.Drawing.Point(CType(mainkey.GetValue("X", Me.Location.X), Integer), CType(mainkey.GetValue("Y", Me.Location.Y), Integer))

        Me.Splitter1.SplitPosition = CType(mainkey.GetValue("SplitPosition", Me.Splitter1.SplitPosition), Integer)
        ' The window state is applied last, after the restored bounds are in place.
        Me.WindowState = mainkey.GetValue("WindowState", System.Windows.Forms.FormWindowState.Normal)
        mainkey.Close()
        m_loadingReg = False
    End Function

    Private Sub FormSelectFlashVideo_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        ' Each resize is saved, except while m_loadingReg is set.
        SaveWindowState()
    End Sub

    ''' <summary>
    ''' Polls the Lib folder and compares only the file count, so replacing one library with another
    ''' does not trigger a reload. On a change, for example from 3 files (NbLML 2) to 4 files
    ''' (UBound 3), in-memory edits are saved first so RefreshDlg does not discard them, and then
    ''' everything is reloaded.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        If m_kernel Is Nothing Then Exit Sub

        If Me.apppath = "" Then Exit Sub

        Dim Files() As String
        Files = IO.Directory.GetFiles(Me.apppath & "Lib\", "*.lml")

        If Me.NbLML = UBound(Files) Then Exit Sub
        Me.NbLML = UBound(Files)

        Me.SaveLibFiles()
        Me.RefreshDlg()

    End Sub

End Class
