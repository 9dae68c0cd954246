' Builds a list of the files that the site under the kernel's WebPath really references, then
' finds the files on disk that are not in it, deletes them and removes empty folders. MountList
' fills m_cfiles: it seeds two fixed entries, walks the tree scanning every page and stylesheet
' for "./" references, adds the XML beside each listed .blog file and each top-level *_rss.xml
' (whose "http" links are scanned too), then rescans the listed .js, .css and .xml files.
' CompareListUseFiles then gathers the disk files missing from m_cfiles, and
' CleanFilesThatAreNotReferenced deletes them, so it must come after both. The listing, comparison
' and deletion loops check m_mustexit and return early once a caller sets it.
Imports LMUtilCOM9

Public Class ClassProcessWebFiles

    ''' <summary>
    ''' Supplies WebPath, the root against which list entries are made relative and resolved back.
    ''' </summary>
    Private m_kernel As LMHypKernelWrp9.CLMKernel
    ''' <summary>
    ''' Cancellation flag: a caller sets it to True so the running scan or delete stops at its next
    ''' check; the constructor and MountList set it to False.
    ''' </summary>
    Public m_mustexit As Boolean

    Public util As New CLMUtil

    ''' <summary>
    ''' WebPath-relative paths of files found in use; MountList replaces it with a new collection on
    ''' each run.
    ''' </summary>
    Public m_cfiles As New Collection

    'Event
    Public Event FileUseAddToListEvent()
    ''' <summary>
    ''' Like FileUseAddToListEvent, this carries no file name and fires just before an entry is
    ''' added (here to the delete list), so a listener can only count.
    ''' </summary>
    Public Event DeleteFileAddToListEvent()
    ''' <summary>
    ''' Raised once for each disk file seen while building the list; DiskFileComparedEvent is raised
    ''' for each file seen while comparing, and DeleteFileEvent before each delete attempt.
    ''' </summary>
    Public Event DiskFileFoundedEvent(ByVal file As String)
    Public Event DiskFileComparedEvent(ByVal file As String)
    Public Event DeleteFileEvent(ByVal file As String)

    ''' <summary>
    ''' Files and folders removed by the last cleanup; each counter is reset when its cleanup starts
    ''' and rises only after a delete succeeds.
    ''' </summary>
    Public m_countautodeletefiles As Integer = 0
    Public m_countautodeletefolders As Integer = 0
    Public Sub New(ByVal kernel As LMHypKernelWrp9.CLMKernel)
        m_kernel = kernel
        m_mustexit = False
    End Sub

    'AddFileUse
    Private Sub AddFileUse(ByVal filename As String)
        RaiseEvent FileUseAddToListEvent()
        m_cfiles.Add(filename)
    End Sub

    ''' <summary>
    ''' Linear search. Apart from case the match is exact, so entries must have the same form
    ''' FileToRelatifPath gives; the parsers test here first so a reference seen twice is stored
    ''' once.
    ''' </summary>
    Private Function IfFileExistInCollection(ByVal filequest As String) As Boolean
        Dim filename As String

        For Each filename In m_cfiles
            If String.Equals(filename, filequest, StringComparison.OrdinalIgnoreCase) Then
                Return True
            End If
        Next

        Return False
    End Function
    'Parse .Blog
    'AddXMLFromBlog

    ''' <summary>
    ''' Ajoute la liste des fichierxml cree par une page blog
    ''' </summary>
    ''' <param name="dir"></param>
    ''' <remarks></remarks>
    Public Sub AddXMLFromBlogFile(ByRef dir As IO.DirectoryInfo)
        Dim file As String
        For Each file In m_cfiles
            If m_mustexit = True Then Exit Sub
            ' Entries are relative paths, but only Name and Extension are read, so resolving them
            ' does not matter; matching XML is searched only directly in dir.
            Dim fi As New IO.FileInfo(file)
            If fi.Extension.ToLower = ".blog" Then

                ' For "news.blog" (9 characters, extension 5) this takes the first 4 characters,
                ' "news", and the pattern "news*.xml" matches files such as news.xml or
                ' news_2.xml.
                Dim filebase As String = Mid(fi.Name, 1, fi.Name.Length - fi.Extension.Length)
                Dim filemodel As String = filebase & "*.xml"
                Dim fis As IO.FileInfo()
                fis = dir.GetFiles(filemodel)

                Dim fid As IO.FileInfo
                Dim filerelatif As String
                For Each fid In fis
                    If m_mustexit = True Then Exit Sub
                    ' Made relative to dir; MountList passes the web root, so these match the
                    ' WebPath-relative form used elsewhere.
                    filerelatif = util.FileToRelatifPath(dir.FullName, fid.FullName)
                    AddFileUse(filerelatif)
                Next
            End If

        Next

    End Sub

    ''' <summary>
    ''' Ajoute les fichiers xml issus des pages de type rss et lance le parseur de lien
    ''' </summary>
    ''' <param name="dir"></param>
    ''' <remarks></remarks>
    Public Sub AddRSSFilesAddParse(ByRef dir As IO.DirectoryInfo)

        ' Only the top level of dir is searched; each match is kept and also scanned for the files
        ' it links to.
        Dim fis() As IO.FileInfo = dir.GetFiles("*_rss.xml")

        For Each fid As IO.FileInfo In fis
            If m_mustexit = True Then Exit Sub

            Dim filerelatif = util.FileToRelatifPath(dir.FullName, fid.FullName)
            AddFileUse(filerelatif)

            Me.ParseRSSToLocateFiles(fid.FullName)

        Next


    End Sub

    'ParseFileToLocateFiles

    Private Function IsFileToParse(ByVal extention As String) As Boolean
        Select Case extention.ToLower
            Case ".htm", ".html", ".asp", ".php", ".css"
                'Ajout et parse
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Same five extensions: the reference parser does not add them, since the walk already adds
    ''' every one it finds, and the comparison never puts them on the delete list, so such files are
    ''' never deleted.
    ''' </summary>
    Private Function IsFileToSkip(ByVal extention As String) As Boolean
        Select Case extention.ToLower
            Case ".htm", ".html", ".asp", ".php", ".css"
                'Ajout et parse
                Return True
            Case Else
                Return False
        End Select
    End Function
    ''' <summary>
    ''' Finds each "http" link and keeps only its last path segment, which is looked up in the RSS
    ''' file's own folder.
    ''' </summary>
    Private Sub ParseRSSToLocateFiles(ByVal file As String)
        Dim v As Char
        Dim freef As Integer = FreeFile()

        Try
            Dim currentinfo As New IO.FileInfo(file)
            FileOpen(freef, file, OpenMode.Binary, OpenAccess.Read, OpenShare.LockWrite)

            Dim s As String
            Dim iis As Integer
            Dim ii As Integer

            While EOF(freef) = False
                If m_mustexit = True Then
                    FileClose(freef)
                    Exit Sub
                End If
                ' The whole file is read in one call, so the outer EOF loop runs once and
                ' m_mustexit is checked only before reading.
                s = InputString(freef, CInt(currentinfo.Length))

                iis = 1
                While True
                    Try
                        iis = InStr(iis, s, "http")
                        If iis <= 0 Then Exit While
                    Catch ex As Exception
                        MsgBox("Mid1 " & ex.Message)
                    End Try
                    For ii = iis To s.Length
                        v = Mid(s, ii, 1)
                        If v = "/" Then iis = ii
                        If v = "]" Then Exit For
                    Next
                    ii = ii - 1
                    ' A link whose last slash sits right before "]" gives an empty name and is
                    ' skipped.
                    If ii - iis > 0 Then
                        Dim fichier As String = "./" & Mid$(s, iis + 1, ii - iis)
                        Try
                            fichier = util.FileToAbsolutePath(currentinfo.DirectoryName & "\", fichier.Replace("/", "\"))
                            If IO.File.Exists(fichier) = True Then
                                fichier = util.FileToRelatifPath(m_kernel.WebPath, fichier)
                                If IfFileExistInCollection(fichier) = False Then
                                    AddFileUse(fichier)
                                    Exit Try
                                End If
                            End If
                        Catch ex As Exception
                            MsgBox("InStrRev et Mid " & ex.Message)
                        End Try
                    End If
                    ' Resume after this link; when it ran to the end of the text, the start is
                    ' past the end, InStr returns 0 and the loop ends.
                    iis = ii + 1
                End While
            End While
            FileClose(freef)
        Catch ex As Exception
            FileClose(freef)
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Scans the text for relative references starting "./" or "../", cuts each at the first
    ''' delimiter and resolves it against this file's folder; existing files that are not pages or
    ''' stylesheets are added.
    ''' </summary>
    Private Sub ParseFileToLocateFiles(ByVal file As String)
        Dim v As Char
        Dim freef As Integer = FreeFile()

        Try
            Dim currentinfo As New IO.FileInfo(file)
            FileOpen(freef, file, OpenMode.Binary, OpenAccess.Read, OpenShare.LockWrite)

            Dim s As String
            Dim iis As Integer
            Dim ii As Integer
            While EOF(freef) = False
                If m_mustexit = True Then
                    FileClose(freef)
                    Exit Sub
                End If
                s = InputString(freef, CInt(currentinfo.Length))

                'En cas de menu JS créer par LMMenuCreator
                If InStr(1, file.ToLower, "menu") > 0 And currentinfo.Extension = ".js" Then
                    s = Replace(s, "projectroot+""", """.")
                End If

                iis = 1
                While True
                    Try
                        iis = InStr(iis, s, "./")
                        If iis <= 0 Then Exit While
                    Catch ex As Exception
                        MsgBox("Mid1 " & ex.Message)
                    End Try


                    ' A dot before "./" moves the start back one so "../" is captured whole.
                    v = If(iis > 1, Mid$(s, iis - 1, 1), " ")
                    If v = "." Then
                        iis = iis - 1
                    End If


                    Dim isl = s.Length - iis
                    Try
                        ' Starts two characters past iis, beyond "./" (or on the "/" of "../"),
                        ' and stops on the first delimiter, leaving ii as the reference length.
                        For ii = 2 To isl
                            v = Mid(s, iis + ii, 1)
                            If v = "\" Or v = ")" Or v = "]" Or v = """" Or v = "'" Or v = " " Or v = "<" Then
                                Exit For
                            End If
                        Next
                    Catch ex As Exception
                        MsgBox("Mid2 " & ex.Message)
                    End Try

                    ' With no delimiter, or one that is the text's last character, ii reaches isl
                    ' and the scan of this whole file stops, leaving later references unexamined.
                    If ii >= isl Then
                        FileClose(freef)
                        Exit Sub
                    End If


                    Dim fichier As String
                    ' For src="./img/a.gif"> (18 characters) "./" is at 6 and isl is 12; the
                    ' closing quote at 17 gives ii = 11, so fichier is Mid(s, 6, 11) =
                    ' "./img/a.gif".
                    fichier = Mid(s, iis, ii)
                    If fichier <> "./" And fichier <> "../" Then
                        Try
                            Dim rr As Integer
                            'la dernier occurence du . pour gerer Jpeg
                            rr = InStrRev(fichier, ".")

                            ' A reference with no later dot, such as "./img", takes its leading
                            ' dot and so its whole text as the extension, which is never on the
                            ' skip list.
                            If rr > 0 Then
                                Dim extention = Mid$(fichier, rr)
                                If Not IsFileToSkip(extention) Then
                                    fichier = util.FileToAbsolutePath(currentinfo.DirectoryName & "\", fichier.Replace("/", "\"))
                                    If IO.File.Exists(fichier) = True Then
                                        fichier = util.FileToRelatifPath(m_kernel.WebPath, fichier)
                                        If IfFileExistInCollection(fichier) = False Then
                                            AddFileUse(fichier)
                                        End If
                                    Else
                                        'Cas du lecteur MPlayer.swf attend un upload de file

                                        Dim ir As Integer = 1
                                        ' When the path is not an existing file, the resolved text
                                        ' is searched (case-sensitive) for this 18-character
                                        ' marker; the value after it, cut at the first "&", is
                                        ' resolved as ".\" plus that value against the page's
                                        ' folder.
                                        ir = InStr(ir, fichier, "lmplayer.swf?file=")
                                        If ir > 0 Then
                                            fichier = Mid(fichier, ir + 18, fichier.Length)
                                            ir = InStr(1, fichier, "&")
                                            If ir > 0 Then
                                                fichier = Mid(fichier, 1, ir - 1)
                                            End If

                                            fichier = util.FileToAbsolutePath(currentinfo.DirectoryName & "\", ".\" & fichier)
                                            If IO.File.Exists(fichier) = True Then
                                                fichier = util.FileToRelatifPath(m_kernel.WebPath, fichier)
                                                If IfFileExistInCollection(fichier) = False Then
                                                    AddFileUse(fichier)
                                                End If
                                            End If

                                        End If

                                    End If
                                End If
                            End If
                        Catch ex As Exception
                            MsgBox("InStrRev et Mid " & ex.Message)
                        End Try
                    End If
                    ' Resume at the delimiter after this reference; in the example above iis
                    ' becomes 17.
                    iis = iis + ii
                End While
            End While
            FileClose(freef)
        Catch ex As Exception
            FileClose(freef)
            MsgBox(ex.Message)
        End Try
    End Sub


    'MountListUseFiles
    Private Sub MountListUseFiles(ByVal startdir As IO.DirectoryInfo)
        ' Depth-first: a folder's files are handled before its subfolders.
        If startdir.Exists = False Then Exit Sub

        Dim files() As IO.FileInfo = startdir.GetFiles
        Dim file As IO.FileInfo
        For Each file In files
            If m_mustexit = True Then Exit Sub
            RaiseEvent DiskFileFoundedEvent(file.Name)

            If IsFileToParse(file.Extension) Then
                MountListUseFilesFromFile(file.FullName)
            End If

        Next

        Dim dirs() As IO.DirectoryInfo = startdir.GetDirectories
        Dim dir As IO.DirectoryInfo
        For Each dir In dirs
            MountListUseFiles(dir)
        Next

    End Sub

    ''' <summary>
    ''' Rescans list entries whose lowercased path ends with ext, so ext must be given in lower
    ''' case.
    ''' </summary>
    Public Sub MountListUseFilesByExtention(ByVal startdir As IO.DirectoryInfo, ByVal ext As String)
        Dim file As String
        For Each file In m_cfiles
            If m_mustexit = True Then Exit Sub
            If file.ToLower.EndsWith(ext) = True Then
                ' Entries are WebPath-relative; "/" becomes "\" before resolving back to an
                ' absolute path.
                Dim absfile As String = util.FileToAbsolutePath(m_kernel.WebPath, file.Replace("/", "\"))
                ParseFileToLocateFiles(absfile)
            End If
        Next

    End Sub
    ''' <summary>
    ''' Adds the file itself first, then whatever it references.
    ''' </summary>
    Public Sub MountListUseFilesFromFile(ByVal FullName As String)
        Dim fichier As String = util.FileToRelatifPath(m_kernel.WebPath, FullName)
        AddFileUse(fichier)
        ParseFileToLocateFiles(FullName)
    End Sub

    'Compare
    Public Sub CompareListUseFiles(ByRef cfilestodelete As Collection)
        Dim startdir As New IO.DirectoryInfo(m_kernel.WebPath)
        CompareListUseFiles2(m_kernel.WebPath, cfilestodelete, Me.m_cfiles, startdir)
        If m_mustexit = True Then Exit Sub
    End Sub

    ''' <summary>
    ''' Membership is tested against m_cfiles. Each missing file is added with its own path as key,
    ''' so the collection passed in must not already hold that path or Add throws;
    ''' CleanFilesThatAreNotReferenced uses these keys to remove entries.
    ''' </summary>
    Public Sub CompareListUseFiles2(ByVal webpath As String, ByRef cfilestodelete As Collection, ByRef cfiles As Collection, ByVal startdir As IO.DirectoryInfo)
        If startdir.Exists = False Then Exit Sub
        Dim files() As IO.FileInfo = startdir.GetFiles
        Dim file As IO.FileInfo
        For Each file In files
            If m_mustexit Then Exit Sub
            RaiseEvent DiskFileComparedEvent(file.Name)

            If Not IsFileToSkip(file.Extension) Then
                Dim fichier As String = util.FileToRelatifPath(webpath, file.FullName)
                If Me.IfFileExistInCollection(fichier) = False Then
                    RaiseEvent DeleteFileAddToListEvent()
                    cfilestodelete.Add(fichier, fichier)
                End If
            End If

        Next
        Dim dirs() As IO.DirectoryInfo = startdir.GetDirectories
        Dim dir As IO.DirectoryInfo
        For Each dir In dirs
            If m_mustexit Then Exit Sub
            CompareListUseFiles2(webpath, cfilestodelete, cfiles, dir)
        Next
    End Sub
    'Supression
    Public Sub CleanFilesThatAreNotReferenced(ByVal cfilestodelete As Collection)
        m_countautodeletefiles = 0
        Dim file As String
        Dim i
        ' Counting down keeps the indices still to visit valid after Remove shortens the
        ' collection.
        For i = cfilestodelete.Count To 1 Step -1
            If m_mustexit = True Then Exit Sub
            file = cfilestodelete(i)

            ' The suffix test is case-sensitive; .xml, .blog and .css entries are never deleted
            ' and stay in the collection.
            If Not file.EndsWith(".xml") And Not file.EndsWith(".blog") And Not file.EndsWith(".css") Then
                Dim strbackslash = file.Replace("/", "\")
                Dim filead = util.FileToAbsolutePath(m_kernel.WebPath, strbackslash)
                Try
                    ' The count rises after Delete succeeds. A failed delete is not counted, and its
                    ' entry stays in the collection.
                    RaiseEvent DeleteFileEvent(strbackslash)
                    IO.File.Delete(filead)
                    m_countautodeletefiles = m_countautodeletefiles + 1
                    ' Removal by key works only because CompareListUseFiles2 keyed each entry by
                    ' its own path.
                    cfilestodelete.Remove(file)
                Catch ex As Exception
                End Try
            End If
        Next

    End Sub

    ''' <summary>
    ''' Total number of files under WebPath, subfolders included, or Nothing when the root is
    ''' missing; the untyped return makes the result late-bound.
    ''' </summary>
    Public Function CountFilesinFolders()
        Dim startdir As New IO.DirectoryInfo(m_kernel.WebPath)
        Return CountFilesinFolders2(startdir)
    End Function
    Private Function CountFilesinFolders2(ByVal startdir As IO.DirectoryInfo)
        If startdir.Exists = False Then Exit Function

        Dim dirs() As IO.DirectoryInfo = startdir.GetDirectories
        Dim dir As IO.DirectoryInfo
        Dim counter
        counter = 0
        For Each dir In dirs
            counter = counter + CountFilesinFolders2(dir)
        Next
        Dim files() As IO.FileInfo = startdir.GetFiles
        ' A folder with 2 files and one subfolder holding 3 returns 5.
        counter = counter + files.Length
        Return counter
    End Function

    ''' <summary>
    ''' The root itself is deleted too if it has no files and no folders.
    ''' </summary>
    Public Sub CleanEmptyFolders()
        m_countautodeletefolders = 0
        Dim startdir As New IO.DirectoryInfo(m_kernel.WebPath)
        CleanEmptyFolders2(startdir)
    End Sub
    Private Sub CleanEmptyFolders2(ByVal startdir As IO.DirectoryInfo)
        Dim files() As IO.FileInfo = startdir.GetFiles
        Dim dirs() As IO.DirectoryInfo = startdir.GetDirectories
        ' Emptiness comes from listings taken before recursing, so a folder holding only empty
        ' folders survives this pass: A holding only an empty B keeps A and loses B, and a second
        ' call removes A. Failed deletes are skipped and not counted.
        If files.Length = 0 And dirs.Length = 0 Then
            Try
                startdir.Delete()
                m_countautodeletefolders += 1
            Catch ex As Exception

            End Try
        End If
        Dim dir As IO.DirectoryInfo
        For Each dir In dirs
            Me.CleanEmptyFolders2(dir)
        Next
    End Sub
    'New
    Public Sub MountList()
        ' Clears the flag and the list so each run starts fresh.
        Me.m_mustexit = False
        m_cfiles = New Collection

        Dim startdir As New IO.DirectoryInfo(m_kernel.WebPath)

        ' Files on disk that match these fixed entries always count as in use.
        AddFileUse(".\lmplayer.swf")
        AddFileUse(".\sitemap.xml")

        ' Order matters: the later steps read m_cfiles, so the .blog, .js, .css and .xml entries
        ' found here and by the RSS step must be listed before they are expanded or rescanned.
        MountListUseFiles(startdir)
        If m_mustexit = True Then Exit Sub
        AddXMLFromBlogFile(startdir)
        If m_mustexit = True Then Exit Sub
        AddRSSFilesAddParse(startdir)
        If m_mustexit = True Then Exit Sub
        MountListUseFilesByExtention(startdir, ".js")
        If m_mustexit = True Then Exit Sub
        MountListUseFilesByExtention(startdir, ".css")
        If m_mustexit = True Then Exit Sub
        MountListUseFilesByExtention(startdir, ".xml")
        If m_mustexit = True Then Exit Sub
    End Sub

End Class
