Imports System.IO
Imports System.Text
Imports LMHypKernelWrp9

''' <summary>
''' Picks an image from the libraries (Lib\*.lml beside the program) and copies it, with its
''' masks, into the Images folder of the current page. m_Tile lists the "Tiles" libraries
''' (page backgrounds) instead of the "Images" ones. After OK, m_ImageSelect holds the copied
''' file and its masks (Masks is 1-based), or Nothing.
''' A library has the layout of the other libraries:
'''   Description { / name / Images (or Tiles) / Read_Only / thumbnail / }
'''   Images { then per image: description, thumbnail, file, one "MASK colour file" line per
'''   mask, a blank line; } closes the list. NULL stands for an empty description or thumbnail.
''' </summary>
Public Class FormSelectImage

    Public Class LibImage
        Inherits SrcMask
        Public Description As String
        Public Thumbnail As String
    End Class

    Public Class Mask
        Inherits RalreRel.Mask
    End Class

    Private Class Categorie
        Public name As String
        Public ListObjects As New Collection
    End Class

    Public m_Tile As Boolean = False
    Public m_ImageSelect As LibImage
    Private Categories As New Collection
    Private m_kernel As CLMKernel
    Private apppath As String
    Private lmutil As New LMUtilCOM9.CLMUtil
    Private m_ResMan As New Resources.ResourceManager("RalreRel.strings", Me.GetType().Assembly)

    Public Sub New(ByVal kern As CLMKernel)
        MyBase.New()
        InitializeComponent()
        m_kernel = kern
        LMInitControls(Me.Controls, kern)
    End Sub

    Private Sub FormSelectImage_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        apppath = New FileInfo(Application.ExecutablePath).Directory.FullName & "\"
        Categories = New Collection
        LoadFile(apppath & "Lib\default.lml")
        Try
            For Each f As String In Directory.GetFiles(apppath & "Lib\", "*.lml")
                If Not f.ToLower.EndsWith("default.lml") Then LoadFile(f)
            Next
        Catch
        End Try
        ListBoxCategories.Items.Clear()
        For Each cat As Categorie In Categories
            ListBoxCategories.Items.Add(cat.name)
        Next
        If ListBoxCategories.Items.Count > 0 Then ListBoxCategories.SelectedIndex = 0
    End Sub

    Private Sub LoadFile(ByVal libfilename As String)
        If Not File.Exists(libfilename) Then Exit Sub
        Dim sr As New StreamReader(libfilename, Encoding.UTF8)
        Try
            If sr.ReadLine().Trim() <> "Description {" Then Exit Try
            Dim cat As New Categorie
            cat.name = sr.ReadLine().Trim()
            If InStr(sr.ReadLine(), If(m_Tile, "Tiles", "Images")) <= 0 Then Exit Try
            While Not sr.EndOfStream
                If sr.ReadLine().Trim() = "Images {" Then Exit While
            End While
            Dim line As String = sr.ReadLine()
            While line IsNot Nothing AndAlso line.Trim() <> "}"
                If line.Trim() <> "" Then
                    Dim img As New LibImage
                    img.Description = line.Trim()
                    If img.Description = "NULL" Then img.Description = ""
                    img.Thumbnail = sr.ReadLine().Trim()
                    img.Filename = lmutil.FileToAbsolutePath(apppath, sr.ReadLine().Trim())
                    If img.Thumbnail = "NULL" Then
                        img.Thumbnail = img.Filename
                    Else
                        img.Thumbnail = lmutil.FileToAbsolutePath(apppath, img.Thumbnail)
                    End If
                    line = sr.ReadLine()
                    While line IsNot Nothing AndAlso line.Trim().StartsWith("MASK ")
                        Dim parts() As String = line.Trim().Split(New Char() {" "c}, 3)
                        Dim m As New Mask
                        m.Color = parts(1)
                        m.Filename = lmutil.FileToAbsolutePath(apppath, parts(2))
                        img.Masks.Add(m)
                        line = sr.ReadLine()
                    End While
                    cat.ListObjects.Add(img)
                    Continue While
                End If
                line = sr.ReadLine()
            End While
            If cat.ListObjects.Count > 0 Then Categories.Add(cat)
        Catch
        Finally
            sr.Close()
        End Try
    End Sub

    Private Sub ListBoxCategories_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBoxCategories.SelectedIndexChanged
        ListView.Items.Clear()
        ImageList.Images.Clear()
        If ListBoxCategories.SelectedIndex < 0 Then Exit Sub
        Dim cat As Categorie = Categories(ListBoxCategories.SelectedIndex + 1)
        ListView.BeginUpdate()
        For Each img As LibImage In cat.ListObjects
            Dim thumb As Image
            Try
                thumb = Image.FromFile(img.Thumbnail)
            Catch
                thumb = New Bitmap(ImageList.ImageSize.Width, ImageList.ImageSize.Height)
            End Try
            ImageList.Images.Add(thumb)
            Dim lvi As ListViewItem = ListView.Items.Add(img.Description, ImageList.Images.Count - 1)
            lvi.Tag = img
        Next
        ListView.EndUpdate()
    End Sub

    ''' <summary>
    ''' Copies the chosen image and its masks into the page's Images folder; the dialog stays open
    ''' when a missing file's replacement is not given.
    ''' </summary>
    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOK.Click
        If ListView.SelectedItems.Count <> 1 Then
            MsgBox(m_ResMan.GetString("RES_MUST_SINGLE_SEL"), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, m_ResMan.GetString("RES_ERROR"))
            Exit Sub
        End If
        Dim src As LibImage = ListView.SelectedItems(0).Tag
        Dim vh As New VBHelpers
        Dim sel As New LibImage
        sel.Description = src.Description
        If Not vh.CopyFileSrcToDest(Me, m_kernel, "Images", src.Filename, sel.Filename) Then Exit Sub
        For Each m As Mask In src.Masks
            Dim copy As New Mask
            copy.Color = m.Color
            If Not vh.CopyFileSrcToDest(Me, m_kernel, "Images", m.Filename, copy.Filename) Then Exit Sub
            sel.Masks.Add(copy)
        Next
        m_ImageSelect = sel
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ListView_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView.DoubleClick
        butOK_Click(Nothing, Nothing)
    End Sub

End Class
