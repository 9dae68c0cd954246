' Fills the ribbon galleries from library collections, adapts the ribbon and navigation bar to the
' mobile or standard edition and to the pro flag, and sets up the main window once. The first
' activation, guarded by m_initialise, builds the elements panel and the docking layout, reads
' saved preferences and keeps the window hidden off-screen while it works. FormApp_Shown then runs
' once, guarded by m_shown: it opens documents from the command line or the history, closes the
' splash, and restores the left position saved in gformAppLeft. The two SetUCtrlTabElement methods
' move the shared m_UcElement control between the popup form and the elements panel, and they save
' that choice.
#Region " Imports "

Imports RalreRel.VBHelpers
Imports DrareVex.WinHelper
Imports LMUTILCOM9.Helpers
Imports System.IO

#End Region

Partial Public Class FormApp
    Inherits System.Windows.Forms.Form

#Region " Constructeur / destructeur / OnLoad Events"

#End Region
 
#Region " Ribbon + SplashScreen"


    ''' <summary>
    ''' Raises InIdle and m_updatingMenu around UpdateMenu so other code can tell that a menu
    ''' refresh is under way. The 5 ms sleep runs on every idle event and happens before
    ''' m_updatingMenu is cleared.
    ''' </summary>
    Private Sub OnIdle(ByVal sender As Object, ByVal e As System.EventArgs)
        InIdle = True
        m_updatingMenu = True
        UpdateMenu()
        System.Threading.Thread.Sleep(5)
        m_updatingMenu = False

        InIdle = False
    End Sub


    ''' <summary>
    ''' Adds one gallery category per library, titled with the library name. Each image item uses
    ''' that name as its category key, so the images are grouped under their library. Each item
    ''' keeps its LibImage in Data. A null or empty collection leaves the gallery unchanged. Items
    ''' are appended, so a second call adds the categories and items again.
    ''' </summary>
    Public Sub FillRibGalerieImages(ByVal listlml As Collection)

        Dim lmlobj As ClassLibraries.LML
        Dim libimage As ClassLibraries.LibImage
        Dim group As Elegant.Ui.GalleryItemCategory
        Dim item As Elegant.Ui.GalleryItem
        If listlml Is Nothing Then Exit Sub
        If listlml.Count = 0 Then Exit Sub
        For Each lmlobj In listlml
            group = New Elegant.Ui.GalleryItemCategory(lmlobj.Name, lmlobj.Name, True)
            GalleryImages.ItemCategories.Add(group)
            For Each libimage In lmlobj.ListObjects
                item = New Elegant.Ui.GalleryItem(Nothing, libimage.Description, lmlobj.Name)
                item.Data = libimage
                GalleryImages.Items.Add(item)
            Next
        Next


    End Sub

    ''' <summary>
    ''' Works like the image gallery, except that each item gets Nothing as its category. Flashes
    ''' from all libraries therefore end up in one flat list, and each item keeps its LibFlash in
    ''' Data.
    ''' </summary>
    Public Sub FillRibGalerieFlashs(ByVal listlml As Collection)

        Dim lmlobj As ClassLibraries.LML
        Dim libflash As ClassLibraries.LibFlash
        Dim item As Elegant.Ui.GalleryItem
        If listlml Is Nothing Then Exit Sub
        If listlml.Count = 0 Then Exit Sub
        For Each lmlobj In listlml
            For Each libflash In lmlobj.ListObjects
                item = New Elegant.Ui.GalleryItem(Nothing, libflash.Description, Nothing)
                item.Data = libflash
                GalleryFlashs.Items.Add(item)
            Next
        Next


    End Sub

    ''' <summary>
    ''' Builds a flat list of video items, as the flash gallery does. Every entry of ListObjects is
    ''' converted to LibAnim as the loop runs, so each entry must be of that type.
    ''' </summary>
    Public Sub FillRibGalerieVideos(ByVal listlml As Collection)

        Dim lmlobj As ClassLibraries.LML
        Dim libVideo As ClassLibraries.LibAnim
        Dim item As Elegant.Ui.GalleryItem
        If listlml Is Nothing Then Exit Sub
        If listlml.Count = 0 Then Exit Sub
        For Each lmlobj In listlml
            For Each libVideo In lmlobj.ListObjects
                item = New Elegant.Ui.GalleryItem(Nothing, libVideo.Description, Nothing)
                item.Data = libVideo
                GalleryVideos.Items.Add(item)
            Next
        Next


    End Sub

    ''' <summary>
    ''' After initialisation, when the main window loses activation, an Escape key is sent to the
    ''' kernel of the active document. The active child must be a FormDocument for the CType to
    ''' succeed. The base call comes last, so the Deactivate event is still raised.
    ''' </summary>
    Protected Overrides Sub OnDeactivate(ByVal e As System.EventArgs)

        If Me.ActiveMdiChild Is Nothing Then
        Else
            If m_initialise Then
                Dim parent As FormDocument
                parent = CType(Me.ActiveMdiChild, FormDocument)
                'Kernel Sub Menu Pare KeyPress cLMKeyEvent.ESCAPE sur document active
                If Not parent.m_kernel Is Nothing Then
                    parent.m_kernel.KeyPress(LMHypKernelWrp9.LMKEY.ESCAPEKEY)
                End If
            End If
        End If
        MyBase.OnDeactivate(e)
    End Sub

    ''' <summary>
    ''' Ribbon titles are set first, and commands are then shown or hidden by the pro flag. Upgrade
    ''' is offered only when the edition is not pro and the licence check passes.
    ''' </summary>
    Public Sub LocalizeApp()

        LocalizeRibbon()

        'Backstage

        C1CmdUpgrade.Visible = ((Not (g_isPro)) And (m_licence.IsValid(0)))
        'Help
        C1CmdMenu.Visible = False
        C1CmdMenuSystem.Visible = g_isPro
        'Object
        C1CmdPassword.Visible = g_isPro
        C1CmdForm.Visible = g_isPro
        C1CmdFormField.Visible = g_isPro
        C1CmdRSS.Visible = g_isPro
        C1CmdToolRSS.Visible = g_isPro
        C1CmdWebObject.Visible = g_isPro
        C1CmdBox.Visible = g_isPro
        'Deprecated
        C1CmdEstat.Visible = False
        C1CmdHowStats.Visible = False


        ' In the mobile edition the ribbon is reshaped. Header and footer objects appear, many
        ' groups and objects are hidden, four tabs are removed, and the objects navigation bar is
        ' rebuilt with five categories.
        If m_bidonkernel.isjQueryMobileVersion Then


            ribObjHeader.Visible = True
            ribObjFooter.Visible = True


            'Hide ribbon control 



            ribFilePrint2.Visible = False
            BackstageViewSeparator1.Visible = False

            ribObjFormField.Visible = False

            ribBulletGroup.Visible = False

            ribTextStripEncoding.Visible = False

            Separator5.Visible = False
            ribBrowserAlignGrp.Visible = False

            ButPassword.Visible = False
            RibGroupes.Visible = False
            formatTab.Visible = False

            ribToolsSiteManager.Visible = False
            ribToolsFlashConverter.Visible = False
            ribToolsRSSEditor.Visible = False

            ribGridPanel.Visible = False
            stepsRbnBtn.Visible = False

            RibbonGroup20.Visible = False
            RibbonGroup27.Visible = False

            ribObjMenu.Visible = False
            ribObjBox.Visible = False


            'Common NavBar Object

            ribObjAccordion.Visible = False

            ribObjTabCtl.Visible = False
            ribObjPopup.Visible = False
            ribObjSocial.Visible = False
            ribObjBlog.Visible = False
            ribObjCalendar.Visible = False
            ribObjRSS.Visible = False

            'Layout Object

            ribObjMessage.Visible = False
            ribObjGallery.Visible = False


            'Multimedia Object
            ribObjFlash.Visible = False
            ribObjGoogleTranslate.Visible = False
            ribObjCounter.Visible = False


            'Social 
            NavigationBarGroupSocial.Visible = False


            'insertTab 

            ribDruide.Visible = False
            insertionTab.Visible = False

            ' Removing a tab page takes it out of the ribbon altogether. Setting Visible to False
            ' only hides it, so the removed tabs are no longer reachable at all.
            ribFormApp.TabPages.Remove(insertionTab)
            ribFormApp.TabPages.Remove(selectTab)
            ribFormApp.TabPages.Remove(projectTab)
            ribFormApp.TabPages.Remove(formatTab)

            'Configure Backstage
            Dim fi As New FileInfo(System.Windows.Forms.Application.ExecutablePath)
            Dim directoryProApp As String = fi.Directory.FullName
            Dim iconmc As New Icon(directoryProApp & "\mobile.ico")
            Dim bitmapmc As Bitmap = iconmc.ToBitmap()
            iconmc.Dispose()
            aboutRbnBtn.DefaultLargeImage = bitmapmc
            ' The application button takes its text from projectTab, which still exists as an
            ' object after being removed from the ribbon.
            ribFormApp.ApplicationButtonText = projectTab.Text
            If m_bidonkernel.isjQueryMobileVersion Then
                aboutRbnBtn.Text = "DALSATIX Mobile Creator"
            End If

            ' The existing groups are cleared so that only the five categories built below appear.
            ' Each category gets a resource title and a gallery-mode container that holds the
            ' existing object items.
            ribNavBarObjets.Groups.Clear()


            ' The second device detection button takes over the first one's caption and
            ' visibility, and the first button and its separator are hidden.
            ButDeviceDetection2.Text = ButDeviceDetection.Text
            ButDeviceDetection2.Visible = True
            ButDeviceDetection.Visible = False
            Separator11.Visible = False

            Dim group As Elegant.Ui.NavigationBarGroup
            Dim groupcontainer As Elegant.Ui.NavigationBarGroupItemsContainer


            'Categories & Group
            group = New Elegant.Ui.NavigationBarGroup()
            group.Title = m_ResManString.GetString("RES_CATPAGE")
            groupcontainer = New Elegant.Ui.NavigationBarGroupItemsContainer
            group.ContentControl = groupcontainer
            groupcontainer.ItemDisplayMode = Elegant.Ui.GroupedNavigationBarItemDisplayMode.Gallery
            groupcontainer.Items.AddRange(New Elegant.Ui.NavigationBarItem() {ribObjPage, ribObjHeader, ribObjFooter, ribObjPanel, ribObjImage})
            ribNavBarObjets.Groups.Add(group)


            group = New Elegant.Ui.NavigationBarGroup()
            group.Title = m_ResManString.GetString("RES_CATBASE")
            groupcontainer = New Elegant.Ui.NavigationBarGroupItemsContainer
            group.ContentControl = groupcontainer
            groupcontainer.ItemDisplayMode = Elegant.Ui.GroupedNavigationBarItemDisplayMode.Gallery
            groupcontainer.Items.AddRange(New Elegant.Ui.NavigationBarItem() {ribObjButton, ribObjText, ribObjLabel, ribObjLine, ribObjIFrame})
            ribNavBarObjets.Groups.Add(group)

            group = New Elegant.Ui.NavigationBarGroup()
            group.Title = m_ResManString.GetString("RES_CATNAV")
            groupcontainer = New Elegant.Ui.NavigationBarGroupItemsContainer
            group.ContentControl = groupcontainer
            groupcontainer.ItemDisplayMode = Elegant.Ui.GroupedNavigationBarItemDisplayMode.Gallery
            groupcontainer.Items.AddRange(New Elegant.Ui.NavigationBarItem() {ribObjNavBar, ribObjListView})
            ribNavBarObjets.Groups.Add(group)

            group = New Elegant.Ui.NavigationBarGroup()
            group.Title = m_ResManString.GetString("RES_CATMULTIMEDIA")
            groupcontainer = New Elegant.Ui.NavigationBarGroupItemsContainer
            group.ContentControl = groupcontainer
            groupcontainer.ItemDisplayMode = Elegant.Ui.GroupedNavigationBarItemDisplayMode.Gallery
            groupcontainer.Items.AddRange(New Elegant.Ui.NavigationBarItem() {ribObjVideo, ribObjSound})
            ribNavBarObjets.Groups.Add(group)

            group = New Elegant.Ui.NavigationBarGroup()
            group.Title = m_ResManString.GetString("RES_CATINTERACTIVITY")
            groupcontainer = New Elegant.Ui.NavigationBarGroupItemsContainer
            group.ContentControl = groupcontainer
            groupcontainer.ItemDisplayMode = Elegant.Ui.GroupedNavigationBarItemDisplayMode.Gallery
            groupcontainer.Items.AddRange(New Elegant.Ui.NavigationBarItem() {ribObjGoogleMap, ribObjPaypal, ribObjWeb, ribObjForm})
            ribNavBarObjets.Groups.Add(group)

            RibbonGroup3.Visible = False
            ' RibbonGroup7 moves from the selection tab to the home tab. Without this move it
            ' would be unreachable, because the selection tab was removed from the ribbon above.
            selectTab.Controls.Remove(RibbonGroup7)
            accueilTab.Controls.Add(RibbonGroup7)
            RibbonGroup32.SendToBack()

            ' Post Tab diff
            webTab.Controls.Remove(RibbonGroup24)
            webTab.Controls.Remove(RibbonGroup4)


            toolTab.Controls.Add(RibbonGroup24)
            toolTab.Controls.Add(RibbonGroup4)
            ribWebOptimize.Visible = False
            RibbonGroup2.Visible = False
            ribWebUpload.SendToBack()
            ribWebRebuild.Visible = False

            RibbonGroup1.Visible = True
            RibbonGroup1.SendToBack()

        Else

            'Backstage Obj
            ButDeviceDetection2.Visible = False
            ribObjHeader.Visible = False
            ribObjFooter.Visible = False
            ribObjNavBar.Visible = False
            ribObjListView.Visible = False

            ribObjHeader.Enabled = False
            ribObjFooter.Enabled = False
            ribObjNavBar.Enabled = False
            ribObjListView.Enabled = False


        End If
    End Sub

    ''' <summary>
    ''' Detaches m_UcElement from its current parent and ignores any error while doing so. It then
    ''' collapses the properties side of the split container; which panel that is depends on
    ''' m_inverted. Next it shows the popup button and hosts the control in m_FormBarElement. Saving
    ''' "True" makes the next start use the same layout. Both forms must already exist, which
    ''' FormApp_Activated ensures before calling this.
    ''' </summary>
    Public Sub SetUCtrlTabElementInPopup()

        Try
            m_UcElement.Parent = Nothing
        Catch ex As Exception

        End Try
        If m_FormBarListElements.m_inverted = True Then
            m_FormBarListElements.SplitContainer1.Panel1Collapsed = True
        Else
            m_FormBarListElements.SplitContainer1.Panel2Collapsed = True

        End If

        m_FormBarListElements.PanelShowPopup.Visible = True
        m_FormBarElement.PanelControlElement.Controls.Add(m_UcElement)

        m_UcElement.Dock = DockStyle.Fill
        m_ShowTabElemInPopup = True
        m_preference.SaveSetting("ShowTabElemInPopup", "True")
    End Sub


    ''' <summary>
    ''' Reverses the popup placement. It hides the popup form, removes the control from it (ignoring
    ''' errors), and puts the control back in panProperties. It then reopens whichever split panel
    ''' matches m_inverted, hides the popup button and saves "False". BringToFront keeps the control
    ''' above its siblings in panProperties.
    ''' </summary>
    Public Sub SetUCtrlTabElementInFormBarListElements()

        If m_FormBarElement.Visible = True Then m_FormBarElement.Hide()

        Try
            m_FormBarElement.PanelControlElement.Controls.Remove(m_UcElement)
        Catch ex As Exception

        End Try


        m_FormBarListElements.panProperties.Controls.Add(m_UcElement)
        m_UcElement.BringToFront()
        If m_FormBarListElements.m_inverted = True Then
            m_FormBarListElements.SplitContainer1.Panel1Collapsed = False
        Else
            m_FormBarListElements.SplitContainer1.Panel2Collapsed = False

        End If
        m_FormBarListElements.PanelShowPopup.Visible = False
        m_UcElement.Dock = DockStyle.Fill

        m_ShowTabElemInPopup = False
        m_preference.SaveSetting("ShowTabElemInPopup", "False")
    End Sub

    ''' <summary>
    ''' The focus step runs on every activation, while the block after the m_initialise check runs
    ''' only on the first activation that finds m_manager set.
    ''' </summary>
    Private Sub FormApp_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        Dim bStartup As Boolean = True

        ' Until the docking manager exists, nothing runs and m_initialise stays False. The set-up
        ' is therefore retried on a later activation or from FormApp_Shown.
        If m_manager Is Nothing Then
            Exit Sub
        End If

        If Not Me.ActiveMdiChild Is Nothing Then
            Dim Child As FormDocument
            Child = CType(Me.ActiveMdiChild, FormDocument)
            Child.panelPlay.Focus()
        End If

        If m_initialise Then
            Exit Sub
        End If
        m_initialise = True

        ' A display whose horizontal DPI is not 96 gets a modal dialog about scaling before any
        ' panel is built.
        Dim objappgraphic As Graphics = CreateGraphics()
        If objappgraphic.DpiX <> 96 Then
            Dim formdyk As New FormDYK_DPIScaling(m_bidonkernel)
            formdyk.ShowDialog(Me)
        End If
        objappgraphic.Dispose()
        ' The real left position is kept in gformAppLeft, and the window is hidden at x = -10000
        ' while the panels are built. FormApp_Shown puts Left back.
        gformAppLeft = Me.Left
        Me.Visible = False
        Me.Left = -10000

        m_FormBarListElements = New FormListElements(Me, m_bidonkernel)

        If m_bidonkernel.isjQueryMobileVersion Then
            m_FormBarListElements.SetupForMC()
        End If

        ' The elements panel is registered as docking content, with a resource caption and the
        ' first toolbar image. The mobile edition uses a wider panel, 750 pixels instead of 450.
        m_clistelements = m_manager.Contents.Add(m_FormBarListElements, m_ResManString.GetString("RES_BARELEMENTS"), ImageListToolbar, 0)

        If m_bidonkernel.isjQueryMobileVersion Then
            m_clistelements.DisplaySize = New Size(750, 500)
        Else
            m_clistelements.DisplaySize = New Size(450, 500)
        End If
        m_clistelements.CaptionBar = False
        m_clistelements.CloseButton = True
        m_clistelements.Control.BackColor = SystemColors.Control
        m_clistelements.Control.ForeColor = SystemColors.ControlText

        m_FormBarElement = New FormBarElement(Me)

        m_UcElement.Init(Me, m_bidonkernel)
        m_UcElement.Left = 0
        m_UcElement.Top = 0

        ' TryParse writes straight into the ribbon properties and the field. Stored text that
        ' cannot be parsed sets them to False, not to the default. For example, "yes" leaves
        ' ShowTabElemInPopup False, so the panel placement is used.
        Boolean.TryParse(m_preference.GetSetting("AutoHideRibbon", "False"), ribFormApp.Minimized)
        'Synchro NavBar
        Boolean.TryParse(m_preference.GetSetting("NavBarVisible", "True"), ribToolsToggleNavbar.Pressed)


        Boolean.TryParse(m_preference.GetSetting("ShowTabElemInPopup", "False"), m_ShowTabElemInPopup)


        ' The placement is chosen only after m_UcElement.Init, so the control is initialised
        ' before it is parented.
        If m_ShowTabElemInPopup = True Then
            SetUCtrlTabElementInPopup()
        Else
            SetUCtrlTabElementInFormBarListElements()
        End If

        ' Layout is suspended while the elements content is docked to the right. The blocks
        ' content joins the same window only in the standard edition. Any exception skips the rest
        ' of the block, including loading the saved layout.
        Try
            If Not m_FormBarElement Is Nothing Then
                m_FormBarElement.SuspendLayout()
            End If
            If Not m_FormBarListElements Is Nothing Then
                m_FormBarListElements.SuspendLayout()
            End If

            If Not m_clistelements Is Nothing Then
                m_wc = m_manager.AddContentWithState(m_clistelements, Crownwood.Magic.Docking.State.DockRight)
            End If
            If m_bidonkernel.isjQueryMobileVersion = False Then
                m_manager.AddContentToWindowContent(m_cblocs, m_wc)
            Else
                m_FormBarListElements.cboView.Visible = False
            End If

            If Not m_FormBarElement Is Nothing Then
                m_FormBarElement.ResumeLayout()
            End If
            If Not m_FormBarListElements Is Nothing Then
                m_FormBarListElements.ResumeLayout()
            End If

            Dim fi As New FileInfo(System.Windows.Forms.Application.ExecutablePath)
            ' The docking layout file lives under the roaming application data folder, in a fixed
            ' folder and then a subfolder named after the executable's file name, ending in
            ' MAGIC.XML. The folders are created if they are missing.
            Dim configPath As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\DALSATIX\" & fi.Name & "\"
            If Not Directory.Exists(configPath) Then Directory.CreateDirectory(configPath)

            configPath = configPath & "MAGIC.XML"

            If m_bidonkernel.isjQueryMobileVersion Then
                m_FormBarListElements.SplitContainer1.SplitterDistance = 400


            End If


            ' When a saved layout exists, it is loaded and bStartup becomes False, which skips the
            ' default toolbar reset at the end of this method.
            If File.Exists(configPath) Then
                bStartup = False
                m_manager.LoadConfigFromFile(configPath)
            End If

            ' Redocking is switched off only after any saved layout has been applied.
            m_wc.RedockAllowed = False
        Catch ex As Exception

        End Try
        m_clistelements.BringToFront()

        Dim windowpos As Long
        Dim windowtaille As Long
        Dim pagepos As Long
        Dim pagetaille As Long
        Dim pageedit As Long
        Dim pagezoom As Double
        ' pagezoom acts as a fraction of the splitter height. For example, a height of 600 and a
        ' pagezoom of 0.5 give a splitter distance of 300. An out-of-range value throws, and the
        ' error is ignored, so the distance is left as it was.
        m_preference.GetApplicationBound(windowpos, windowtaille, pagepos, pagetaille, pageedit, pagezoom)
        Try
            m_FormBarListElements.SplitContainer1.SplitterDistance = m_FormBarListElements.SplitContainer1.Height * pagezoom
        Catch ex As Exception

        End Try

        Dim Res As Boolean
        Dim oAntidoteFolder As Microsoft.Win32.RegistryKey
        Dim sKey As String


        Res = False
        Try
            ' The registry key is opened read-only. m_antidoteinstalled becomes True only when the
            ' folder value is not empty and the executable exists inside that folder, and any
            ' registry error is ignored.
            oAntidoteFolder = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Druide informatique inc.\Antidote\6.0\Installation", False)
            If Not oAntidoteFolder Is Nothing Then


                sKey = oAntidoteFolder.GetValue("DossierAntidote", "")
                If sKey.Length > 0 Then
                    If IO.File.Exists(sKey & "\antido32.exe") = True Then
                        m_antidoteinstalled = True
                    End If
                End If
                oAntidoteFolder.Close()

            End If
        Catch ex As Exception
        End Try


        ' A French interface in the standard edition always shows the submenu and the ribbon
        ' group. Otherwise the submenu follows the install check and the group is hidden. m_lang
        ' needs at least two characters; for example, "fr-CA" yields "fr".
        If m_lang.Substring(0, 2) = "fr" And m_bidonkernel.isjQueryMobileVersion = False Then
            Res = True
            ribDruide.Visible = True
        Else
            Res = m_antidoteinstalled
            ribDruide.Visible = False
        End If
        C1SubAntidote.Visible = Res


        'Add Banniere

        If (m_licence.IsValid(0) = 0) Then

            If m_webView Is Nothing Then
                Panel6.Visible = True

                m_webView = New WebKit.WebKitBrowser(Panel6.Width, Panel6.Height + 5, Me.Panel6.Handle.ToInt32, False)
                m_webView.AllowDownloads = False
                m_webView.AllowNewWindows = True


                'set up and initalize the control Browser
                m_webView.Navigate(GetDemoBarURL())
                m_webView.WebKitBrowser_Resize()

                ribFormApp.SendToBack()
            End If
        End If

        ' Only a first run, with no saved layout file, restores the default toolbars.
        If bStartup = True Then
            ribHomeResetToolbars_Click(Nothing, Nothing)

        End If
    End Sub

    Private Sub FormApp_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        Dim args() As String
        Dim lastHistorique As String
        Dim announce As FormAnnouncement

        ' The first-activation set-up must precede the documents opened below. Where the window
        ' is shown without being activated (no window manager), it runs from here, and the window
        ' it hid while building is shown again.
        If Not m_initialise Then
            FormApp_Activated(Me, e)
            Me.Visible = True
        End If
        ' Runs once per form. It opens documents before closing the splash and before restoring
        ' the window.
        If Not m_shown Then
            m_shown = True

            ' Command-line files are opened by the opener that matches the edition. The backstage
            ' is hidden only if a document actually became active.
            args = GetCommandLineArgs()
            If Not args Is Nothing Then
                If m_bidonkernel.isjQueryMobileVersion Then
                    OpenDocumentsMobile(args)
                Else
                    OpenDocuments(args)
                End If
                If ActiveMdiChild IsNot Nothing Then
                    ribFormApp.BackstageViewVisible = False
                End If
            Else

                ' Without arguments, the most recent history file is reopened if it still exists.
                ' If it does not, the backstage opens on the recent-files tab. If there is no
                ' history at all, a new project is started after DoEvents lets pending messages
                ' run.
                If m_preference.GetNbHistoryFiles > 0 Then
                    lastHistorique = m_preference.GetHistoryFile(0)
                    If System.IO.File.Exists(lastHistorique) Then
                        ReDim args(0)
                        args(0) = lastHistorique

                        If m_bidonkernel.isjQueryMobileVersion Then
                            OpenDocumentsMobile(args)
                        Else
                            OpenDocuments(args)

                        End If
                    Else
                        ribFormApp.BackstageViewVisible = True
                        ribTabControlOpen.SelectedTabPage = ribTabPageRecent
                    End If
                    If ActiveMdiChild IsNot Nothing Then
                        ribFormApp.BackstageViewVisible = False
                    End If
                Else
                    ribFormApp.BackstageViewVisible = False
                    ribTabControlOpen.SelectedTabPage = ribTabPageRecent
                    Application.DoEvents()
                    ribFileNewProject_Click(Nothing, Nothing)
                End If
            End If

            'Synchronize Grid
            ribHomeGridVisible.Pressed = (m_preference.GridVisible <> 0)
            ribHomeGridActive.Pressed = (m_preference.GridActive <> 0)
            ribHomeGridWidth.Text = m_preference.GridW.ToString
            ribHomeGridHeight.Text = m_preference.GridH.ToString

            ribToolsSiteUploader.Visible = False

            ribFormApp.CurrentTabPage = accueilTab
            ' The splash closes only after the documents have opened. Then a globalmax of 1
            ' maximises the window, and Left is restored from the value saved during the first
            ' activation.
            WriteInitLogMessage("Closing splash", False)
            formload.CloseEnd(False)
            If globalmax = 1 Then
                Me.WindowState = FormWindowState.Maximized
            Else
                Me.WindowState = FormWindowState.Normal
            End If

            Me.Left = gformAppLeft
            ' New announcements are checked on every start, and the mobile edition may also show
            ' its tutorials.
            announce = New FormAnnouncement(m_bidonkernel, m_preference, Me)
            announce.checkNewAnnouncement()
            If m_bidonkernel.isjQueryMobileVersion Then
                displayMcTutorials()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Tutorials open only for the mobile edition in a supported language, and only when the saved
    ''' setting is exactly "False". Any other stored text suppresses them. The form is disposed
    ''' whether it is shown or not.
    ''' </summary>
    Public Sub displayMcTutorials()
        Dim form As FormMCTutorials
        Dim value As String


        If m_bidonkernel.isjQueryMobileVersion = True Then
            form = New FormMCTutorials(m_lang)
            If form.isLangSupported = True Then
                value = "False"
                ' Passing "False" as the default means a missing setting shows the tutorials.
                value = m_preference.GetSetting("DontShowMCTutorialsOnStartup", value)
                If value = "False" Then
                    form.ShowDialog()
                    form.Dispose()
                Else
                    form.Dispose()
                End If
            Else
                form.Dispose()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets the navigation bar group titles from the string resources. LocalizeApp calls it first,
    ''' before it changes any visibility.
    ''' </summary>
    Private Sub LocalizeRibbon()

        NavigationBarGroupCommon.Title = m_ResManString.GetString("RES_NB_GRP_COMMON")
        NavigationBarGroupLayout.Title = m_ResManString.GetString("RES_NB_GRP_LAYOUT")
        NavigationBarGroupMultimedia.Title = m_ResManString.GetString("RES_NB_GRP_MULTIMEDIA")
        NavigationBarGroupData.Title = m_ResManString.GetString("RES_NB_GRP_DATA")
        NavigationBarGroupSocial.Title = m_ResManString.GetString("RES_NB_GRP_SOCIAL")

    End Sub
#End Region
 
End Class
