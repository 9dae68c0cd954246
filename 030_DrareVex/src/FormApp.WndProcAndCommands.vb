' Routes the main window's commands and window messages to the document in front, which is the
' active MDI child cast to FormDocument. Most toolbar, menu and language-tool handlers forward to
' a same-named handler on that document, so each command acts on the current document only.
' PopulateGroupMenu rebuilds the add-group submenu from that document's kernel each time it opens,
' and moves the shared new-group click handler to that document. Message hooks sample the screen
' colour for an open colour picker, map keyboard shortcuts, restore the window state after a
' minimise, and open a file path received through WM_COPYDATA. Font-name marking, .PAG cleanup and
' process counting are standalone helpers.
Imports System.IO
Imports System.Text
Imports System.Runtime.InteropServices
Imports System.Web.HttpUtility
Imports Microsoft.Win32
Imports Crownwood.Magic.Menus
Imports System.Drawing.Printing
Imports C1.Win.C1Command
Imports Crownwood.Magic.Common
Imports System.ComponentModel
Imports RalreRel
Imports LMHypKernelWrp9
Imports LMAntidoteWRP9
Imports KernelManageObject
Partial Public Class FormApp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Document whose C1CmdNewGroup_Click is currently attached to C1CmdNewGroup.Click. It is kept
    ''' so that handler can be detached before the next document's is attached, keeping one click
    ''' from running in two documents.
    ''' </summary>
    Private m_newGroupClickDoc As FormDocument

    ''' <summary>
    ''' Empties the submenu, adds the new-group entry first, then adds one command per kernel object
    ''' whose isGroup is true. Along the way it points the shared m_kernel at the active document's
    ''' kernel. Any exception ends the rebuild silently, leaving whatever entries were already
    ''' added.
    ''' </summary>
    Public Sub PopulateGroupMenu()
        Dim i As Integer
        Dim elelist() As String
        Dim obj As CLMObject
        Dim newcommand As C1Command
        Dim newmenuItem As C1.Win.C1Command.C1CommandLink
        Try
            Dim formdoc As FormDocument = CType(Me.ActiveMdiChild, FormDocument)
            If formdoc Is Nothing Then Exit Sub
            m_kernel = formdoc.m_kernel
            If m_kernel Is Nothing Then Exit Sub
            ' The bound is computed once at loop start and each pass removes index 0, so with 3
            ' links the loop runs three times and leaves the collection empty.
            For i = 0 To C1SubAddGroup.CommandLinks.Count - 1
                RemoveHandler C1SubAddGroup.CommandLinks(0).Command.Click, AddressOf formdoc.AddGroup_Click
                C1SubAddGroup.CommandLinks.RemoveAt(0)
            Next
            ' The new-group entry wraps the single shared C1CmdNewGroup command, so its Click
            ' handler has to be rewired on every rebuild rather than created fresh.
            newmenuItem = New C1.Win.C1Command.C1CommandLink(C1CmdNewGroup)
            newmenuItem.Text = m_ResManString.GetString("RES_NEWGROUP")
            C1SubAddGroup.CommandLinks.Add(newmenuItem)
            ' Each RemoveHandler has its own empty Try so a failure in one still lets the
            ' AddHandler below run. Removing this document's handler first also keeps repeated
            ' popups over the same document from stacking duplicate handlers.
            Try
                If m_newGroupClickDoc IsNot Nothing Then RemoveHandler C1CmdNewGroup.Click, AddressOf m_newGroupClickDoc.C1CmdNewGroup_Click
            Catch : End Try
            Try
                RemoveHandler C1CmdNewGroup.Click, AddressOf formdoc.C1CmdNewGroup_Click
            Catch : End Try
            AddHandler C1CmdNewGroup.Click, AddressOf formdoc.C1CmdNewGroup_Click
            m_newGroupClickDoc = formdoc
            ' If elelist comes back Nothing the menu keeps only the new-group entry.
            m_kernel.GetListObjectName(elelist)
            If elelist Is Nothing Then Exit Sub
            For i = 0 To UBound(elelist)
                m_kernel.GetObjectFromName(elelist(i), obj)
                If obj.isGroup Then
                    ' Each group gets its own command, and the CLMObject is stored in UserData so
                    ' it is carried with the command into its Click event.
                    newcommand = New C1Command()
                    newcommand.Text = obj.objectname
                    newcommand.UserData = obj
                    newmenuItem = New C1.Win.C1Command.C1CommandLink(newcommand)
                    C1SubAddGroup.CommandLinks.Add(newmenuItem)
                    ' A locked group still appears, but greyed out and with no handler attached.
                    If obj.IsLock Then
                        newcommand.Enabled = False
                    Else
                        AddHandler newcommand.Click, AddressOf formdoc.AddGroup_Click
                    End If
                End If
            Next
        Catch : End Try
    End Sub

    ''' <summary>
    ''' Rebuilding on every popup keeps the list in step with whichever document is active and with
    ''' its current groups.
    ''' </summary>
    Private Sub C1SubAddGroup_Popup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles C1SubAddGroup.Popup
        PopulateGroupMenu()
    End Sub

    ''' <summary>
    ''' Opens the submenu's drop-down by clicking its selector programmatically. It remembers the
    ''' mouse position, moves the cursor to 7 pixels inside the right edge of the caller link,
    ''' simulates a left click, then puts the cursor back. Example: Bounds.X 100 and Width 40 give
    ''' posendmenu 133, while Y stays at the current mouse Y.
    ''' </summary>
    Private Sub C1SubAddGroup_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1SubAddGroup.Click
        Dim posx As Integer
        Dim posy As Integer
        Dim memposx As Integer
        Dim posendmenu As Integer
        Dim orgcur As Integer

        ' sauve position initiale du curseur.
        memposx = System.Windows.Forms.Control.MousePosition.X
        posy = System.Windows.Forms.Control.MousePosition.Y
        ' verrouillage du curseur pour conserver position a la fin du menu.
        posx = e.CallerLink.Bounds.X
        posendmenu = posx + e.CallerLink.Bounds.Width - 7
        ' orgcur holds the cursor returned by SetCursor(0) and is passed back to SetCursor after
        ' the click.
        orgcur = SetCursor(0)

        ' changement de position sur selecteur
        SetCursorPos(posendmenu, posy)
        ' affichage du menu.
        SimulateClick()
        ' repositionne le curseur au depart.
        SetCursorPos(memposx, posy)
        SetCursor(orgcur)
    End Sub
    ''' <summary>
    ''' Presses and releases the left button wherever the cursor currently is, which is why callers
    ''' move the cursor first.
    ''' </summary>
    Public Sub SimulateClick()
        Dim mi As usMouseInput = New usMouseInput(0, MouseEventFlags.LEFTDOWN)

        'leftdown
        Dim leftDownEvent As usSendInputInfo_MouseEvent = New usSendInputInfo_MouseEvent(mi)

        Dim inputs(0) As usSendInputInfo_MouseEvent
        inputs(0) = leftDownEvent
        ' Two input records are sent one at a time: a left-button-down event, then the matching
        ' left-button-up event.
        SendInput(1, inputs(0), 28)
        inputs(0) = New usSendInputInfo_MouseEvent(New usMouseInput(0, MouseEventFlags.LEFTUP))
        SendInput(1, inputs(0), 28)
    End Sub

    ''' <summary>
    ''' Deletes every file whose extension is .PAG in any letter case, first in path and then
    ''' depth-first in each subdirectory. Example: a.pag and b.PAG are deleted, while c.page is kept
    ''' because its Extension is .page. DirectoryInfo.GetFiles throws if path does not exist, and
    ''' nothing here catches it.
    ''' </summary>
    Public Function FlushTempPageFiles(ByVal path As String) As Long
        Dim dirInf As New DirectoryInfo(path)
        Dim fileInf() As FileInfo = dirInf.GetFiles()
        Dim finf As FileInfo
        ' delete page files
        For Each finf In fileInf
            If finf.Extension.ToUpper = ".PAG" Then finf.Delete()
        Next
        Dim dirinfo() As DirectoryInfo = dirInf.GetDirectories()
        Dim dinfo As DirectoryInfo
        For Each dinfo In dirinfo
            Me.FlushTempPageFiles(dinfo.FullName)
        Next
    End Function

    ''' <summary>
    ''' Regenerates the active document's objects and then refreshes every visible node in the
    ''' object tree, so its thumbnails show the regenerated state. Without a document or kernel it
    ''' does nothing.
    ''' </summary>
    Private Sub C1CmdViewRegen_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdViewRegen.Click
        Dim formdoc As FormDocument = CType(Me.ActiveMdiChild, FormDocument)
        If formdoc Is Nothing Then Exit Sub
        Dim kernel As CLMKernel = formdoc.m_kernel


        If kernel Is Nothing Then Exit Sub
        kernel.RegenerateObjects()

        m_FormBarListElements.UcObjectTree1.RefreshVisibleNodes(UCObjectTree.ThumbnailRefreshOptions.AllItems, False)
    End Sub

#Region "Color Picker"

    ' Override WndProc
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

        ' Only WM_SETCURSOR is examined, and only while ColorPickerState.Open is true. The whole
        ' LParam is compared against two fixed values; any other value, and every other message,
        ' goes to the base WndProc.
        If m.Msg = WM_SETCURSOR Then
            If ColorPickerState.Open Then
                Dim lparam As IntPtr = m.LParam
                Dim cn As Integer = lparam.ToInt32()
                Dim hdc As Integer
                Dim pixel As Integer
                Dim pcurspos As Point
                Select Case cn
                    Case 33685502
                        pcurspos = System.Windows.Forms.Cursor.Position
                        ' GetDC(0) gets the screen's device context, so the pixel under the cursor
                        ' is read from any window, and the context is released immediately after.
                        hdc = GetDC(0)
                        pixel = GetPixel(hdc, pcurspos.X, pcurspos.Y)
                        ReleaseDC(0, hdc)
                        ' GetPixel returns red in the low byte, green in the next and blue in the
                        ' third. Example: &H336699 gives R = &H99 = 153, G = &H6600 / 256 = 102
                        ' and B = &H330000 / 65536 = 51; the masked values divide exactly, so CInt
                        ' does not round.
                        ColorPickerState.ColorPickerDlg.SetColor(Color.FromArgb(pixel And 255, CInt((pixel And 65280) / 256), CInt((pixel And &HFF0000) / 256 / 256)))
                    Case 33619966
                        ' Neither matched case calls the base WndProc, so the default cursor
                        ' handling does not run for these two values.
                        m_bidonkernel.SetPipetteCursor()
                    Case Else
                        MyBase.WndProc(m)
                End Select
            Else
                MyBase.WndProc(m)
            End If
        Else
            MyBase.WndProc(m)
        End If
    End Sub


#End Region

    ''' <summary>
    ''' Cancels every popup it handles, so the menu it is attached to never opens.
    ''' </summary>
    Private Sub MagickContextMenuHandler(ByVal pm As PopupMenu, ByVal cea As CancelEventArgs)
        cea.Cancel = True
    End Sub

#Region "Boutons barre C1"


    Private Sub C1CmdLibManager_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdLibManager.Click
    End Sub

    ''' <summary>
    ''' This and the similar handlers below forward with Nothing for sender and e, so the document's
    ''' handlers must not rely on those arguments.
    ''' </summary>
    Private Sub C1CmdRefreshObjects_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdRefreshObjects.Click
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        Dim formdoc As FormDocument = CType(Me.ActiveMdiChild, FormDocument)
        formdoc.C1CmdRefreshObjects_Click(Nothing, Nothing)
    End Sub

    Private Sub C1CmdFollowLink_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdFollowLink.Click
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        Dim formdoc As FormDocument = CType(Me.ActiveMdiChild, FormDocument)
        formdoc.C1CmdFollowLink_Click(Nothing, Nothing)
    End Sub
#End Region

    ''' <summary>
    ''' Matches exact key combinations only, so Ctrl+Shift+S falls through to False. Returning True
    ''' marks the key as handled; Ctrl+S, Ctrl+P and F5 are consumed even when their command is
    ''' disabled, so child controls never receive them.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        Select Case keyData
            Case Keys.Control Or Keys.N
                Me.ribFileNewProject_Click(Nothing, Nothing)
                Return True
            Case Keys.Control Or Keys.O
                Me.BackstageView1.Visible = True
                Return True
            Case Keys.Control Or Keys.S
                If ribFileSave2.Enabled Then Me.ribFileSave_Click(Nothing, Nothing)
                Return True
            Case Keys.Control Or Keys.P
                If Me.ribFilePrint2.Enabled Then Me.printRbnBtn_Click(Nothing, Nothing)
                Return True
            Case Keys.Control Or Keys.H
                ' Ctrl+H and Ctrl+G flip the Pressed state of their ribbon toggles on each press.
                ribHomeGridVisible.Pressed = Not ribHomeGridVisible.Pressed
                Return True
            Case Keys.Control Or Keys.G
                ribHomeGridActive.Pressed = Not ribHomeGridActive.Pressed
                Return True
            Case Keys.F1
                Me.helpRbnBtn_Click(Nothing, Nothing)
                Return True
            Case Keys.F5
                If Me.ribSelectRefresh.Enabled Then Me.ribSelectRefresh_Click(Nothing, Nothing)
                Return True

        End Select
        Return False
    End Function
    ''' <summary>
    ''' Every message that is not dropped by an early Exit Sub reaches CallDefWndProc at the end.
    ''' </summary>
    Private Sub MainWinSC_CallBackProc(ByRef m As System.Windows.Forms.Message) Handles MainWinSC.CallBackProc
        If m.Msg = WM_SYSCOMMAND Then
            If m.WParam = SC_MINIMIZE Then
                ' The state before minimising is saved so the &H1C case below can restore it, for
                ' example back to Maximized rather than Normal.
                oldstate = Me.WindowState
            End If
            If m.WParam = SC_RESTORE Then
                ' stateRestored is a one-shot flag: it drops exactly one SC_RESTORE after the &H1C
                ' case has already restored the window.
                If stateRestored Then
                    stateRestored = False
                    Exit Sub
                End If
            End If
        End If
        ' Message &H1C with WParam 1 while minimised restores the saved state and sets
        ' stateRestored. The SC_RESTORE that follows is then dropped above instead of being acted
        ' on a second time.
        If m.Msg = &H1C Then
            If m.WParam = 1 And Me.WindowState = FormWindowState.Minimized Then
                Me.WindowState = oldstate
                stateRestored = True
                Exit Sub
            End If
        End If
        If m.Msg = WM_COPYDATA Then
            Dim cp As CopyData
            Dim st As String = ""
            ' cbData counts bytes, so it is divided by the system character size to get
            ' characters. Example: 40 bytes with 2-byte characters gives 20 characters of path.
            cp = m.GetLParam(GetType(CopyData))

            st = Marshal.PtrToStringAuto(cp.lpData, CInt(cp.cbData / Marshal.SystemDefaultCharSize))
            Me.OpenDocument(st, True)
            ' The backstage view is hidden only when opening left an active child, so a failed
            ' open leaves it visible.
            If Not Me.ActiveMdiChild Is Nothing Then
                Me.ribFormApp.BackstageViewVisible = False
            End If
            ' The window is then shown and brought to the front so the opened file is visible
            ' (managed calls: user32 is not there under Mono).
            Me.Show()
            Me.Activate()
        End If
        Me.MainWinSC.CallDefWndProc(m)
    End Sub

    ''' <summary>
    ''' Aborts any pending request, starts an asynchronous query and pumps messages with DoEvents
    ''' until CallBack fills webResp. It then shows a message for the four known replies; any other
    ''' reply shows nothing.
    ''' </summary>
    Private Sub TestReg()
        webResp = ""
        Dim strw As String = "http://www.dalsatix.com/secure/lmzkeycheck.asp?Serial=1111-1111-25&Name=Sample&Email=test@dalsatix.com"
        ' cancel leftover requests    
        If myRequest IsNot Nothing Then myRequest.Abort()
        ' create and start new request    
        myRequest = System.Net.WebRequest.Create(strw)
        myRequest.BeginGetResponse(AddressOf CallBack, myRequest)
        ' poll for status    
        While webResp = ""
            Application.DoEvents()
        End While
        Dim res As String = webResp
        Select Case res
            Case "KEY_NEW"
                MsgBox("New key accepted")
            Case "KEY_NAME_MISMATCH"
                MsgBox("Key already registred with another name")
            Case "KEY_LIMIT_REACHED"
                MsgBox("Key has been overused")
            Case "KEY_INCREMENTED"
                MsgBox("Exsiting key reused")
        End Select

    End Sub

    ''' <summary>
    ''' Runs when the asynchronous response arrives. Only the characters from one Read call, at most
    ''' 512, are appended to webResp, and that non-empty value ends TestReg's polling loop.
    ''' </summary>
    Private Sub CallBack(ByVal ar As IAsyncResult)
        ' ensure method was called to process completed request    
        If Not ar.IsCompleted Then Return
        ' unwrap references and obtain response    
        Dim myReq As System.Net.HttpWebRequest = ar.AsyncState
        Dim myResp As System.Net.HttpWebResponse = myReq.EndGetResponse(ar)
        ' get response as by-line text    
        Dim len As Integer = 0
        Dim sr As StreamReader
        Dim c(512) As Char
        sr = New StreamReader(myResp.GetResponseStream, System.Text.Encoding.UTF8)
        len = sr.Read(c, 0, 512)
        ' cancel ongoing request    
        If myRequest IsNot Nothing Then myRequest.Abort()
        myRequest = Nothing
        For i As Integer = 0 To len - 1
            webResp += c(i)
        Next
    End Sub

#Region "Login and licence"


    Private Sub C1CmdUpgrade_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdUpgrade.Click
        Dim st As String
        Dim p As Process
        ' The upgrade address comes from the resource string with the licence batch number
        ' appended as a query parameter. Process.Start hands that address to the shell's default
        ' handler.
        st = m_ResManString.GetString("RES_URLUPGRADE_TO_PRO") & "?batch=" & m_licence.GetBatchNumber
        p = New Process
        Process.Start(st)
    End Sub
#End Region


#Region "Toobar"

    ''' <summary>
    ''' This and the following text-formatting handlers pass sender and e unchanged to the
    ''' same-named handler on the active document; with no document they do nothing.
    ''' </summary>
    Private Sub C1CmdTxtBold_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdTxtBold.Click
        Dim formdoc As FormDocument = CType(Me.ActiveMdiChild, FormDocument)
        If formdoc Is Nothing Then Exit Sub
        formdoc.C1CmdTxtBold_Click(sender, e)
    End Sub

    Private Sub C1CmdTxtItalic_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdTxtItalic.Click
        Dim formdoc As FormDocument = CType(Me.ActiveMdiChild, FormDocument)
        If formdoc Is Nothing Then Exit Sub
        formdoc.C1CmdTxtItalic_Click(sender, e)
    End Sub

    Private Sub C1CmdTxtUnderline_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdTxtUnderline.Click
        Dim formdoc As FormDocument = CType(Me.ActiveMdiChild, FormDocument)
        If formdoc Is Nothing Then Exit Sub
        formdoc.C1CmdTxtUnderline_Click(sender, e)
    End Sub

    Private Sub C1CmdTxtBullet_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdTxtBullet.Click
        Dim formdoc As FormDocument = CType(Me.ActiveMdiChild, FormDocument)
        If formdoc Is Nothing Then Exit Sub
        formdoc.C1CmdTxtBullet_Click(sender, e)
    End Sub

    Private Sub C1CmdTxtBulletNum_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdTxtBulletNum.Click
        Dim formdoc As FormDocument = CType(Me.ActiveMdiChild, FormDocument)
        If formdoc Is Nothing Then Exit Sub
        formdoc.C1CmdTxtBulletNum_Click(sender, e)
    End Sub

    Private Sub C1CmdTxtLeftJusti_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdTxtLeftJusti.Click
        Dim formdoc As FormDocument = CType(Me.ActiveMdiChild, FormDocument)
        If formdoc Is Nothing Then Exit Sub
        formdoc.C1CmdTxtLeftJusti_Click(sender, e)
    End Sub

    Private Sub C1CmdTxtCentered_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdTxtCentered.Click
        Dim formdoc As FormDocument = CType(Me.ActiveMdiChild, FormDocument)
        If formdoc Is Nothing Then Exit Sub
        formdoc.C1CmdTxtCentered_Click(sender, e)
    End Sub

    Private Sub C1CmdTxtRightJusti_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdTxtRightJusti.Click
        Dim formdoc As FormDocument = CType(Me.ActiveMdiChild, FormDocument)
        If formdoc Is Nothing Then Exit Sub
        formdoc.C1CmdTxtRightJusti_Click(sender, e)
    End Sub

    Private Sub C1CmdTxtJustified_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdTxtJustified.Click
        Dim formdoc As FormDocument = CType(Me.ActiveMdiChild, FormDocument)
        If formdoc Is Nothing Then Exit Sub
        formdoc.C1CmdTxtJustified_Click(sender, e)
    End Sub

    Private Sub C1CmdTxtIndentLeft_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdTxtIndentLeft.Click
        Dim formdoc As FormDocument = CType(Me.ActiveMdiChild, FormDocument)
        If formdoc Is Nothing Then Exit Sub
        formdoc.C1CmdTxtIndentLeft_Click(sender, e)
    End Sub

    Private Sub C1CmdTxtIndentRight_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdTxtIndentRight.Click
        Dim formdoc As FormDocument = CType(Me.ActiveMdiChild, FormDocument)
        If formdoc Is Nothing Then Exit Sub
        formdoc.C1CmdTxtIndentRight_Click(sender, e)
    End Sub

    '----------------------------------------------------------------

    Private Function ConvertToLogicalFontName(ByVal fontin As String) As String
        ' Names in this fixed list get a "* " prefix, and all others are returned unchanged.
        ' Example: "Arial" becomes "* Arial" and "Verdana" stays "Verdana".
        If fontin <> "Arial" And
            fontin <> "Courier New" And
            fontin <> "Georgia" And
            fontin <> "Times New Roman" And
            fontin <> "MingLiU" And
            fontin <> IMingLiU And
            fontin <> "SimSun" And
            fontin <> ISimSun And
            fontin <> INSimSun And
            fontin <> "MS Gothic" And
            fontin <> IMSGothic And
            fontin <> "MS Mincho" And
            fontin <> IMSMincho Then
            Return fontin
        End If
        Return "* " & fontin
    End Function

    Private Function ConvertToPhysicalFontName(ByVal fontin As String) As String
        ' Reverses ConvertToLogicalFontName: a leading "*" causes the first two characters to be
        ' dropped, so "* Arial" becomes "Arial". An empty string makes Chars(0) throw, so input
        ' must be non-empty.
        If CStr(fontin.Chars(0)) = "*" Then Return Mid(fontin, 3, fontin.Length)
        Return fontin
    End Function
#End Region


    ''' <summary>
    ''' Counts running processes with this process's name, which includes the current one. One
    ''' process gives UBound 0 and False; two give UBound 1 and True.
    ''' </summary>
    Public Function PrevInstance() As Boolean
        Dim myProcName As String = Process.GetCurrentProcess.ProcessName
        Dim processes() As Process = Process.GetProcessesByName(myProcName)

        If UBound(processes) > 0 Then 'Two instances launced. Actually it will have-the first instance, itself.
            Return True
        End If
        Return False
    End Function


    ''' <summary>
    ''' Adds a gallery to the active document by calling its menu handler directly.
    ''' </summary>
    Private Sub C1CmdGalerie_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdGalerie.Click
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        Dim formdoc As FormDocument = CType(Me.ActiveMdiChild, FormDocument)
        formdoc.MenuItemAddGalerie_Click(Nothing, Nothing)
    End Sub

    Private Sub C1CmdBlogCalendar_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdBlogCalendar.Click
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        Dim formdoc As FormDocument = CType(Me.ActiveMdiChild, FormDocument)
        formdoc.MenuItemAddBlogCalendar_Click(Nothing, Nothing)
    End Sub

    Private Sub C1CmdRSS_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdRSS.Click
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        Dim formdoc As FormDocument = CType(Me.ActiveMdiChild, FormDocument)
        formdoc.C1CmdRSS_Click(Nothing, Nothing)
    End Sub

    Private Sub C1SubRecent_Popup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles C1SubRecent.Popup
    End Sub

    ''' <summary>
    ''' Opens the optimisation dialog modally, owned by this form. It opens only when the active
    ''' document has a kernel and that kernel's IsSave() returns non-zero.
    ''' </summary>
    Private Sub C1CmdCleanUp_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdCleanUp.Click
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        Dim formdoc As FormDocument = CType(Me.ActiveMdiChild, FormDocument)
        If formdoc Is Nothing Then Exit Sub
        If formdoc.m_kernel Is Nothing Then Exit Sub
        If formdoc.m_kernel.IsSave() = 0 Then Exit Sub
        Dim frm As New FormSiteOptimazation(formdoc.m_kernel)
        frm.ShowDialog(Me)
    End Sub

    Private Sub C1CmdWebObject_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdWebObject.Click
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        Dim formdoc As FormDocument = CType(Me.ActiveMdiChild, FormDocument)
        formdoc.MenuItemAddWebObject_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' The site-map dialog receives the active document's kernel together with that kernel's
    ''' WebPath.
    ''' </summary>
    Private Sub C1CmdSiteMap_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdSiteMap.Click
        Dim formdoc As FormDocument = CType(Me.ActiveMdiChild, FormDocument)
        If formdoc Is Nothing Then Exit Sub
        If formdoc.m_kernel Is Nothing Then Exit Sub
        Dim frm As New FormSiteMap(formdoc.m_kernel, formdoc.m_kernel.WebPath)
        frm.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' When m_antidoteinstalled is false it opens a web page through the shell and returns False,
    ''' so every language-tool handler below exits without launching anything.
    ''' </summary>
    Private Function CheckAntidoteInstalled() As Boolean
        If Not m_antidoteinstalled Then
            Dim c As New System.Diagnostics.Process
            System.Diagnostics.Process.Start("http://www.dalsatix.com/antidote.asp")
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Each language-tool handler follows the same sequence. It checks the install flag, casts the
    ''' shared m_antidoteapp and m_antidoteobjectmgr, calls CountObjectforAntidote, and then calls
    ''' LanceOutil with a tool name; only that name differs between handlers.
    ''' </summary>
    Private Sub C1CmdCorrecteur_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdCorrecteur.Click
        Dim antidoteapp As CLMAntidoteApp
        Dim antidoteObjMgr As CLMAntidoteObjectMgr
        If Not CheckAntidoteInstalled() Then Exit Sub
        antidoteapp = CType(m_antidoteapp, CLMAntidoteApp)
        antidoteObjMgr = CType(m_antidoteobjectmgr, CLMAntidoteObjectMgr)
        antidoteObjMgr.CountObjectforAntidote()
        antidoteapp.LanceOutil("Correcteur", antidoteObjMgr)
    End Sub

    ''' <summary>
    ''' Same sequence, launching the tool named DictionnaireParDefaut.
    ''' </summary>
    Private Sub C1SubDictionnaires_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1SubDictionnaires.Click
        Dim antidoteapp As CLMAntidoteApp
        Dim antidoteObjMgr As CLMAntidoteObjectMgr
        If Not CheckAntidoteInstalled() Then Exit Sub
        antidoteapp = CType(m_antidoteapp, CLMAntidoteApp)
        antidoteObjMgr = CType(m_antidoteobjectmgr, CLMAntidoteObjectMgr)
        antidoteObjMgr.CountObjectforAntidote()
        antidoteapp.LanceOutil("DictionnaireParDefaut", antidoteObjMgr)
    End Sub

    ''' <summary>
    ''' Same sequence, launching the tool named GuideParDefaut.
    ''' </summary>
    Private Sub C1SubGuides_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1SubGuides.Click
        Dim antidoteapp As CLMAntidoteApp
        Dim antidoteObjMgr As CLMAntidoteObjectMgr
        If Not CheckAntidoteInstalled() Then Exit Sub
        antidoteapp = CType(m_antidoteapp, CLMAntidoteApp)
        antidoteObjMgr = CType(m_antidoteobjectmgr, CLMAntidoteObjectMgr)
        antidoteObjMgr.CountObjectforAntidote()
        antidoteapp.LanceOutil("GuideParDefaut", antidoteObjMgr)
    End Sub

    ''' <summary>
    ''' Same sequence, launching the tool named Definitions.
    ''' </summary>
    Private Sub C1CmdDefinitions_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdDefinitions.Click
        Dim antidoteapp As CLMAntidoteApp
        Dim antidoteObjMgr As CLMAntidoteObjectMgr
        If Not CheckAntidoteInstalled() Then Exit Sub
        antidoteapp = CType(m_antidoteapp, CLMAntidoteApp)
        antidoteObjMgr = CType(m_antidoteobjectmgr, CLMAntidoteObjectMgr)
        antidoteObjMgr.CountObjectforAntidote()
        antidoteapp.LanceOutil("Definitions", antidoteObjMgr)
    End Sub

    ''' <summary>
    ''' Same sequence, launching the tool named Locutions.
    ''' </summary>
    Private Sub C1CmdLocutions_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdLocutions.Click
        Dim antidoteapp As CLMAntidoteApp
        Dim antidoteObjMgr As CLMAntidoteObjectMgr
        If Not CheckAntidoteInstalled() Then Exit Sub
        antidoteapp = CType(m_antidoteapp, CLMAntidoteApp)
        antidoteObjMgr = CType(m_antidoteobjectmgr, CLMAntidoteObjectMgr)
        antidoteObjMgr.CountObjectforAntidote()
        antidoteapp.LanceOutil("Locutions", antidoteObjMgr)
    End Sub

    ''' <summary>
    ''' Same sequence, launching the tool named Synonymes.
    ''' </summary>
    Private Sub C1CmdSynonymes_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdSynonymes.Click
        Dim antidoteapp As CLMAntidoteApp
        Dim antidoteObjMgr As CLMAntidoteObjectMgr
        If Not CheckAntidoteInstalled() Then Exit Sub
        antidoteapp = CType(m_antidoteapp, CLMAntidoteApp)
        antidoteObjMgr = CType(m_antidoteobjectmgr, CLMAntidoteObjectMgr)
        antidoteObjMgr.CountObjectforAntidote()
        antidoteapp.LanceOutil("Synonymes", antidoteObjMgr)
    End Sub

    ''' <summary>
    ''' Same sequence, launching the tool named Antonymes.
    ''' </summary>
    Private Sub C1CmdAntonymes_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdAntonymes.Click
        Dim antidoteapp As CLMAntidoteApp
        Dim antidoteObjMgr As CLMAntidoteObjectMgr
        If Not CheckAntidoteInstalled() Then Exit Sub
        antidoteapp = CType(m_antidoteapp, CLMAntidoteApp)
        antidoteObjMgr = CType(m_antidoteobjectmgr, CLMAntidoteObjectMgr)
        antidoteObjMgr.CountObjectforAntidote()
        antidoteapp.LanceOutil("Antonymes", antidoteObjMgr)
    End Sub

    ''' <summary>
    ''' Same sequence, launching the tool named Cooccurrences.
    ''' </summary>
    Private Sub C1CmdCooccurences_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdCooccurences.Click
        Dim antidoteapp As CLMAntidoteApp
        Dim antidoteObjMgr As CLMAntidoteObjectMgr
        If Not CheckAntidoteInstalled() Then Exit Sub
        antidoteapp = CType(m_antidoteapp, CLMAntidoteApp)
        antidoteObjMgr = CType(m_antidoteobjectmgr, CLMAntidoteObjectMgr)
        antidoteObjMgr.CountObjectforAntidote()
        antidoteapp.LanceOutil("Cooccurrences", antidoteObjMgr)
    End Sub

    ''' <summary>
    ''' Same sequence, launching the tool named Conjugaison.
    ''' </summary>
    Private Sub C1CmdConjugaison_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdConjugaison.Click
        Dim antidoteapp As CLMAntidoteApp
        Dim antidoteObjMgr As CLMAntidoteObjectMgr
        If Not CheckAntidoteInstalled() Then Exit Sub
        antidoteapp = CType(m_antidoteapp, CLMAntidoteApp)
        antidoteObjMgr = CType(m_antidoteobjectmgr, CLMAntidoteObjectMgr)
        antidoteObjMgr.CountObjectforAntidote()
        antidoteapp.LanceOutil("Conjugaison", antidoteObjMgr)
    End Sub
End Class
