' Gives a COM caller a language-aware dialog and a set of output paths. CheckFTP normalizes the
' language code, shows FormDelta modally and turns its result into a number. Each path getter
' joins the scene path set by SetScnPath with the DIFFUSION_PATH string from the RalreRel.strings
' resources.
Imports System.Runtime.InteropServices

<Microsoft.VisualBasic.ComClass("A80C54C6-6A62-4DE0-B95D-E2794DA9A021", "71209048-A3AA-4EB8-A7FC-BDDEC5711833", "5E556AD4-C299-4465-8795-EA7FEC336566")> _
 Public Class ComDelta
    Public Const ClassId As String = "A80C54C6-6A62-4DE0-B95D-E2794DA9A021"
    Public Const InterfaceId As String = "71209048-A3AA-4EB8-A7FC-BDDEC5711833"
    Public Const EventsId As String = "5E556AD4-C299-4465-8795-EA7FEC336566"

    Private m_ResMan As System.Resources.ResourceManager
    Private ScnPath As String = ""
    Public m_kernel As LMHypKernelWrp9.CLMKernel

    Public Sub New()
        m_ResMan = New System.Resources.ResourceManager("RalreRel.strings", Me.GetType().Assembly)
    End Sub

    Public Function CheckFTP(ByVal lang As String, ByRef kern As LMHypKernelWrp9.CLMKernel) As Integer
        Dim slang() As String

        ' The "cht-TW" code is mapped to "zh-TW" before the form and the split below see it.
        If lang = "cht-TW" Then lang = "zh-TW"
        m_kernel = kern

        Dim myForm As FormDelta = New FormDelta(lang, Me, m_kernel)

        ' "zh-TW" gives lang "zh" and slang "TW"; without a hyphen, slang is empty.
        slang = lang.Split("-")
        myForm.lang = slang(0)
        If slang.Length > 1 Then myForm.slang = slang(1) Else myForm.slang = ""

        myForm.ShowDialog()

        CheckFTP = 0
        ' OK gives 1, Yes gives 2, and No or any other result gives 0.
        Select Case myForm.DialogResult
            Case Windows.Forms.DialogResult.OK
                CheckFTP = 1
            Case Windows.Forms.DialogResult.Yes
                CheckFTP = 2
            Case Windows.Forms.DialogResult.No
                CheckFTP = 0
        End Select

        myForm.Dispose()
    End Function

    Public Function GetWebPathName()
        GetWebPathName = m_ResMan.GetString("DIFFUSION_PATH")
    End Function

    Public Sub GetBaseOutputPath(ByRef path As String)
        ' Until SetScnPath is called, ScnPath is empty, so the result is the resource string
        ' alone.
        path = ScnPath & m_ResMan.GetString("DIFFUSION_PATH")
    End Sub

    Public Sub GetFullOutputPath(ByRef path As String)
        path = ScnPath & m_ResMan.GetString("DIFFUSION_PATH")

    End Sub

    Public Sub GetDeltaOutputPath(ByRef path As String)
        path = ScnPath & m_ResMan.GetString("DIFFUSION_PATH")
    End Sub

    Public Sub GetTempOutputPath(ByRef path As String)
        path = ScnPath & m_ResMan.GetString("DIFFUSION_PATH")

    End Sub

    Public Sub SetScnPath(ByVal path As String)
        ScnPath = path
        ' A trailing backslash is added only when missing, so "scn" and "scn\" both become "scn\"
        ' and the joined paths always have a separator.
        If Not ScnPath.EndsWith("\") Then ScnPath = ScnPath & "\"
    End Sub

    Public Sub DoDelta()
    End Sub

    Private Sub DrillDownPath(ByVal path As String, ByRef col As Collection)
        ' Collects every file under path into col: this directory's files first, then each
        ' subdirectory in turn, depth first. Errors from GetFiles or GetDirectories, such as a
        ' missing directory, propagate to the caller.
        Dim dir As IO.DirectoryInfo = New IO.DirectoryInfo(path)
        Dim cdir As IO.DirectoryInfo
        Dim finfos() As IO.FileInfo
        Dim dirs() As IO.DirectoryInfo
        Dim finfo As IO.FileInfo

        finfos = dir.GetFiles()
        For Each finfo In finfos
            col.Add(finfo)
        Next

        dirs = dir.GetDirectories()
        For Each cdir In dirs
            DrillDownPath(cdir.FullName, col)
        Next
    End Sub

End Class
