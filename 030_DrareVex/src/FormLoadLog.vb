''' <summary>
''' Lists the entries of a semicolon-separated log file for a page and plays the system exclamation
''' sound the first time the form is shown. The constructor puts the page name into the title in
''' place of XXX. It then adds one row per line, with the fourth field as the item and the second as
''' its subitem.
''' </summary>
Public Class FormLoadLog
    Private m_activated As Boolean = False


    Public Sub New(ByVal pagename As String, ByVal logname As String)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        Me.Text = Me.Text.Replace("XXX", pagename)

        Dim oRead As System.IO.StreamReader
        oRead = New System.IO.StreamReader(logname, System.Text.Encoding.Default)
        Dim CurStr As String
        ' Any line with fewer than four fields, or with a first field shorter than 24 characters,
        ' throws and ends the listing at that point; rows already added stay in the list.
        Try
            Do
                CurStr = oRead.ReadLine
                If Not CurStr Is Nothing Then
                    Dim parse() As String = CurStr.Split(";"c)
                    parse(0) = parse(0).Remove(0, 24)

                    Dim itm As System.Windows.Forms.ListViewItem = ListView1.Items.Add(parse(3))
                    itm.SubItems.Add(parse(1))
                End If
            Loop Until CurStr Is Nothing
        Catch ex As Exception

        Finally
            oRead.Close()
        End Try

    End Sub

    Private Sub ButOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButOK.Click
        Me.Close()
    End Sub
    Private Sub ButCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub FormLoadLog_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If Me.m_activated Then Return
        Me.m_activated = True

        My.Computer.Audio.PlaySystemSound(System.Media.SystemSounds.Exclamation)
    End Sub
End Class
