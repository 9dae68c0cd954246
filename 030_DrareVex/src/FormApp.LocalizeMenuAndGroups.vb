' Localizes the main window's menu captions and passes several menu commands on to the active
' document window. LocalizeMenu walks the C1 command links of a menu. It recurses into each
' submenu before captioning the link that opens it, and it matches each command by object identity
' against the form's command fields to pick a resource key, handing the link and the looked-up
' text to LocalizeMenuItem. The Load handler hides two commands for any language other than fr-FR.
' Most click handlers do nothing when no MDI child is active; otherwise they call the matching
' handler on that FormDocument with null arguments. VerifyTempDir tests a new directory with a
' throwaway file, and AddSelectionToParent moves the current selection under a parent object and
' then reloads the object tree.
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports System.Windows.Forms
Imports C1.Win.C1Command
Imports C1.Win.C1Command.CustomText
Imports C1.Win.C1Command.Design
Imports Elegant.Ui
Imports Lm.Comon.Lib

Partial Public Class FormApp
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes the menu as a late-bound Object, so CommandLinks and its indexer are resolved at run
    ''' time and any object exposing them can be passed. LocalizeMenu never assigns mnu, so passing
    ''' it ByRef changes nothing for the caller. An empty CommandLinks collection makes the loop run
    ''' from 0 to -1, which executes zero times.
    ''' </summary>
    Private Sub LocalizeMenu(ByRef mnu As Object)
        Dim i As Integer
        ' Typed as C1CommandLink, so the Command comparisons below are bound at compile time even
        ' though mnu itself is late-bound.
        Dim mi As C1.Win.C1Command.C1CommandLink

        ' fr: parcourir tous les menus
        ' en: parse all menus

        For i = 0 To mnu.CommandLinks.Count - 1
            ' The link, not the command, is what LocalizeMenuItem receives, so a command placed
            ' under two menus is reached once for each link that holds it.
            mi = mnu.CommandLinks(i)
            ' fr: s'il s'agit d'un sous-menu, boucle d'abord pour ses éléments
            ' en: if this is a submenu, loop first in its elements
            If TypeOf mi.Command Is C1.Win.C1Command.C1CommandMenu Then
                ' Depth-first: a submenu's own children are captioned before the tests below set
                ' the caption of the link that opens it, and nested menus at any depth are reached
                ' the same way.
                LocalizeMenu(mi.Command)
            End If
            ' The tests are separate If blocks rather than ElseIf, so every comparison runs for
            ' every link. Is compares references, so only the exact command instances held in
            ' these fields match, and a command that matches none keeps whatever caption it
            ' already had.
            If mi.Command Is C1MnuFile Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_FILE"))
            End If
            If mi.Command Is C1SubRecent Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_FILE_RECENTPROJECT"))
            End If
            If mi.Command Is C1CmdNewPage Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_FILE_NEWPAGES"))
            End If
            If mi.Command Is C1CmdProjectProp Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_FILE_PROJECTPROP"))
            End If
            If mi.Command Is C1CmdOpen Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_FILE_OPEN"))
            End If
            If mi.Command Is C1CmdSave Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_FILE_SAVE"))
            End If
            If mi.Command Is C1CmdSaveAs Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_FILE_SAVEAS"))
            End If
            If mi.Command Is C1CmdClose Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_FILE_CLOSE"))
            End If
            If mi.Command Is C1CmdPrint Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_FILE_PRINT"))
            End If
            If mi.Command Is C1CmdPreferences Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_FILE_PREFERENCES"))
            End If
            If mi.Command Is C1CmdLibManager Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_FILE_LIBMANGAER"))
            End If
            If mi.Command Is C1CmdExit Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_FILE_EXIT"))
            End If
            If mi.Command Is C1CmdNewProject Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_FILE_NEWPROJECT"))
            End If
            If mi.Command Is C1CmdCleanUp Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_FILE_CLEANUP"))
            End If
            If mi.Command Is C1CmdSiteMap Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_FILE_SITEMAP"))
            End If
            If mi.Command Is C1CmdSiteRegen Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_OPTIONS_SITEREGEN"))
            End If
            If mi.Command Is C1CmdDistributeProject Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_FILE_DISTRIBUTEPOJECT"))
            End If
            If mi.Command Is C1CmdCheckTime Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_FILE_CHECKTIME"))
            End If

            ' Project
            If mi.Command Is C1CmdProjectManager Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_PROJECT_MANAGER"))
            End If

            ' Tools
            If mi.Command Is C1MnuTools Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_TOOLS"))
            End If
            If mi.Command Is C1CmdToolFlashConverter Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_TOOLS_FLASHVIDEOCONVERTER"))
            End If
            If mi.Command Is C1CmdToolFTP Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_TOOLS_FTPSITEUPLOADER"))
            End If
            If mi.Command Is C1CmdToolRSS Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_TOOLS_RSSFEEDEDITOR"))
            End If

            ' Menu Edit
            If mi.Command Is C1MnuEdit Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_EDIT"))
            End If
            If mi.Command Is C1CmdUndo Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_EDIT_UNDO"))
            End If
            If mi.Command Is C1CmdCut Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_EDIT_CUT"))
            End If
            If mi.Command Is C1CmdCopy Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_EDIT_COPY"))
            End If
            If mi.Command Is C1CmdPaste Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_EDIT_PASTE"))
            End If
            If mi.Command Is C1CmdDelete Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_EDIT_DELETE"))
            End If
            If mi.Command Is C1CmdLink Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_EDIT_LINK"))
            End If
            If mi.Command Is C1CmdProperties Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_EDIT_PROPERTIES"))
            End If
            If mi.Command Is C1CmdSelectAll Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_EDIT_SELECTALL"))
            End If

            ' Menu Affichage
            If mi.Command Is C1MnuView Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_VIEW"))
            End If
            If mi.Command Is C1CmdRefresh Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_VIEW_REFRESH"))
            End If
            If mi.Command Is C1CmdOutline Then
                ' The View menu's toolbar entries read RES_TOOLBAR* keys rather than keys in the
                ' RES_MENU_VIEW family.
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_TOOLBARELEMENTS"))
            End If
            If mi.Command Is C1CmdToolbarColors Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_TOOLBARCOLORS"))
            End If
            If mi.Command Is C1CmdToolbarPages Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_TOOLBARPAGES"))
            End If
            If mi.Command Is C1CmdToolbarLib Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_TOOLBARLIB"))
            End If
            If mi.Command Is C1CmdResetToolbars Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_TOOLBARRESET"))
            End If
            If mi.Command Is C1CmdActivateGrid Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_VIEW_ACTIVATEGRID"))
            End If
            If mi.Command Is C1CmdShowGrid Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_VIEW_SHOWGRID"))
            End If
            If mi.Command Is C1CmdViewRegen Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_VIEW_REGEN"))
            End If
            If mi.Command Is C1CmdViewPageColor Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_VIEW_PAGECOLOR"))
            End If

            ' Menu Add to Group
            If mi.Command Is C1SubAddGroup Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_ADD_TO_GROUP"))
            End If
            If mi.Command Is C1CmdRemoveGroup Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_REMOVE_GROUP"))
            End If
            If mi.Command Is C1CmdRemoveFromGroup Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_REMOVE_FROM_GROUP"))
            End If
            If mi.Command Is C1CmdGroupSelectAll Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_GROUP_SELECT_ALL"))
            End If

            ' Menu Insérer
            If mi.Command Is C1MnuInsert Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_INSERT"))
            End If
            If mi.Command Is C1CmdImage Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_INSERT_IMAGE"))
            End If
            If mi.Command Is C1CmdAnim Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_INSERT_ANIM"))
            End If
            If mi.Command Is C1CmdText Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_INSERT_TEXT"))
            End If
            If mi.Command Is C1CmdSound Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_INSERT_SOUND"))
            End If
            If mi.Command Is C1CmdFlash Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_INSERT_FLASH"))
            End If
            If mi.Command Is C1CmdFLV Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_INSERT_FLV"))
            End If
            If mi.Command Is C1CmdButton Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_INSERT_BUTTON"))
            End If
            If mi.Command Is C1CmdGalerie Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_INSERT_GALERIE"))
            End If
            If mi.Command Is C1CmdWebObject Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_INSERT_WEBOBJECT"))
            End If
            If mi.Command Is C1CmdBlogCalendar Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_INSERT_CALENDAR"))
            End If
            If mi.Command Is C1CmdBlogViewer Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_INSERT_BLOG"))
            End If
            If mi.Command Is C1CmdCounter Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_INSERT_COUNTER"))
            End If
            If mi.Command Is C1CmdEstat Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_INSERT_ESTAT"))
            End If
            If mi.Command Is C1CmdForm Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_INSERT_FORM"))
            End If
            If mi.Command Is C1CmdFormField Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_INSERT_FORMFIELD"))
            End If
            If mi.Command Is C1CmdPassword Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_INSERT_PASSWORD"))
            End If
            If mi.Command Is C1CmdMenu Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_INSERT_MENU"))
            End If
            If mi.Command Is C1CmdGroup Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_INSERT_GROUP"))
            End If
            If mi.Command Is C1CmdStatus Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_INSERT_MESSAGE"))
            End If
            If mi.Command Is C1CmdMetaPage Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_INSERT_METAPAGE"))
            End If
            If mi.Command Is C1CmdMetaProj Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_INSERT_METAPROJ"))
            End If
            If mi.Command Is C1CmdMenuSystem Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_INSERT_MENUSYSTEM"))
            End If
            If mi.Command Is C1CmdBox Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_INSERT_BOX"))
            End If
            If mi.Command Is C1CmdLine Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_INSERT_LINE"))
            End If

            ' Menu Insérer-Blog
            If mi.Command Is C1CmdRSS Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_BLOG_RSS"))
            End If

            ' Menu Format
            If mi.Command Is C1MnuFormat Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_FORMAT"))
            End If
            If mi.Command Is C1SubAlign Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_FORMAT_ALIGN"))
            End If
            If mi.Command Is C1SubEnlarge Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_FORMAT_ENLARGE"))
            End If
            If mi.Command Is C1CmdToFront Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_FORMAT_TOFRONT"))
            End If
            If mi.Command Is C1CmdToBack Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_FORMAT_TOBACK"))
            End If
            If mi.Command Is C1CmdAlignLeft Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_FORMAT_LEFT"))
            End If
            If mi.Command Is C1CmdAlignRight Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_FORMAT_RIGHT"))
            End If
            If mi.Command Is C1CmdAlignBottom Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_FORMAT_BOTTOM"))
            End If
            If mi.Command Is C1CmdAlignTop Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_FORMAT_TOP"))
            End If
            ' The enlarge commands reuse the same four direction keys as the align commands above,
            ' so an align command and its enlarge counterpart show identical text.
            If mi.Command Is C1CmdEnlargeLeft Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_FORMAT_LEFT"))
            End If
            If mi.Command Is C1CmdEnlargeRight Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_FORMAT_RIGHT"))
            End If
            If mi.Command Is C1CmdEnlargeBottom Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_FORMAT_BOTTOM"))
            End If
            If mi.Command Is C1CmdEnlargeTop Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_FORMAT_TOP"))
            End If

            ' Menu Fenêtre
            If mi.Command Is C1MnuWindow Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_WINDOW"))
            End If
            If mi.Command Is C1SubArrange Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_WINDOW_ARRANGE"))
            End If
            If mi.Command Is C1CmdTileHorz Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_WINDOW_HORIZONTAL"))
            End If
            If mi.Command Is C1CmdTileVert Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_WINDOW_VERTICAL"))
            End If
            If mi.Command Is C1CmdCascade Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_WINDOW_CASCADE"))
            End If
            If mi.Command Is C1CmdIcons Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_WINDOW_ICONS"))
            End If

            ' Menu Aide
            If mi.Command Is C1MnuHelp Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_HELP"))
            End If
            If mi.Command Is C1CmdHelp Then
                ' The help caption is a template. Every exact-case occurrence of %PRODUCTNAME% is
                ' replaced by RES_APPNAME from the separate application resource set m_ResManApp.
                ' For a template "%PRODUCTNAME% Help" and an application name "Foo", the caption
                ' becomes "Foo Help". A template without the placeholder passes through unchanged.
                LocalizeMenuItem(mi, VB.Replace(m_ResManString.GetString("RES_MENU_HELP_HELP"), "%PRODUCTNAME%", m_ResManApp.GetString("RES_APPNAME")))
            End If
            If mi.Command Is C1CmdFAQ Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_HELP_FAQ"))
            End If
            If mi.Command Is C1CmdAbout Then
                ' Uses the same placeholder substitution as the help entry, so the About and Help
                ' captions both follow the application name without it being written into each
                ' translated string.
                LocalizeMenuItem(mi, VB.Replace(m_ResManString.GetString("RES_MENU_HELP_ABOUT"), "%PRODUCTNAME%", m_ResManApp.GetString("RES_APPNAME")))
            End If
            If mi.Command Is C1CmdDidact Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_HELP_DIDACT"))
            End If
            If mi.Command Is C1CmdHowTemplates Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_HELP_HOWTEMPLATES"))
            End If
            If mi.Command Is C1CmdHowForm Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_HELP_HOWFORM"))
            End If
            If mi.Command Is C1CmdHowHTML Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_HELP_HOWHTML"))
            End If
            If mi.Command Is C1CmdHowUploadSite Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_HELP_HOWUPLOADSITE"))
            End If
            If mi.Command Is C1CmdHowHostSite Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_HELP_HOWHOSTSITE"))
            End If
            If mi.Command Is C1CmdHowStats Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_HELP_HOWSTATS"))
            End If
            If mi.Command Is C1CmdWC3Online Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_HELP_WC2ONLINE"))
            End If
            If mi.Command Is C1CmdUpdate Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_HELP_UPDATE"))
            End If
            If mi.Command Is C1CmdUpgrade Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_HELP_UPGRADE"))
            End If

            ' Format txt
            If mi.Command Is C1CmdTxtBold Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_TEXT_BOLD"))
            End If
            If mi.Command Is C1CmdTxtItalic Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_TEXT_ITALIC"))
            End If
            If mi.Command Is C1CmdTxtUnderline Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_TEXT_UNDERLINE"))
            End If
            If mi.Command Is C1CmdTxtBullet Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_TEXT_BULLET"))
            End If
            If mi.Command Is C1CmdTxtBulletNum Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_TEXT_BULLETNUM"))
            End If
            If mi.Command Is C1CmdTxtRightJusti Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_TEXT_RALIGN"))
            End If
            If mi.Command Is C1CmdTxtLeftJusti Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_TEXT_LALIGN"))
            End If
            If mi.Command Is C1CmdTxtCentered Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_TEXT_CALIGN"))
            End If
            If mi.Command Is C1CmdTxtJustified Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_TEXT_JALIGN"))
            End If
            If mi.Command Is C1CmdTxtIndentLeft Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_TEXT_INDENTLEFT"))
            End If
            If mi.Command Is C1CmdTxtIndentRight Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_MENU_TEXT_INDENTRIGHT"))
            End If

            If mi.Command Is C1CmdRefreshObjects Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_REFRESH_OBJECTS"))
            End If
            If mi.Command Is C1CmdFollowLink Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_FOLLOW_LINK"))
            End If
            If mi.Command Is C1CmdNextLink Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_TXT_NEXTLINK"))
            End If
            If mi.Command Is C1CmdElixir Then
                LocalizeMenuItem(mi, m_ResManString.GetString("RES_OPT_ELIXIR"))
            End If
        Next i
    End Sub

	''' <summary>
	''' Runs at form load. When m_lang is anything but the exact string "fr-FR", both the statistics
	''' insert command and its help topic are hidden; under the default binary comparison the test
	''' is case-sensitive, so "fr-fr" also hides them. Hiding does not stop LocalizeMenu from
	''' setting their captions.
	''' </summary>
	Private Sub FormApp_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		If m_lang <> "fr-FR" Then
			C1CmdEstat.Visible = False
			C1CmdHowStats.Visible = False
		End If
	End Sub

    ''' <summary>
    ''' Passes the Insert-message command to the active document's own handler with Nothing for both
    ''' sender and event args, so that handler must not depend on either.
    ''' </summary>
    Private Sub C1CmdStatus_Click(ByVal Sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdStatus.Click
        Dim DocForm As FormDocument

        ' With no document open there is nothing to act on, so the command quietly does nothing.
        If ActiveMdiChild Is Nothing Then
            Exit Sub
        End If
        ' This is an implicit narrowing from Form to FormDocument; an active MDI child of any
        ' other form type would raise InvalidCastException here.
        DocForm = ActiveMdiChild
        DocForm.MenuItemAddMessage_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Opens the download-time dialog for the active document, but only when the save check below
    ''' does not return 0.
    ''' </summary>
    Private Sub C1CmdCheckTime_Click(ByVal Sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdCheckTime.Click
        Dim DocForm As FormDocument
        Dim nSaved As Object
        Dim DownLoad As FormDownloadTime

        If ActiveMdiChild Is Nothing Then
            Exit Sub
        End If
        DocForm = ActiveMdiChild
        ' The result is held in an Object, so the comparison below is resolved at run time; a
        ' result of 0 ends the command without showing the dialog.
        nSaved = DocForm.m_kernel.IsSave()
        If nSaved = 0 Then
            Exit Sub
        End If
        ' The dialog is built around the active document's kernel and shown modally, owned by this
        ' form, so the call blocks until the user closes it.
        DownLoad = New FormDownloadTime(DocForm.m_kernel)
        DownLoad.ShowDialog(Me)
        ' ShowDialog does not dispose a form when it closes, so it is disposed explicitly to
        ' release its window handle and resources.
        DownLoad.Dispose()
    End Sub

    ''' <summary>
    ''' Returns True only when the directory did not exist, could be created, and a probe file could
    ''' be created and deleted inside it. A directory that already exists skips the whole block and
    ''' yields False, as does any failure along the way.
    ''' </summary>
    Function VerifyTempDir(ByVal path As String) As Boolean
        Dim myDir As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(path)
        If myDir.Exists = False Then
            Try
                ' A failed creation, for example from missing permissions or an invalid path, is
                ' turned into a False result instead of an exception.
                myDir.Create()
            Catch
                Return False
            End Try
            ' FreeFile returns the next unused file number, so the probe does not collide with
            ' other handles opened through FileOpen.
            Dim hFile As Integer = FreeFile()
            Try
                ' The probe name is appended directly to path with no separator, so path is
                ' expected to end with a directory separator. Without one, "C:\tmp" would probe
                ' "C:\tmp~a0a0.tmp" beside the directory rather than inside it. Binary mode
                ' creates the file when it is absent, and read-write access tests that the
                ' location accepts writes.
                FileOpen(hFile, path & "~a0a0.tmp", OpenMode.Binary, OpenAccess.ReadWrite, OpenShare.LockReadWrite)
                FileClose(hFile)
            Catch
                Return False
            End Try
            Dim myfile As System.IO.FileInfo = New System.IO.FileInfo(path & "~a0a0.tmp")
            ' Deleting the probe leaves the new directory empty. If the probe file is not found,
            ' the function falls through to False.
            If myfile.Exists = True Then
                myfile.Delete()
                Return True
            End If
        End If
        Return False
    End Function

	''' <summary>
	''' Like the other group and meta handlers below, this forwards to the corresponding method on
	''' the active document, dropping this form's own event arguments and passing Nothing for both.
	''' </summary>
	Private Sub C1CmdGroup_Click(ByVal Sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdGroup.Click
		Dim DocForm As FormDocument
        If ActiveMdiChild Is Nothing Then
            Exit Sub
        End If
        DocForm = ActiveMdiChild
        DocForm.C1CmdGroup_Click(Nothing, Nothing)
	End Sub

	Private Sub C1CmdMetaPage_Click(ByVal Sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdMetaPage.Click
		Dim DocForm As FormDocument
        If ActiveMdiChild Is Nothing Then
            Exit Sub
        End If
        DocForm = ActiveMdiChild
        DocForm.C1CmdMetaPage_Click(Nothing, Nothing)
	End Sub

    Private Sub C1CmdMetaProj_Click(ByVal Sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdMetaProj.Click
        Dim DocForm As FormDocument

        If ActiveMdiChild Is Nothing Then
            Exit Sub
        End If
        DocForm = ActiveMdiChild
        ' The document-side method is named C1CmdMetaProject_Click while this command is
        ' C1CmdMetaProj, so searching by one name will not find the other.
        DocForm.C1CmdMetaProject_Click(Nothing, Nothing)
    End Sub

    Private Sub C1CmdRemoveGroup_Click(ByVal Sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdRemoveGroup.Click
        Dim DocForm As FormDocument
        If ActiveMdiChild Is Nothing Then
            Exit Sub
        End If
        DocForm = ActiveMdiChild
        DocForm.C1CmdRemoveGroup_Click(Nothing, Nothing)
    End Sub

    Private Sub C1CmdRemoveFromGroup_Click(ByVal Sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdRemoveFromGroup.Click
        Dim DocForm As FormDocument
        If ActiveMdiChild Is Nothing Then
            Exit Sub
        End If
        DocForm = ActiveMdiChild
        DocForm.C1CmdRemoveFromGroup_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' As with the group-removal handlers above, the selection being acted on belongs to the active
    ''' document, so nothing happens when no document window is open.
    ''' </summary>
    Private Sub C1CmdGroupSelectAll_Click(ByVal Sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdGroupSelectAll.Click
        Dim DocForm As FormDocument
        If ActiveMdiChild Is Nothing Then
            Exit Sub
        End If
        DocForm = ActiveMdiChild
        DocForm.C1CmdGroupSelectAll_Click(Nothing, Nothing)
    End Sub

	''' <summary>
	''' Has no Handles clause, so it runs only for buttons attached to it at run time. The sender
	''' must be an Elegant.Ui.Button whose Tag holds the target CLMObject: a Tag of another type
	''' makes CType throw InvalidCastException, while an empty Tag passes Nothing on.
	''' </summary>
	Public Sub AddParent_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim parentButton As Elegant.Ui.Button = CType(sender, Elegant.Ui.Button)
		Dim currentParent As LMHypKernelWrp9.CLMObject = CType(parentButton.Tag, LMHypKernelWrp9.CLMObject)
		AddSelectionToParent(currentParent)
	End Sub

	''' <summary>
	''' The document performs the insertion, identifying the target by the parent's objectname, and
	''' the object tree is reloaded afterwards. With no active document, neither step happens.
	''' </summary>
	Public Sub AddSelectionToParent(ByVal parent As LMHypKernelWrp9.CLMObject)
        Dim doc As FormDocument = Me.ActiveMdiChild
        If doc Is Nothing Then
            Return
        End If
        ' A parent of Nothing raises NullReferenceException here, before the tree is touched.
        doc.InsertObjectsInParent(parent.objectname)
        ' The reload comes after the insertion so that the tree shows the moved objects under
        ' their new parent.
        m_FormBarListElements.UcObjectTree1.ReloadAll()
	End Sub

End Class
