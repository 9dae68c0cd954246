' Shows progress while files listed by ClassProcessWebFiles are copied from the kernel's web path
' into a subfolder of the destination path. Process runs once, on first activation: it counts the
' files, builds the list, then copies each file. The list events and the copy loop share m_current
' and m_max to drive the percentage label. Cancel sets m_mustexit, and DialogResult reports OK or
' Cancel.
Imports System.IO
Public Class FormCopyWebSite

    ''' <summary>
    ''' Divisor of the percentage; seeded from the file count and raised by one on each
    ''' FileUseAddToListEvent.
    ''' </summary>
    Dim m_max As Integer
    ''' <summary>
    ''' Files handled so far; advanced both by DiskFileFoundedEvent and by the copy loop.
    ''' </summary>
    Dim m_current As Integer
    ''' <summary>
    ''' Set by Cancel; Process checks it after MountList and before each file so it can return
    ''' early.
    ''' </summary>
    Dim m_mustexit As Boolean
    Dim m_kernel As LMHypKernelWrp9.CLMKernel
    Dim m_init As Boolean

    Public Sub New(ByVal kernel As LMHypKernelWrp9.CLMKernel, ByVal pathdest As String)


        Me.m_max = 0
        Me.m_current = 0
        Me.m_mustexit = False
        Me.m_init = False
        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.m_pathdest = pathdest
        m_kernel = kernel
        If m_kernel.isjQueryMobileVersion Then
            Dim fi As New System.IO.FileInfo(Application.ExecutablePath)
            Me.Icon = New Icon(fi.Directory.FullName & "\mobile.ico")
        End If
    End Sub
    Dim m_pathdest As String

    Dim util As LMUtilCOM9.CLMUtil = New LMUtilCOM9.CLMUtilClass
    Friend WithEvents m_cpwf As ClassProcessWebFiles


    Private Sub mcpwf_DiskFileFoundedEvent(ByVal file As String) Handles m_cpwf.DiskFileFoundedEvent
        Me.m_current = Me.m_current + 1
        Me.LabelPrcnt.Text = Format(Me.m_current / Me.m_max * 100, "0") & " %"


        ' InStrRev gives the 1-based position of the last backslash, so Mid keeps only the file
        ' name: "img\a.png" gives 4 and shows "a.png".
        Dim index As Object = InStrRev(file, "\")
        If index > 0 Then
            Me.LabelFile.Text = Mid(file, index + 1)
        Else
            Me.LabelFile.Text = file
        End If
    End Sub

    Private Sub mcpwf_FileUseAddToListEvent() Handles m_cpwf.FileUseAddToListEvent
        Me.m_max = Me.m_max + 1
    End Sub

    Private Sub Process()
        Me.m_cpwf = New ClassProcessWebFiles(m_kernel)
        Dim totalcount As Integer = Me.m_cpwf.CountFilesinFolders
        Me.m_max = totalcount
        Me.m_cpwf.MountList()
        If Me.m_mustexit Then
            Return
        End If
        Me.LabelRead.Visible = False
        Me.LabelCopy.Visible = True
        Dim comdel As New RalreRel.ComDelta
        Dim ntime As Integer
        Dim factiontime As Double

        Dim f As String
        Dim srcp As String = m_kernel.WebPath
        Dim destp As String = Me.m_pathdest + "\" + comdel.GetWebPathName + "\"
        For Each f In Me.m_cpwf.m_cfiles
            ' DoEvents lets the Cancel click run during this UI-thread loop; without it m_mustexit
            ' could not change before the loop ends.
            Application.DoEvents()
            If Me.m_mustexit Then
                Return
            End If
            ' Taken before m_current is incremented, so with m_max 8 and m_current 2 the label
            ' shows "25 %".
            factiontime = Me.m_current / Me.m_max * 100
            ntime = Math.Floor(factiontime)
            Me.m_current = Me.m_current + 1
            Me.LabelPrcnt.Text = Format(ntime, "0") & " %"
            If Me.LabelPrcnt.Text = "100 %" Then
                ntime = 0
            End If

            Dim index As Object = InStrRev(f, "\")
            If index > 0 Then
                Me.LabelFile.Text = Mid(f, index + 1)
            Else
                LabelFile.Text = f
            End If

            Dim srcf As String = Me.util.FileToAbsolutePath(srcp, f)
            Dim destf As String = Me.util.FileToAbsolutePath(destp, f)
            Dim oFileInfo As System.IO.FileInfo
            ' Creating the parent folder first lets File.Copy write into nested paths; a failure
            ' is only shown and the copy is still attempted.
            Try
                oFileInfo = New System.IO.FileInfo(destf)
                oFileInfo.Directory.Create()
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
            Try
                ' Existing files are overwritten; each failure shows a message and the loop
                ' continues with the next file.
                System.IO.File.Copy(srcf, destf, True)
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        Next
        Me.LabelPrcnt.Text = "100 %"
        LabelFile.Text = ""
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
    Private Sub FormCopyWebSite_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Activated can fire many times; m_init makes Process run only once.
        If Not Me.m_init Then
            Me.m_init = True
            Me.Process()
        End If
    End Sub

    Private Sub ButCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButCancel.Click
        Me.m_mustexit = True
        Me.DialogResult = Windows.Forms.DialogResult.Cancel

    End Sub


End Class
