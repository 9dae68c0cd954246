' Lets the user pick a named object on the current page or on another page file, and returns that
' choice as an anchor link string through AnchorName. The kernel passed to the constructor serves
' the current page. Choosing another page loads that file into a separate, silent kernel, which
' becomes the active kernel. SwitchActiveKernel disposes any earlier secondary kernel but never
' the main one. The owner-drawn list keeps names in lbObjects.Items and one bitmap or Nothing per
' item, in the same order, in m_images. Window size, position, state and splitter position are
' read from the current-user registry at construction and written back on OK or Cancel.
Imports Microsoft.Win32
Imports LMHypKernelWrp9

Public Class FormAnchorPageChooser
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' True only while LoadWindowState applies stored values, so that SaveWindowState writes
    ''' nothing during that time.
    ''' </summary>
    Dim m_loadingReg As Boolean = False

    Public Sub New(ByVal kern As CLMKernel)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        m_kernel = kern
        If m_kernel.isjQueryMobileVersion() Then
            Dim fileinfo As New System.IO.FileInfo(Application.ExecutablePath)
            Me.Icon = New Icon(fileinfo.Directory.FullName + "\mobile.ico")
        End If
        ' Must run after m_kernel is assigned, because LoadWindowState exits at once when m_kernel
        ' is Nothing and takes its registry base path from it.
        LoadWindowState()
        Me.UcPageSelection1.Init(m_kernel)
        Me.m_apputil.ValidQuicktimeAndOS()
        Me.m_apputil.Init(Application.ExecutablePath)


        LMInitControls(Me.Controls, m_kernel)
    End Sub


    Private m_kernel As CLMKernel
    ''' <summary>
    ''' The kernel that the list and the drawing code read from: either m_kernel or a secondary
    ''' kernel built by FillElementListFromFilename.
    ''' </summary>
    Private m_activekernel As CLMKernel
    Public m_apputil As New LMHypAppWRP9.CLMAppUtil

    Private ResMan As New Resources.ResourceManager("RalreRel.strings", Me.GetType().Assembly)
    ''' <summary>
    ''' A 1-based Collection that runs parallel to lbObjects.Items, so list index n uses entry n+1;
    ''' the entry is Nothing where an object has no image.
    ''' </summary>
    Private m_images As New Collection


    Public Property AnchorName() As String
        Get
            ' With no selection the result is empty; otherwise "Btn1" on the current page gives
            ' "#ANCHOR_Btn1", and on another page the page name is put in front, as in
            ' "intro.pag#ANCHOR_Btn1".
            If Me.lbObjects.SelectedIndex < 0 Then Return ""

            If radCurrentPage.Checked Then
                Return "#ANCHOR_" + lbObjects.SelectedItem
            Else
                Return Me.UcPageSelection1.PageName() + "#ANCHOR_" + lbObjects.SelectedItem
            End If
        End Get
        Set(ByVal Value As String)
            ' Any exception here is swallowed, so whatever was set before the failure stays in
            ' place.
            Try
                ' The prefix test ignores case, but the name after character 8 keeps its case; for
                ' example "#anchor_Title" selects "Title" on the current page.
                If UCase(Mid(Value, 1, 8)) = "#ANCHOR_" Then
                    radCurrentPage.Checked = True
                    Dim element As String
                    element = Mid(Value, 9)
                    Me.lbObjects.SelectedItem = element
                ElseIf InStr(UCase(Value), ".PAG#ANCHOR_") Then
                    radOtherPage.Checked = True
                    Dim page As String
                    Dim anchor As String
                    SplitPageAnchor(Value, page, anchor)
                    anchor = Mid(anchor, 9)

                    UcPageSelection1.PageName() = page

                    ' The list is filled from the page before the anchor is selected, so that the
                    ' name is already present among the items.
                    FillElementListFromFilename(page)
                    'Set Anchor
                    Me.lbObjects.SelectedItem = anchor
                Else
                    'ça veut dire qu'il n'y a pas d'anchor, donc c'est de type "editbox"
                    radCurrentPage.Checked = True
                    UcPageSelection1.Enabled = False
                End If
            Catch Ex As Exception
            End Try

        End Set
    End Property

    ''' <summary>
    ''' Both outputs are reset to empty first, so they stay empty when the link is shorter than 4
    ''' characters, lacks "#ANCHOR_" or begins with it. The anchor part keeps its "#ANCHOR_" prefix.
    ''' </summary>
    Public Sub SplitPageAnchor(ByVal link As String, ByRef page As String, ByRef anchor As String)
        page = ""
        anchor = ""


        If link.Length < 4 Then Exit Sub
        Dim pos As Long = link.IndexOf("#ANCHOR_")

        If pos = -1 Then Exit Sub
        If pos = 0 Then Exit Sub

        page = link.Substring(0, pos)
        anchor = link.Substring(pos)
    End Sub

    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOK.Click
        ' Stays open until an object is chosen; setting DialogResult closes the modal dialog. The
        ' Enter key and a double-click in the list also come here.
        If lbObjects.SelectedIndex < 0 Then
            MsgBox(ResMan.GetString("RES_MUST_CHOOSE_OBJECT"), MsgBoxStyle.Exclamation, ResMan.GetString("RES_ERROR"))
            Exit Sub
        End If

        SaveWindowState()

        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub butCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butCancel.Click
        ' Cancel saves the window layout as well.
        SaveWindowState()

        Me.DialogResult = DialogResult.Cancel
    End Sub


    Private Sub UcPageSelection1_SelectionChanged() Handles UcPageSelection1.SelectionChanged
        Me.FillElementListFromFilename(UcPageSelection1.PageName)
    End Sub

    ''' <summary>
    ''' Only a secondary kernel is cleared and disposed, and its file is cleared before it is
    ''' disposed; m_kernel is left alone. Passing Nothing just releases the current secondary
    ''' kernel.
    ''' </summary>
    Private Sub SwitchActiveKernel(ByVal kernel As CLMKernel)

        If (Not Me.m_activekernel Is Nothing) AndAlso (Not Me.m_activekernel Is Me.m_kernel) Then
            Me.m_activekernel.ClearLoadedFile()
            Me.m_activekernel.Dispose()
            Me.m_activekernel = Nothing
        End If

        Me.m_activekernel = kernel

    End Sub


    Private Sub FillElementListFromFilename(ByVal pagename As String)
        ' Each call builds a fresh kernel tied to this form's handle, gives it the main kernel's
        ' ScnPath and mode flag, and sets it silent before loading the page.
        Dim kern As New CLMKernel

        kern.Initialise(Me.Handle, "~~~", "~~~", "~~~", Application.ExecutablePath, "~~~", "~~~", "LMHyp", "", 0, Me.m_kernel.isjQueryMobileVersion())

        kern.ScnPath = m_kernel.ScnPath
        kern.SetSilent(True)

        kern.LoadFile(pagename)
        ' The new kernel becomes the active one before the list is filled, because FillElementList
        ' reads from m_activekernel.
        SwitchActiveKernel(kern)

        FillElementList()

    End Sub

    Private Sub FillElementList()
        If Me.m_activekernel Is Nothing Then Exit Sub

        ' Clearing first keeps the names and m_images in step and disposes the previous bitmaps.
        ClearElementsInList()

        Dim groupIds() As Integer
        Dim parentIds() As Integer
        Dim ImgPtr() As Integer
        ' Load the page
        Dim w As Integer
        Dim Texts() As String = Nothing


        ' Icons are requested as squares of the item height minus 2, the same size that DrawItem
        ' draws them.
        w = lbObjects.ItemHeight - 2
        Me.m_activekernel.GetListObjectNameFull(Texts, groupIds, parentIds, ImgPtr, w, w)

        lbObjects.BeginUpdate()
        ' Fill with images & texts
        Dim i As Integer
        ' The loop runs backwards and stops at 1, so element 0 is skipped and the order is
        ' reversed; with UBound 3 the list holds items 3, 2 and 1, and m_images(1) belongs to
        ' Texts(3).
        For i = UBound(Texts) To 1 Step -1
            lbObjects.Items.Add(Texts(i))

            Dim img As Bitmap
            If ImgPtr(i) = 0 Then
                m_images.Add(Nothing)
            Else
                ' A non-zero entry is a bitmap handle. The bitmap made from it is cloned so the
                ' first copy can be disposed at once, and magenta becomes transparent.
                Dim hnd As New IntPtr(ImgPtr(i))
                System.GC.WaitForPendingFinalizers()
                Dim orig As Bitmap = Bitmap.FromHbitmap(hnd)
                img = orig.Clone()
                orig.Dispose()

                img.MakeTransparent(Color.Magenta)
                m_images.Add(img)
            End If

        Next i
        lbObjects.EndUpdate()
        Try
            ' Any exception from resetting the scroll position is ignored.
            lbObjects.TopIndex = 0
        Catch
        End Try
    End Sub

    Private Sub ClearElementsInList()
        lbObjects.Items.Clear()
        ' Item 1 is removed over and over because the Collection is 1-based and shifts down after
        ' each removal; each bitmap is disposed first.
        While m_images.Count <> 0
            If Not m_images.Item(1) Is Nothing Then CType(m_images.Item(1), Bitmap).Dispose()
            m_images.Remove(1)
        End While
    End Sub

    Private Sub lbObjects_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles lbObjects.DrawItem
        If Me.m_activekernel Is Nothing Then Exit Sub


        ' Nothing is drawn for an empty list or a negative index; an index past the end gets only
        ' its background.
        If Me.lbObjects.Items.Count <= 0 Then Exit Sub
        If e.Index < 0 Then Exit Sub
        If e.Index >= lbObjects.Items.Count Then

            e.DrawBackground()
            Return
        End If

        Dim fontsmall As Font
        Dim fontnormal As Font
        Dim brush As SolidBrush
        Dim taille As Integer
        Dim x As Integer
        Dim y As Integer
        Dim img As Bitmap
        Dim obj As CLMObject
        Dim str As String
        Dim col As Color

        ' Selected rows get a highlight fill and highlight text colour; other rows get the default
        ' background and window text colour.
        Dim iSelected = (e.State And DrawItemState.Selected)
        If CType(iSelected, Boolean) Then
            brush = New SolidBrush(SystemColors.Highlight)
            e.Graphics.FillRectangle(brush, e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height)
            brush.Dispose()
            col = SystemColors.HighlightText
        Else
            e.DrawBackground()
            col = SystemColors.WindowText
        End If


        taille = e.Bounds.Height - 2
        x = e.Bounds.X
        y = e.Bounds.Y + 1
        ' The image sits 1 pixel below the row top, its side is the row height minus 2, and it is
        ' fetched at Index + 1 because the Collection is 1-based.
        img = CType(m_images.Item(e.Index + 1), Bitmap)
        If Not img Is Nothing Then
            e.Graphics.DrawImage(img, New Rectangle(x, y, taille, taille), 0, 0, img.Width, img.Height, GraphicsUnit.Pixel)
        End If

        str = CType(lbObjects.Items.Item(e.Index), String)

        ' Both fonts come from the main kernel's edit font and are created and disposed on every
        ' draw.
        fontnormal = New System.Drawing.Font(m_kernel.GetEditFont, 9)
        fontsmall = New System.Drawing.Font(m_kernel.GetEditFont, 8, Drawing.FontStyle.Italic)
        brush = New SolidBrush(col)

        x += taille + 5
        Dim strinfo As String = ""
        m_activekernel.GetObjectFromName(str, obj)
        If Not obj Is Nothing Then strinfo = obj.Info
        ' With an info text, the name is drawn at top+2 and the italic info at top+18. Otherwise
        ' the name is centred with the form's font height: a 33-pixel row and a 13-pixel font give
        ' top+10.
        If strinfo <> "" Then
            y = e.Bounds.Y + 2
            e.Graphics.DrawString(str, fontnormal, brush, x, y)
            y = e.Bounds.Y + 18
            e.Graphics.DrawString(strinfo, fontsmall, brush, x, y)
        Else
            y = e.Bounds.Y + (e.Bounds.Height - Me.Font.Height) / 2
            e.Graphics.DrawString(str, fontnormal, brush, x, y)
        End If

        iSelected = (e.State And DrawItemState.Focus)
        If CType(iSelected, Boolean) Then

            e.DrawFocusRectangle()
        End If

        fontnormal.Dispose()
        fontsmall.Dispose()
        brush.Dispose()

    End Sub

    Public Function SaveWindowState()
        If Me.m_kernel Is Nothing Then Exit Function
        If m_loadingReg Then
            Exit Function
        End If

        Dim RegKey As RegistryKey
        Dim keysection As String

        Me.m_kernel.GetRegKeyBase(keysection)
        ' The key sits under HKEY_CURRENT_USER at the kernel's base path plus this section, and it
        ' is created if missing.
        keysection += "Environnement\AnchorPageChooser"

        RegKey = Registry.CurrentUser.OpenSubKey(keysection, True)
        If RegKey Is Nothing Then
            ' cle non existente, on la cree 
            RegKey = Registry.CurrentUser.CreateSubKey(keysection)
            If RegKey Is Nothing Then
                Exit Function
            End If
        End If

        ' StartPosition is stored as Manual so that the next load uses the saved location. Size
        ' and location are written only in the Normal state, so maximized or minimized bounds
        ' never overwrite them.
        RegKey.SetValue("StartPosition", CInt(System.Windows.Forms.FormStartPosition.Manual))
        RegKey.SetValue("WindowState", CInt(Me.WindowState))
        If Me.WindowState = FormWindowState.Normal Then
            RegKey.SetValue("Width", Me.Width)
            RegKey.SetValue("Height", Me.Height)
            RegKey.SetValue("X", Me.Location.X)
            RegKey.SetValue("Y", Me.Location.Y)
        End If

        RegKey.SetValue("SplitPosition", Me.Splitter1.SplitPosition)
        RegKey.Close()
    End Function


    Public Function LoadWindowState()
        If Me.m_kernel Is Nothing Then Exit Function
        m_loadingReg = True

        Dim RegKey As RegistryKey
        Dim keysection As String


        Me.m_kernel.GetRegKeyBase(keysection)
        keysection += "Environnement\AnchorPageChooser"

        RegKey = Registry.CurrentUser.OpenSubKey(keysection, True)


        If RegKey Is Nothing Then
            ' When no key exists, the form starts centred on its parent; the key created here is
            ' empty, so every read below falls back to its default.
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent

            ' cle non existente, on la cree 
            RegKey = Registry.CurrentUser.CreateSubKey(keysection)
            If RegKey Is Nothing Then
                m_loadingReg = False
                Exit Function
            End If
        End If

        Me.StartPosition = RegKey.GetValue("StartPosition", System.Windows.Forms.FormStartPosition.CenterParent)
        Me.Width = CType(RegKey.GetValue("Width", Me.Width), Integer)
        Me.Height = CType(RegKey.GetValue("Height", Me.Height), Integer)
        Me.Location = New Point(CType(RegKey.GetValue("X", Me.Location.X), Integer), CType(RegKey.GetValue("Y", Me.Location.Y), Integer))

        Me.Splitter1.SplitPosition = RegKey.GetValue("SplitPosition", Me.Splitter1.SplitPosition)

        ' WindowState is applied last, after the normal bounds are restored.
        Me.WindowState = RegKey.GetValue("WindowState", System.Windows.Forms.FormWindowState.Normal)
        RegKey.Close()

        m_loadingReg = False

    End Function

    Protected Overrides Function ProcessDialogKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' Escape and Enter are handled as Cancel and OK and reported as processed; all other keys
        ' go to the base handler.
        If keyData = Keys.Escape Then
            butCancel_Click(Nothing, Nothing)
            Return True
        ElseIf keyData = Keys.Enter Then
            butOK_Click(Nothing, Nothing)
            Return True
        End If
        Return MyBase.ProcessDialogKey(keyData)
    End Function

    Private Sub radCurrentPage_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radCurrentPage.CheckedChanged
        If radCurrentPage.Checked Then
            ' Making m_kernel active disposes any secondary kernel before the list is refilled
            ' from the current page.
            SwitchActiveKernel(Me.m_kernel)
            Me.FillElementList()
            UcPageSelection1.Enabled = False
        End If
    End Sub

    Private Sub radOtherPage_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radOtherPage.CheckedChanged
        If radOtherPage.Checked Then
            ' The list stays empty until a page is named; if one is already selected, it is loaded
            ' now.
            ClearElementsInList()
            UcPageSelection1.Enabled = True
            If (Not UcPageSelection1.PageName Is Nothing) AndAlso (UcPageSelection1.PageName <> "") Then
                FillElementListFromFilename(UcPageSelection1.PageName)
            End If
        End If

    End Sub

    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        ' Releases any secondary kernel; m_kernel is not disposed because SwitchActiveKernel never
        ' disposes it.
        SwitchActiveKernel(Nothing)
    End Sub

    Private Sub lbObjects_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbObjects.DoubleClick
        ' Behaves like OK, including the message shown when nothing is selected.
        butOK_Click(Nothing, Nothing)
    End Sub
End Class
