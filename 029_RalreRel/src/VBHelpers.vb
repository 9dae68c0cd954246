' Helpers built around a kernel object: they check object names against a keyword list, map stored
' color names to localized labels, size fonts and fit rectangles, copy and de-duplicate generated
' files, and write and read plain-text log files. The shared resource manager supplies every
' localized string. WriteInitLogMessage and GetLogMessages use the same per-executable folder
' under the user's application data, so lines written by one are returned by the other.
' OptimiseFileCompare uses CompareBinary to decide which file survives. LMInitControls calls
' GetEditFontSize for each grid or text box it meets while walking the control tree.
Imports KernManage.LMKernelObj
Imports System.IO
Imports RalreRel.KernelDB
Imports System.Text
Imports System.Linq
Imports System.Security.Cryptography
Imports LMUtilCOM9.LMFastCompare
Imports LMUtilRes9

Public Class VBHelpers

    ''' <summary>
    ''' Js key words not authorized to be used as colibry name
    ''' </summary>
    Dim jsKeywords() As String = _
        New String() {"abstract", "body", "boolean", "break", "byte", "case", "catch", "char", _
                      "class", "const", "continue", "default", "delete", "do", "double", "else", "extends", _
                      "false", "final", "finally", "float", "for", "function", "goto", "if", "implements", _
                      "import", "in", "instanceof", "Int", "interface", "long", "native", "new", "null", _
                      "package", "private", "protected", "public", "return", "screen", "short", _
                      "static", "super", "switch", "synchronized", "this", "throw", "throws", _
                      "transient", "true", "try", "typeof", "var", "void", "while", "with", "reset", "submit"}

    Public Const SW_NORMAL As Integer = 1
    Public Const SW_MAXIMIZE As Integer = 3
    Public Const SW_MINIMIZE As Integer = 6
    Public Const G_NB_FIXED_COLORS As Integer = 10

    ''' <summary>
    ''' This is shared, so all instances read strings from the "RalreRel.strings"
    ''' resources of this assembly.
    ''' </summary>
    Private Shared ResMan As Resources.ResourceManager = New Resources.ResourceManager("RalreRel.strings", System.Reflection.Assembly.GetExecutingAssembly())


    ''' <summary>
    ''' Is an object name valid (not a js keyword and good letter only)
    ''' </summary>
    Public Function IsObjectNameValid(ByVal kern As LMHypKernelWrp9.CLMKernel, ByVal name As String) As Boolean
        Dim i As Integer
        ' Does not start with a number
        If InStr("ABCDEFGHIJKLMNOPQRSTUVWXYZ_", UCase(Mid(name, 1, 1))) = 0 Then
            Return False
        End If
        ' Does not contain spaces
        If InStr(" ", name) <> 0 Then
            Return False
        End If
        ' Only a-z, 0-9 and _
        For i = 2 To Len(name)
            If InStr("ABCDEFGHIJKLMNOPQRSTUVWXYZ01234567890_", UCase(Mid(name, i, 1))) = 0 Then
                Return False
            End If
        Next i
        ' Not a js reserved keyword
        For i = 0 To UBound(jsKeywords)
            ' The keyword comparison is an exact, case-sensitive string match, so only names
            ' spelled exactly as listed are refused.
            If name = jsKeywords(i) Then
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Shops the custon font selection windows
    ''' </summary>
    Public Function ChooseFont(ByVal kernel As LMHypKernelWrp9.CLMKernel, ByRef logfontstr As String) As Boolean
        ' The dialog edits the font string in place through the ByRef argument, and the Boolean
        ' result of ChooseFontStr is passed straight back to the caller.
        Dim form As New FormChooseFont(kernel)
        Return form.ChooseFontStr(logfontstr)
    End Function


    ''' <summary>
    ''' Shops the custon font selection windows with no color edit
    ''' </summary>
    Public Function ChooseFontNoColor(ByVal kernel As LMHypKernelWrp9.CLMKernel, ByRef logfontstr As String) As Boolean
        Dim form As New FormChooseFont(kernel)
        Return form.ChooseFontNoColorStr(logfontstr)
    End Function


    Public Shared Function ConvertColorName(ByVal name As String) As String
        ' Any custom ARGB value maps to one generic localized label, whatever color it holds.
        If name.StartsWith("ARGB:") Then
            Return ResMan.GetString("RES_DEFINED_COLOR")
        End If

        ' Anything after the first colon, and then after the first semicolon, is cut off. For
        ' example, "Color5:FF0000;x" becomes "Color5" and then returns the RES_COLOR_5 string.
        Dim i As Integer = InStr(name, ":")
        If i > 0 Then
            name = Mid(name, 1, i - 1)
        End If
        i = InStr(name, ";")
        If i > 0 Then
            name = Mid(name, 1, i - 1)
        End If

        Select Case name
            Case "GlobalColor1" : Return ResMan.GetString("RES_GLOBAL_COLOR_1")
            Case "GlobalColor2" : Return ResMan.GetString("RES_GLOBAL_COLOR_2")
            Case "GlobalRollover" : Return ResMan.GetString("RES_GLOBAL_ROLLOVER")
            Case "GlobalSelect" : Return ResMan.GetString("RES_GLOBAL_SELECT")
            Case "Color5" : Return ResMan.GetString("RES_COLOR_5")
            Case "Color6" : Return ResMan.GetString("RES_COLOR_6")
            Case "Color7" : Return ResMan.GetString("RES_COLOR_7")
            Case "Color8" : Return ResMan.GetString("RES_COLOR_8")
            Case "Color9" : Return ResMan.GetString("RES_COLOR_9")
            Case "Color10" : Return ResMan.GetString("RES_COLOR_10")
        End Select
        ' Names not in the table come back already truncated, not as the original input.
        Return name
    End Function

    ''' <summary>
    ''' Copy a file to the current page directory
    ''' </summary>
    Public Function CopyFileSrcToDest(ByVal formparent As System.Windows.Forms.Form, ByVal kernel As LMHypKernelWrp9.CLMKernel, ByVal subpath As String, ByVal filenamesrc As String, ByRef filenamedest As String) As Boolean
        Dim ifiledest As FileInfo
        ' The FileInfo is built from the requested path before any dialog, so the copy is named
        ' after the originally requested file even when the user picks another one.
        Dim ifilesrc As New FileInfo(filenamesrc)
        ' A missing source lets the user browse for it, starting in its expected folder and
        ' filtered to its extension. Cancelling is the only path that returns False.
        If Not File.Exists(filenamesrc) Then
            Dim open As New OpenFileDialog
            open.Title = ResMan.GetString("RES_FILE_NOT_FOUND_IN_LIB")
            open.InitialDirectory = ifilesrc.Directory.FullName
            open.RestoreDirectory = False
            open.FileName = filenamesrc
            open.AddExtension = True
            open.CheckFileExists = True
            open.CheckPathExists = True
            open.Filter = "(*" & ifilesrc.Extension.ToUpper & ")|*" & ifilesrc.Extension
            open.FilterIndex = 0
            open.Multiselect = False
            open.ShowReadOnly = False
            open.ValidateNames = True
            If open.ShowDialog(formparent) = DialogResult.Cancel Then
                Return False
            Else
                filenamesrc = open.FileName
            End If
        End If

        Dim filecurrentpage As String = kernel.GetCurrentPageFilename()
        ifiledest = New FileInfo(filecurrentpage)
        ' The destination folder is the current page's folder, plus subpath when one is given, and
        ' it is created if absent. filenamedest returns the full target path through ByRef.
        Dim path_current As String = ifiledest.Directory.FullName & "\"
        If subpath <> "" Then
            filenamedest = path_current & subpath & "\"
        Else
            filenamedest = path_current
        End If
        ' Exceptions from creating the folder or copying are swallowed, so the method still
        ' returns True after a failed copy.
        Try
            Directory.CreateDirectory(filenamedest)
            filenamedest = filenamedest & ifilesrc.Name
            FileCopy(filenamesrc, filenamedest)
        Catch ex As Exception
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Init a page controls
    ''' </summary>
    Public Shared Sub LMInitControls(ByVal controls As Control.ControlCollection, ByRef kern As LMHypKernelWrp9.CLMKernel)
        Dim font As String
        Dim fontref As String
        Dim fontsizeref As Integer

        font = kern.GetEditFont()
        fontref = kern.GetEditFontRef()
        fontsizeref = kern.GetEditFontSizeRef()

        ' Matching uses the exact runtime type name, so derived control classes are not restyled.
        ' The method recurses into each control's children so that nested panels are covered.
        For Each ctl As Control In controls
            Dim typectl As String = ctl.GetType().FullName
            Select Case typectl
                Case "System.Windows.Forms.PropertyGrid"
                    ' The size is recomputed through GetEditFontSize for every matching control,
                    ' and each call builds two text boxes.
                    ctl.Font = New Font(font, GetEditFontSize(fontref, font, fontsizeref), FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
                Case "System.Windows.Forms.TextBox"
                    ctl.Font = New Font(font, GetEditFontSize(fontref, font, fontsizeref), FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
                Case "System.Windows.Forms.Button"
                    ' Only buttons exactly 22 by 22 pixels get a ButExtender.
                    If ctl.Width = 22 And ctl.Height = 22 Then
                        Dim butext As New ButExtender(ctl)
                    End If
            End Select
            LMInitControls(ctl.Controls, kern)
        Next

    End Sub


    ''' <summary>
    ''' Init a page controls
    ''' </summary>
    Public Shared Sub LMInitControlsButton(ByVal controls As Control.ControlCollection)
        For Each ctl As Control In controls
            Dim typectl As String = ctl.GetType().FullName
            Select Case typectl
                Case "System.Windows.Forms.Button"
                    If ctl.Width = 22 And ctl.Height = 22 Then
                        Dim butext As New ButExtender(ctl)
                    End If
            End Select
            ' Same traversal as LMInitControls, but it only attaches ButExtender to 22 by 22
            ' buttons and leaves fonts unchanged.
            LMInitControlsButton(ctl.Controls)
        Next
    End Sub


    ''' <summary>
    ''' Finds the largest edit-font size whose text box is no taller than a text box using the
    ''' reference font. It starts at 20 and steps down by 0.75 (20, 19.25, 18.5, ...) until the
    ''' heights fit, and the loop stops once the size drops below 1.
    ''' </summary>
    Public Shared Function GetEditFontSize(ByVal RefFont As String, ByVal EditFont As String, ByVal RefFontSize As Single) As Single
        Dim testbox_System As New TextBox
        Dim testbox_your As New TextBox

        testbox_System.Font = New Font(RefFont, RefFontSize)

        Dim font_size As Single = 20
        font_size = 20

        Do
            testbox_your.Font = New Font(EditFont, font_size)
            If testbox_your.Height <= testbox_System.Height Then Exit Do
            font_size -= 0.75
        Loop While (font_size >= 1)
        Return font_size + 0.0000001
    End Function


    Public Shared Sub WriteInitLogMessage(ByVal msg As String, ByVal reset As Boolean)
        ' Every I/O error is ignored, so logging never throws into the caller.
        On Error Resume Next
        Dim f As New FileInfo(Application.ExecutablePath)
        ' The folder is ApplicationData\DALSATIX\<exe file name>\, the same one GetLogMessages
        ' reads every *.LOG file from.
        Dim filename As String = Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData) & "\DALSATIX\" & f.Name & "\"
        If Not Directory.Exists(filename) Then
            Directory.CreateDirectory(filename)
        End If
        ' Passing reset as True opens in Output mode and truncates the log. Otherwise new lines
        ' are appended, each prefixed with a timestamp.
        filename = filename & "WC6INIT.LOG"
        Dim mode As OpenMode = OpenMode.Append
        If reset Then
            mode = OpenMode.Output
        End If
        Dim _numFile As Integer = FreeFile()
        ' FreeFile supplies an unused VB file number, and the LockWrite share stops other writers
        ' until FileClose.
        FileOpen(_numFile, filename, mode, OpenAccess.Write, OpenShare.LockWrite)
        Print(_numFile, Format(Now, "yyyy-MM-dd HH:mm:ss") & " --- " & msg & vbCrLf)
        FileClose(_numFile)
    End Sub


    Public Shared Sub WritePageLogMessage(ByVal kern As LMHypKernelWrp9.CLMKernel, ByVal msg As String, ByVal reset As Boolean)
        On Error Resume Next
        ' The page log goes in the kernel's ScnPath, which is joined directly to the file name, so
        ' it is expected to end with a separator.
        Dim filename As String = kern.ScnPath & "WC6LOAD.LOG"
        Dim mode As OpenMode = OpenMode.Append
        If reset Then
            mode = OpenMode.Output
        End If
        Dim _numFile As Integer = FreeFile()
        FileOpen(_numFile, filename, mode, OpenAccess.Write, OpenShare.LockWrite)
        Print(_numFile, Format(Now, "yyyy-MM-dd HH:mm:ss") & " --- " & msg & vbCrLf)
        FileClose(_numFile)
    End Sub

    ''' <summary>
    ''' Builds a multi-line text report of the current page: file names, title, the kernel handle in
    ''' hexadecimal, a notice if the page object cannot be resolved, and every object name numbered
    ''' as "(n / total)".
    ''' </summary>
    Public Shared Function GetKernelDump(ByVal kern As LMHypKernelWrp9.CLMKernel) As String
        Dim str As String = vbCrLf & "********** KERNEL DUMP STARTED **********" & vbCrLf
        str &= "Filename=      " & kern.GetCurrentPageFilename() & vbCrLf
        str &= "Title=         " & kern.GetCurrentTitlePage() & vbCrLf
        Dim file = ""
        kern.GetCurrentHTMLName(file)
        str &= "Web filename=  " & file & vbCrLf
        Dim t As Integer
        kern.GetObjectWrapped(t)
        str &= "Kernel Handle= " & Format(t, "X") & vbCrLf
        str &= "Object Dump" & vbCrLf
        Dim i As Integer
        Dim obj As LMHypKernelWrp9.CLMObject
        kern.GetObjectFromName(kern.GetPageObjectName(), obj)
        If obj Is Nothing Then
            str &= "    => !!!PAGE OBJECT IS NULL!!!" & vbCrLf
        End If
        Dim names() As String
        kern.GetListObjectName(names)
        For i = 0 To names.GetUpperBound(0)
            str &= "    => " & names(i) & " (" & i + 1 & " / " & names.GetLength(0) & ")" & vbCrLf
        Next
        str &= "********** KERNEL DUMP ENDED **********"
        Return str
    End Function

#Region " ByteToString and  StringToByte"

    ''' <summary>
    ''' Each byte becomes two uppercase hex digits, padded with a leading zero. For example, {10,
    ''' 255} gives "0AFF".
    ''' </summary>
    Private Function ByteToString(ByVal Value() As Byte) As String
        Dim _sr As New StringWriter()
        Dim _u As Integer
        Dim Myhex As String
        Try
            For _u = 0 To Value.Length - 1 Step 1
                Myhex = Hex(Value(_u))
                If Myhex.Length = 1 Then Myhex = "0" & Myhex
                _sr.Write(Myhex)
            Next
        Catch ex As Exception
        End Try
        Return _sr.ToString()
    End Function

    Private Function StringToByte(ByVal Value As String) As Byte()
        Dim Number1, Number2 As Integer
        ' In VB, Dim bytes(_l) declares an upper bound, so the array has _l + 1 elements and the
        ' last one stays 0.
        Dim _l As Integer = CInt(Value.Length() / 2)
        Dim _sr As New StringReader(Value)
        Dim bytes(_l) As Byte
        Dim j As Integer = 0
        Dim i As Integer = 0
        Dim MyByte As Byte
        Try
            For i = 0 To _l - 1 Step 1
                Number1 = _sr.Read
                ' Character codes above 60 are treated as letters ('A' = 65 minus 55 gives 10),
                ' and the rest as digits ('0' = 48 minus 48 gives 0). So "0A" decodes to 10.
                If Number1 > 60 Then
                    Number1 = Number1 - 55
                Else
                    Number1 = Number1 - 48
                End If
                Number2 = _sr.Read
                If Number2 > 60 Then
                    Number2 = Number2 - 55
                Else
                    Number2 = Number2 - 48
                End If
                MyByte = Number1 * 16 + Number2
                bytes(j) = MyByte
                j = j + 1
            Next
        Catch ex As Exception
        End Try
        Return bytes
    End Function

#End Region

    Public Shared Function CompareBinary(ByVal file1 As String, ByVal file2 As String) As Boolean
        Dim retval As Boolean = False
        With My.Computer.FileSystem
            ' Files of different lengths are never opened and return False. retval only becomes
            ' True inside the loop, so two empty files also return False.
            If .GetFileInfo(file1).Length = .GetFileInfo(file2).Length Then
                Using inStream1 As New System.IO.FileStream(file1, IO.FileMode.Open), _
                      inStream2 As New System.IO.FileStream(file2, IO.FileMode.Open)
                    Dim byte1 As Integer = inStream1.ReadByte()
                    Dim byte2 As Integer = inStream2.ReadByte()
                    ' The loop reads both streams one byte at a time and stops at the first
                    ' mismatch or at end of stream, where ReadByte returns -1.
                    While byte1 >= 0 And byte2 >= 0
                        If byte1 <> byte2 Then
                            retval = False
                            Exit While
                        End If
                        retval = True
                        byte1 = inStream1.ReadByte()
                        byte2 = inStream2.ReadByte()
                    End While
                End Using
            End If
        End With
        Return retval
    End Function


    Public Overloads Shared Sub GetBestFitRect(ByVal nSrcWidth As Integer, ByVal nSrcHeight As Integer, _
                                                ByVal nDestWidth As Integer, ByVal nDestHeight As Integer, _
                                                ByRef x As Integer, ByRef y As Integer, _
                                                ByRef w As Integer, ByRef h As Integer)
        ' If any dimension is zero, the method returns at once and the ByRef outputs keep whatever
        ' values the caller passed in.
        If nSrcWidth = 0 Or nSrcHeight = 0 Or nDestWidth = 0 Or nDestHeight = 0 Then
            Exit Sub
        End If
        x = 0 : y = 0 : w = nDestWidth : h = nDestHeight
        If (nDestWidth / nSrcWidth) = (nDestHeight / nSrcHeight) Then
            Exit Sub
        End If
        ' The image is centered with its aspect ratio kept. For example, a 200 by 100 source in a
        ' 100 by 100 destination takes the else branch: h = Int(100*100/200 + 0.5) = 50 and y =
        ' 25, giving (0, 25, 100, 50).
        If (nDestWidth / nSrcWidth) > (nDestHeight / nSrcHeight) Then
            w = Int(((nDestHeight * nSrcWidth) / nSrcHeight) + 0.5)
            x = Int((nDestWidth - w) / 2)
        Else
            h = Int(((nDestWidth * nSrcHeight) / nSrcWidth) + 0.5)
            y = Int((nDestHeight - h) / 2)
        End If
    End Sub


    Public Function OptimiseFileCompare(ByVal kernel As LMHypKernelWrp9.CLMKernel, ByVal fileout As String, ByVal fileouttmp As String) As String
        Dim fichiers() As String
        Dim ifilecurrentpage As FileInfo
        Dim ifileout As FileInfo
        Dim nomfichier As String
        Dim Trouve As Boolean
        nomfichier = ""
        kernel.GetCurrentHTMLName(nomfichier)
        ifilecurrentpage = New FileInfo(nomfichier)
        ' The page's web file name without its extension becomes the prefix. For "index.html",
        ' candidates matching "index_*.*" in fileout's folder are compared.
        nomfichier = ifilecurrentpage.Name.Substring(0, ifilecurrentpage.Name.Length - ifilecurrentpage.Extension.Length)
        ifileout = New FileInfo(fileout)
        fichiers = Directory.GetFiles(ifileout.DirectoryName, nomfichier & "_*.*")
        Trouve = False
        Dim fichier As String
        For Each fichier In fichiers
            If fichier = fileout Then
                Continue For
            End If
            If fichier = fileouttmp Then
                Continue For
            End If
            ' If an existing sibling file is byte-identical to the new temp output, both fileout
            ' and the temp file are deleted and the existing file is reused.
            If CompareBinary(fileouttmp, fichier) Then
                File.Delete(fileout)
                File.Delete(fileouttmp)
                fileout = fichier
                Trouve = True
                Exit For
            End If
        Next

        If Not Trouve Then
            If File.Exists(fileout) Then
                ' With no identical sibling, the temp file replaces fileout, or is simply
                ' discarded when it matches fileout already.
                If CompareBinary(fileouttmp, fileout) Then
                    File.Delete(fileouttmp)
                Else
                    File.Delete(fileout)
                    FileSystem.Rename(fileouttmp, fileout)
                End If
            Else
                FileSystem.Rename(fileouttmp, fileout)
            End If
        End If
        ' The kernel converts the chosen file path to a web-relative path before it is returned.
        Return kernel.FileToRelatifPathWeb(fileout)
    End Function
    Public Shared Function LMSplitString(ByVal buff As String, ByVal separator As String) As String()
        Dim array As New ArrayList
        Dim s As String = ""
        Dim inString As Boolean = False
        ' Double quotes toggle an in-string flag and are kept in the output, so separators inside
        ' quotes do not split. For example, a,"b,c",d split on "," gives a, "b,c" and d, each
        ' trimmed.
        For Each c As Char In buff.ToCharArray()
            If CStr(c) = """" Then
                inString = Not inString
                s &= CStr(c)
            ElseIf CStr(c) = separator And Not inString Then
                array.Add(s.Trim())
                s = ""
            Else
                s &= CStr(c)
            End If
        Next
        ' An empty piece between two separators is kept, but an empty trailing piece after the
        ' last separator is dropped.
        If s.Length > 0 Then
            array.Add(s.Trim())
        End If
        Return CType(array.ToArray(GetType(String)), String())
    End Function

    Public Shared Function Quotify(ByVal str As String) As String
        ' Single and double quotes become the HTML entities &rsquo; and &quot;; no other
        ' characters are changed.
        str = str.Replace("'", "&rsquo;")
        str = str.Replace("""", "&quot;")
        Return str
    End Function

    Public Shared Function GetLicence(ByVal kern As LMHypKernelWrp9.CLMKernel) As LMHypAppWRP9.CLMLicence
        Dim licence As LMHypAppWRP9.CLMLicence = New LMHypAppWRP9.CLMLicenceClass()
        Dim filename As String
        ' The licence file name depends on the kernel's jQuery Mobile mode, and Init loads that
        ' file into a new licence object.
        If kern.isjQueryMobileVersion() = True Then
            filename = "MC1.lic"
        Else
            filename = "WC6.lic"
        End If
        licence.Init(filename)
        Return licence
    End Function

    Public Shared Function GetLogMessages() As String
        On Error Resume Next
        Dim msg As String = ""
        Dim f As New FileInfo(Application.ExecutablePath)
        ' Reads the same folder WriteInitLogMessage writes to and returns an empty string if it
        ' does not exist.
        Dim filename As String = Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData) & "\DALSATIX\" & f.Name & "\"
        If Not Directory.Exists(filename) Then
            Return msg
        End If
        Dim dir As New DirectoryInfo(filename)
        Dim files As FileInfo() = dir.GetFiles("*.LOG")
        ' Each .LOG file is appended in full behind a header with its name. Errors are ignored, so
        ' files that cannot be read are skipped.
        For Each file In files
            Using read As New StreamReader(filename & file.Name)
                msg &= "#####" & file.Name & "#####" & vbCrLf & "--------------------------------------------------" & vbCrLf
                msg &= read.ReadToEnd()
            End Using
        Next
        Return msg
    End Function
End Class
