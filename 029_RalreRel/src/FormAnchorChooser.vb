' Shows a dialog that lists the kernel's objects with their icons so the user can pick one as an
' anchor, which AnchorName returns as "#ANCHOR_" plus the object name. The constructor restores
' the saved size and position from the registry, prepares the controls, makes the passed kernel
' active and fills the list. The list box is owner-drawn from the m_images collection, whose
' entries line up with its items. OK, Enter or a double-click accept only when an item is
' selected. OK and Cancel both store the window state first, and closing releases the active
' kernel.
Imports LMHypKernelWrp9
Imports LMHypAppWRP9
Imports Microsoft.Win32
Imports System.Collections.ObjectModel
Imports System.Drawing
Imports System.ComponentModel

Public Class FormAnchorChooser

    ''' <summary>
    ''' True while LoadWindowState runs, so SaveWindowState writes nothing during a load.
    ''' </summary>
    Private m_loadingReg As Boolean = False
    Private m_kernel As CLMKernel
    ''' <summary>
    ''' Kernel whose objects are listed and drawn. It is the same as m_kernel unless it has been
    ''' switched, and SwitchActiveKernel disposes it only when it is a different kernel.
    ''' </summary>
    Private m_activekernel As CLMKernel
    Public m_apputil As New CLMAppUtil
    Private ResMan As System.Resources.ResourceManager = _
        New System.Resources.ResourceManager("RalreRel.strings", Me.GetType().Assembly)
    ''' <summary>
    ''' Holds one entry per list item in the same order, either a Bitmap owned by this form or
    ''' Nothing. The collection is 1-based, so list item i uses entry i + 1.
    ''' </summary>
    Private m_images As New Collection

    Public Sub New(ByVal kern As CLMKernel)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        '
        m_kernel = kern
        LoadWindowState()
        ' When the kernel reports this flag, the form icon is loaded from mobile.ico in the
        ' executable's folder.
        If m_kernel.isjQueryMobileVersion Then
            Dim fileI As System.IO.FileInfo = _
                New System.IO.FileInfo(Application.ExecutablePath)
            Me.Icon = New Icon(fileI.Directory.FullName + "\mobile.ico")
        End If
        m_apputil.ValidQuicktimeAndOS()
        m_apputil.Init(Application.ExecutablePath)
        LMInitControls(Me.Controls, m_kernel)
        SwitchActiveKernel(m_kernel)
        FillElementList()
    End Sub

    Public Property AnchorName() As String
        Get
            If lbObjects.SelectedIndex < 0 Then
                Return ""
            Else
                ' Selecting the item "Logo" gives "#ANCHOR_Logo", and no selection gives an empty
                ' string.
                Return "#ANCHOR_" + lbObjects.SelectedItem
            End If
        End Get
        Set(ByVal Value As String)
            Try
                ' Only values that start with the 8-character prefix, in any case, select an item:
                ' "#anchor_Logo" selects "Logo". Any other value leaves the selection unchanged,
                ' and any error from the assignment is ignored.
                If UCase(Mid(Value, 1, 8)) = "#ANCHOR_" Then
                    Dim ss As String = Mid(Value, 9)
                    lbObjects.SelectedItem = ss
                End If
            Catch ex As Exception
            End Try
        End Set
    End Property

    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOK.Click
        ' With no selection the message is shown and DialogResult stays unset, so the dialog
        ' remains open.
        If lbObjects.SelectedIndex < 0 Then
            MsgBox(ResMan.GetString("RES_MUST_CHOOSE_OBJECT"), MsgBoxStyle.Exclamation, ResMan.GetString("RES_ERROR"))
        Else
            SaveWindowState()
            Me.DialogResult = DialogResult.OK
        End If
        Return

    End Sub

    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click
        SaveWindowState()
        Me.DialogResult = DialogResult.Cancel

    End Sub

    Private Sub SwitchActiveKernel(ByVal kernel As CLMKernel)

        ' The constructor's kernel belongs to the caller and is never cleared or disposed here.
        ' Any other previously active kernel is released before it is replaced.
        If Not m_activekernel Is Nothing AndAlso Not m_activekernel Is m_kernel Then
            m_activekernel.ClearLoadedFile()
            m_activekernel.Dispose()
            m_activekernel = Nothing
        End If

        m_activekernel = kernel


    End Sub
    Private Sub FillElementList()
        If m_activekernel Is Nothing Then Return

        ClearElementsInList()


        Dim objNames() As String
        Dim objGroupID() As Integer, objFatherID() As Integer, objHbitOffset() As Integer
        Dim i As Integer

        ' The requested thumbnail size is two pixels less than the item height, matching the
        ' square drawn in lbObjects_DrawItem.
        Dim ihb As Integer = lbObjects.ItemHeight - 2
        m_activekernel.GetListObjectNameFull(objNames, objGroupID, objFatherID, objHbitOffset, ihb, ihb)
        lbObjects.BeginUpdate()
        ' Walks the arrays from the last element down to index 1, so the list order is reversed
        ' and the element at index 0 is not listed. Each item adds exactly one m_images entry so
        ' the two stay aligned.
        For i = UBound(objNames) To 1 Step -1
            lbObjects.Items.Add(objNames(i))
            ' A zero handle means the object has no icon, and Nothing is stored as a placeholder
            ' so the indexes still match.
            If objHbitOffset(i) = 0 Then
                m_images.Add(Nothing)
            Else
                Dim temphbitmap As IntPtr = New IntPtr(objHbitOffset(i))
                GC.WaitForPendingFinalizers()
                Dim bmSrc As Bitmap = Bitmap.FromHbitmap(temphbitmap)
                ' The clone gives the form its own bitmap, separate from the handle-based source,
                ' which is disposed at once. Magenta pixels are then made transparent.
                Dim bm As Bitmap = CType(bmSrc.Clone(), Bitmap)
                bmSrc.Dispose()
                bm.MakeTransparent(Color.Magenta)
                m_images.Add(bm)

            End If
        Next
        lbObjects.EndUpdate()
        Try
            lbObjects.TopIndex = 0
        Catch
        End Try
    End Sub
    Private Sub ClearElementsInList()
        lbObjects.Items.Clear()
        ' Disposes and removes the first entry until the collection is empty, so every stored
        ' bitmap is released before the list is refilled.
        Do While m_images.Count() <> 0
            If Not m_images(1) Is Nothing Then CType(m_images(1), Bitmap).Dispose()
            m_images.Remove(1)
        Loop
    End Sub

    ''' <summary>
    ''' Owner-draws one row: the background or highlight, the icon square at the left, then the
    ''' object name and, when the object has Info text, that text on a second italic line.
    ''' </summary>
    Private Sub lbObjects_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles lbObjects.DrawItem
        If m_activekernel Is Nothing Then Return
        If lbObjects.Items.Count <= 0 Then Return

        If e.Index < 0 Then Return

        ' An index beyond the item count only has its background painted.
        If e.Index >= lbObjects.Items.Count Then
            e.DrawBackground()
            Return
        End If

        Dim selected As Boolean
        Dim itemText As String
        Dim hbmpHeight As Integer
        Dim drawBrush As SolidBrush
        Dim textColor As Color
        Dim font1 As Font, font2 As Font
        Dim bm As Bitmap


        selected = CType((e.State And DrawItemState.Selected), Boolean)

        If selected Then
            drawBrush = New SolidBrush(SystemColors.Highlight)
            e.Graphics.FillRectangle(drawBrush, e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height)
            drawBrush.Dispose()
            textColor = SystemColors.HighlightText
        Else
            e.DrawBackground()
            textColor = SystemColors.WindowText
        End If

        ' The icon is a square two pixels shorter than the row and drawn one pixel down, and the
        ' text starts five pixels to its right.
        hbmpHeight = e.Bounds.Height - 2

        Dim cl As Integer = e.Bounds.X
        Dim ct As Integer = e.Bounds.Y + 1
        bm = CType(m_images(e.Index + 1), System.Drawing.Bitmap)
        If Not bm Is Nothing Then
            e.Graphics.DrawImage(bm, New Rectangle(cl, ct, hbmpHeight, hbmpHeight), 0, 0, bm.Width, bm.Height, GraphicsUnit.Pixel)
        End If
        itemText = CStr(lbObjects.Items(e.Index))
        font1 = New Font(m_kernel.GetEditFont, 9)
        font2 = New Font(m_kernel.GetEditFont, 8, FontStyle.Italic)

        drawBrush = New SolidBrush(textColor)
        cl += hbmpHeight + 5
        Dim infostr As String = ""

        Dim lObject As CLMObject
        ' Looks the item's name up in the active kernel to fetch its Info text, and a name that
        ' resolves to no object is drawn as a single line.
        m_activekernel.GetObjectFromName(itemText, lObject)
        If Not lObject Is Nothing Then
            infostr = lObject.Info
        End If
        If infostr <> "" Then
            ct = e.Bounds.Y + 2
            e.Graphics.DrawString(itemText, font1, drawBrush, cl, ct)
            ct = e.Bounds.Y + 18
            e.Graphics.DrawString(infostr, font2, drawBrush, cl, ct)
        Else
            ' A single line is centred using the form's font height: for a 34-pixel row at Y = 0
            ' and a Font.Height of 13, (34 - 13) / 2 = 10.5, which CInt rounds to 10.
            ct = CInt(e.Bounds.Y + ((e.Bounds.Height) - Font.Height) / 2)
            e.Graphics.DrawString(itemText, font1, drawBrush, cl, ct)
        End If
        If CType((e.State And DrawItemState.Focus), Boolean) Then
            e.DrawFocusRectangle()
        End If
        font1.Dispose()
        font2.Dispose()
        drawBrush.Dispose()
    End Sub

    ''' <summary>
    ''' Stores the window state under the kernel's base key plus Environnement\AnchorChooser in the
    ''' current-user hive, creating the key if needed, and does nothing while loading or without a
    ''' kernel. StartPosition is saved as Manual so the next load uses the stored X and Y.
    ''' </summary>
    Function SaveWindowState()
        If m_kernel Is Nothing Then Return Nothing
        If m_loadingReg Then Return Nothing
        Dim sBase As String
        Dim subkey As String
        Dim oKey As RegistryKey

        m_kernel.GetRegKeyBase(sBase)

        subkey = sBase + "Environnement\AnchorChooser"
        oKey = Registry.CurrentUser.OpenSubKey(subkey, True)
        If oKey Is Nothing Then
            oKey = Registry.CurrentUser.CreateSubKey(subkey)
            If oKey Is Nothing Then Return Nothing
        End If

        oKey.SetValue("StartPosition", CInt(FormStartPosition.Manual))
        oKey.SetValue("WindowState", CInt(WindowState))
        ' Size and position are written only in the Normal state, so a maximised or minimised
        ' window keeps the last normal bounds.
        If WindowState = FormWindowState.Normal Then
            oKey.SetValue("Width", Me.Width)
            oKey.SetValue("Height", Me.Height)
            oKey.SetValue("X", Me.Location.X)
            oKey.SetValue("Y", Me.Location.Y)
        End If
        oKey.Close()
        Return Nothing
    End Function

    ''' <summary>
    ''' Reads the values written by SaveWindowState. A missing key means nothing has been saved yet,
    ''' so the form is centred on its parent and an empty key is created.
    ''' </summary>
    Function LoadWindowState()
        If m_kernel Is Nothing Then Return Nothing
        m_loadingReg = True
        Dim sBase As String
        Dim subkey As String
        Dim oKey As RegistryKey

        m_kernel.GetRegKeyBase(sBase)

        subkey = sBase + "Environnement\AnchorChooser"
        oKey = Registry.CurrentUser.OpenSubKey(subkey, True)
        If oKey Is Nothing Then
            Me.StartPosition = FormStartPosition.CenterParent
            oKey = Registry.CurrentUser.CreateSubKey(subkey)
            If oKey Is Nothing Then
                m_loadingReg = False
                Return Nothing
            End If
        End If

        ' Each read falls back to the current value when its name is absent, so a freshly created
        ' key leaves the designer size and the centred start position in place.
        Me.StartPosition = CType(oKey.GetValue("StartPosition", FormStartPosition.CenterParent), FormStartPosition)
        Me.Width = CInt(oKey.GetValue("Width", Me.Width))
        Me.Height = CInt(oKey.GetValue("Height", Me.Height))
        Me.Location = New Point(CInt(oKey.GetValue("X", Me.Location.X)), CInt(oKey.GetValue("Y", Me.Location.Y)))
        Me.WindowState = CType(CInt(oKey.GetValue("WindowState", FormWindowState.Normal)), FormWindowState)
        oKey.Close()
        m_loadingReg = False
        Return Nothing

    End Function

    ''' <summary>
    ''' Escape and Enter are consumed here and routed to the Cancel and OK handlers, so Enter with
    ''' no selection shows the warning instead of closing.
    ''' </summary>
    Protected Overrides Function ProcessDialogKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If keyData = Keys.Escape Then
            butCancel_Click(Nothing, Nothing)
            Return True
        ElseIf keyData = Keys.Enter Then
            butOK_Click(Nothing, Nothing)
            Return True
        End If

        Return MyBase.ProcessDialogKey(keyData)
    End Function


    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        ' Passing Nothing releases the active kernel when it differs from the constructor's
        ' kernel.
        SwitchActiveKernel(Nothing)


    End Sub


    Private Sub lbObjects_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbObjects.DoubleClick
        butOK_Click(Nothing, Nothing)

    End Sub

    End Class
