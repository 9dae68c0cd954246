Public Class BackupManager

    Private m_frmProg As XCopyProgress
    Private m_parentForm As System.Windows.Forms.Form

    Public Sub New(ByVal parentForm As System.Windows.Forms.Form)
        m_parentForm = parentForm
    End Sub

    ''' <summary>
    ''' Copies the whole folder holding sourceFile, with its subfolders, into destFile's folder,
    ''' then renames the copied file to destFile's name. It returns False if the user cancelled and
    ''' throws if sourceFile is missing.
    ''' </summary>
    Public Function SaveAs(ByVal sourceFile As String, ByVal destFile As String) As Boolean
        If Not System.IO.File.Exists(sourceFile) Then
            Throw New Exception("Source file does not exist: '" & sourceFile & "'")
        End If

        Dim source = New System.IO.FileInfo(sourceFile)
        Dim dest = New System.IO.FileInfo(destFile)

        Dim result As Boolean
        m_frmProg = New XCopyProgress()
        m_frmProg.Show(m_parentForm)
        XCopyBranch(source.DirectoryName, dest.DirectoryName)
        result = Not m_frmProg.UserCancelled
        m_frmProg.Close()
        m_frmProg = Nothing

        Dim newFile As New System.IO.FileInfo(dest.DirectoryName & "\" & source.Name)
        ' The paths are compared as exact strings. For example, with source X\a.prj and dest
        ' Y\b.prj, the file Y\a.prj is moved to Y\b.prj.
        If (newFile.FullName <> destFile) Then
            newFile.MoveTo(destFile)
        End If
        Return result
    End Function

    ' Copies all files from src dir + subdirs to dst dir and its subdirs. Returns no of files copied
    Private Function XCopyBranch(ByVal src As String, ByVal dst As String) As Integer
        Dim nNoOfFilesCopied As Integer = 0

        m_frmProg.PushFilename(src)
        ' Cancellation is checked after each PushFilename, so it takes effect at the next file or
        ' folder.
        If (m_frmProg.UserCancelled) Then
            Return 0
        End If

        If Not System.IO.Directory.Exists(src) Then
            Throw New Exception("XCopyBranch: Source folder (" & src & ") does not exist")
        End If

        If Not System.IO.Directory.Exists(dst) Then
            Try
                System.IO.Directory.CreateDirectory(dst)
            Catch Ex As Exception
                MsgBox ("Unable to create destination folder " & dst & " (Exception: " & Ex.Message)
                ' If the folder cannot be created, this branch is skipped and the caller goes on
                ' with the sibling folders.
                Return 0
            End Try
            nNoOfFilesCopied += 1
        End If

        Dim dirSrc = New System.IO.DirectoryInfo(src)


        For Each file In dirSrc.GetFiles

            m_frmProg.PushFilename(file.FullName)
            If (m_frmProg.UserCancelled) Then
                Return (nNoOfFilesCopied)
            End If

            Dim szDest As String = dst & "\" & file.Name
            If System.IO.File.Exists(szDest) Then
                Dim fileDest = New System.IO.FileInfo(szDest)
                ' A file with the same length and UTC write time is treated as unchanged and is
                ' never recopied, even if its content differs.
                If (fileDest.Length = file.Length And fileDest.LastWriteTimeUtc = file.LastWriteTimeUtc) Then
                    ' Files appear to be the same so don't bother re-copying
                    GoTo NextFile
                End If
            End If

            Try
                file.CopyTo(szDest, True)
                nNoOfFilesCopied += 1
            Catch Ex As Exception
            MsgBox ("Error copying file '" & file.FullName & "' to '" & szDest & "' (Exception: " & Ex.Message & ")")
            End Try
NextFile:
        Next

        For Each dir As System.IO.DirectoryInfo In dirSrc.GetDirectories
            ' The counts from each subfolder are added up, so a cancelled copy still returns the
            ' partial total.
            nNoOfFilesCopied += XCopyBranch(dir.FullName, dst & "\" & dir.Name)
        Next

        Return nNoOfFilesCopied
    End Function
End Class
