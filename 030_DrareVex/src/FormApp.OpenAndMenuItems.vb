' Opens projects into MDI document windows and sends ribbon and menu commands to the active
' document. It also handles help links, tracks when a docked panel is shown or hidden, and cleans
' old cache files. OpenDocument first fixes up the path and closes the active document; if the
' user cancels that close, the open stops. A page file is resolved to the project file above it,
' and an already-open project window is reused. Otherwise a hidden FormDocument is built and
' loaded, and an older project is converted into a new folder before the open restarts at
' StartOpening. Each document command handler does nothing without an active child; otherwise it
' casts that child to FormDocument and calls the matching method.
Imports System.Web.HttpUtility
Imports System.Resources
Imports System.Globalization
Imports System.Text
Imports System.IO
Imports System.Web
Imports System.Web.HttpServerUtility
Imports LitJSON

Imports Microsoft.Win32
Imports C1.Win.C1Command
Imports WebKitBrowser
Imports Crownwood.Magic.Controls
Imports Crownwood.Magic.Docking
Imports DrareVex.FxToFitWindow
Imports DrareVex.MergeWindow
Imports DrareVex.SearchWindows
Imports DrareVex.ManageWindows
Imports DrareVex.ImportExportConst
Imports System.Net.NetworkInformation

Imports LMHypAppWRP9


Partial Public Class FormApp
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Win32 call that writes the long form of a short path into longPath, using at most bufSize
    ''' characters. OpenDocument uses it for paths that contain "~".
    ''' </summary>
    Public Declare Function GetLongPathName Lib "kernel32.dll" (ByVal shortPath As String, _
                  ByVal longPath As StringBuilder, ByVal bufSize As Integer) As Integer
#Region "Properties"

    ''' <summary>
    ''' Its formvisible flag is kept in step with the docking content m_clistelements by
    ''' ShowToolElements_Events and HideToolElements_Events.
    ''' </summary>
    Public m_FormBarListElements As FormListElements

    ''' <summary>
    ''' Docking content that those two handlers compare by reference against the content the manager
    ''' reports.
    ''' </summary>
    Public m_clistelements As Crownwood.Magic.Docking.Content

#End Region

#Region "Manage IsApp Activated"
#Region "IsApp Base Activated"
    ''' <summary>
    ''' Returns True as soon as one character at 1-based positions 11 through 250 of the RES_REGKEY
    ''' resource is not "2". Only when every one of those characters is "2" does it show the warning
    ''' and return False. Mid past the end of the string returns an empty string, so a key of 10
    ''' characters or fewer returns True on the first check.
    ''' </summary>
    Private Function IsAppBatch() As Boolean

        Dim res As System.Resources.ResourceManager = m_ResManString
        ' The culture is fixed to en-US so the same resource value is read whatever the interface
        ' language is.
        Dim key As String = res.GetString("RES_REGKEY", New System.Globalization.CultureInfo("en-US"))
        Dim i As Integer
        For i = 10 To 249
            If Mid(key, i + 1, 1) <> "2" Then
                Return True
            End If
        Next
        MsgBox(m_ResManString.GetString("RES_NOBATCHINFO"), MsgBoxStyle.OkOnly, m_ResManString.GetString("RES_WARNING"))
        Return False
    End Function

    ''' <summary>
    ''' Returns True when startup must stop, after the splash has been closed, and False to go on.
    ''' SaveLastID runs before any check. The dialogs appear only when IsValid(1) fails.
    ''' </summary>
    Private Function IsLimited(ByVal frmSplash As FormLoad) As Boolean

        m_licence.SaveLastID()
        'controle de validite 
        If m_licence.IsValid(1) = False Then

            frmSplash.HideAndPause()
            Dim fcurfile As FileInfo = New FileInfo(Application.ExecutablePath)
            ' A DemoBar folder beside the executable decides between the demo dialog and the
            ' activation dialog.
            Dim bdemo As Boolean = Directory.Exists(fcurfile.Directory.FullName + "\DemoBar")
            If bdemo = False Then
                ' The activation path stops right away if the licence is still invalid after the
                ' dialog closes.
                Dim frmact2 As FormActivation2 = New FormActivation2(m_licence, m_bidonkernel)
                frmact2.ShowDialog()
                If m_licence.IsValid(0) = False Then
                    frmSplash.CloseEnd(True)
                    Return True
                End If
            Else
                ' The demo dialog result is not read; the check below decides what happens next.
                Dim frmdemo As FormDemo = New FormDemo(m_licence, m_bidonkernel, m_lang)
                Dim res As DialogResult = frmdemo.ShowDialog(Me)
            End If
            ' VB "And" evaluates both sides, so GetDaysLeft is called even when the licence is
            ' valid. For example, an invalid licence with 5 days left lets startup go on, and the
            ' splash is resumed.
            If m_licence.IsValid(0) = False And m_licence.GetDaysLeft <= 0 Then
                frmSplash.CloseEnd(True)
                Return True
            End If
            frmSplash.ShowAndResume()

        End If
        Return False
    End Function

#End Region

#End Region

#Region "Open doc"
    ''' <summary>
    ''' Opens ProjetName, which may be a project file or a .PAG page file, in a new maximized
    ''' document window. If that project is already open, its window is brought forward instead.
    ''' </summary>
    Public Overloads Sub OpenDocument(ByVal ProjetName As String, ByVal force As Boolean)


        Dim longPathBuffer As System.Text.StringBuilder
        ' A "~" suggests a short 8.3 path, which is expanded to its long form. If the call writes
        ' nothing, the buffer stays empty and the original path is kept.
        If ProjetName.Contains("~") = True Then
            longPathBuffer = New StringBuilder(4096)
            Dim ret As Integer = GetLongPathName(ProjetName, longPathBuffer, longPathBuffer.Capacity)
            If longPathBuffer.Length > 0 Then
                ProjetName = longPathBuffer.ToString
            End If

        End If
        'vérifier si le document fournit est déjà ouvert 
        'if yes on le met en avant plan
        ' check if package needs saving
        If Not ActiveMdiChild Is Nothing Then
            ' The active document is closed before the new one is opened. When it needs saving,
            ' the backstage view is hidden while the close runs.
            Dim activeDoc As FormDocument = CType(ActiveMdiChild, FormDocument)
            If activeDoc.m_kernel.NeedSave = True Then
                BackstageView1.Visible = False
                ribFileClose_Click(Nothing, Nothing)
                ' If a child is still active after the close attempt, the user cancelled the save
                ' prompt, so the backstage view is restored and nothing is opened.
                If Not ActiveMdiChild Is Nothing Then
                    ' User Cancelled
                    BackstageView1.Visible = 1
                    Return
                End If
            Else
                ribFileClose_Click(Nothing, Nothing)
            End If
        End If
' Re-entry point after a conversion; by then ProjetName points at the converted copy.
StartOpening:
        ' When the path starts with a double quote, every double quote in it is removed.
        If ProjetName(0) = """" Then
            ProjetName = ProjetName.Replace("""", "")
        End If
        Dim origprojectname As String = ""
        ' For a page file, the original path is kept in origprojectname and the folders are
        ' climbed until a project file is found. The mobile version looks for .LMC; otherwise .LWC
        ' is tried before .XSC in each folder. Example: for C:\site\pages\home.pag with
        ' C:\site\site.lwc, the pages folder has no match, so the parent gives ProjetName =
        ' C:\site\site.lwc.
        If ProjetName.ToUpper.EndsWith(".PAG") = True Then
            origprojectname = ProjetName
            Dim filepagefound As Boolean = False
            Dim finfopage As FileInfo = New FileInfo(ProjetName)
            Dim dinfopage As DirectoryInfo = finfopage.Directory
            While dinfopage IsNot Nothing
                If m_bidonkernel.isjQueryMobileVersion Then
                    Dim fileinfos As FileInfo() = Array.FindAll(dinfopage.GetFiles(), Function(f) f.Extension.ToUpper = ".LMC")
                    If fileinfos.Length <> 0 Then
                        ProjetName = fileinfos(0).FullName
                        filepagefound = True
                        Exit While
                    End If
                Else
                    Dim filenames As FileInfo() = Array.FindAll(dinfopage.GetFiles(), Function(f) f.Extension.ToUpper = ".LWC")
                    If filenames.Length <> 0 Then
                        ProjetName = filenames(0).FullName
                        filepagefound = True
                        Exit While
                    End If
                    filenames = Array.FindAll(dinfopage.GetFiles(), Function(f) f.Extension.ToUpper = ".XSC")
                    If filenames.Length <> 0 Then
                        ProjetName = filenames(0).FullName
                        filepagefound = True
                        Exit While
                    End If
                End If
                dinfopage = dinfopage.Parent
            End While
            ' If no project file is found anywhere up to the root, the method returns without
            ' opening anything.
            If filepagefound = False Then
                Exit Sub
            End If
        End If

        Dim aform As FormDocument
        Dim i As Integer
        ' Each open window's Filename is compared with ProjetName by exact string equality. On a
        ' match, that window is selected, and it switches to the requested page when one was
        ' given.
        For i = 0 To Me.MdiChildren.Length - 1
            aform = CType(Me.MdiChildren(i), FormDocument)
            If aform.m_project.Filename = ProjetName Then
                Me.MdiChildren(i).Select()
                If origprojectname = "" Then
                    Exit Sub
                Else
                    SwitchToPage(origprojectname)
                End If
                Exit Sub
            End If
        Next
        Dim blimited As Boolean
        ' The limited flag given to the new document is True unless IsValid(0) reports a valid
        ' licence.
        If m_licence.IsValid(0) = 1 Then
            blimited = False
        Else
            blimited = True
        End If

        Dim adocument As New FormDocument(CType(Me, Form), blimited)

        adocument.Left = 200
        adocument.Top = 300
        adocument.MdiParent = Me
        ' The ribbon is the window's menu: the maximized document brings no menu bar of its own.
        adocument.MainMenuStrip = New MenuStrip()
        adocument.WindowState = FormWindowState.Maximized
        ' The document stays hidden and its kernel is made silent while the file loads and the
        ' checks below run.
        adocument.Hide()

        adocument.SetPreference(m_preference)
        adocument.m_kernel.SetSilent(True)

        adocument.m_project.LoadFile(ProjetName)
        ' Version 0 after LoadFile is taken as a failed load; the document is closed and nothing
        ' more is done.
        If adocument.m_project.Version = 0 Then
            adocument.Close()
            Exit Sub
        End If
        adocument.MdiParent = Me
        adocument.Show()
        Dim fillwidth As Double
        Dim fillheight As Double
        Dim filltype As Integer
        ' A non-zero fillPct gives fill type 0 with a fraction; for example, fillPct 80 gives
        ' width and height of 0.8. Zero gives fill type 2 with 1.0 for both.
        If adocument.m_project.fillPct <> 0 Then
            fillwidth = adocument.m_project.fillPct / 100.0
            fillheight = adocument.m_project.fillPct / 100.0
            filltype = 0
        Else
            fillwidth = 1.0
            fillheight = 1.0
            filltype = 2
        End If
        adocument.m_kernel.SetDHTMLProjectPosition(adocument.m_project.startPage, adocument.m_project.FirstPageFilename, "", False, filltype, adocument.m_project.projectAlignment, fillwidth, fillheight)
        ' UseAdmin is passed to the kernel as the string "True" or "False".
        If adocument.m_project.UseAdmin Then
            adocument.m_kernel.SetApplicationData("UseAdmin", "True")
        Else
            adocument.m_kernel.SetApplicationData("UseAdmin", "False")
        End If
        If adocument.m_project.Version < m_bidonkernel.VersionStringToDouble("9.0.0.0") Then
            If MsgBox(m_ResManString.GetString("RES_NEEDCONVERTPROJECT"), MsgBoxStyle.OkCancel, m_ResManString.GetString("RES_WARNING")) = MsgBoxResult.Cancel Then
                adocument.CleanAll()
                adocument.Close()
                Exit Sub
            Else
                Dim finfo As FileInfo = New FileInfo(ProjetName)
                Dim projectnameNoExt As String
                Dim newprojectname As String
                projectnameNoExt = finfo.Name.Substring(0, finfo.Name.Length - finfo.Extension.Length)
                ' The copy goes to a sibling folder with a _V6 suffix. For example,
                ' C:\sites\shop\shop.lwc becomes C:\sites\shop_V6\shop_V6.lwc. If that folder
                ' exists, shop_V6(2), (3) and so on are tried until a free name such as
                ' C:\sites\shop_V6(2)\shop_V6(2).lwc is found.
                If Directory.Exists(finfo.DirectoryName + "_V6") = False Then
                    newprojectname = finfo.DirectoryName + "_V6\" + projectnameNoExt + "_V6" + finfo.Extension
                Else
                    Dim ido As Integer = 2

                    While Directory.Exists(finfo.DirectoryName & "_V6(" & ido & ")")
                        ido = ido + 1
                    End While

                    newprojectname = finfo.DirectoryName & "_V6(" & ido & ")\" & projectnameNoExt & "_V6(" & ido & ")" & finfo.Extension
                End If
                ' The project is copied through BackupManager; if the copy fails, the document is
                ' closed and nothing is opened.
                If SaveProjectAs(adocument.m_project.Filename, newprojectname) = False Then
                    adocument.Close()
                    Exit Sub
                End If
                ProjetName = newprojectname
                ' The copy is reloaded, its position and UseAdmin are applied again, and it is
                ' saved. Handlers are then removed before the conversion dialog works on the
                ' copy's folder.
                adocument.m_project.LoadFile(ProjetName)
                If adocument.m_project.fillPct <> 0 Then
                    fillwidth = adocument.m_project.fillPct / 100.0
                    fillheight = adocument.m_project.fillPct / 100.0
                    filltype = 0
                Else
                    fillwidth = 1.0
                    fillheight = 1.0
                    filltype = 2
                End If
                adocument.m_kernel.SetDHTMLProjectPosition(adocument.m_project.startPage, adocument.m_project.FirstPageFilename, "", False, filltype, adocument.m_project.projectAlignment, fillwidth, fillheight)
                If adocument.m_project.UseAdmin Then
                    adocument.m_kernel.SetApplicationData("UseAdmin", "True")
                Else
                    adocument.m_kernel.SetApplicationData("UseAdmin", "False")
                End If
                adocument.m_project.Save()
                adocument.RemoveAllHandlers()
                Dim finfonewprojectname As New FileInfo(newprojectname)
                Dim dirinfoconvert As New IO.DirectoryInfo(finfonewprojectname.DirectoryName)
                Dim frmconvert As FormConvertProject = New FormConvertProject(adocument, adocument.m_kernel, dirinfoconvert)
                frmconvert.ShowDialog(Me)
                ' Cancelling the conversion dialog throws the document away without reopening
                ' anything.
                If frmconvert.DialogResult = DialogResult.Cancel Then
                    adocument.CleanAll()
                    adocument.Close()
                    Exit Sub
                End If
                MsgBox(m_ResManString.GetString("RES_CONVERTFINISH") + vbCrLf + newprojectname)
            End If
            ' After a finished conversion, this temporary document is discarded and the open
            ' restarts on the copy. The normal path then runs again, including the version check.
            adocument.CleanAll()
            adocument.Close()
            GoTo StartOpening
        End If

        Dim fileinfof As FileInfo = New FileInfo(ProjetName)
        Dim projectdir As String = fileinfof.Directory.FullName + "\"
        If fileinfof.Directory.Parent IsNot Nothing Then
            projectdir = fileinfof.Directory.Parent.FullName + "\"
        End If

        ' A False result or any exception from LoadFile counts as a failed load; the document is
        ' closed and the main window repainted.
        Dim loadFailed As Boolean = False
        Try
            If adocument.LoadFile(ProjetName, origprojectname) = False Then
                loadFailed = True
            End If
        Catch
            'project was not loaded because of an exception
            loadFailed = True
        End Try
        If loadFailed Then
            adocument.Close()

            Me.Refresh()

            Exit Sub
        End If

        ' After a successful load, the ribbon is refreshed and the kernel preferences are applied.
        ' The project is added to the history and the preferences are saved. The recent list, page
        ' lists and palette are then rebuilt.
        UpdateProjectRibbon()
        m_preference.SetKenelPreference(adocument.m_kernel)
        m_preference.SetHistoryFile(ProjetName)
        m_preference.Save()
        UpdateListViewRecent()
        adocument.UpdateListPages()
        UpdateRibPages()
        UpdateRibPalette()

    End Sub
    ''' <summary>
    ''' Only the first name is used. Its extension is the text after the last dot, upper-cased, and
    ''' a trailing quote is allowed. For example, C:\a\b.lwc" gives LWC" and is accepted. With no
    ''' dot, InStrRev gives 0 and the whole name is compared. Any other extension is ignored.
    ''' </summary>
    Public Sub OpenDocuments(ByVal filenames() As String)
        If filenames.Length = 0 Then
            Exit Sub
        End If
        Dim extension As String
        Dim stPage = "PAG" + Chr(34)
        Dim stSC = "XSC" + Chr(34)
        Dim stLWC = "LWC" + Chr(34)
        Dim position As Integer = InStrRev((filenames(0)), ".")
        extension = Mid(filenames(0), position + 1, Len(filenames(0)) - position)
        If Not extension Is Nothing Then
            extension = UCase(extension)
            If extension = "PAG" Or extension = stPage Or extension = "XSC" Or extension = stSC _
                Or extension = "LWC" Or extension = stLWC Then
                OpenDocument(filenames(0), False)

            End If
        End If

    End Sub

    ''' <summary>
    ''' Same check as OpenDocuments, but only LMC, with or without a trailing quote, is accepted.
    ''' </summary>
    Public Sub OpenDocumentsMobile(ByVal filenames() As String)
        If filenames.Length = 0 Then
            Exit Sub
        End If
        Dim extension As String
        Dim stLMC = "LMC" + Chr(34)
        Dim position As Integer = InStrRev((filenames(0)), ".")
        extension = Mid(filenames(0), position + 1, Len(filenames(0)) - position)
        If Not extension Is Nothing Then
            extension = UCase(extension)
            If extension = "LMC" Or extension = stLMC Then
                OpenDocument(filenames(0), False)

            End If
        End If


    End Sub
#End Region

#Region "Insert Page Elements"



    ''' <summary>
    ''' Ribbon command that sends project properties to the active document; the handlers below
    ''' follow the same guard-cast-call pattern.
    ''' </summary>
    Public Sub ProjectPropertiesItem_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdProjectProp.Click


        If ActiveMdiChild Is Nothing Then Exit Sub
        Dim adocument As FormDocument = CType(ActiveMdiChild, FormDocument)
        adocument.MenuItemProjectProperties_Click(Nothing, Nothing)

    End Sub

    Private Sub LinkItem_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdLink.Click

        If ActiveMdiChild Is Nothing Then Exit Sub
        Dim adocument As FormDocument = CType(ActiveMdiChild, FormDocument)
        adocument.MenuItemLink_Click(Nothing, Nothing)

    End Sub


    ''' <summary>
    ''' Has no Handles clause, so it runs only when it is attached to an event or called directly.
    ''' </summary>
    Public Sub PagePropertiesItem_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs)

        If ActiveMdiChild Is Nothing Then Exit Sub
        Dim adocument As FormDocument = CType(ActiveMdiChild, FormDocument)
        adocument.MenuItemPageProperties()


    End Sub


    Public Sub PropertiesItem_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdProperties.Click


        If ActiveMdiChild Is Nothing Then Exit Sub
        Dim adocument As FormDocument = CType(ActiveMdiChild, FormDocument)
        adocument.MenuItemProperties_Click(Nothing, Nothing)

    End Sub
    Private Sub RefreshItem_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdRefresh.Click
        If ActiveMdiChild Is Nothing Then Exit Sub
        Dim adocument As FormDocument = CType(ActiveMdiChild, FormDocument)
        adocument.MenuItemRefresh_Click(Nothing, Nothing)


    End Sub
    Private Sub BringToFrontItem_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdToFront.Click
        If ActiveMdiChild Is Nothing Then Exit Sub
        Dim adocument As FormDocument = CType(ActiveMdiChild, FormDocument)
        adocument.MenuItemBringtoFront_Click(Nothing, Nothing)


    End Sub
    Private Sub SendToBackItem_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdToBack.Click
        If ActiveMdiChild Is Nothing Then Exit Sub
        Dim adocument As FormDocument = CType(ActiveMdiChild, FormDocument)
        adocument.MenuItemSendtoBack_Click(Nothing, Nothing)


    End Sub
    Private Sub AlignLeftItem_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdAlignLeft.Click
        If ActiveMdiChild Is Nothing Then Exit Sub
        Dim adocument As FormDocument = CType(ActiveMdiChild, FormDocument)
        adocument.MenuItemAlignLeft_Click(Nothing, Nothing)


    End Sub
    Private Sub AlignRightItem_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdAlignRight.Click
        If ActiveMdiChild Is Nothing Then Exit Sub
        Dim adocument As FormDocument = CType(ActiveMdiChild, FormDocument)
        adocument.MenuItemAlignRight_Click(Nothing, Nothing)


    End Sub
    Private Sub AlignTopItem_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdAlignTop.Click
        If ActiveMdiChild Is Nothing Then Exit Sub
        Dim adocument As FormDocument = CType(ActiveMdiChild, FormDocument)
        adocument.MenuItemAlignTop_Click(Nothing, Nothing)


    End Sub
    Private Sub AlignBottomItem_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdAlignBottom.Click

        If ActiveMdiChild Is Nothing Then Exit Sub
        Dim adocument As FormDocument = CType(ActiveMdiChild, FormDocument)
        adocument.MenuItemAlignBottom_Click(Nothing, Nothing)


    End Sub
    Private Sub EnlargeLeftItem_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdEnlargeLeft.Click

        If ActiveMdiChild Is Nothing Then Exit Sub
        Dim adocument As FormDocument = CType(ActiveMdiChild, FormDocument)
        adocument.MenuItemEnlargeLeft_Click(Nothing, Nothing)


    End Sub
    Private Sub EnlargeRightItem_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdEnlargeRight.Click

        If ActiveMdiChild Is Nothing Then Exit Sub
        Dim adocument As FormDocument = CType(ActiveMdiChild, FormDocument)
        adocument.MenuItemEnlargeRight_Click(Nothing, Nothing)


    End Sub
    Private Sub EnlargeTopItem_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdEnlargeTop.Click

        If ActiveMdiChild Is Nothing Then Exit Sub
        Dim adocument As FormDocument = CType(ActiveMdiChild, FormDocument)
        adocument.MenuItemEnlargeTop_Click(Nothing, Nothing)


    End Sub
    Private Sub EnlargeBottomItem_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdEnlargeBottom.Click

        If ActiveMdiChild Is Nothing Then Exit Sub
        Dim adocument As FormDocument = CType(ActiveMdiChild, FormDocument)
        adocument.MenuItemEnlargeBottom_Click(Nothing, Nothing)


    End Sub
#End Region

#Region "File"


    ''' <summary>
    ''' Searches depth first: returns True if this folder or any folder beneath it holds a .lwc,
    ''' .xsc or .lmc file. A missing folder returns False. The parameter is reused as the loop
    ''' variable for subfolders.
    ''' </summary>
    Private Function CheckIfLWCExistInPath(ByVal folder As String) As Boolean
        If Directory.Exists(folder) = False Then
            Return False
        End If
        Dim apath() As String = IO.Directory.GetFiles(folder, "*.lwc")
        If apath.Length > 0 Then
            Return True
        End If
        apath = IO.Directory.GetFiles(folder, "*.xsc")
        If apath.Length > 0 Then
            Return True
        End If
        apath = IO.Directory.GetFiles(folder, "*.lmc")
        If apath.Length > 0 Then
            Return True
        End If
        Dim foldersub() As String = IO.Directory.GetDirectories(folder)
        For Each folder In foldersub
            If CheckIfLWCExistInPath(folder) = True Then
                Return True
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' Copies the project at curproject to newproject through a new BackupManager and returns its
    ''' success flag.
    ''' </summary>
    Private Function SaveProjectAs(ByVal curproject As String, ByVal newproject As String) As Boolean
        Dim backupman As New BackupManager(Me)
        Return backupman.SaveAs(curproject, newproject)
    End Function

    'File Menu-----------------------------------------------------------------------

    Private Sub ExitItem_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdExit.Click

        ' Errors raised while the main form closes are ignored.
        On Error Resume Next
        Me.Close()

    End Sub

#End Region

#Region "Insert"
    Private Sub InsertButtonItem_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdButton.Click

        If ActiveMdiChild Is Nothing Then Exit Sub
        Dim adocument As FormDocument = CType(ActiveMdiChild, FormDocument)
        adocument.MenuItemAddButton_Click(Nothing, Nothing)


    End Sub
    Private Sub InsertImageItem_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdImage.Click
        If ActiveMdiChild Is Nothing Then Exit Sub
        Dim adocument As FormDocument = CType(ActiveMdiChild, FormDocument)
        adocument.MenuItemAddImage_Click(Nothing, Nothing)

    End Sub
    Private Sub InsertTextItem_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdText.Click

        If ActiveMdiChild Is Nothing Then Exit Sub
        Dim adocument As FormDocument = CType(ActiveMdiChild, FormDocument)
        adocument.MenuItemAddText_Click(Nothing, Nothing)

    End Sub
    Private Sub InsertAnimationItem_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdAnim.Click

        If ActiveMdiChild Is Nothing Then Exit Sub
        Dim adocument As FormDocument = CType(ActiveMdiChild, FormDocument)
        adocument.MenuItemAddAnimation_Click(Nothing, Nothing)

    End Sub
    Private Sub InsertSoundItem_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdSound.Click

        If ActiveMdiChild Is Nothing Then Exit Sub
        Dim adocument As FormDocument = CType(ActiveMdiChild, FormDocument)
        adocument.MenuItemAddSound_Click(Nothing, Nothing)


    End Sub
    Private Sub InsertFlashItem_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdFlash.Click

        If ActiveMdiChild Is Nothing Then Exit Sub
        Dim adocument As FormDocument = CType(ActiveMdiChild, FormDocument)
        adocument.MenuItemAddFlash_Click(Nothing, Nothing)


    End Sub
    Private Sub InsertCounterItem_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdCounter.Click

        If ActiveMdiChild Is Nothing Then Exit Sub
        Dim adocument As FormDocument = CType(ActiveMdiChild, FormDocument)
        adocument.MenuItemAddCounter_Click(Nothing, Nothing)

    End Sub
    Private Sub InsertEStatItem_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdEstat.Click


        If ActiveMdiChild Is Nothing Then Exit Sub
        Dim adocument As FormDocument = CType(ActiveMdiChild, FormDocument)
        adocument.MenuItemAddEstat_Click(Nothing, Nothing)

    End Sub
    Private Sub InsertFormItem_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdForm.Click

        If ActiveMdiChild Is Nothing Then Exit Sub
        Dim adocument As FormDocument = CType(ActiveMdiChild, FormDocument)
        adocument.MenuItemAddForm_Click(Nothing, Nothing)

    End Sub
    Private Sub InsertFormFieldItem_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdFormField.Click

        If ActiveMdiChild Is Nothing Then Exit Sub
        Dim adocument As FormDocument = CType(ActiveMdiChild, FormDocument)
        adocument.MenuItemAddFormField_Click(Nothing, Nothing)

    End Sub
    ''' <summary>
    ''' Opens the page properties of the active document, just as PagePropertiesItem_Click does.
    ''' </summary>
    Private Sub InsertPasswordItem_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdPassword.Click

        If ActiveMdiChild Is Nothing Then Exit Sub
        Dim adocument As FormDocument = CType(ActiveMdiChild, FormDocument)
        adocument.MenuItemPageProperties()

    End Sub

#End Region

#Region "Help"

    'FAQ--------------------------------
    Private Sub FAQItem_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdFAQ.Click

        ' The URL comes from the string resources and is opened by Process.Start with the shell's
        ' default handler.
        Dim strURL As Object
        strURL = m_ResManString.GetString("RES_URLFAQ")
        Dim aprocess As New Process
        aprocess.Start(strURL)

    End Sub

    Private Sub CheckForUpdatesItem_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdUpdate.Click

        Dim strURL As Object
        strURL = m_ResManString.GetString("RES_URLUPDATES")
        Dim aprocess As New Process
        aprocess.Start(strURL)

    End Sub
    Private Sub AboutItem_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdAbout.Click

        ' The About dialog gets the licence, the product version and a service pack of "0".
        Dim aForm As FormAbout = New FormAbout(m_bidonkernel)
        aForm.m_licence = m_licence
        aForm.m_Version = Me.ProductVersion
        aForm.m_ServicePack = "0"
        aForm.ShowDialog(Me)
    End Sub


    Private Sub DidactItem_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdDidact.Click

        Dim strURL As Object
        ' This URL is read from m_ResManApp, unlike the other links, which come from
        ' m_ResManString.
        strURL = m_ResManApp.GetString("RES_DIDACT")
        Dim aprocess As New Process
        aprocess.Start(strURL)

    End Sub

#End Region

#Region "Others"

    'Go online...
#Region "Web Links"
    Private Sub HowHostSiteItem_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdHowHostSite.Click
        Dim strURL As Object
        strURL = m_ResManString.GetString("RES_HOSTINGURL")
        Dim aprocess As New Process
        aprocess.Start(strURL)
    End Sub

    ''' <summary>
    ''' Opens the RES_ONLINE resource URL through the shared Process.Start.
    ''' </summary>
    Private Sub WebCreatorOnLineItem_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdWC3Online.Click
        Dim strURL As String = m_ResManString.GetString("RES_ONLINE")
        Dim aprocess As New Process
        Process.Start(strURL)
    End Sub
#End Region

#End Region


    ''' <summary>
    ''' Sets formvisible only when the docking content shown is m_clistelements itself.
    ''' </summary>
    Private Sub ShowToolElements_Events(ByVal c As Crownwood.Magic.Docking.Content, ByVal cea As EventArgs) Handles m_manager.ContentShown

        If c Is m_clistelements Then
            m_FormBarListElements.formvisible = True
        End If
    End Sub

    ''' <summary>
    ''' Clears formvisible only when the hidden content is m_clistelements.
    ''' </summary>
    Private Sub HideToolElements_Events(ByVal c As Crownwood.Magic.Docking.Content, ByVal cea As EventArgs) Handles m_manager.ContentHidden

        If c Is m_clistelements Then
            m_FormBarListElements.formvisible = False
        End If
    End Sub
    ''' <summary>
    ''' Cleans two places. In the kernel cache directory, files older than 48 hours are deleted at
    ''' every depth, while folders are kept. Under a named folder in the system temp path,
    ''' subfolders older than 48 hours are deleted with all their contents. Any exception stops the
    ''' rest silently. For example, a Nothing cache path makes the DirectoryInfo constructor throw,
    ''' and the temp folder is then skipped.
    ''' </summary>
    Private Sub CleanCache()
        Try
            Dim apath As String
            m_bidonkernel.GetCacheDir(apath)

            Dim startdir As IO.DirectoryInfo = New IO.DirectoryInfo(apath)

            DrillDownCache(startdir)

            Dim acache As Object

            acache = System.IO.Path.GetTempPath + "DALSATIX Web Creator\"
            startdir = New IO.DirectoryInfo(acache)
            DrillDownTmpDir(startdir)
        Catch
            ' nothing to do, just do not delete because of exception
        End Try


    End Sub

    Private Sub DrillDownCache(ByVal startdir As IO.DirectoryInfo)
        If startdir.Exists() = False Then
            Exit Sub
        End If

        Dim aFile As IO.FileInfo
        Dim aFiles As IO.FileInfo() = startdir.GetFiles()
        For Each aFile In aFiles
            ' Age is local Now minus the file's CreationTime and must be more than 48 hours. A
            ' file created 50 hours ago is deleted; one created 47 hours ago is kept. A file that
            ' cannot be deleted is skipped.
            Dim aSpan As TimeSpan = Now.Subtract(aFile.CreationTime)
            If aSpan.TotalHours > 48 Then
                ' delete file
                Try
                    aFile.Delete()
                Catch
                    'nothing to do as the file can't be deleted
                End Try

            End If
        Next


        Dim aDirectory As IO.DirectoryInfo
        Dim aDirectories As IO.DirectoryInfo() = startdir.GetDirectories()
        For Each aDirectory In aDirectories
            DrillDownCache(aDirectory)
        Next
    End Sub
    ''' <summary>
    ''' Only the direct subfolders are checked, and each old one is deleted recursively. Files
    ''' directly inside startdir are left alone.
    ''' </summary>
    Private Sub DrillDownTmpDir(ByVal startdir As IO.DirectoryInfo)
        If startdir.Exists() = False Then
            Exit Sub
        End If


        'Work on this item
        Dim aDirectory As IO.DirectoryInfo
        Dim aDirectories As IO.DirectoryInfo() = startdir.GetDirectories()
        For Each aDirectory In aDirectories
            Dim aSpan As TimeSpan = Now.Subtract(aDirectory.CreationTime)
            If aSpan.TotalHours > 48 Then
                ' delete dir
                Try
                    System.IO.Directory.Delete(aDirectory.FullName, True)
                Catch
                    'nothing to do, dir is not deleted
                End Try
            End If
        Next


    End Sub

    ''' <summary>
    ''' Returns the MDI child at idx, or Nothing when the index is out of range. For example, with
    ''' two children, idx 2 gives Nothing.
    ''' </summary>
    Private Function GetMDIChild(ByVal idx As Integer) As Windows.Forms.Form
        Dim aform As Windows.Forms.Form
        Try
            aform = Me.MdiChildren(idx)
        Catch
            aform = Nothing
        End Try
        Return aform
    End Function

End Class
