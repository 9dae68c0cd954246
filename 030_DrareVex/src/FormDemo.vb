''' <summary>
''' Demo splash that shows the remaining trial days and offers activate, buy and continue or close
''' actions, all driven by the licence object. The constructor picks a second resource set and icon
''' by edition (mobile, pro or standard) and fills the label texts from the shared strings. In the
''' mobile edition the labels are hidden and painted onto PictureBox1 instead, and its mouse
''' handlers hit-test the label bounds to show a hand cursor and forward clicks to the same label
''' handlers. Each action ends by setting DialogResult from the licence state.
''' </summary>
Public Class FormDemo

    ''' <summary>
    ''' 16-pixel Arial, used only for the days-left text painted on PictureBox1.
    ''' </summary>
    Private m_pbFont As System.Drawing.Font = Nothing
    Dim m_lic As LMHypAppWRP9.CLMLicence
    Dim m_kernel As LMHypKernelWrp9.CLMKernel
    Dim m_ResMan As New System.Resources.ResourceManager("DrareVex.strings", _
   Me.GetType().Assembly)


    ''' <summary>
    ''' Edition-specific strings; the window title and the purchase URL come from here.
    ''' </summary>
    Dim m_ResMan2 As System.Resources.ResourceManager

    Dim m_lang As String
    Public Sub New(ByVal lic As LMHypAppWRP9.CLMLicence, ByVal kern As LMHypKernelWrp9.CLMKernel, ByVal lang As String)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        m_kernel = kern
        m_lang = lang
        ' Add any initialization after the InitializeComponent() call.
        If m_kernel.isjQueryMobileVersion Then
            Me.m_ResMan2 = New System.Resources.ResourceManager("DrareVex.mobilecreator", _
        Me.GetType().Assembly)
            Dim fi As New System.IO.FileInfo(Application.ExecutablePath)
            Me.Icon = New Icon(fi.Directory.FullName & "\mobile.ico")
        ElseIf g_isPro Then
            Me.m_ResMan2 = New System.Resources.ResourceManager("DrareVex.webcreatorpro", _
       Me.GetType().Assembly)
        Else
            Me.m_ResMan2 = New System.Resources.ResourceManager("DrareVex.webcreator", _
    Me.GetType().Assembly)
        End If
        Me.Text = Me.m_ResMan2.GetString("RES_APPNAME")

        Me.m_pbFont = New System.Drawing.Font( _
            New System.Drawing.FontFamily("Arial"), _
            16, System.Drawing.FontStyle.Regular, _
            System.Drawing.GraphicsUnit.Pixel)
        Me.m_lic = lic
        Me.LabelActivate.Text = Me.m_ResMan.GetString("RES_ACTIVATION")
        Me.LabelBuyNow.Text = Me.m_ResMan.GetString("RES_BUYNOWTEXT")
        ' The button reads as continue only when IsValid for creatorpro returns 0 and days remain;
        ' otherwise it reads as close. Label3_Click chooses its result from the days-left test
        ' alone.
        If Me.m_lic.IsValid(etCreatorName.creatorpro) = 0 And Me.m_lic.GetDaysLeft > 0 Then
            Me.LabelContinue.Text = Me.m_ResMan.GetString("RES_CONTINUE")
        Else
            Me.LabelContinue.Text = Me.m_ResMan.GetString("RES_CLOSE")
        End If
        ' Mobile edition swaps in PictureBox2's image and hides the labels; their text and bounds
        ' are still used by the PictureBox1 paint and mouse handlers.
        If m_kernel.isjQueryMobileVersion Then
            Me.PictureBox1.Image = Me.PictureBox2.Image
            Me.LabelActivate.Visible = False
            Me.LabelBuyNow.Visible = False
            Me.LabelContinue.Visible = False
        End If
    End Sub
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        If Not m_kernel.isjQueryMobileVersion Then
            Exit Sub
        End If
        Dim p As Point
        ' The mouse position in PictureBox1 coordinates is compared with each label's Bounds, so
        ' the hidden labels act as hot zones; if bounds overlapped, more than one handler would
        ' run.
        p = Me.PictureBox1.PointToClient(Control.MousePosition)
        If Me.LabelActivate.Bounds.Contains(p) Then
            Me.LabelActivate_Click(Nothing, Nothing)
        End If
        If Me.LabelBuyNow.Bounds.Contains(p) Then
            Me.Label2_Click(Nothing, Nothing)
        End If
        If Me.LabelContinue.Bounds.Contains(p) Then
            Me.Label3_Click(Nothing, Nothing)
        End If

    End Sub
    Private Sub PictureBox1_MouseMove(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.MouseMove
        Dim p As Point
        p = Me.PictureBox1.PointToClient(Control.MousePosition)
        If Not m_kernel.isjQueryMobileVersion Then
            Exit Sub
        End If
        Dim r As Rectangle
        r = Me.LabelActivate.Bounds
        If r.Contains(p) _
        Or (Me.LabelBuyNow.Bounds.Contains(p)) _
        Or (Me.LabelContinue.Bounds.Contains(p)) Then
            Me.PictureBox1.Cursor = Cursors.Hand
        Else
            Me.PictureBox1.Cursor = Cursors.Default
        End If

    End Sub
    Private Sub PictureBox1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        e.Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
        ' With days left, the text is a resource prefix, the number and a resource suffix drawn at
        ' x 10; with none, a single message is drawn at x 32, both at y 255.
        If Me.m_lic.GetDaysLeft > 0 Then
            e.Graphics.DrawString( _
            Me.m_ResMan.GetString("RES_DAYSLEFT1") & Me.m_lic.GetDaysLeft.ToString & Me.m_ResMan.GetString("RES_DAYSLEFT2"), _
            Me.m_pbFont, System.Drawing.Brushes.Black, 10.0F, 255.0F)
        Else
            e.Graphics.DrawString( _
 Me.m_ResMan.GetString("RES_DAYSLEFT3"), _
 Me.m_pbFont, System.Drawing.Brushes.Black, 32.0F, 255.0F)
        End If
        If Me.m_kernel.isjQueryMobileVersion Then
            Dim stringformat As New Drawing.StringFormat
            stringformat.Alignment = Drawing.StringAlignment.Center
            stringformat.LineAlignment = Drawing.StringAlignment.Center
            ' All three captions are centred in their label rectangles in white, using
            ' LabelActivate's font.
            e.Graphics.DrawString(Me.LabelActivate.Text, _
           Me.LabelActivate.Font, System.Drawing.Brushes.White, Me.LabelActivate.Bounds, stringformat)
            e.Graphics.DrawString(Me.LabelBuyNow.Text, _
           Me.LabelActivate.Font, System.Drawing.Brushes.White, Me.LabelBuyNow.Bounds, stringformat)
            e.Graphics.DrawString(Me.LabelContinue.Text, _
           Me.LabelActivate.Font, System.Drawing.Brushes.White, Me.LabelContinue.Bounds, stringformat)


        End If
    End Sub

    Private Sub LabelActivate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LabelActivate.Click
        Dim f As New FormActivation2(Me.m_lic, Me.m_kernel)
        f.ShowDialog()
        ' After the activation dialog closes, any nonzero IsValid result for notset closes this
        ' form with OK; otherwise the splash stays open.
        If Not m_lic.IsValid(etCreatorName.notset) = 0 Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LabelBuyNow.Click
        Dim u As String
        u = Me.m_ResMan2.GetString("RES_BUYNOW")
        ' Appends the batch number, then a country code of "fr" when the language starts with "fr"
        ' (for example "fr-FR") and "us" otherwise, then fixed coupon and tracking fields.
        u = u & "&batch=" & Me.m_lic.GetBatchNumber

        Dim c As Object = "us"
        If Me.m_lang.Substring(0, 2) = "fr" Then
            c = "fr"
        End If
        u += "&countrycode=" + c + "&coupon=LANCEMENTMC30&utm_source=demo&utm_medium=splashlink"
        FireURL(u)
    End Sub

    Private Sub Label3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LabelContinue.Click
        ' Returns OK while trial days remain and Cancel once they run out.
        If Me.m_lic.GetDaysLeft > 0 Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Else
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End If

    End Sub
End Class
