''' <summary>
''' Shows a splash form whose progress bar keeps cycling until the caller ends it. A
''' BackgroundWorker started in the constructor reports a rising counter about every 10 ms while run
''' is True, and the ProgressChanged handler wraps that counter onto the bar's 0 to 19 range.
''' HideAndPause stops the reporting and hides the form, and ShowAndResume restarts it. CloseEnd
''' clears run, which makes the worker report -1 to fill the bar, then closes either at once or
''' after delay milliseconds through Timer1.
''' </summary>
Public Class FormLoad

    Private Declare Function GetPrivateProfileInt Lib "kernel32.dll" Alias "GetPrivateProfileIntA" (ByVal lpApplicationName As String, _
    ByVal lpKeyName As String, ByVal nDefault As Integer, _
    ByVal lpFileName As String) As Integer

    Private run As Boolean = True
    Private inPause As Boolean = False
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    ''' <summary>
    ''' Milliseconds that CloseEnd waits before closing; 0 closes immediately.
    ''' </summary>
    Public delay As Integer = 1000

    Private backgroundWorker1 As New System.ComponentModel.BackgroundWorker

    Public Sub New(ByVal ismobile As Boolean)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Position of the last directory separator, so the logo is read from the executable's own folder.
        Dim fic As Object = InStrRev(System.Windows.Forms.Application.ExecutablePath, IO.Path.DirectorySeparatorChar)
        Dim fichier As Object
        ' Mid keeps the trailing separator, so the logo file is taken from the executable's
        ' folder; the file is loaded only for the mobile variant.
        fichier = Mid(System.Windows.Forms.Application.ExecutablePath, 1, fic) + "logo mobile.jpg"
        If ismobile Then
            PictureBox1.Image = Image.FromFile(fichier)
        End If

        ' Add any initialization after the InitializeComponent() call.
        ProgressBar1.Maximum = 20
        ProgressBar1.Step = 1
        AddHandler backgroundWorker1.DoWork, AddressOf backgroundWorker1_DoWork
        AddHandler backgroundWorker1.ProgressChanged, AddressOf backgroundWorker1_ProgressChanged
        'Indicate that the BackgroundWorker will report progress.
        backgroundWorker1.WorkerReportsProgress = True
        'Start the BackgroundWorker.
        backgroundWorker1.RunWorkerAsync()
    End Sub


    Public Sub CloseEnd(Optional ByVal closeImmediately As Boolean = False)
        run = False
        ' A delay of zero closes at once; otherwise the timer waits delay milliseconds.
        If delay = 0 Or closeImmediately Then
            Close()
        Else
            Timer1.Interval = delay
            Timer1.Start()
        End If
    End Sub


    Public Sub HideAndPause()
        inPause = True
        Me.Hide()
    End Sub

    Public Sub ShowAndResume()
        inPause = False
        Me.Show()
        Return
    End Sub

    Private Sub backgroundWorker1_DoWork(ByVal sender As Object,
        ByVal e As  _
            System.ComponentModel.DoWorkEventArgs)


        Dim i As Integer
        While run

            ' While paused nothing is reported, and the loop polls every 100 ms until inPause
            ' clears or run ends.
            If inPause Then
                System.Threading.Thread.Sleep(100)
                ' Do no work
            Else
                System.Threading.Thread.Sleep(10)

                backgroundWorker1.ReportProgress(i)
                i += 1
            End If

        End While
        backgroundWorker1.ReportProgress(-1)
    End Sub

    Private Sub backgroundWorker1_ProgressChanged(ByVal sender As Object,
        ByVal e As System.ComponentModel.ProgressChangedEventArgs)

        If e.ProgressPercentage = -1 Then
            ' -1 is the end marker sent after run turns False, and it leaves the bar full.
            Me.ProgressBar1.Value = Me.ProgressBar1.Maximum
        Else
            ' Wrapping keeps the counter within the bar's range: with Maximum 20, a report of 47
            ' shows 7.
            Me.ProgressBar1.Value = e.ProgressPercentage Mod Me.ProgressBar1.Maximum
        End If
        Me.ProgressBar1.Invalidate()
        Me.ProgressBar1.Update()
        Me.ProgressBar1.Refresh()
    End Sub


    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Stop()
        Me.Close()
    End Sub
End Class
