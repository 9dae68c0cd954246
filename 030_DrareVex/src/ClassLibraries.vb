Imports System.IO
Imports System.Text

''' <summary>
''' The media libraries beside the executable (Lib\*.lml, default.lml first) that fill the insert
''' galleries, and the insertion of a library item into the page. A library file is read as the
''' library dialogs read it: "Description {", the library name, its kind (Images, Anims, Flashs
''' or Sounds), a flag line, a thumbnail or "}", then "&lt;kind&gt; {" and one entry per item
''' (description, a thumbnail for images and anims, the file, a separator line) up to "}".
''' "NULL" stands for an empty value; paths are relative to the executable's folder.
''' </summary>
Public Class ClassLibraries

    Public Class LML
        Public Name As String
        Public Filename As String
        Public ListObjects As New Collection
    End Class

    Public Class LibImage
        Public Description As String
        Public Thumbnail As String
        Public Filename As String
    End Class

    Public Class LibAnim
        Public Description As String
        Public Thumbnail As String
        Public Filename As String
    End Class

    Public Class LibFlash
        Public Description As String
        Public Filename As String
    End Class

    Public Class LibSound
        Public Description As String
        Public Filename As String
    End Class

    Public ListLibImage As New Collection
    Public ListLibAnim As New Collection
    Public ListLibFlash As New Collection
    Public ListLibSound As New Collection

    Private m_app As FormApp
    Private lmutil As New LMUtilCOM9.CLMUtil

    Public Sub New(ByVal app As FormApp)
        m_app = app
        LoadFile(app.m_apppath & "Lib\default.lml")
        Try
            For Each f As String In Directory.GetFiles(app.m_apppath & "Lib\", "*.lml")
                If Not f.ToLower.EndsWith("default.lml") Then LoadFile(f)
            Next
        Catch
        End Try
    End Sub

    Private Function ReadPath(ByVal line As String) As String
        If line Is Nothing OrElse line.Trim() = "NULL" Then Return ""
        Return lmutil.FileToAbsolutePath(m_app.m_apppath, line.Trim())
    End Function

    ''' <summary>Next line of the item list, skipping separator lines and image mask lines.</summary>
    Private Function NextEntryLine(ByVal sr As StreamReader) As String
        Dim line As String = sr.ReadLine()
        While line IsNot Nothing AndAlso (line.Trim() = "" OrElse line.Trim().StartsWith("MASK "))
            line = sr.ReadLine()
        End While
        If line Is Nothing Then Return Nothing
        Return line.Trim()
    End Function

    Private Sub LoadFile(ByVal libfilename As String)
        If Not File.Exists(libfilename) Then Exit Sub
        Dim sr As New StreamReader(libfilename, Encoding.UTF8)
        Try
            If sr.ReadLine().Trim() <> "Description {" Then Exit Try
            Dim library As New LML
            library.Name = sr.ReadLine().Trim()
            library.Filename = libfilename
            Dim kind As String = sr.ReadLine().Trim()
            Dim list As Collection
            Select Case kind
                Case "Images" : list = ListLibImage
                Case "Anims" : list = ListLibAnim
                Case "Flashs" : list = ListLibFlash
                Case "Sounds" : list = ListLibSound
                Case Else : Exit Try
            End Select
            While Not sr.EndOfStream
                If sr.ReadLine().Trim() = kind & " {" Then Exit While
            End While
            Dim line As String = NextEntryLine(sr)
            While line IsNot Nothing AndAlso line <> "}"
                Dim desc As String = line
                If desc = "NULL" Then desc = ""
                Select Case kind
                    Case "Images"
                        Dim img As New LibImage
                        img.Description = desc
                        img.Thumbnail = ReadPath(sr.ReadLine())
                        img.Filename = ReadPath(sr.ReadLine())
                        If img.Thumbnail = "" Then img.Thumbnail = img.Filename
                        library.ListObjects.Add(img)
                    Case "Anims"
                        Dim anim As New LibAnim
                        anim.Description = desc
                        anim.Thumbnail = ReadPath(sr.ReadLine())
                        anim.Filename = ReadPath(sr.ReadLine())
                        library.ListObjects.Add(anim)
                    Case "Flashs"
                        Dim flash As New LibFlash
                        flash.Description = desc
                        flash.Filename = ReadPath(sr.ReadLine())
                        library.ListObjects.Add(flash)
                    Case Else
                        Dim sound As New LibSound
                        sound.Description = desc
                        sound.Filename = ReadPath(sr.ReadLine())
                        library.ListObjects.Add(sound)
                End Select
                line = NextEntryLine(sr)
            End While
            If library.ListObjects.Count > 0 Then list.Add(library)
        Catch
        Finally
            sr.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Puts a library item on the page: its file is copied into the project folder of its kind
    ''' and an object of the matching type takes it (image LMIMG, video BRISARO, sound ZalteNo,
    ''' flash LMFLASH). x and y place it when either is not 0; selectnew selects it in the tree.
    ''' The whole insertion is one undo step.
    ''' </summary>
    Public Sub AddElemToPage(ByRef kernel As LMHypKernelWrp9.CLMKernel, ByRef kernelmanage As KernManage.CKernelManage, ByRef data As Object, ByVal selectnew As Boolean, ByVal x As Integer, ByVal y As Integer)
        If kernel Is Nothing OrElse data Is Nothing Then Exit Sub
        Dim folder As String
        Dim typename As String
        If TypeOf data Is LibImage Then
            folder = "Images" : typename = "LMIMG"
        ElseIf TypeOf data Is LibAnim Then
            folder = "Videos" : typename = "BRISARO"
        ElseIf TypeOf data Is LibSound Then
            folder = "Sounds" : typename = "ZalteNo"
        ElseIf TypeOf data Is LibFlash Then
            folder = "Flashs" : typename = "LMFLASH"
        Else
            Exit Sub
        End If
        Dim hlp As New RalreRel.VBHelpers
        Dim dest As String = ""
        kernel.UndoPropertyMarkBegin(False)
        Try
            If Not hlp.CopyFileSrcToDest(m_app, kernel, folder, data.Filename, dest) Then Exit Try
            Dim objname As String = kernel.AddObjectNoDlgDim0(typename)
            If objname = "" Then Exit Try
            Dim manageobj As Object = kernelmanage.GetManageObjectFromName(kernel, objname)
            If TypeOf data Is LibImage Then
                CType(manageobj, LMImg.OBJImg).Filename = dest
            ElseIf TypeOf data Is LibAnim Then
                CType(manageobj, BrisaRo.OBJFlv).m_filename = dest
            ElseIf TypeOf data Is LibSound Then
                CType(manageobj, ZalteNo.OBJSnd).m_filename = dest
            Else
                Dim props As Object = Nothing
                kernel.GetObjectPropertiesFromName(objname, props)
                If props IsNot Nothing Then props.Filename = dest
            End If
            Dim obj As LMHypKernelWrp9.CLMObject = Nothing
            kernel.GetObjectFromName(objname, obj)
            If obj IsNot Nothing And (x <> 0 Or y <> 0) Then
                obj.x = x
                obj.y = y
            End If
            kernel.ReflectSizeChange(objname)
            If selectnew Then m_app.m_FormBarListElements.AddElement(objname)
        Catch
        Finally
            kernel.UndoPropertyMarkEnd(False)
        End Try
    End Sub

End Class
