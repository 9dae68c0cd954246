' Scans a folder tree for .pag page files and builds a catalogue of folders and their pages, with
' thumbnails framed to 250 by 250, and loads palette styles of ten mask colours from a library
' file plus an optional project palette. On the page side, LoadPagesList clears the catalogue and
' recurses through ProcessDirectory. ProcessDirectory calls ProcessFiles, which calls
' CreatePageInfo, which reads each page's logical name through GetLogicalPageName. On the palette
' side, the ClassPalettes constructor stores the application form in a Shared field and calls
' LoadStyles. LoadStyles creates the style collection before calling LoadProjectPaletteStyle, so a
' project style, when found, comes first.
Imports System.IO
Imports LMUtilCOM9
Imports LMHypAppWRP9
Imports System.Text
Imports LMHypTxtWRP9
Imports LMHypPageWRP9
Imports System.Drawing


Public Class ClassPages
    Public Class PageInfo
        Public m_name As String
        Public m_physiquename As String
        Public m_logicalname As String
        Public m_thumbnail As String

        ''' <summary>
        ''' Returns Nothing when the thumbnail file is missing or the bitmap is not active. A
        ''' 250x250 image is framed and returned as loaded. Any other size is drawn into a new
        ''' 250x250 32bpp ARGB bitmap at the fit rectangle, then framed. The frame's width and
        ''' height of 249 keep its right and bottom edges on the last pixel row and column.
        ''' </summary>
        Function CreateThumbnail() As LMUtilRes9.CBmp
            If System.IO.File.Exists(Me.m_thumbnail) = True Then
                Dim bmp As New LMUtilRes9.CBmp(Me.m_thumbnail)
                If Not bmp Is Nothing AndAlso bmp.Active = True Then
                    Dim G As Graphics
                    If bmp.Width = 250 And bmp.Height = 250 Then
                        G = bmp.GetGraphics
                        G.DrawRectangle(Pens.Black, 0, 0, 249, 249)
                        G.Dispose()
                        Return bmp
                    End If
                    Dim code As New RalreRel.VBHelpers
                    Dim w As Integer, h As Integer, x As Integer, y As Integer
                    ' The placement rectangle that bmp.Draw uses below comes back through x, y, w
                    ' and h.
                    RalreRel.VBHelpers.GetBestFitRect(bmp.Width, bmp.Height, 250, 250, x, y, w, h)
                    GC.WaitForPendingFinalizers()
                    Dim result As New LMUtilRes9.CBmp(250, 250, System.Drawing.Imaging.PixelFormat.Format32bppArgb)
                    G = result.GetGraphics
                    bmp.Draw(G, x, y, w, h)
                    G.DrawRectangle(Pens.Black, 0, 0, 249, 249)
                    code = Nothing
                    bmp = Nothing
                    G.Dispose()
                    G = Nothing
                    Return result
                Else
                    Return Nothing
                End If
            End If

            Return Nothing
        End Function
    End Class

    Public Class FolderInfo
        Public m_name As String
        Public m_path As String
        ''' <summary>
        ''' Holds PageInfo objects added by ProcessFiles.
        ''' </summary>
        Public m_pages As New Microsoft.VisualBasic.Collection()
    End Class


    ''' <summary>
    ''' Folders are added in depth-first pre-order, and only when they hold at least one .pag file.
    ''' A folder without pages is skipped, but its subfolders are still searched.
    ''' </summary>
    Public m_folders_files As New Microsoft.VisualBasic.Collection()
    Private lmutil As New CLMUtil

    ''' <summary>
    ''' Reads lines until the first line exactly "PAGE {". The line after it, with every "TT:"
    ''' removed, is the name, so "TT:Intro" gives "Intro". No marker, end of file after it, or
    ''' "NULL" all give "".
    ''' </summary>
    Public Function GetLogicalPageName(ByVal filename As String) As String
        Dim s As String = ""
        Dim r As New StreamReader(filename, System.Text.Encoding.UTF8)
        Dim name As String = ""
        s = r.ReadLine()
        While s IsNot Nothing
            If s = "PAGE {" Then
                name = If(r.ReadLine(), "").Replace("TT:", "")
                If Not name = "NULL" Then
                    Exit While
                End If
                name = ""
                Exit While
            End If
            s = r.ReadLine()
        End While
        r.Close()
        Return name
    End Function

    ''' <summary>
    ''' Thumbnails are looked for beside the page. For "C:\p\intro.pag" it tries
    ''' "C:\p\~tn_intro.png", then "~tn_intro.gif", and leaves the path empty if neither exists. The
    ''' ".pag" replace is case-sensitive, so "INTRO.PAG" keeps its extension in the thumbnail name.
    ''' </summary>
    Public Function CreatePageInfo(ByVal file As String) As ClassPages.PageInfo
        Dim f As New FileInfo(file)
        Dim pi As New PageInfo
        pi.m_logicalname = GetLogicalPageName(file)
        pi.m_physiquename = file
        pi.m_name = f.Name
        pi.m_thumbnail = ""
        Dim thumb As String = f.DirectoryName + "\~tn_" + f.Name.Replace(".pag", ".png")
        If System.IO.File.Exists(thumb) = True Then
            pi.m_thumbnail = thumb
        Else
            thumb = f.DirectoryName + "\~tn_" + f.Name.Replace(".pag", ".gif")
            If System.IO.File.Exists(thumb) = True Then
                pi.m_thumbnail = thumb
            End If
        End If
        Return pi
    End Function

    ''' <summary>
    ''' If listing the folder throws, the folder just gets no pages and ProcessDirectory later drops
    ''' it.
    ''' </summary>
    Public Sub ProcessFiles(ByVal folder As FolderInfo)
        Dim entries() As String
        Try
            entries = System.IO.Directory.GetFiles(folder.m_path, "*.pag")
        Catch
            Return
        End Try
        For Each f As String In entries
            Dim pi As PageInfo = CreatePageInfo(f)
            folder.m_pages.Add(pi)
        Next
    End Sub

    Public Sub ProcessDirectory(ByVal targetDirectory As String)
        Dim d_info As New DirectoryInfo(targetDirectory)
        Dim f_info As New FolderInfo
        f_info.m_path = d_info.FullName
        f_info.m_name = d_info.Name
        ProcessFiles(f_info)
        If f_info.m_pages.Count > 0 Then
            m_folders_files.Add(f_info)
        End If

        ' This call is not guarded, so an exception here propagates out of ProcessDirectory and
        ' LoadPagesList.
        Dim subdirectoryEntries As String() = Directory.GetDirectories(targetDirectory)
        Dim subdirectory As String
        For Each subdirectory In subdirectoryEntries
            ProcessDirectory(subdirectory)
        Next
    End Sub

    Public Sub LoadPagesList(ByVal path As String)
        m_folders_files.Clear()
        ProcessDirectory(path)
    End Sub

End Class


Public Class ClassPalettes

    ''' <summary>
    ''' Shared across instances, so each new ClassPalettes overwrites it; LoadProjectPaletteStyle
    ''' reads the active document from it.
    ''' </summary>
    Public Shared m_app As FormApp

    Public Class PaletteStyle
        Public m_styleName As String
        Public m_section As String
        ''' <summary>
        ''' Upper bound 9 gives ten slots, indexes 0 to 9, one per mask colour; the five arrays are
        ''' parallel.
        ''' </summary>
        Public colorName() As String = New String(9) {}
        Public r() As Byte = New Byte(9) {}
        Public g() As Byte = New Byte(9) {}
        Public b() As Byte = New Byte(9) {}
        Public t() As Integer = New Integer(9) {}

        ''' <summary>
        ''' Compares each of the ten slots with the kernel's mask colour at that index and returns
        ''' False at the first difference.
        ''' </summary>
        Function IsSameAsKernel(ByRef kern As LMHypKernelWrp9.CLMKernel) As Boolean
            For i = 0 To 9
                ' These locals shadow the fields, hence Me. below; colorName has no local and so
                ' refers to the field.
                Dim r As Byte, g As Byte, b As Byte, t As Integer, n As String
                kern.GetMaskColorAt(i, r, g, b, t, n)
                If Not r = Me.r(i) Then Return False
                If Not g = Me.g(i) Then Return False
                If Not b = Me.b(i) Then Return False
                If Not t = Me.t(i) Then Return False
                If Not n = colorName(i) Then Return False
            Next
            Return True
        End Function

    End Class

    Private m_lmutil As New CLMUtil
    Private m_apppath As String
    Public m_paletteStyles As Microsoft.VisualBasic.Collection

    Public Sub New(ByRef app As FormApp)
        m_app = app
        Dim appFile = New FileInfo(System.Windows.Forms.Application.ExecutablePath)
        m_apppath = appFile.Directory.FullName & "\"
        LoadStyles(m_apppath & "Lib\Palettes.lml")
    End Sub

    ''' <summary>
    ''' If the header checks fail, m_paletteStyles stays Nothing, so callers must allow for that.
    ''' Any malformed line ends the load, and styles already added remain. Exceptions, including
    ''' ReadLine returning Nothing at end of file, are swallowed by the outer Catch.
    ''' </summary>
    Private Sub LoadStyles(ByVal filename As String)
        Dim r As New StreamReader(filename, System.Text.Encoding.UTF8)
        Try
            If Not r.ReadLine.Trim = "Description {" Then
                r.Close()
                Return
            End If
            Dim s As String = r.ReadLine.Trim
            s = r.ReadLine.Trim
            If InStr(s, "Palettes") <= 0 Then
                r.Close()
                Return
            End If

            Dim canRead As Object = True
            Dim canRemove As Object = False
            s = r.ReadLine.Trim
            If InStr(s, "Read_Write") Then canRead = False
            If InStr(s, "Removable") Then canRemove = True

            While Not r.EndOfStream
                If r.ReadLine.Trim = "Palettes {" Then Exit While
            End While
            If r.EndOfStream Then
                r.Close()
                Return
            End If

            ' Created before LoadProjectPaletteStyle runs, because that method adds to this
            ' collection.
            m_paletteStyles = New Microsoft.VisualBasic.Collection

            LoadProjectPaletteStyle()

            Dim i As Integer
            Dim ln() As String
            While Not r.EndOfStream
                Dim ps As New PaletteStyle
                s = r.ReadLine.Trim
                If s = "}" Then Exit While
                ps.m_styleName = s
                If ps.m_styleName = "NULL" Then
                    ps.m_styleName = ""
                End If
                s = r.ReadLine.Trim
                If s = "}" Then Exit While
                If s = "NULL" Then s = ""
                ps.m_section = s


                s = r.ReadLine.Trim
                If s = "MASKCOLOR {" Then
                    i = 0
                    Do
                        s = r.ReadLine.Trim
                        ln = s.Split(" ")
                        ' Exit While here leaves the outer While, abandoning this entry and all
                        ' later ones.
                        If Not ln.Length = 5 Then Exit While
                        ps.colorName(i) = ln(0)
                        ' For a line "Red 30 255 0 0", t becomes 70 and r, g, b become 255, 0, 0.
                        ' A non-numeric value or one above 255 throws and ends the load through
                        ' the outer Catch.
                        ps.t(i) = 100 - CInt(ln(1))
                        ps.r(i) = CByte(ln(2))
                        ps.g(i) = CByte(ln(3))
                        ps.b(i) = CByte(ln(4))
                        i += 1
                    Loop While i <= 9
                    s = r.ReadLine.Trim
                    If Not s = "}" Then Exit While

                    ' The style is added only when the line after the mask block's "}" is
                    ' something other than "}". A "}" there ends the list without adding this
                    ' entry.
                    Try
                        s = r.ReadLine.Trim
                        If s = "}" Then Exit While
                    Catch ex As Exception
                        Exit While
                    End Try
                    m_paletteStyles.Add(ps)
                Else
                    Exit While
                End If
            End While
        Catch ex As Exception
        End Try
        r.Close()
    End Sub

    ''' <summary>
    ''' Exceptions here, such as an active child that is not a FormDocument, surface inside
    ''' LoadStyles' Try and stop the library load. The folder is the project's LML file name under
    ''' lib with ".lml" removed, so "Foo.lml" maps to "lib\Foo". Only the first *.lmpal found there
    ''' is read.
    ''' </summary>
    Private Sub LoadProjectPaletteStyle()
        If m_app.ActiveMdiChild Is Nothing Then Exit Sub
        Dim doc As FormDocument = DirectCast(m_app.ActiveMdiChild, FormDocument)
        If doc.m_project Is Nothing Then Exit Sub
        Dim name As String = DirectCast(doc.m_project, LMHypAppWRP9.ILMProject).LMLDescription
        Dim fn As String = m_apppath & "lib\" & DirectCast(doc.m_project, LMHypAppWRP9.ILMProject).LMLFilename
        If Not fn.ToUpper.EndsWith(".LML") Then Exit Sub
        fn = Mid(fn, 1, fn.Length - 4)
        Dim dir As New IO.DirectoryInfo(fn)
        If Not dir.Exists Then Exit Sub
        Dim filesFound() As FileInfo = dir.GetFiles("*.lmpal")
        If filesFound.Length = 0 Then Exit Sub
        Dim r As New StreamReader(filesFound(0).FullName, System.Text.Encoding.UTF8)
        Dim ps As New PaletteStyle
        ps.m_styleName = name
        ps.m_section = ""
        Dim s As String = If(r.ReadLine, "").Trim
        If s <> "MASKCOLOR {" Then
            r.Close()
            Exit Sub
        End If
        Dim i As Integer = 0
        Dim ln() As String
        Do
            ' At end of file the empty fallback splits into one element and fails the length
            ' check, so a short file adds no style.
            s = If(r.ReadLine, "").Trim
            ln = s.Split(" ")
            If Not ln.Length = 5 Then
                r.Close()
                Exit Sub
            End If
            ps.colorName(i) = ln(0)
            ps.t(i) = 100 - CInt(ln(1))
            ps.r(i) = CByte(ln(2))
            ps.g(i) = CByte(ln(3))
            ps.b(i) = CByte(ln(4))
            i += 1
        Loop While i <= 9
        r.Close()
        m_paletteStyles.Add(ps)
    End Sub

End Class
