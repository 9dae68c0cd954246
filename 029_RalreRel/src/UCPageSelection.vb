' Lets the user pick a page file (.pag) from folders under the kernel's scenario path. Init stores
' the kernel and fills the folder combo box with ".\" plus each immediate subfolder that holds
' .pag files. Changing the folder rebuilds the list view with thumbnails and titles read from each
' file. Selecting one item stores its full path as PageName and raises SelectionChanged, while
' setting PageName selects the matching folder and item. Disabling the control empties both lists,
' and enabling it runs Init again with the kernel it already holds.
Imports LMUtilRes9
Imports System.IO

Public Class UCPageSelection
    Inherits System.Windows.Forms.UserControl

    Private m_kernel As LMHypKernelWrp9.CLMKernel
    Private lmutil As LMUtilCOM9.CLMUtil = New LMUtilCOM9.CLMUtilClass
    Private m_ResMan As New Resources.ResourceManager("RalreRel.strings", Me.GetType.Assembly)

    Public Sub New()
        MyBase.New()
        Me.InitializeComponent()
    End Sub

    Public Event DoubleClick()
    Public Event SelectionChanged()
    Private m_pagename As String

    Public Property PageName() As String
        Get
            Return m_pagename
        End Get
        Set(ByVal Value As String)
            ' Nothing or an empty string leaves the current page name unchanged.
            If Value Is Nothing Then Exit Property
            If Value = "" Then Exit Property
            m_pagename = Value
            Try
                Dim fi As FileInfo = New FileInfo(Value)
                Dim di As DirectoryInfo = New DirectoryInfo(fi.DirectoryName)
                Try
                    ' Builds the folder text in the same ".\" plus third-character-onward form
                    ' that ProcessDirectory uses for the combo items. Any exception here or in the
                    ' loop is swallowed, and m_pagename keeps the new value.
                    ComboBoxFolder.Text = ".\" & Mid(lmutil.FileToRelatifPath(m_kernel.ScnPath, di.FullName), 3)
                    For i As Object = 0 To ListView.Items.Count - 1
                        Dim item As ListViewItem = ListView.Items(i)
                        ' Tags hold full .pag paths, so only the item whose path equals Value ends
                        ' up selected.
                        If item.Tag = Value Then
                            item.Selected = True
                        Else
                            item.Selected = False
                        End If
                    Next
                Catch ex As Exception

                End Try
            Catch ex As Exception

            End Try
        End Set
    End Property
    Public Sub Init(ByVal kernel As LMHypKernelWrp9.CLMKernel)
        m_kernel = kernel
        UpdateFolderList()
        If ComboBoxFolder.Items.Count > 0 Then
            Try
                ' Tries the ".\Pages" folder first. If that throws, or the text matches no item,
                ' index 0 (the root entry) is selected instead.
                ComboBoxFolder.Text = ".\Pages"
            Catch ex As Exception
                ComboBoxFolder.SelectedIndex = 0
            End Try
            If ComboBoxFolder.SelectedIndex < 0 Then ComboBoxFolder.SelectedIndex = 0
        End If
    End Sub


    Public Sub ProcessDirectory(ByVal targetDirectory As String)
        ' Only direct subfolders are scanned, not nested ones. A folder appears only if it
        ' directly contains at least one .pag file.
        Dim fileEntries As String() = Directory.GetDirectories(targetDirectory)
        For Each fileName As String In fileEntries
            Dim di As DirectoryInfo = New DirectoryInfo(fileName)
            Dim path() As String = Directory.GetFiles(fileName, "*.pag")
            If path.Length > 0 Then
                Dim rel As String = lmutil.FileToRelatifPath(m_kernel.ScnPath, fileName)
                ComboBoxFolder.Items.Add(".\" & Mid(rel, 3))
            End If
        Next
    End Sub

    Public Sub UpdateFolderList()
        If m_kernel Is Nothing Then Exit Sub
        ComboBoxFolder.Items.Clear()
        ComboBoxFolder.BeginUpdate()
        ' The root entry is always first, so index 0 exists whenever the kernel is set.
        ComboBoxFolder.Items.Add(".\")
        ProcessDirectory(m_kernel.ScnPath)
        ComboBoxFolder.EndUpdate()
    End Sub

    Public Sub UpdateListView()
        If m_kernel Is Nothing Then Exit Sub
        Dim fiexe As FileInfo = New FileInfo(Application.ExecutablePath)
        Dim path As String = fiexe.Directory.FullName & "\"
        ' ***** Affecte l'image par défaut
        Dim defaultpic As CBmp = New CBmp(path & "Lib\Materials\Pages\notfound.bmp")
        ImageList.Images.Clear()
        ListView.Clear()
        If ComboBoxFolder.SelectedIndex < 0 Then
            Exit Sub
        End If
        ' Turns the relative combo entry back into an absolute folder path.
        Dim sfolder = lmutil.FileToAbsolutePath(m_kernel.ScnPath, ComboBoxFolder.Items.Item(ComboBoxFolder.SelectedIndex))
        Dim listpag As String()
        Dim pag As String
        Try
            ' A missing or unreadable folder leaves the view empty.
            listpag = Directory.GetFiles(sfolder, "*.pag")
        Catch
            Exit Sub
        End Try

        ListView.BeginUpdate()
        ' With more than 100 pages the view becomes a details list with one 500-pixel column, and
        ' every item gets the default image. For example, 101 files skip thumbnail loading, while
        ' 100 files still show large icons with thumbnails.
        If listpag.Count > 100 Then
            ListView.View = View.Details
            ListView.Columns.Clear()
            ListView.Columns.Add("File", 500, HorizontalAlignment.Left)
        Else
            ListView.View = View.LargeIcon
            ListView.Columns.Clear()
        End If
        For Each pag In listpag
            Dim fi As FileInfo = New FileInfo(pag)
            Dim pagebasename As String = Mid(fi.Name, 1, Len(fi.Name) - Len(fi.Extension))
            ' Thumbnails sit beside the page as "~tn_" plus the base name. For example,
            ' "Intro.pag" looks for "~tn_Intro.png" and then "~tn_Intro.gif".
            Dim filenametn As String = fi.DirectoryName & "\~tn_" & pagebasename & ".png"
            If Not File.Exists(filenametn) Then
                filenametn = fi.DirectoryName & "\~tn_" & pagebasename & ".png"
                If Not File.Exists(filenametn) Then
                    filenametn = fi.DirectoryName & "\~tn_" & pagebasename & ".gif"
                End If
            End If

            If listpag.Count <= 100 Then
                If File.Exists(filenametn) Then
                    Dim thumb As CBmp = New CBmp(filenametn)
                    ImageList.Images.Add(thumb.GetCopyBitmap)
                Else
                    ImageList.Images.Add(defaultpic.GetCopyBitmap)
                End If
            Else
                ImageList.Images.Add(defaultpic.GetCopyBitmap)
            End If

            Dim srText As StreamReader = New StreamReader(fi.FullName, System.Text.Encoding.UTF8)
            Dim line As String
            Dim title As String = ""
            ' Reads the whole file, so the title comes from the line after the last "PAGE {" line.
            ' A title of "NULL" means no title.
            Do While (srText.Peek() <> -1)
                line = srText.ReadLine()
                If line = "PAGE {" Then
                    title = srText.ReadLine()
                    If title = "NULL" Then title = ""
                End If
            Loop
            srText.Close()
            title = title & " (" & fi.Name & ")"
            ' For example, a title line "TT:Home" in Home.pag is shown as "Home (Home.pag)". The
            ' "TT:" removal also applies to the file name part.
            Dim lvi As ListViewItem = ListView.Items.Add(title.Replace("TT:", ""))
            lvi.Tag = pag
            ' Exactly one image is added per file before its item, so the last image index belongs
            ' to this item.
            lvi.ImageIndex = ImageList.Images.Count - 1
        Next
        ListView.EndUpdate()
    End Sub

    Private Sub ComboBoxFolder_SelectedIndexChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxFolder.SelectedIndexChanged
        If m_kernel Is Nothing Then Exit Sub
        UpdateListView()
    End Sub

    Private Sub ListView_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView.SelectedIndexChanged
        ' A multiple selection or a cleared selection neither updates PageName nor raises
        ' SelectionChanged.
        If ListView.SelectedIndices.Count <> 1 Then Exit Sub
        Dim lvi As ListViewItem = ListView.SelectedItems(0)
        If lvi Is Nothing Then Exit Sub
        m_pagename = lvi.Tag
        RaiseEvent SelectionChanged()
    End Sub

    Private Sub ListView_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView.DoubleClick
        RaiseEvent DoubleClick()
    End Sub

    Protected Overrides Sub OnEnabledChanged(ByVal e As EventArgs)
        If Not Enabled Then
            ComboBoxFolder.Items.Clear()
            ImageList.Images.Clear()
            ListView.Clear()
        Else
            ' Rebuilds the folder list and reselects a folder. Nothing is rebuilt if no kernel has
            ' been set yet.
            Init(m_kernel)
        End If
        MyBase.OnEnabledChanged(e)
    End Sub
End Class
