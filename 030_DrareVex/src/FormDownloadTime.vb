' Lists the files a web page draws on, with each file's size and estimated transfer time, and
' shows the page's total. The constructor gets the current page name from the kernel and calls
' SizeTree. SizeTree gathers file names through ClassProcessWebFiles, fills the list view and
' returns the byte total used for the summary labels. Times assume 262,144 bytes per second.
' Closing by button, Escape or Enter only hides the form.
Imports System
Imports System.IO

Public Class FormDownloadTime
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "
    Dim m_kernel As LMHypKernelWrp9.CLMKernel

    Private fitmp As System.IO.FileInfo = New System.IO.FileInfo(Application.ExecutablePath)

    Public Sub New(ByVal kern As LMHypKernelWrp9.CLMKernel)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        m_kernel = kern
        ' m_cpwf must exist before SizeTree runs below, since SizeTree fills it and then reads its
        ' file list.
        m_cpwf = New ClassProcessWebFiles(m_kernel)

        ' Mobile builds replace the icon with mobile.ico from the executable's folder.
        If m_kernel.isjQueryMobileVersion Then
            Dim fitmp As System.IO.FileInfo = New System.IO.FileInfo(Application.ExecutablePath)
            Me.Icon = New Icon((fitmp.Directory.FullName) & "\mobile.ico")
        End If

        'Add any initialization after the InitializeComponent() call
        RalreRel.VBHelpers.LMInitControls(Me.Controls, m_kernel)

        Dim webpage As String
        Dim pagesize As Long
        Dim debblaise As Long
        Dim latence As Single

        m_kernel.GetCurrentHTMLName(webpage)

        pagesize = SizeTree(webpage)

        ' Bytes become kilobytes by adding 0.5 before CInt; for example, 3000 bytes gives 3.43,
        ' shown as 3 KB.
        Me.lblPageSize.Text = CInt(pagesize / 1024 + 0.5).ToString & " " & m_ResMan.GetString("RES_KB")
        debblaise = 1024 * 256  '1024*8
        ' Seconds at 262,144 bytes per second; a 524,288-byte total gives 2.000, and commas are
        ' turned into dots so decimal-comma locales also show a dot.
        latence = pagesize / debblaise
        Me.lblHighSpeed.Text = Replace(Format(latence, "0.000"), ",", ".") & " " & m_ResMan.GetString("RES_SECS")
    End Sub

#End Region

    Private Sub ButClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButClose.Click
        Me.Hide()
    End Sub


    ''' <summary>
    ''' Joins the hours, minutes and seconds from DistributeSeconds, with the localized unit words
    ''' between them.
    ''' </summary>
    Private Function FormatTime(ByVal nbSecs As Long) As String
        Dim nbHeurs As Long
        Dim nbMinutes As Long
        Dim nbSecondes As Long
        Me.DistributeSeconds(nbSecs, nbHeurs, nbMinutes, nbSecondes)
        FormatTime = nbHeurs & " " & m_ResMan.GetString("RES_HOURS") & " " & nbMinutes & " " & m_ResMan.GetString("RES_MINUTES") & " " & nbSecondes & " " & m_ResMan.GetString("RES_SECONDS")
    End Function


    Private Sub DistributeSeconds(ByVal nbSeconds As Integer, ByRef hours As Integer, ByRef minutes As Integer, ByRef seconds As Integer)
        ' Each part is rounded after subtracting 0.5; 3725 seconds gives 1 hour, then 125/60 - 0.5
        ' = 1.58 rounds to 2 minutes, leaving 5 seconds.
        hours = CInt((nbSeconds / 3600) - 0.5)
        minutes = CInt(((nbSeconds - (hours * 3600)) / 60) - 0.5)
        seconds = nbSeconds - (hours * 3600) - (minutes * 60)
        ' Negative parts are raised to 0 and minutes and seconds are capped at 59, while more than
        ' 59 hours comes back as -1.
        If hours < 0 Then hours = 0
        If minutes < 0 Then minutes = 0
        If seconds < 0 Then seconds = 0
        If hours > 59 Then hours = -1
        If minutes > 59 Then minutes = 59
        If seconds > 59 Then seconds = 59
    End Sub

    ''' <summary>
    ''' The page and the web folder both feed m_cpwf.m_cfiles. Each entry that resolves to an
    ''' existing file adds one row (name, KB, seconds) and adds its length to the returned total.
    ''' </summary>
    Public Function SizeTree(ByVal webpage As String) As Long
        Dim totalsize As Long = 0

        Dim item As ListViewItem

        Dim abspath As String
        Dim fil As System.IO.FileInfo
        Dim debblaise As Long
        Dim latence As Single
        Dim s As String

        'réutilisation du code de la boite de dialogue de contrôle de doublons
        m_cpwf.MountListUseFilesFromFile(webpage)
        ' The page's own stylesheet (<page>.css beside it), which the parser does not take from links.
        Dim css As String = Path.ChangeExtension(webpage, ".css")
        If File.Exists(css) Then m_cpwf.MountListUseFilesFromFile(css)

        Dim di As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(m_kernel.WebPath)
        ' Next the web folder itself is scanned: its blog XML first, then its .js, .css and .xml
        ' files by extension.
        m_cpwf.AddXMLFromBlogFile(di)

        m_cpwf.MountListUseFilesByExtention(di, ".js")
        m_cpwf.MountListUseFilesByExtention(di, ".css")
        m_cpwf.MountListUseFilesByExtention(di, ".xml")

        For Each s In m_cpwf.m_cfiles

            ' Entries ending in .blog are left out of both the list and the total.
            If s.EndsWith(".blog") Then Continue For


            ' Entries are resolved against the kernel's WebPath before the file size is read.
            abspath = m_cpwf.util.FileToAbsolutePath(m_kernel.WebPath, s)


            fil = New FileInfo(abspath)

            ' Files missing from the web folder are neither listed nor counted in the total.
            If Not fil.Exists Then Continue For
            totalsize = totalsize + fil.Length

            item = Me.ListView1.Items.Add(fil.Name)
            item.SubItems.Add(CInt(fil.Length / 1024 + 0.5).ToString & " " & m_ResMan.GetString("RES_KB"))
            debblaise = 1024 * 256  '1024*8
            latence = fil.Length / debblaise
            item.SubItems.Add(Replace(Format(latence, "0.000"), ",", ".") & " " & m_ResMan.GetString("RES_SECS"))
        Next s


        Return totalsize
    End Function

    Protected Overrides Function ProcessDialogKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' Escape and Enter both act as the close button and return True so the key goes no
        ' further; other keys get the normal dialog handling.
        If keyData = Keys.Escape Then
            ButClose_Click(Nothing, Nothing)

            Return True
        ElseIf keyData = Keys.Enter Then
            ButClose_Click(Nothing, Nothing)

            Return True
        End If
        Return MyBase.ProcessDialogKey(keyData)
    End Function


    Friend WithEvents m_cpwf As DrareVex.ClassProcessWebFiles
#Region "DPI scaling tip"

    ''' <summary>
    ''' It is set as a field initializer rather than in the constructor, so it is ready when the
    ''' constructor body formats the labels.
    ''' </summary>
    Public m_ResMan As System.Resources.ResourceManager = New System.Resources.ResourceManager("DrareVex.strings", Me.GetType().Assembly)

#End Region
End Class
