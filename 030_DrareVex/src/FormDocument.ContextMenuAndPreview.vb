' Handles the document panel's right-click menu, keyboard and focus routing, rename refresh and
' mobile preview setup for the editing form. On popup, the menu is cut back to its fixed entries.
' One select entry is then added for each kernel object whose page rectangle contains the cursor.
' Clicking an entry selects that object through the kernel, adding it to the current selection
' when Ctrl is held.
Imports LMWebCreatorPageRes9
Imports LMHypKernelWrp9
Imports LMWebCreatorTxtRes9
Imports BrisaRo
Imports LMImg
Imports ZalteNo
Imports System.Web
Imports System.Runtime.InteropServices
Imports System.IO
Imports LitJSON
Imports Elegant.Ui

Partial Public Class FormDocument
    Inherits System.Windows.Forms.Form

    Private Enum PREVIEW_TYPE As Integer
        BROWSER = 0
        MOBILE_VERT = 1
        MOBILE_HORZ = 2
    End Enum
    Private Sub C1ContextMenuDoc_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles C1ContextMenuDoc.Popup

        Dim isFirstEntry As Boolean
        Dim i As Integer
        Dim l As C1.Win.C1Command.C1CommandLink

        ' Any exception while building entries is swallowed, so the menu shows whatever entries
        ' were added up to that point.
        Try

            ' The cursor is converted to panel coordinates so it can be compared with object
            ' positions relative to the page.
            Dim point As Point = panelPlay.PointToClient(Control.MousePosition)
            ' Entries beyond m_mnucount were added by an earlier popup, so removing them keeps the
            ' fixed items and prevents duplicates.
            While C1ContextMenuDoc.CommandLinks.Count > m_mnucount
                C1ContextMenuDoc.CommandLinks.RemoveAt(C1ContextMenuDoc.CommandLinks.Count - 1)
            End While
            Dim objects_list() As String
            m_kernel.GetListObjectName(objects_list)
            If objects_list Is Nothing Then Exit Sub
            isFirstEntry = True
            ' Names are walked from last to first, and both edges count as inside: with the cursor
            ' at X 10, an object at X 0 with w 10 matches.
            For i = UBound(objects_list) To 0 Step -1
                Dim obj As CLMObject
                m_kernel.GetObjectFromName(objects_list(i), obj)
                Dim insideX As Boolean = point.X >= obj.XRelativeToPage And point.X <= obj.XRelativeToPage + obj.w
                Dim insideY As Boolean = point.Y >= obj.YRelativeToPage And point.Y <= obj.YRelativeToPage + obj.h
                If insideX And insideY Then
                    Dim cmd As New C1.Win.C1Command.C1Command
                    cmd.Text = m_ResMan.GetString("RES_SELECT_ELEMENT") + " " + obj.objectname
                    cmd.UserData = obj
                    l = New C1.Win.C1Command.C1CommandLink(cmd)
                    ' Only the first added entry carries a delimiter, which separates the object
                    ' entries from the fixed items.
                    If isFirstEntry Then
                        l.Delimiter = True
                        isFirstEntry = False
                    End If
                    C1ContextMenuDoc.CommandLinks.Add(l)
                    ' Locked objects are still listed but disabled, and they get no click handler.
                    If obj.IsLock Then
                        cmd.Enabled = False
                    Else
                        AddHandler cmd.Click, AddressOf SelectElement_Click
                    End If
                End If
            Next
        Catch
        End Try

    End Sub
    ''' <summary>
    ''' With Ctrl, the object's name is appended to the kernel's current selection list. Otherwise
    ''' everything is unselected and the object becomes the only name. The whole list is then passed
    ''' to SetListNameSelect.
    ''' </summary>
    Public Sub SelectElement_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs)
        Dim c1cmdlink = DirectCast(sender, C1.Win.C1Command.C1Command)
        Dim element As CLMObject = CType(c1cmdlink.UserData, CLMObject)
        ' Nothing compares here as Keys.None, so this is True whenever Ctrl is held.
        Dim multi As Boolean = (Control.ModifierKeys And Keys.Control) <> Nothing
        Dim listname() As String
        If multi Then
            m_kernel.GetListNameSelect(listname)
            Array.Resize(listname, listname.Length + 1)
            listname(listname.Length - 1) = element.objectname
        Else
            m_kernel.UnSelectAll()
            Array.Resize(listname, 1)
            listname(0) = element.objectname
        End If
        m_kernel.SetListNameSelect(listname)
    End Sub
    ''' <summary>
    ''' The three named messages are answered here and never reach the default procedure.
    ''' </summary>
    Private Sub panelPlaySC_CallBackProc(ByRef m As System.Windows.Forms.Message) Handles panelPlaySC.CallBackProc
        Select Case m.Msg
            Case WM_QUERYUISTATE
                ' Zero reports that neither focus cues nor keyboard accelerators are hidden.
                m.Result = New IntPtr(0)
                Exit Sub
            Case WM_SETFOCUS
                ' Focus goes to the panel first, then to the kernel if one exists.
                panelPlay.Focus()
                If Not m_kernel Is Nothing Then
                    m_kernel.SetFocus()
                End If
            Case WM_GETDLGCODE
                ' 4 is DLGC_WANTALLKEYS, so the panel receives every keystroke, including ones a
                ' dialog would otherwise take.
                m.Result = New IntPtr(4)
                Exit Sub
            Case Else
                panelPlaySC.CallDefWndProc(m)
        End Select

    End Sub
    Public Sub panelPlay_PreviewKeyDown(ByVal sender As Object, _
                     ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles panelPlay.PreviewKeyDown
        ' Keys are forwarded to the application form's global handler only once that form is set.
        If m_formapp Is Nothing Then Exit Sub
        m_formapp.GLOBAL_PreviewKeyDown(e)
    End Sub

    Private Sub FormDocument_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        panelPlay.Focus()
    End Sub

    ''' <summary>
    ''' Shows the new name in both bar titles, then reloads the object tree and refreshes the
    ''' property grid.
    ''' </summary>
    Public Sub RefreshELementName(ByVal oldname As String, ByVal newname As String)
        m_formapp.m_FormBarListElements.lblTitle.Text = newname
        m_formapp.m_FormBarElement.lblTitle.Text = newname
        m_formapp.m_FormBarListElements.UcObjectTree1.ReloadAll()
        m_formapp.m_UcElement.PropertyGrid.Refresh()

    End Sub

    ''' <summary>
    ''' Copies each file from the mobile-preview folder next to the executable into the current HTML
    ''' page's folder, overwriting existing files. Subfolders are not copied.
    ''' </summary>
    Public Sub SetupMobilePreview()

        Dim current_app_file As FileInfo = New FileInfo(Windows.Forms.Application.ExecutablePath)
        Dim mobile_preview_path As String = current_app_file.Directory.FullName & "\mobile-preview"
        Dim mobile_directory As DirectoryInfo = New DirectoryInfo(mobile_preview_path)

        Dim currentpage As String
        m_kernel.GetCurrentHTMLName(currentpage)
        Dim dest_fileinfo As FileInfo = New FileInfo(currentpage)
        Dim dest_dir_info As DirectoryInfo = dest_fileinfo.Directory
        Dim dest_path As String
        For Each file As FileInfo In mobile_directory.GetFiles
            dest_path = dest_dir_info.FullName & "\" & file.Name
            file.CopyTo(dest_path, True)
        Next
    End Sub

    Private Sub Panel1_Scroll(sender As Object, e As ScrollEventArgs)
        ' Scrolling asks the kernel to redraw its windows.
        m_kernel.UpdateWindows()
    End Sub
End Class
