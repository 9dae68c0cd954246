' Scans the web folder for files that no scanned page, script or style mentions by name. MountList
' walks the tree from the kernel's WebPath and sorts the files into three collections by
' extension. CheckList then reads each searched file as UTF-8 text and removes every target entry
' whose name occurs in it, so whatever remains was found in no scanned file. m_mustexit lets a
' caller stop either run, and FileCompareEvent reports progress against the total that GetCount
' returns.
Imports LMHypKernelWrp9
Imports LMUtilCOM9

Public Class ClassProcessWebFilesNew

    Private m_kernel As CLMKernel 'temp

    ''' <summary>
    ''' Cancellation flag polled inside the loops; MountList and CheckList clear it on entry, so it
    ''' must be set during a run, for example by a FileCompareEvent handler that DoEvents lets run.
    ''' </summary>
    Public m_mustexit As Boolean
    Public util As New LMUtilCOM9.CLMUtil
    Public m_cfilesToParse As New Collection
    Public m_cfilesToParseAndToFind As New Collection
    Public m_cfilesToFind As New Collection
    Public m_countautodeletefiles As Integer = 0
    Public m_countautodeletefolders As Integer = 0

    Public Sub New(ByVal kernel As CLMKernel)
        MyBase.New()
        m_mustexit = False
        m_kernel = kernel
    End Sub

    ''' <summary>
    ''' Entry in the scan collections: name is the bare file name used for matching, and filename is
    ''' the full path used for reading and by RemoveFileInList; title is not set in this class.
    ''' </summary>
    Public Class CFile
        Public name As String
        Public filename As String
        Public title As String

        Public Overrides Function ToString() As String
            Return title
        End Function
    End Class

    Public Event FileCompareEvent(ByVal filename As String)

    Private Sub TraverseFolders(ByVal startdir As System.IO.DirectoryInfo)
        If Not startdir.Exists Then Exit Sub
        ' These exclusions join WebPath and the folder name directly, so they match only when
        ' WebPath ends with a separator; an excluded folder skips its whole subtree.
        If startdir.FullName = m_kernel.WebPath & "jquery" Then Exit Sub
        If startdir.FullName = m_kernel.WebPath & "jqueryMobile" Then Exit Sub
        If startdir.FullName = m_kernel.WebPath & "admin" Then Exit Sub
        Dim localFileInfo As System.IO.FileInfo

        For Each localFileInfo In startdir.GetFiles
            If m_mustexit Then Exit Sub
            If localFileInfo.Name = "lmplayer.swf" Then Continue For
            If localFileInfo.Name = "sitemap.xml" Then Continue For
            Dim c As New CFile
            c.name = localFileInfo.Name
            c.filename = localFileInfo.FullName
            ' .css, .js, .xml and .blog files are both searched and targets; .htm, .html, .asp and
            ' .php files are only searched; any other file is only a target.
            If IsFileToParseAndToFind(localFileInfo.Extension) Then
                m_cfilesToParseAndToFind.Add(c)
            Else
                If IsFileToParse(localFileInfo.Extension) Then
                    m_cfilesToParse.Add(c)
                Else
                    m_cfilesToFind.Add(c)
                End If
            End If
        Next localFileInfo

        Dim localDirecotryInfo As System.IO.DirectoryInfo
        For Each localDirecotryInfo In startdir.GetDirectories
            TraverseFolders(localDirecotryInfo)
        Next
    End Sub

    ''' <summary>
    ''' Matching is a case-insensitive substring test on the bare name, so "a.png" also counts as
    ''' found inside "data.png"; a file that cannot be opened or read is skipped.
    ''' </summary>
    Private Sub CheckFilesInList(ByVal list_cfilesToParse As Collection, ByVal list_cfilesToFind As Collection)
        Dim origincount As Integer = list_cfilesToFind.Count
        For Each cfiletoparse As CFile In list_cfilesToParse
            If m_mustexit Then Exit Sub
            Dim sr As System.IO.StreamReader
            Try
                sr = New System.IO.StreamReader(cfiletoparse.filename, System.Text.Encoding.UTF8)
            Catch ex As Exception
                Continue For
            End Try
            Dim filedata As String
            Try
                filedata = sr.ReadToEnd
            Catch ex As Exception
                sr.Close()
                Continue For
            End Try
            Dim origincount2 As Integer = list_cfilesToFind.Count
            Dim maxcount As Integer = list_cfilesToFind.Count
            Dim c2 As Integer
            ' Walking backwards keeps the 1-based indexes of unvisited entries valid after
            ' Remove(c2).
            For c2 = maxcount To 1 Step -1
                RaiseEvent FileCompareEvent(cfiletoparse.filename)
                System.Windows.Forms.Application.DoEvents()
                If m_mustexit Then
                    sr.Close()
                    Exit Sub
                End If
                Dim cfiletofind As CFile = list_cfilesToFind.Item(c2)
                If filedata.IndexOf(cfiletofind.name, 0, StringComparison.OrdinalIgnoreCase) >= 0 Then
                    maxcount -= 1
                    list_cfilesToFind.Remove(c2)
                End If
            Next c2
            Dim c3 As Integer
            ' Pads with empty events for targets removed while earlier files were scanned, so each
            ' searched file emits origincount events; with 10 targets and 3 already removed, 7
            ' events come from the loop above and 3 from here.
            For c3 = origincount2 To origincount - 1
                RaiseEvent FileCompareEvent("")
            Next c3
            sr.Close()
        Next
    End Sub

    ''' <summary>
    ''' Scripts and styles are never searched for each other, so a stylesheet named only in another
    ''' stylesheet stays in m_cfilesToParseAndToFind.
    ''' </summary>
    Private Sub CheckFileFound(ByVal startdir As System.IO.DirectoryInfo)
        CheckFilesInList(m_cfilesToParse, m_cfilesToFind)
        CheckFilesInList(m_cfilesToParseAndToFind, m_cfilesToFind)
        CheckFilesInList(m_cfilesToParse, m_cfilesToParseAndToFind)
    End Sub

    ''' <summary>
    ''' Expected event total for CheckList, one product per pass; 4 pages, 2 scripts and 5 other
    ''' files give 5*4 + 2*4 + 5*2 = 38.
    ''' </summary>
    Public Function GetCount()
        Return m_cfilesToFind.Count * m_cfilesToParse.Count + m_cfilesToParseAndToFind.Count * m_cfilesToParse.Count + m_cfilesToFind.Count * m_cfilesToParseAndToFind.Count
    End Function


    ''' <summary>
    ''' Removes the first entry with this exact path, checking plain targets before scripts and
    ''' styles; pages are never removed.
    ''' </summary>
    Public Sub RemoveFileInList(ByVal filename As String)
        Dim origincount As Integer
        origincount = m_cfilesToFind.Count
        For c As Integer = origincount To 1 Step -1
            Dim cfiletofind As CFile
            cfiletofind = m_cfilesToFind.Item(c)
            If cfiletofind.filename = filename Then

                m_cfilesToFind.Remove(c)
                Exit Sub
            End If
        Next
        origincount = m_cfilesToParseAndToFind.Count
        For c As Integer = origincount To 1 Step -1
            Dim cfiletofind As CFile
            cfiletofind = m_cfilesToParseAndToFind.Item(c)
            If cfiletofind.filename = filename Then

                m_cfilesToParseAndToFind.Remove(c)
                Exit Sub
            End If
        Next
    End Sub

    Private Function IsFileToParse(ByVal extention As String) As Boolean
        Select Case extention.ToLower
            Case ".htm", ".html", ".asp", ".php"
                IsFileToParse = True
                Exit Function
        End Select
        IsFileToParse = False
    End Function

    Private Function IsFileToParseAndToFind(ByVal extention As String) As Boolean
        Select Case extention.ToLower
            Case ".css", ".js", ".xml", ".blog"
                IsFileToParseAndToFind = True
                Exit Function
        End Select
        IsFileToParseAndToFind = False
    End Function

    Public Sub CleanEmptyFolders()
        m_countautodeletefolders = 0
        Dim startdir As New System.IO.DirectoryInfo(m_kernel.WebPath)
        CleanEmptyFolders2(startdir)
    End Sub

    ''' <summary>
    ''' Only folders empty when visited are deleted, and recursion uses the list fetched beforehand,
    ''' so a parent emptied by this pass stays until the next call. The counter is raised before
    ''' Delete, so a failed delete is still counted.
    ''' </summary>
    Private Sub CleanEmptyFolders2(ByVal startdir As System.IO.DirectoryInfo)

        Dim files As System.IO.FileInfo() = startdir.GetFiles()
        Dim directories As System.IO.DirectoryInfo() = startdir.GetDirectories()
        If files.Length = 0 And directories.Length = 0 Then
            Try
                m_countautodeletefolders += 1
                startdir.Delete()
            Catch ex As Exception

            End Try
        End If
        Dim localDirecotryInfo As System.IO.DirectoryInfo
        For Each localDirecotryInfo In directories
            CleanEmptyFolders2(localDirecotryInfo)
        Next
    End Sub

    ''' <summary>
    ''' Must run before CheckList, since it rebuilds the collections that CheckList consumes.
    ''' </summary>
    Public Sub MountList()
        m_mustexit = False
        m_cfilesToParse.Clear()
        m_cfilesToParseAndToFind.Clear()
        m_cfilesToFind.Clear()
        Dim startdir As New System.IO.DirectoryInfo(m_kernel.WebPath)
        TraverseFolders(startdir)
        If m_mustexit Then Exit Sub
    End Sub

    Public Sub CheckList()
        m_mustexit = False
        Dim startdir As New System.IO.DirectoryInfo(m_kernel.WebPath)
        CheckFileFound(startdir)
        If m_mustexit Then Exit Sub
    End Sub

End Class
