' Connects the ribbon's project-admin text boxes, the owner-drawn galleries and the gallery clicks
' to the active FormDocument MDI child. Each draw handler puts an image horizontally centred near
' the top of the item and word-wrapped caption text below it. Click and selection handlers do not
' act at once: they store the item where needed and start a 400 ms timer. That timer's Tick
' handler stops, unhooks and disposes it, then adds a library element to the page, applies a
' palette to the kernel, or clicks a navigation item. m_GalleryItemSelect carries the clicked item
' from the click handler to the Tick handler, and m_setpaletteindexmanually suppresses palette
' application.
Imports System.ComponentModel
Imports System.IO
Imports System.Reflection
Imports Elegant.Ui
Imports LMHypKernelWrp9


Partial Public Class FormApp
    Inherits System.Windows.Forms.Form

    Private Const WM_SETCURSOR As Integer = &H20
    ''' <summary>
    ''' Timers created with New Timer(components) are added to this container, so disposing the
    ''' container also disposes any timer whose Tick has not fired yet.
    ''' </summary>
    Private components As IContainer

    ''' <summary>
    ''' Enter commits the text through ribProjectAdminUser_TextChanged, and Escape restores the
    ''' value stored in the active document's project. Without a FormDocument open, no key does
    ''' anything.
    ''' </summary>
    Private Sub ribProjectAdminUser_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles ribProjectAdminUser.KeyUp
        ' CType yields Nothing when no MDI child is active, but throws InvalidCastException if the
        ' active child is some other form type.
        Dim form = CType(ActiveMdiChild, FormDocument)

        If form Is Nothing Then Exit Sub
        If e.KeyCode = Keys.Enter Then
            ribProjectAdminUser_TextChanged()
        End If
        If e.KeyCode = Keys.Escape Then
            ribProjectAdminUser.Text = form.m_project.adminUser
        End If
    End Sub

    ''' <summary>
    ''' Leaving the box commits the text just as Enter does. This path does not check for an active
    ''' document itself.
    ''' </summary>
    Private Sub ribProjectAdminUser_LostFocus(ByVal sender As Object, ByVal e As EventArgs) _
        Handles ribProjectAdminUser.LostFocus
        ribProjectAdminUser_TextChanged()
    End Sub

    ''' <summary>
    ''' Same Enter-commits and Escape-reverts scheme as the user box, restoring from
    ''' m_project.adminPassword.
    ''' </summary>
    Private Sub ribProjectAdminPassword_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) _
        Handles ribProjectAdminPassword.KeyUp
        Dim form = CType(ActiveMdiChild, FormDocument)

        If form Is Nothing Then Exit Sub
        If e.KeyCode = Keys.Enter Then
            ribProjectAdminPassword_TextChanged()
        End If
        If e.KeyCode = Keys.Escape Then
            ribProjectAdminPassword.Text = form.m_project.adminPassword
        End If
    End Sub

    Private Sub ribProjectAdminPassword_LostFocus(ByVal sender As Object, ByVal e As EventArgs) _
        Handles ribProjectAdminPassword.LostFocus
        ribProjectAdminPassword_TextChanged()
    End Sub

    ''' <summary>
    ''' Has the MemberFilter signature for reflection lookups and compares both names upper-cased,
    ''' so "text" matches a member named "Text". A Nothing name throws on ToString.
    ''' </summary>
    Public Shared Function FullNameFilter(ByVal candidate As MemberInfo, ByVal name As Object) As Boolean
        Return candidate.Name.ToUpper() = name.ToString().ToUpper()
    End Function

    ''' <summary>
    ''' Case-insensitive substring test: "col" matches "BackColor" because "BACKCOLOR" contains
    ''' "COL".
    ''' </summary>
    Public Shared Function PartialNameFilter(ByVal candidate As MemberInfo, ByVal name As Object) As Boolean
        Return candidate.Name.ToUpper().Contains(name.ToString().ToUpper())
    End Function

    Public Sub DoTheMagic(ByVal obj As Object)
    End Sub

    ''' <summary>
    ''' Reuses the ribbon save handler and passes Nothing for both arguments, so that handler must
    ''' not read sender or e.
    ''' </summary>
    Private Sub C1CmdSave_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) _
        Handles C1CmdSave.Click
        ribFileSave_Click(Nothing, Nothing)
    End Sub

#Region "GalleryElement"

    ''' <summary>
    ''' leftImage and topImage are declared Object, so arithmetic on them and on the Object sender
    ''' (ItemHeight, font) is late-bound at run time. The icon x offset is CInt((Width - 32) / 2):
    ''' width 80 gives 24, and width 81 gives 24.5, which CInt rounds to the even 24.
    ''' </summary>
    Private Sub GalleryElements_DrawItem(ByVal sender As Object, ByVal e As GalleryDrawItemEventArgs) _
        Handles GalleryElements.DrawItem
        ' 32 is the icon width and height in pixels.
        Dim leftImage As Object = 32
        Dim topImage As Object = 32
        Dim LeftText = 5
        Dim RightText = 5
        Dim topText = 3
        Dim BottomText = 3
        Dim heigthText = 3
        Dim flags As TextFormatFlags = TextFormatFlags.HorizontalCenter Or TextFormatFlags.WordBreak

        Dim it As GalleryItem = e.Item

        If it.Image IsNot Nothing Then
            e.Graphics.DrawImage(it.Image, e.Bounds.X + CInt((e.Bounds.Width - leftImage) / 2), e.Bounds.Y + topText,
                                 leftImage, topImage)
        End If

        ' The text box starts below the icon plus both paddings, at RelativeBounds.Y + 38. With
        ' ItemHeight 80 and RelativeBounds.Y 0, its height is 80 - 32 - 3 - 3 - 3 = 39, and it is
        ' 10 px narrower than the item.
        Dim rectangleText As New Rectangle(e.RelativeBounds.X + LeftText, e.RelativeBounds.Y +
                                                                          topImage + topText + BottomText,
                                           e.RelativeBounds.Width - (LeftText + RightText),
                                           e.RelativeBounds.Y + sender.ItemHeight - topImage - topText - BottomText -
                                           heigthText)

        TextRenderer.DrawText(e.Graphics, it.TooltipText, sender.font, rectangleText, Color.Black, Color.Transparent,
                              flags)
    End Sub

    ''' <summary>
    ''' Uses the same layout as the elements gallery. When the palette gallery is disabled, the
    ''' caption is grey and the shared m_disabledPalette image replaces the item image.
    ''' </summary>
    Private Sub Gallery32x32_DrawItem(ByVal sender As Object, ByVal e As GalleryDrawItemEventArgs) _
        Handles GalleryPalette.DrawItem
        Dim leftImage As Object = 32
        Dim topImage As Object = 32
        Dim LeftText = 5
        Dim RightText = 5
        Dim topText = 3
        Dim BottomText = 3
        Dim heigthText = 3
        Dim flags As TextFormatFlags = TextFormatFlags.HorizontalCenter Or TextFormatFlags.WordBreak
        Dim it As GalleryItem = e.Item

        ' The else branch also runs when the gallery is enabled but the item has no image, so
        ' m_disabledPalette is drawn in that case too.
        If GalleryPalette.Enabled AndAlso it.Image IsNot Nothing Then
            e.Graphics.DrawImage(it.Image, e.Bounds.X + CInt((e.Bounds.Width - leftImage) / 2),
                                 e.Bounds.Y + topText, leftImage, topImage)
        Else
            e.Graphics.DrawImage(m_disabledPalette, e.Bounds.X + CInt((e.Bounds.Width - leftImage) / 2),
                                 e.Bounds.Y + topText, leftImage, topImage)
        End If

        Dim textColor As Color = Color.Black
        If Not GalleryPalette.Enabled Then
            textColor = Color.Gray
        End If

        Dim rectangleText As New Rectangle(e.RelativeBounds.X + LeftText, e.RelativeBounds.Y +
                                                                          topImage + topText + BottomText,
                                           e.RelativeBounds.Width - (LeftText + RightText),
                                           e.RelativeBounds.Y + sender.ItemHeight - topImage - topText - BottomText -
                                           heigthText)

        TextRenderer.DrawText(e.Graphics, it.TooltipText, sender.font, rectangleText, textColor, Color.Transparent, flags)
    End Sub

    ''' <summary>
    ''' Shared by the library galleries with a 100x100 image. For a 120 px wide item, the image sits
    ''' 10 px in and the text starts at RelativeBounds.Y + 106. A Nothing img leaves only the
    ''' caption drawn.
    ''' </summary>
    Private Sub Gallery_DrawItems(ByVal sender As Object, ByVal e As GalleryDrawItemEventArgs, ByVal img As Image)
        Dim leftImage As Object = 100
        Dim topImage As Object = 100
        Dim LeftText = 5
        Dim RightText = 5
        Dim topText = 3
        Dim BottomText = 3
        Dim heigthText = 3
        Dim flags As TextFormatFlags = TextFormatFlags.HorizontalCenter Or TextFormatFlags.WordBreak
        Dim it As GalleryItem = e.Item

        If img IsNot Nothing Then
            e.Graphics.DrawImage(img, e.Bounds.X + CInt((e.Bounds.Width - leftImage) / 2),
                                 e.Bounds.Y + topText, leftImage, topImage)
        End If

        Dim rectangleText As New Rectangle(e.RelativeBounds.X + LeftText, e.RelativeBounds.Y +
                                                                          topImage + topText + BottomText,
                                           e.RelativeBounds.Width - (LeftText + RightText),
                                           e.RelativeBounds.Y + sender.ItemHeight - topImage - topText - BottomText -
                                           heigthText)

        TextRenderer.DrawText(e.Graphics, it.TooltipText, sender.font, rectangleText, Color.Black, Color.Transparent,
                              flags)
    End Sub

    ''' <summary>
    ''' The thumbnail file is reloaded on every paint of the item, and the image is disposed in
    ''' Finally so the file is released even if drawing throws.
    ''' </summary>
    Private Sub GalleryImages_DrawItem(ByVal sender As Object, ByVal e As GalleryDrawItemEventArgs) _
        Handles GalleryImages.DrawItem
        Dim it As GalleryItem = e.Item
        Dim data As ClassLibraries.LibImage = CType(it.Data, ClassLibraries.LibImage)
        Dim img As Image
        ' Blocks the UI thread until queued finalizers have run, before the file is opened again.
        GC.WaitForPendingFinalizers()

        ' Image.FromFile throws if the thumbnail is missing or unreadable. That happens before the
        ' Try, so nothing needs disposing in that case.
        img = Image.FromFile(data.Thumbnail)

        Try
            Gallery_DrawItems(sender, e, img)
        Finally
            img.Dispose()
        End Try
        img = Nothing
    End Sub

    ''' <summary>
    ''' Identical to the images gallery, except that the item data is a LibAnim.
    ''' </summary>
    Private Sub GalleryVideos_DrawItem(ByVal sender As Object, ByVal e As GalleryDrawItemEventArgs) _
        Handles GalleryVideos.DrawItem
        Dim it As GalleryItem = e.Item
        Dim data As ClassLibraries.LibAnim = CType(it.Data, ClassLibraries.LibAnim)

        Dim img As Image
        GC.WaitForPendingFinalizers()

        img = Image.FromFile(data.Thumbnail)

        Try
            Gallery_DrawItems(sender, e, img)
        Finally
            img.Dispose()
        End Try
        img = Nothing
    End Sub

    ''' <summary>
    ''' Flash and sound items all draw one image held by the form, so it is not disposed here.
    ''' </summary>
    Private Sub GalleryFlashs_DrawItem(ByVal sender As Object, ByVal e As GalleryDrawItemEventArgs) _
        Handles GalleryFlashs.DrawItem
        Gallery_DrawItems(sender, e, m_imgflashs)
    End Sub

    Private Sub GallerySounds_DrawItem(ByVal sender As Object, ByVal e As GalleryDrawItemEventArgs) _
        Handles GallerySounds.DrawItem
        Gallery_DrawItems(sender, e, m_imgsounds)
    End Sub

    ''' <summary>
    ''' Draws the page thumbnail at a fixed 250x250 at (12, 3), but only when the thumbnail file
    ''' exists and CreateThumbnail returns an object. Two caption lines follow: the tooltip and, 15
    ''' px lower, the logical name.
    ''' </summary>
    Private Sub GallerySelectPage_DrawItem(ByVal sender As Object, ByVal e As GalleryDrawItemEventArgs) _
        Handles GallerySelectPage.DrawItem
        Dim widthImage As Object = e.Bounds.Width - 25
        Dim heightImage As Object = e.Bounds.Height - 35
        Dim LeftText = 5
        Dim RightText = 5
        Dim topText = 3
        Dim BottomText = 3
        Dim heigthText = 3
        Dim flags As TextFormatFlags = TextFormatFlags.HorizontalCenter Or TextFormatFlags.WordBreak
        Dim it As GalleryItem = e.Item
        Dim data As ClassPages.PageInfo = CType(it.Data, ClassPages.PageInfo)

        If System.IO.File.Exists(data.m_thumbnail) Then
            Dim thumb As LMUtilRes9.CBmp = data.CreateThumbnail()
            If thumb IsNot Nothing Then
                thumb.Draw(e.Graphics, e.Bounds.X + 12, e.Bounds.Y + 3, 250, 250)
            End If
        End If


        ' The caption top is derived from Bounds.Height. With Height 300, heightImage is 265 and
        ' the tooltip rectangle starts at RelativeBounds.Y + 265 + 6 - 15 = Y + 256.
        Dim rectangleText As New Rectangle(e.RelativeBounds.X + LeftText,
                                           e.RelativeBounds.Y + heightImage + topText + BottomText - 15,
                                           e.RelativeBounds.Width - (LeftText + RightText),
                                           e.RelativeBounds.Y + sender.ItemHeight - heightImage - topText - BottomText -
                                           heigthText)

        TextRenderer.DrawText(e.Graphics, it.TooltipText, sender.font, rectangleText, Color.Black, Color.Transparent,
                              flags)


        ' Same rectangle without the -15, so with Height 300 the logical name starts at Y + 271,
        ' below the tooltip text.
        rectangleText = New Rectangle(e.RelativeBounds.X + LeftText,
                                      e.RelativeBounds.Y + heightImage + topText + BottomText,
                                      e.RelativeBounds.Width - (LeftText + RightText),
                                      e.RelativeBounds.Y + sender.ItemHeight - heightImage - topText - BottomText -
                                      heigthText)
        TextRenderer.DrawText(e.Graphics, data.m_logicalname, sender.font, rectangleText, Color.Black,
                              Color.Transparent, flags)
    End Sub

#End Region

#Region "Event Gallery"

    ''' <summary>
    ''' Stopping, unhooking and disposing the timer first makes each Tick one-shot. The item is read
    ''' from m_GalleryItemSelect at tick time, and its Data must be a NavigationBarItem, whose Click
    ''' is raised through InvokeOnClick.
    ''' </summary>
    Private Sub GalleryElementsClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim myTimer As Timer = CType(sender, Timer)
        myTimer.Stop()
        RemoveHandler myTimer.Tick, AddressOf GalleryElementsClick
        myTimer.Dispose()
        myTimer = Nothing

        If m_GalleryItemSelect Is Nothing Then
            Exit Sub
        End If

        Dim it As GalleryItem = CType(m_GalleryItemSelect, GalleryItem)
        Dim item As NavigationBarItem = CType(it.Data, NavigationBarItem)

        InvokeOnClick(item, Nothing)
    End Sub

    ''' <summary>
    ''' The action is deferred 400 ms, with the item kept in the shared field. A second click before
    ''' the tick starts another timer, and both ticks act on whichever item was stored last.
    ''' </summary>
    Private Sub GalleryElements_ItemClick(ByVal sender As Object, ByVal e As GalleryItemClickEventArgs) _
        Handles GalleryElements.ItemClick
        If ActiveMdiChild Is Nothing Then
            Exit Sub
        End If
        m_GalleryItemSelect = e.Item
        Dim myTimer As Timer = New Timer(components)
        myTimer.Interval = 400
        myTimer.Enabled = True
        AddHandler myTimer.Tick, AddressOf GalleryElementsClick
    End Sub

    ''' <summary>
    ''' Runs on the one-shot timer. It adds the clicked library item's Data to the active document's
    ''' page through m_libraries, passing the document's kernel objects and the arguments True, 0,
    ''' 0.
    ''' </summary>
    Private Sub GalleryLibrariesClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim myTimer As Timer = CType(sender, Timer)
        myTimer.Stop()
        RemoveHandler myTimer.Tick, AddressOf GalleryLibrariesClick
        myTimer.Dispose()
        myTimer = Nothing

        If m_GalleryItemSelect Is Nothing Then
            Exit Sub
        End If
        Dim it As GalleryItem = CType(m_GalleryItemSelect, GalleryItem)
        Dim form = CType(ActiveMdiChild, FormDocument)
        If form Is Nothing Then Exit Sub

        Me.m_libraries.AddElemToPage(form.m_kernel, form.m_kernelmanage, it.Data, True, 0, 0)
    End Sub

    ''' <summary>
    ''' One handler serves the images, videos, sounds and flash galleries, since they all defer to
    ''' GalleryLibrariesClick.
    ''' </summary>
    Private Sub GalleryLibraries_ItemClick(ByVal sender As Object, ByVal e As GalleryItemClickEventArgs) _
        Handles GalleryImages.ItemClick, GalleryVideos.ItemClick, GallerySounds.ItemClick, GalleryFlashs.ItemClick
        If ActiveMdiChild Is Nothing Then
            Exit Sub
        End If
        m_GalleryItemSelect = e.Item
        Dim myTimer As Timer = New Timer(components)
        myTimer.Interval = 400
        myTimer.Enabled = True
        AddHandler myTimer.Tick, AddressOf GalleryLibrariesClick
    End Sub

    ''' <summary>
    ''' Unlike the other tick handlers, this one reads the gallery's current SelectedItem rather
    ''' than a stored field.
    ''' </summary>
    Private Sub GalleryPaletteClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim myTimer As Timer = CType(sender, Timer)
        myTimer.Stop()
        RemoveHandler myTimer.Tick, AddressOf GalleryPaletteClick
        myTimer.Dispose()
        myTimer = Nothing

        If GalleryPalette.SelectedItem Is Nothing Then
            Exit Sub
        End If
        Dim it As GalleryItem = GalleryPalette.SelectedItem
        Dim colors As ClassPalettes.PaletteStyle = CType(it.Data, ClassPalettes.PaletteStyle)
        Dim form = CType(ActiveMdiChild, FormDocument)
        If form Is Nothing Then Exit Sub
        Dim kernel As CLMKernel = form.m_kernel

        ' Called once before any mask colour changes, so the whole palette change is bracketed by
        ' this single call.
        kernel.PushUndoPalette(False)

        ' Writes exactly ten mask slots, indices 0 to 9, so every PaletteStyle array (r, g, b, t,
        ' colorName) must hold at least ten entries or this throws.
        For i As Integer = 0 To 9
            kernel.SetMaskColorAt(i, colors.r(i), colors.g(i), colors.b(i), colors.t(i), colors.colorName(i))
        Next
        ' Objects are regenerated once after all ten colours are set, not per colour. The object
        ' tree then refreshes every item thumbnail.
        kernel.RegenerateObjects()

        Me.m_FormBarListElements.UcObjectTree1.RefreshVisibleNodes(UCObjectTree.ThumbnailRefreshOptions.AllItems, False)
    End Sub

    ''' <summary>
    ''' Code that sets the selected palette raises m_setpaletteindexmanually first. This handler
    ''' then returns without starting a timer, so only user picks apply a palette.
    ''' </summary>
    Private Sub GalleryPalette_SelectedItemChanged(ByVal sender As Object, ByVal e As GallerySelectedItemChangedEventArgs) _
        Handles GalleryPalette.SelectedItemChanged
        If ActiveMdiChild Is Nothing Then
            Exit Sub
        End If
        If m_setpaletteindexmanually Then
            Exit Sub
        End If

        Dim myTimer As Timer = New Timer(components)
        myTimer.Interval = 400
        myTimer.Enabled = True
        AddHandler myTimer.Tick, AddressOf GalleryPaletteClick
    End Sub

    ''' <summary>
    ''' The popup is hidden before the Nothing check, so it closes even when the selection is
    ''' cleared. Switching uses the page's m_physiquename.
    ''' </summary>
    Private Sub GallerySelectPage_SelectedItemChanged(ByVal sender As Object, ByVal e As GallerySelectedItemChangedEventArgs) _
        Handles GallerySelectPage.SelectedItemChanged
        If ActiveMdiChild Is Nothing Then
            Exit Sub
        End If
        GallerySelectPage.Popup.Hide(False)

        If GallerySelectPage.SelectedItem Is Nothing Then
            Exit Sub
        End If
        Dim it As GalleryItem = GallerySelectPage.SelectedItem
        Dim PageInfo As ClassPages.PageInfo = CType(it.Data, ClassPages.PageInfo)
        SwitchToPage(PageInfo.m_physiquename)
    End Sub

#End Region

    ''' <summary>
    ''' Returns Nothing when the file is missing. Otherwise it returns a new 250x250 bitmap that the
    ''' caller must dispose.
    ''' </summary>
    Public Function CreatePageThumbnailForRib(ByVal filename As String) As Image
        Dim thumbnail As LMUtilRes9.CBmp
        Dim img As Image
        If Not File.Exists(filename) Then Return Nothing
        thumbnail = New LMUtilRes9.CBmp(filename)
        Dim _Graphics As Graphics

        GC.WaitForPendingFinalizers()

        ' A fresh 32bpp ARGB bitmap starts fully transparent, so areas the best-fit drawing leaves
        ' uncovered stay transparent.
        img = New Bitmap(250, 250, Imaging.PixelFormat.Format32bppArgb)
        _Graphics = Graphics.FromImage(img)

        thumbnail.DrawBestFit(_Graphics, 0, 0, 250, 250)
        _Graphics.Dispose()

        ' The CBmp is cleared once its content has been copied into img, because only the returned
        ' bitmap is needed afterwards.
        thumbnail.Clear()
        thumbnail = Nothing

        Return img
    End Function

End Class
