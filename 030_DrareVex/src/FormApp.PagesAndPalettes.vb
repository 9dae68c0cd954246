' Keeps the main window's ribbon in step with the active document: it fills the page gallery and
' the palette gallery from the document's kernel, draws palette preview images, and handles the
' page, palette, password, device-detection and object buttons. Nearly every handler first takes
' the active MDI child as a FormDocument and works through its m_kernel, exiting quietly when no
' child is open. Changes made in a dialog or by switching pages are followed by UpdateRibPages or
' UpdateRibPalette, so the galleries are rebuilt from the kernel afterwards. The file also routes
' keyboard shortcuts to the ribbon handlers, saves ribbon preferences, and points the demo-bar web
' view at a local page.
#Region "Imports"

Imports System
Imports System.IO
Imports System.Object
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Collections.Generic
Imports System.Data
Imports System.Web.HttpServerUtility
Imports System.Windows.Forms
Imports System.Resources
Imports WebKit

Imports Elegant.Ui

Imports LMHypKernelWrp9
Imports LMHypPageWRP9
Imports LMHypTxtWRP9
Imports LMHypAppWRP9
Imports LMHypAudioWRP9
Imports LMHypAntidoteWRP9

Imports LMUtilCOM9

Imports RalreRel
Imports LMWebCreatorPageRes9
Imports LMWebCreatorTxtRes9

#End Region

#Region "Namespace"

#End Region

Partial Public Class FormApp
    Inherits System.Windows.Forms.Form

#Region "private vars"



    ''' <summary>
    ''' Palette styles the palette gallery is checked against. UpdateRibPalette compares the
    ''' gallery's item count with m_paletteStyles.Count to tell whether an extra custom item has
    ''' been appended. While this is Nothing, no matching or custom item is built and nothing is
    ''' selected.
    ''' </summary>
    Public m_palettes As ClassPalettes

#End Region

#Region "Method"

    ''' <summary>
    ''' Rebuilds the page gallery from the active document's folder list. Each page becomes an item
    ''' carrying its PageInfo in Data and filed under its folder's name, and the item whose physical
    ''' name equals the kernel's current page file is selected.
    ''' </summary>
    Public Sub UpdateRibPages()

        Dim ap As FormDocument
        Dim gi As GalleryItem
        Dim gic As GalleryItemCategory
        Dim fip As ClassPages.FolderInfo
        Dim pi As ClassPages.PageInfo
        Dim nbPages As Integer

        Dim currentpageName As String
        Dim firstCategory As Boolean

        If Me.ActiveMdiChild Is Nothing Then Exit Sub

        ap = CType(Me.ActiveMdiChild, FormDocument)

        ' The gallery is emptied before the count check, so a document with no folders leaves it
        ' empty rather than showing another document's pages.
        Me.GallerySelectPage.Items.Clear()
        Me.GallerySelectPage.ItemCategories.Clear()
        Me.GallerySelectPage.InvalidateItems()

        nbPages = ap.m_folder_pages.m_folders_files.Count
        If nbPages <= 0 Then Exit Sub

        currentpageName = ap.m_kernel.GetCurrentPageFilename()

        ' With several folders, one category is made per folder. The first category gets the
        ' folder path as its second argument and later ones get the name again.
        If nbPages <> 1 Then
            firstCategory = True

            For Each fip In ap.m_folder_pages.m_folders_files

                If firstCategory = True Then
                    gic = New GalleryItemCategory(fip.m_name, fip.m_path, True, True)
                    firstCategory = False
                Else
                    gic = New GalleryItemCategory(fip.m_name, fip.m_name, True, True)
                End If
                gic.Visible = True
                GallerySelectPage.ItemCategories.Add(gic)

                For Each pi In fip.m_pages
                    gi = New GalleryItem(Nothing, pi.m_name, fip.m_name)
                    gi.Data = pi

                    GallerySelectPage.Items.Add(gi)

                    ' The match is on m_physiquename, not the display name. If two pages share a
                    ' physical name, the later one stays selected.
                    If currentpageName = pi.m_physiquename Then
                        GallerySelectPage.SelectedItem = gi
                    End If
                Next

            Next

        Else
            'If the mode of creation of pages in the galerie is simple
            'like this every page is create at the same level
            'we don't add one element for root
            Dim fipp As ClassPages.FolderInfo         'Folder by page
            ' With exactly one folder, its single category uses the folder path, as the first
            ' category does in the multi-folder branch.
            fipp = CType(ap.m_folder_pages.m_folders_files.Item(1), ClassPages.FolderInfo)
            gic = New GalleryItemCategory(fipp.m_name, fipp.m_path, True, True)
            gic.Visible = True
            GallerySelectPage.ItemCategories.Add(gic)

            For Each pi In fipp.m_pages
                gi = New GalleryItem(Nothing, pi.m_name, fipp.m_name)
                gi.Data = pi

                GallerySelectPage.Items.Add(gi)

                If currentpageName = pi.m_physiquename Then
                    GallerySelectPage.SelectedItem = gi
                End If
            Next
        End If

    End Sub


    ''' <summary>
    ''' Selects the gallery palette that matches the kernel's current mask colours. If none matches,
    ''' it appends a "custom" item built from those colours. At most one custom item sits at the end
    ''' of the gallery, beyond the m_paletteStyles.Count regular items.
    ''' </summary>
    Public Sub UpdateRibPalette()

        Dim ap As FormDocument
        Dim gi As GalleryItem
        Dim ps As ClassPalettes.PaletteStyle
        Dim kernel As CLMKernel
        Dim styleItemToSelect As GalleryItem = Nothing
        Dim fSameStyle As Boolean
        Dim i As Integer

        If Me.ActiveMdiChild Is Nothing Then Exit Sub

        ap = CType(Me.ActiveMdiChild, FormDocument)

        kernel = ap.m_kernel

        ' A kernel with no mask colours leaves the gallery and its selection as they are.
        If kernel.GetNMaskColor() = 0 Then
            Exit Sub
        End If

        If Me.m_palettes IsNot Nothing Then

            'Search if there's a style that match
            fSameStyle = False

            For Each gi In GalleryPalette.Items
                ps = CType(gi.Data, ClassPalettes.PaletteStyle)
                If ps.IsSameAsKernel(kernel) Then
                    styleItemToSelect = gi
                    fSameStyle = True
                    Exit For
                End If
            Next

            If fSameStyle = False Then      'And the style "custom" already exist
                ' For example, with 12 known styles and 13 items, the 13th is an earlier custom
                ' item. It is removed before the new one is added, so the count returns to 13
                ' instead of growing each time.
                If ((Me.GalleryPalette.Items.Count) > Me.m_palettes.m_paletteStyles.Count) Then
                    ' The first element of the gallery don't count
                    GalleryPalette.Items.RemoveAt(Me.GalleryPalette.Items.Count() - 1)
                End If

                ps = New ClassPalettes.PaletteStyle
                ps.m_styleName = Me.m_ResManString.GetString("RES_CUSTOM_STYLE")

                ' Ten mask colours, indices 0 to 9, are read from the kernel into the new style.
                ' The preview images below draw only the first four.
                For i = 0 To 10 - 1
                    Call kernel.GetMaskColorAt(i, ps.r(i), ps.g(i), ps.b(i), ps.t(i), ps.colorName(i))
                Next i

                gi = New GalleryItem(CreateImageFromPaletteStye32x32(ps), ps.m_styleName, Nothing)
                gi.Data = ps
                GalleryPalette.Items.Add(gi)

                styleItemToSelect = gi
            Else
                ' When a known style matches, any extra item beyond the style count is dropped, so
                ' a stale custom entry does not linger.
                If (Me.GalleryPalette.Items.Count <> Me.m_palettes.m_paletteStyles.Count) Then
                    ' The first element of the gallery don't count
                    GalleryPalette.Items.RemoveAt(Me.GalleryPalette.Items.Count() - 1)
                End If
            End If
        End If

        If styleItemToSelect IsNot Nothing Then

            ' m_setpaletteindexmanually is True only while the selection is set here. Code that
            ' reads it can tell this programmatic change from a user's pick.
            m_setpaletteindexmanually = True
            GalleryPalette.SelectedItem = styleItemToSelect
            GalleryPalette.EnsureItemVisible(styleItemToSelect)
            m_setpaletteindexmanually = False

        End If

    End Sub

#Region "Create palette Image "

    ''' <summary>
    ''' Draws four swatches with colours 0 to 3, fully opaque. Color.FromArgb throws if a component
    ''' converts outside 0 to 255. WaitForPendingFinalizers blocks until finalizers already queued
    ''' have run, before the new bitmap and graphics are created.
    ''' </summary>
    Public Function CreateImageFromPaletteStye32x32(ByVal ps As ClassPalettes.PaletteStyle) As System.Drawing.Image
        System.GC.WaitForPendingFinalizers()

        Dim oStyleImage As System.Drawing.Bitmap
        Dim oGraphics As System.Drawing.Graphics
        Dim brush As System.Drawing.SolidBrush

        ' This is a 32x32 bitmap. Colour 0 fills columns
        ' 0-20 over the full height. Colour 1 fills columns 22-31 over rows 0-20, and colours
        ' 2 and 3 stack below it in rows 22-26 and 27-31. Column 21 and row 21 are left
        ' unpainted and stay transparent.
        oStyleImage = New System.Drawing.Bitmap(32, 32, PixelFormat.Format32bppArgb)
        oGraphics = System.Drawing.Graphics.FromImage(oStyleImage)

        brush = New SolidBrush(Color.FromArgb(CInt(ps.r(0)), CInt(ps.g(0)), CInt(ps.b(0))))
        oGraphics.FillRectangle(brush, 0, 0, 21, 32)

        brush = New SolidBrush(Color.FromArgb(CInt(ps.r(1)), CInt(ps.g(1)), CInt(ps.b(1))))
        oGraphics.FillRectangle(brush, 22, 0, 10, 21)

        brush = New SolidBrush(Color.FromArgb(CInt(ps.r(2)), CInt(ps.g(2)), CInt(ps.b(2))))
        oGraphics.FillRectangle(brush, 22, 22, 10, 5)

        brush = New SolidBrush(Color.FromArgb(CInt(ps.r(3)), CInt(ps.g(3)), CInt(ps.b(3))))
        oGraphics.FillRectangle(brush, 22, 27, 10, 5)

        Return oStyleImage
    End Function

    ''' <summary>
    ''' Uses the same 32x32 layout as the coloured preview, with each swatch turned grey. The grey
    ''' level is 0.3 red + 0.59 green + 0.11 blue. For example, 200, 100, 50 gives 124.5, which CInt
    ''' rounds to even, 124. Because the weights sum to 1, inputs in 0 to 255 stay in range.
    ''' </summary>
    Public Function CreateDisabledPaletteImage32x32(ByVal ps As ClassPalettes.PaletteStyle) As System.Drawing.Image
        System.GC.WaitForPendingFinalizers()

        Dim oStyleImage As System.Drawing.Bitmap
        Dim oGraphics As System.Drawing.Graphics
        Dim brush As System.Drawing.SolidBrush
        Dim col As Drawing.Color
        Dim media As Integer

        oStyleImage = New System.Drawing.Bitmap(32, 32, PixelFormat.Format32bppArgb)
        oGraphics = System.Drawing.Graphics.FromImage(oStyleImage)

        media = CInt(ps.r(0) * 0.3 + ps.g(0) * 0.59 + ps.b(0) * 0.11)
        col = Color.FromArgb(media, media, media)
        brush = New SolidBrush(col)
        oGraphics.FillRectangle(brush, 0, 0, 21, 32)

        media = CInt(ps.r(1) * 0.3 + ps.g(1) * 0.59 + ps.b(1) * 0.11)
        col = Color.FromArgb(media, media, media)
        brush = New SolidBrush(col)
        oGraphics.FillRectangle(brush, 22, 0, 10, 21)

        media = CInt(ps.r(2) * 0.3 + ps.g(2) * 0.59 + ps.b(2) * 0.11)
        col = Color.FromArgb(media, media, media)
        brush = New SolidBrush(col)
        oGraphics.FillRectangle(brush, 22, 22, 10, 5)

        media = CInt(ps.r(3) * 0.3 + ps.g(3) * 0.59 + ps.b(3) * 0.11)
        col = Color.FromArgb(media, media, media)
        brush = New SolidBrush(col)
        oGraphics.FillRectangle(brush, 22, 27, 10, 5)

        Return oStyleImage
    End Function

    ''' <summary>
    ''' Uses the same layout at 48x48. Colour 0 fills columns 0-31 and colour 1 fills columns 33-47
    ''' over rows 0-31. Colours 2 and 3 fill rows 33-39 and 41-47, so column 32 and rows 32 and 40
    ''' stay transparent.
    ''' </summary>
    Public Function CreateImageFromPaletteStye48x48(ByVal ps As ClassPalettes.PaletteStyle) As System.Drawing.Image
        System.GC.WaitForPendingFinalizers()

        Dim oStyleImage As System.Drawing.Bitmap
        Dim oGraphics As System.Drawing.Graphics
        Dim brush As System.Drawing.SolidBrush

        oStyleImage = New System.Drawing.Bitmap(48, 48, PixelFormat.Format32bppArgb)
        oGraphics = System.Drawing.Graphics.FromImage(oStyleImage)

        brush = New SolidBrush(Color.FromArgb(CInt(ps.r(0)), CInt(ps.g(0)), CInt(ps.b(0))))
        oGraphics.FillRectangle(brush, 0, 0, 32, 48)

        brush = New SolidBrush(Color.FromArgb(CInt(ps.r(1)), CInt(ps.g(1)), CInt(ps.b(1))))
        oGraphics.FillRectangle(brush, 33, 0, 15, 32)

        brush = New SolidBrush(Color.FromArgb(CInt(ps.r(2)), CInt(ps.g(2)), CInt(ps.b(2))))
        oGraphics.FillRectangle(brush, 33, 33, 15, 7)

        brush = New SolidBrush(Color.FromArgb(CInt(ps.r(3)), CInt(ps.g(3)), CInt(ps.b(3))))
        oGraphics.FillRectangle(brush, 33, 41, 15, 7)

        Return oStyleImage
    End Function

    ''' <summary>
    ''' Uses the same layout at 100x100. Colour 0 fills columns 0-65. Colours 1, 2 and 3 fill
    ''' columns 67-97 over rows 0-65, 67-81 and 85-99. Column 66, columns 98-99, row 66 and rows
    ''' 82-84 are left transparent.
    ''' </summary>
    Public Function CreateImageFromPaletteStye100x100(ByVal ps As ClassPalettes.PaletteStyle) As System.Drawing.Image
        System.GC.WaitForPendingFinalizers()

        Dim oStyleImage As System.Drawing.Bitmap
        Dim oGraphics As System.Drawing.Graphics
        Dim brush As System.Drawing.SolidBrush

        oStyleImage = New System.Drawing.Bitmap(100, 100, PixelFormat.Format32bppArgb)
        oGraphics = System.Drawing.Graphics.FromImage(oStyleImage)

        brush = New SolidBrush(Color.FromArgb(CInt(ps.r(0)), CInt(ps.g(0)), CInt(ps.b(0))))
        oGraphics.FillRectangle(brush, 0, 0, 66, 100)

        brush = New SolidBrush(Color.FromArgb(CInt(ps.r(1)), CInt(ps.g(1)), CInt(ps.b(1))))
        oGraphics.FillRectangle(brush, 67, 0, 31, 66)

        brush = New SolidBrush(Color.FromArgb(CInt(ps.r(2)), CInt(ps.g(2)), CInt(ps.b(2))))
        oGraphics.FillRectangle(brush, 67, 67, 31, 15)

        brush = New SolidBrush(Color.FromArgb(CInt(ps.r(3)), CInt(ps.g(3)), CInt(ps.b(3))))
        oGraphics.FillRectangle(brush, 67, 85, 31, 15)

        Return oStyleImage
    End Function

#End Region

#Region "Ribbon button "

    ''' <summary>
    ''' Edits the palette colours in a modal dialog. The gallery is refreshed only when the dialog
    ''' returns OK, so a cancelled edit leaves the selection untouched.
    ''' </summary>
    Private Sub ButModifyPaletteColors_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles ButModifyPaletteColors.Click

        Dim form As FormPalettes
        Dim ap As FormDocument

        If Me.ActiveMdiChild Is Nothing Then Exit Sub

        ap = CType(Me.ActiveMdiChild, FormDocument)

        form = New FormPalettes(Me, ap.m_kernel, Me.m_FormBarListElements)
        form.ShowDialog(Me)

        If form.DialogResult = DialogResult.OK Then
            Me.UpdateRibPalette()
        End If

    End Sub
    ''' <summary>
    ''' Lets the user pick a palette file for the active document. On OK, the current palette is
    ''' pushed to undo before PaletteFilename changes, so the push records the palette being
    ''' replaced. Objects are then regenerated and every tree thumbnail is refreshed to show the new
    ''' colours.
    ''' </summary>
    Private Sub ButManagePalette_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles ButManagePalette.Click
        Dim ap As FormDocument
        Dim fp As FormSelectPalette

        If Me.ActiveMdiChild Is Nothing Then Exit Sub

        ap = CType(Me.ActiveMdiChild, FormDocument)

        fp = New RalreRel.FormSelectPalette(ap.m_kernel)

        With ap.m_kernel

            fp.ShowDialog(Me)
            If fp.DialogResult = DialogResult.OK Then
                .PushUndoPalette(False)
                .PaletteFilename = CType(fp.ListBoxPalettes.SelectedItem, String)
                .RegenerateObjects()
                m_FormBarListElements.UcObjectTree1.RefreshVisibleNodes(UCObjectTree.ThumbnailRefreshOptions.AllItems, False)
                Call UpdateRibPalette()
            End If

        End With
    End Sub

    ''' <summary>
    ''' Loads another page file into the active document. It does nothing when the page is already
    ''' current, when IsSave returns 0, or when the file does not exist. Otherwise it clears the
    ''' selection, the loaded file and the object tree, loads the page, then rebuilds the page lists
    ''' and shows any load log produced.
    ''' </summary>
    Public Sub SwitchToPage(ByVal newPage As String)
        Dim ap As FormDocument
        Dim currentpage As String
        Dim state As Object
        Dim fp As FormLoadLog
        Dim fileLoadLog As String
        Dim lastSeparator As Integer
        Dim kernel As CLMKernel

        If Me.ActiveMdiChild Is Nothing Then Exit Sub

        ap = CType(Me.ActiveMdiChild, FormDocument)

        kernel = ap.m_kernel

        currentpage = ap.m_kernel.GetCurrentPageFilename()
        If currentpage = newPage Then
            Exit Sub
        End If

        state = kernel.IsSave()
        If state = 0 Then
            Exit Sub
        End If

        If File.Exists(newPage) = False Then
            MsgBox(Me.m_ResManString.GetString("RES_PAGE_NOT_FOUND"), MsgBoxStyle.Exclamation, Me.m_ResManString.GetString("RES_WARNING"))
            Exit Sub
        End If

        ' The kernel and the tree are emptied before LoadFile, so the new page's objects are not
        ' mixed with the old ones.
        kernel.UnSelectAll()

        kernel.ClearLoadedFile()
        m_FormBarListElements.UcObjectTree1.ClearAll()

        fileLoadLog = ap.m_project.Filename
        ' The project Filename must contain a separator (\ or /). Otherwise LastIndexOfAny returns
        ' -1 and Remove throws. For example, C:\Sites\a.wcp gives C:\Sites\WC6LOAD.LOG.
        lastSeparator = fileLoadLog.LastIndexOfAny("\/".ToCharArray)
        fileLoadLog = fileLoadLog.Remove(lastSeparator)
        'If the file already exitst we delete it before each loading
        'else it's complete
        fileLoadLog = fileLoadLog + "\WC6LOAD.LOG"
        If File.Exists(fileLoadLog) Then
            File.Delete(fileLoadLog)
        End If

        Try
            ap.m_document.LoadFile(newPage)
        Catch e As Exception
            ' On a load failure, the page that was open before is reloaded through this same
            ' method, since the kernel and the tree have already been cleared.
            SwitchToPage(currentpage)
            Exit Sub
        End Try

        ap.UpdateListPages()
        UpdateRibPages()

        Dim listNameSelect As String()
        ReDim listNameSelect(0)
        listNameSelect(0) = "Page"
        ' After the load, the selection is set to the single name "Page" and the tree is bound
        ' again to the kernel and this form.
        kernel.SetListNameSelect(listNameSelect)
        m_FormBarListElements.UcObjectTree1.SetKernel(kernel)
        m_FormBarListElements.UcObjectTree1.SetFormApp(Me)

        ' The log was deleted before loading, so a log found now is not one left over from an
        ' earlier load.
        If File.Exists(fileLoadLog) Then
            fp = New FormLoadLog(newPage, fileLoadLog)
            fp.TopLevel = True
            fp.ShowDialog(Me)
        End If
    End Sub

    ''' <summary>
    ''' Opens the page manager. The page list, page gallery and project ribbon are refreshed
    ''' whatever the dialog returns, because changes may already have been applied inside it.
    ''' </summary>
    Private Sub ButtonManagePage_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles ButtonManagePage.Click

        Dim ap As FormDocument
        Dim fp As FormPages2


        If Me.ActiveMdiChild Is Nothing Then Exit Sub

        ap = CType(Me.ActiveMdiChild, FormDocument)

        With ap.m_kernel

            fp = New FormPages2(Me, ap.m_kernel)
            fp.ShowDialog(Me)

            ap.UpdateListPages()

            Call UpdateRibPages()
            Call UpdateProjectRibbon()

        End With

    End Sub

    ''' <summary>
    ''' Links application-level commands to the same handlers as the ribbon buttons. Exit goes
    ''' through a lambda that passes Nothing for the event arguments. Each call adds another
    ''' subscription, so calling it twice makes each command run its handler twice.
    ''' </summary>
    Public Sub CreateAppCommands()
        AddHandler ApplicationCommands.Undo.Executed, AddressOf ribHomeUndo_Click
        AddHandler ApplicationCommands.Save.Executed, AddressOf ribFileSave_Click
        AddHandler ApplicationCommands.Print.Executed, AddressOf printRbnBtn_Click
        AddHandler ApplicationCommands.SaveAs.Executed, AddressOf ribFileSaveAs_Click
        AddHandler ApplicationCommands.ExitApp.Executed, Sub(s, ev) ExitItem_Click(s, Nothing)
    End Sub

    ''' <summary>
    ''' Looks up the page object by the kernel's page object name, then opens the password dialog on
    ''' that page.
    ''' </summary>
    Private Sub ButPassword_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles ButPassword.Click
        Dim ap As FormDocument
        Dim form As LMWebCreatorPageRes9.FormPassword
        Dim pge As CLMPage

        If Me.ActiveMdiChild Is Nothing Then Exit Sub

        ap = CType(Me.ActiveMdiChild, FormDocument)

        With ap.m_kernel
            .GetObjectFromName(.GetPageObjectName(), pge)
            form = New LMWebCreatorPageRes9.FormPassword(pge)
            form.ShowDialog(Me)

        End With
    End Sub
    ''' <summary>
    ''' For a jQuery Mobile document, a buy link is shown only when the interface language is
    ''' English or French. Other languages show nothing. For example, m_lang "fr-FR" gives "fr" and
    ''' a URL ending in "?lang=fr&amp;batch=" plus the licence batch number. Other documents get the
    ''' device-detection dialog for the current page.
    ''' </summary>
    Private Sub ButDeviceDetection_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles ButDeviceDetection.Click, ButDeviceDetection2.Click
        Dim ap As FormDocument
        Dim fm As LMWebCreatorPageRes9.FormMediumDetection
        Dim pge As CLMPage
        Dim form As GALLETO.FormMobileInfo
        Dim currentlang As Object
        Dim buyurl As String

        If Me.ActiveMdiChild Is Nothing Then Exit Sub

        ap = CType(Me.ActiveMdiChild, FormDocument)
        With ap.m_kernel

            If .isjQueryMobileVersion Then
                ' Substring(0, 2) throws if m_lang is shorter than two characters.
                currentlang = m_lang.Substring(0, 2)
                Select Case currentlang

                    Case "en", "fr"
                        buyurl = Me.m_ResManApp.GetString("RES_BUYNOW_WC")
                        buyurl = buyurl + "?lang=" + currentlang + "&batch=" + CStr(Me.m_licence.GetBatchNumber())
                        form = New GALLETO.FormMobileInfo(Me.m_ResManString.GetString("RES_URLUPDATES"), buyurl)
                        form.ShowDialog()
                End Select
            Else
                .GetObjectFromName(.GetPageObjectName(), pge)
                fm = New LMWebCreatorPageRes9.FormMediumDetection(pge)
                fm.ShowDialog(Me)
            End If
        End With
    End Sub

    Private Sub ButPageProperties_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles ButPageProperties.Click
        Dim ap As FormDocument

        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        ap = CType(Me.ActiveMdiChild, FormDocument)
        ap.ShowPageProperties()

    End Sub

#End Region

#Region "Ribbon Tools page"

#Region "Private link "

    Private Sub ribSelectLink_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ribHomeLink.Click, ribSelectLink.Click
        Dim ap As FormDocument

        If Me.ActiveMdiChild Is Nothing Then Exit Sub

        ap = CType(Me.ActiveMdiChild, FormDocument)
        ap.MenuItemLink_Click(Nothing, Nothing)

    End Sub

#End Region

#Region "Show Nav Bar "

    ''' <summary>
    ''' While m_initialise is False, the panel follows the button but nothing is written to
    ''' preferences.
    ''' </summary>
    Private Sub ribToolsToggleNavbar_PressedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribToolsToggleNavbar.PressedChanged

        Me.Panel3.Visible = ribToolsToggleNavbar.Pressed
        If m_initialise = False Then Exit Sub
        Me.m_preference.SaveSetting("NavBarVisible", ribToolsToggleNavbar.Pressed.ToString)

    End Sub

#End Region

#Region "Always Visible "

    Private Sub ribFormApp_MinimizedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ribFormApp.MinimizedChanged
        Me.m_preference.SaveSetting("AutoHideRibbon", ribFormApp.Minimized.ToString)
    End Sub

#End Region

#Region "Key board shortcut "

    ''' <summary>
    ''' Turns key presses into ribbon actions for the active document. Each action runs only if its
    ''' ribbon button is enabled, so shortcuts obey the same state as the buttons.
    ''' </summary>
    Public Sub GLOBAL_PreviewKeyDown(ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)
        Dim ap As FormDocument
        Dim listoflayers() As String
        Dim objl As CLMObject
        Dim isencapture As Boolean

        If Me.ActiveMdiChild Is Nothing Then Exit Sub

        ap = CType(Me.ActiveMdiChild, FormDocument)

        Dim kernel As CLMKernel = ap.m_kernel
        If kernel Is Nothing Then Exit Sub

        ' When exactly one object is selected and it uses the text toolbar, every key is left to
        ' text editing. Otherwise Delete or Ctrl+C would act on the object itself.
        If kernel.GetNSelect = 1 Then
            kernel.GetListNameSelect(listoflayers)
            kernel.GetObjectFromName(listoflayers(0), objl)
            If objl IsNot Nothing Then
                If objl.NeedTextToolbar Then
                    Exit Sub
                End If
            End If
        End If

        If e.KeyCode = Keys.Delete Then
            If Me.ribSelectDelete.Enabled Then
                Me.ribHomeDelete_Click(Nothing, Nothing)
            End If
            Exit Sub
        End If

        If e.KeyCode = Keys.Escape Then
            If Me.BackstageView1.Visible Then
                Exit Sub
            End If


            Dim d As FormDocument = CType(Me.ActiveMdiChild, FormDocument)
            If d Is Nothing Then
                Exit Sub
            End If
            If d.m_kernel Is Nothing Then
                Exit Sub
            End If
            ' Capture state is read before Escape is sent to the kernel. The first Escape ends a
            ' capture, and only an Escape outside capture clears the selection.
            isencapture = d.m_kernel.IsCapture
            d.m_kernel.KeyPress(LMKEY.ESCAPEKEY)

            If isencapture = False Then
                d.m_kernel.UnSelectAll()
            End If
            Exit Sub
        End If

        If e.Control Then

            Select Case e.KeyCode
                Case Keys.C
                    If ribHomeCopy.Enabled Then
                        ribHomeCopy_Click(Nothing, Nothing)
                    End If
                Case Keys.X
                    If ribHomeCut.Enabled Then
                        ribHomeCut_Click(Nothing, Nothing)
                    End If
                Case Keys.V
                    If ribHomePaste.Enabled Then
                        ribHomePaste_Click(Nothing, Nothing)
                    End If
                Case Keys.A
                    If ribHomeSelectAll.Enabled Then
                        ribHomeSelectAll_Click(Nothing, Nothing)
                    End If
                Case Keys.Z
                    If ribHomeUndo.Enabled Then
                        ribHomeUndo_Click(Nothing, Nothing)
                    End If
            End Select

        End If
    End Sub

#End Region

#Region "Web Elixir "

    ''' <summary>
    ''' Process.Start is a shared method, so the new Process instance plays no part. The URL string
    ''' alone is started.
    ''' </summary>
    Private Sub ribToolsWebElixir_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles ribToolsWebElixir.Click
        Dim siteurl As Object
        Dim myProcess As Process
        siteurl = "http://www.webmaker.example/secure/webelixir.asp"
        myProcess = New Process()
        myProcess.Start(siteurl)
    End Sub

#End Region

#End Region

#Region "ObjectToolBar "

    ''' <summary>
    ''' Adds an object of this type without its dimension dialog, then registers the returned
    ''' internal name with the element bar so it appears in the object list.
    ''' </summary>
    Private Sub ribObjNavBar_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles ribObjNavBar.Click
        Dim d As FormDocument = CType(Me.ActiveMdiChild, FormDocument)
        Dim ObjectInternalName As String = d.m_kernel.AddObjectNoDlgDim0("LMjQNavbar")
        m_FormBarListElements.AddElement(ObjectInternalName)
    End Sub

    Private Sub ribObjListView_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles ribObjListView.Click
        Dim d As FormDocument = CType(Me.ActiveMdiChild, FormDocument)
        Dim ObjectInternalName As String = d.m_kernel.AddObjectNoDlgDim0("MivaVel")
        m_FormBarListElements.AddElement(ObjectInternalName)
    End Sub

#End Region

#Region "Import export manager demo bar"

#Region "Private Field"

#End Region


#Region "Resizing"

    ''' <summary>
    ''' m_Width ends up as the panel's width, and WebKitBrowser_Resize then applies the size to the
    ''' browser.
    ''' </summary>
    Private Sub Panel6_SizeChanged(ByVal sender As System.Object, ByVal e As EventArgs) Handles Panel6.SizeChanged

        If Me.m_webView Is Nothing Then
            Exit Sub
        End If

        m_webView.m_Width = Panel6.Height + 5
        m_webView.m_Width = Panel6.Width

        Me.m_webView.WebKitBrowser_Resize()
    End Sub

#End Region

#Region "Navigated"

    ''' <summary>
    ''' Whenever a navigation finishes on a page with a non-empty title, the view is sent to the
    ''' local demo-bar page.
    ''' </summary>
    Private Sub m_webView_Navigated(ByVal sender As Object, ByVal e As WebBrowserNavigatedEventArgs) Handles m_webView.Navigated
        If m_webView.DocumentTitle <> "" Then
            Me.m_webView.Navigate(GetDemoBarURL())
        End If
    End Sub

    Private Function GetDemoBarURL() As String
        Dim tu As String
        Dim currentlang As Object
        Dim furi As System.Uri
        Dim rootUrl As String
        Dim query As String

        currentlang = m_lang.Substring(0, 2)

        tu = Me.m_apppath + "DemoBar/demobar-" + currentlang + ".html"
        query = "?daysleft=" + Me.m_licence.GetDaysLeft().ToString
        furi = New System.Uri(tu)
        rootUrl = furi.AbsoluteUri

        Return rootUrl + query

    End Function

#End Region

#End Region

#End Region

End Class
