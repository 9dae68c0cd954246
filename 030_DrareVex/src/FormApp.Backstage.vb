' Backstage and start-screen handlers for the main MDI form. They turn link clicks in the embedded
' browser into external URLs and add a page header or footer to the active document. They build
' the Recent and Browse project lists, each item a 255x255 rounded-card thumbnail drawn from the
' project's first-page image. They also create new projects and pages and close or save the active
' document. The Recent list, the Browse list and the double-click handlers all funnel into
' ribButOpenOK_Click, which reads the project path from the selected item's Tag.
Imports System.Text
Imports RalreRel
Imports LMHypKernelWrp9
Imports LMWebCreatorPageRes9
Imports LMHypPageWRP9
Imports LMHypTxtWRP9
Imports LMUtilCOM9
Imports LMHypAppWRP9
Imports System.Timers
Imports LMUtilRes9
Imports RalreRel.ClassLocalizeProject
Imports GALLETO
Imports System.Drawing.Drawing2D
Imports System.ComponentModel

Partial Public Class FormApp
    Inherits System.Windows.Forms.Form

#Region " Variables membres "

#End Region

#Region "Browser"

    ''' <summary>
    ''' Every navigation is cancelled; the URL fragment alone picks an action. The language code is
    ''' "fr" only when m_lang starts with "fr", and "en" otherwise. m_lang must hold at least two
    ''' characters or Substring throws.
    ''' </summary>
    Private Sub m_webView_Navigating(ByVal sender As Object, ByVal e As WebBrowserNavigatingEventArgs) Handles m_webView.Navigating
        e.Cancel = True
        Dim lang As String = m_lang.Substring(0, 2)
        Dim langCode As String = "en"
        If (lang = "fr") Then langCode = "fr"

        Select Case (e.Url.Fragment())
            Case "#WHYWC"
                Dim l_url As String
                ' The mobile variant gets its own "-mc" page. The same test is used for #FAQ.
                If (m_bidonkernel.isjQueryMobileVersion()) Then
                    l_url = "http://www.webtools.example/" + langCode + "/top10-mc"
                Else
                    l_url = "http://www.webtools.example/" + langCode + "/top10"
                End If
                FireURL(l_url)
            Case "#ALLPRODUCTS"
                FireURL("http://www.webtools.example/" + langCode)
            Case "#FAQ"
                Dim l_url As String
                If (m_bidonkernel.isjQueryMobileVersion()) Then
                    l_url = "http://www.webtools.example/" + langCode + "/faq-mc"
                Else
                    l_url = "http://www.webtools.example/" + langCode + "/faq"
                End If
                FireURL(l_url)
            Case "#BUYNOW"
                ' The base purchase URL comes from resources and is extended with query
                ' parameters. So the resource string must already contain a '?' query part for the
                ' '&' separators to form a valid URL.
                Dim l_url As String = m_ResManApp.GetString("RES_BUYNOW")
                l_url += "&batch=" & m_licence.GetBatchNumber()
                Dim countryCode As String = "us"
                If (m_lang.Substring(0, 2) = "fr") Then countryCode = "fr"

                l_url += "&countrycode=" + countryCode + "&coupon=LANCEMENTMC30&utm_source=demo&utm_medium=demobar"
                FireURL(l_url)
            ' The fragment only hides the panel; no URL is opened.
            Case "#CLOSE"
                Panel6.Visible = False
        End Select
    End Sub

#End Region

#Region "New header/footer"

    ''' <summary>
    ''' A header is added only when the document reports a header count other than 1. The footer
    ''' handler below mirrors this using the footer count.
    ''' </summary>
    Private Sub ribObjHeader_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribObjHeader.Click
        Dim doc As FormDocument = ActiveMdiChild
        Dim nbh, nbf As Integer
        doc.m_kernel.GetHeaderFooterCount(nbh, nbf)
        If (nbh = 1) Then
            MessageBox.Show(Me, Me.m_ResManString.GetString("RES_HEADER_ALREADY_EXIST"), "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            Dim l_strArray(0) As String
            l_strArray(0) = "Page"
            ' The selection list is set to "Page" before adding, so the new header object is
            ' created under the page.
            doc.m_kernel.SetListNameSelect(l_strArray)
            ' The name returned for the created object is stored in the form's Name property and
            ' then registered in the element list bar.
            Me.Name = doc.m_kernel.AddObjectNoDlgDim0("LMHeader")
            m_FormBarListElements.AddElement(Me.Name)
        End If
    End Sub

    Private Sub ribObjFooter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribObjFooter.Click
        Dim doc As FormDocument = ActiveMdiChild
        Dim nbh, nbf As Integer
        doc.m_kernel.GetHeaderFooterCount(nbh, nbf)
        If (nbf = 1) Then
            MessageBox.Show(Me, Me.m_ResManString.GetString("RES_FOOTER_ALREADY_EXIST"), "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else

            Dim l_strArray(0) As String
            l_strArray(0) = "Page"
            doc.m_kernel.SetListNameSelect(l_strArray)
            Me.Name = doc.m_kernel.AddObjectNoDlgDim0("LMFooter")
            m_FormBarListElements.AddElement(Me.Name)
        End If
    End Sub

#End Region

#Region "RecentProject"

    ''' <summary>
    ''' Rebuilds the Recent list from the preference history, dropping entries whose file no longer
    ''' exists. The item list and image list are cleared together so that item image indexes stay
    ''' aligned.
    ''' </summary>
    Private Sub UpdateListViewRecent()
        Dim application As System.IO.FileInfo = New System.IO.FileInfo(System.Windows.Forms.Application.ExecutablePath)

        Dim appPath As String = application.Directory.FullName + "\"
        ListViewRecent.Items.Clear()
        Me.ImageListRecent.Images.Clear()
        ListViewRecent.BeginUpdate()
        Dim i As Integer = 0
        Dim prjNotfound As Boolean = False
        ' i advances only for existing files. After a missing entry is removed, the same index is
        ' read again, so the loop relies on RemoveHistoryFile shrinking the count and shifting
        ' later entries down.
        While (i < m_preference.GetNbHistoryFiles())
            Dim curF As String = m_preference.GetHistoryFile(i)
            Dim fileInfo As System.IO.FileInfo = New System.IO.FileInfo(curF)
            If (Not System.IO.File.Exists(curF)) Then
                m_preference.RemoveHistoryFile(curF)
                prjNotfound = True
            Else

                Dim cbmp As CBmp
                ' Any failure while locating or loading the thumbnail, including an unreadable
                ' project file, falls back to the bundled notfound.bmp.
                Try
                    Dim thumbnail As String = GetThumbnailFilename(curF)
                    If (thumbnail <> "") Then
                        cbmp = New CBmp(thumbnail)
                    Else
                        cbmp = New CBmp(appPath + "Lib\Materials\Projects\notfound.bmp")
                    End If
                Catch ex As Exception
                    cbmp = New CBmp(appPath + "Lib\Materials\Projects\notfound.bmp")
                End Try

                System.GC.WaitForPendingFinalizers()
                ' Each card is 255x255. The picture is fitted into 235x235 and drawn 10 px in from
                ' the fit rectangle's origin, leaving a 10 px margin (235 + 2*10 = 255). The
                ' rounded outline spans 0..254 so the 1 px pen stays inside the bitmap.
                Dim bi As Bitmap = New Bitmap(255, 255, Imaging.PixelFormat.Format32bppArgb)
                Dim R As Rectangle
                cbmp.GetBmpBestFitRect(235, 235, R)
                Dim g As Graphics = Graphics.FromImage(bi)

                Dim path As GraphicsPath = New GraphicsPath()
                AddRoundRect(path, 0, 0, 254, 254, 15)
                Using br As New SolidBrush(Color.FromArgb(239, 246, 253))
                    g.FillPath(br, path)
                End Using
                Using pn As New Pen(Color.FromArgb(139, 160, 188))
                    g.DrawPath(pn, path)
                End Using
                ' Drawing errors are swallowed, so a bad image still yields a card showing only
                ' the empty rounded frame.
                Try
                    If (cbmp.Active()) Then
                        cbmp.Draw(g, R.X + 10, R.Y + 10, R.Width, R.Height)
                    End If
                Catch
                End Try
                g.Dispose()
                path.Dispose()

                Me.ImageListRecent.Images.Add(bi)
                ' The display text is the file name without its extension, for example
                ' "MySite.lwc" gives "MySite". The full path goes in Tag for opening.
                Dim item As ListViewItem = ListViewRecent.Items.Add(fileInfo.Name.Substring(0, fileInfo.Name.Length - fileInfo.Extension.Length))
                item.ToolTipText = fileInfo.FullName
                item.Tag = curF
                ' The image was just appended, so Count - 1 is its index.
                item.ImageIndex = Me.ImageListRecent.Images.Count - 1
                i = i + 1
            End If
        End While
        ListViewRecent.EndUpdate()
        ' Preferences are written only when at least one stale entry was removed.
        If (prjNotfound) Then
            m_preference.Save()
        End If
        ' Selecting the first item lets the Open button become enabled right away through
        ' CheckOpenProjectButtonState.
        If ListViewRecent.Items.Count > 0 Then
            ListViewRecent.Items.Item(0).Selected = True

        End If
        CheckOpenProjectButtonState()
    End Sub

    ''' <summary>
    ''' Builds a closed rounded rectangle clockwise from the top edge, with arcs of diameter
    ''' radius*2 at each corner. Consecutive segments in one figure are joined by GraphicsPath, so
    ''' small gaps between a line end and the next arc start are bridged. With radius 0 the arcs are
    ''' skipped and the four lines form a plain rectangle. Values are converted with CInt, so
    ''' fractional inputs are rounded.
    ''' </summary>
    Sub AddRoundRect(ByVal gp As GraphicsPath, ByVal X As Double, ByVal Y As Double, ByVal width As Double, ByVal height As Double, ByVal radius As Double)

        gp.AddLine(CInt(X + radius), CInt(Y), CInt(X + width - (radius * 2)), CInt(Y))
        If radius > 0 Then
            ' Top-right corner: sweeps from 270 degrees (top) through 90 degrees to the right
            ' side. For the cards (0, 0, 254, 254, 15), its bounding box is (224, 0, 30, 30).
            gp.AddArc(CInt(X + width - (radius * 2)), CInt(Y), CInt(radius * 2), CInt(radius * 2), 270, 90)
        End If
        gp.AddLine(CInt(X + width), CInt(Y + radius), CInt(X + width), CInt(Y + height - (radius * 2)))
        If radius > 0 Then
            gp.AddArc(CInt(X + width - (radius * 2)), CInt(Y + height - (radius * 2)), CInt(radius * 2), CInt(radius * 2), 0, 90)
        End If
        gp.AddLine(CInt(X + width - (radius * 2)), CInt(Y + height), CInt(X + radius), CInt(Y + height))
        If radius > 0 Then
            gp.AddArc(CInt(X), CInt(Y + height - (radius * 2)), CInt(radius * 2), CInt(radius * 2), 90, 90)
        End If
        gp.AddLine(CInt(X), CInt(Y + height - (radius * 2)), CInt(X), CInt(Y + radius))
        If radius > 0 Then
            gp.AddArc(CInt(X), CInt(Y), CInt(radius * 2), CInt(radius * 2), 180, 90)
        End If
        gp.CloseFigure()

    End Sub

    ''' <summary>
    ''' Finds a preview image for a project. The project's first page is resolved relative to the
    ''' project folder, and "~tn_&lt;page&gt;.png" then "~tn_&lt;page&gt;.gif" is looked for beside
    ''' that page. The result is "" when none exists. For example, a first page "pages\index.html"
    ''' gives "&lt;projectdir&gt;\pages\~tn_index.png".
    ''' </summary>
    Function GetThumbnailFilename(ByVal prj As String) As String
        Dim projfile As System.IO.FileInfo = New System.IO.FileInfo(prj)
        Dim projdirname As String = projfile.DirectoryName
        Dim pagename As String = GetPageName(prj)
        ' GetPageName can also return Nothing when no marker is found. VB string comparison treats
        ' Nothing as equal to "", so that case returns "" as well.
        If pagename = "" Then
            Return ""
        Else
            pagename = util.FileToAbsolutePath(projdirname & "\", pagename)
            projfile = New System.IO.FileInfo(pagename)
            ' Strips the extension: Mid is 1-based, so it keeps the first Len(name) - Len(ext)
            ' characters.
            pagename = Mid(projfile.Name, 1, Len(projfile.Name) - Len(projfile.Extension))
            Dim l_thumbnail As String = projfile.DirectoryName + "\~tn_" + pagename + ".png"
            If (IO.File.Exists(l_thumbnail)) Then
                Return l_thumbnail
            Else
                l_thumbnail = projfile.DirectoryName + "\~tn_" + pagename + ".gif"
                If (IO.File.Exists(l_thumbnail)) Then
                    Return l_thumbnail
                Else
                    Return ""
                End If


            End If
        End If
    End Function

    ''' <summary>
    ''' Reads the first page reference out of a project file. The StreamReader is opened outside the
    ''' Try blocks, so a missing or locked file throws to the caller, which falls back to the
    ''' default thumbnail.
    ''' </summary>
    Private Function GetPageName(ByVal projectname As String) As String
        Dim reader As System.IO.StreamReader = New System.IO.StreamReader(projectname, System.Text.Encoding.UTF8)
        ' .xsc projects store the page on a line containing "FirstNode=". Other project files put
        ' it on the line that follows "GENERAL {".
        If (projectname.EndsWith(".xsc")) Then
            Try
                While (Not reader.EndOfStream())
                    Dim s As String = reader.ReadLine().Trim()
                    Dim l_int As Object = InStr(s, "FirstNode=")
                    If (l_int > 0) Then
                        ' InStr is 1-based and "FirstNode=" is 10 characters long, so l_int + 10
                        ' is the first character after the marker.
                        Dim b As Object = Mid(s, l_int + 10)
                        reader.Close()
                        Return b
                    End If

                End While
                ' Reaching the end without the marker leaves the function without a Return, so the
                ' result is Nothing.
                reader.Close()
            Catch ex As Exception
                reader.Close()
                Return ""
            End Try
        Else
            Try
                While (Not reader.EndOfStream())
                    Dim s As String = reader.ReadLine().Trim()
                    If (s = "GENERAL {") Then
                        ' The line after the section header is taken as the page name, trimmed.
                        Dim s2 As Object = reader.ReadLine().Trim()
                        reader.Close()
                        Return s2
                    End If
                End While
                reader.Close()
            Catch ex As Exception
                reader.Close()
                Return ""
            End Try
        End If
    End Function

    Private Sub ListViewRecent_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewRecent.DoubleClick
        ribButOpenOK_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' The tooltip is changed only when its text differs from the hovered item's path, or is
    ''' cleared when no item is under the cursor. This avoids calling SetToolTip on every mouse
    ''' move.
    ''' </summary>
    Private Sub ListViewRecent_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListViewRecent.MouseMove
        Dim item As ListViewItem = ListViewRecent.GetItemAt(e.X, e.Y)
        If (item Is Nothing) Then
            If (ToolTip1.GetToolTip(ListViewRecent) <> "") Then
                ToolTip1.SetToolTip(ListViewRecent, "")
            End If
        Else
            If (ToolTip1.GetToolTip(ListViewRecent) <> item.ToolTipText) Then
                ToolTip1.SetToolTip(ListViewRecent, item.ToolTipText)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the project selected on whichever tab is active. The double-click handlers call this
    ''' with Nothing arguments, which it never reads. If nothing is selected, only the cursor and
    ''' refresh steps run.
    ''' </summary>
    Private Sub ribButOpenOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribButOpenOK.Click
        Me.ribFormApp.Cursor = Cursors.WaitCursor
        Dim selectedItem As ListViewItem
        If (Me.ribTabControlOpen.SelectedTabPage Is ribTabPageRecent) Then
            If ListViewRecent.SelectedItems.Count > 0 Then
                selectedItem = ListViewRecent.SelectedItems.Item(0)
            End If
        Else
            If ListView1.SelectedItems.Count > 0 Then
                selectedItem = ListView1.SelectedItems.Item(0)
            End If
        End If
        If (Not selectedItem Is Nothing) Then
            ' Tag holds the full project path set when the list was built.
            OpenDocument(selectedItem.Tag, True)
        End If
        ' The backstage is hidden only when a document actually opened, so a failed open leaves
        ' the user on the start screen.
        If (Not Me.ActiveMdiChild Is Nothing) Then
            Me.ribFormApp.BackstageViewVisible = False
        End If
        Me.ribFormApp.Cursor = Cursors.Default
        Me.Refresh()
    End Sub

#End Region

#Region "Project Browser"
    ''' <summary>
    ''' Runs when the Browse tab is entered. The explorer is initialised for the current variant and
    ''' pointed at the project folder.
    ''' </summary>
    Private Sub ribTabPageBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribTabPageBrowse.Enter
        Dim initialdir As String
        ' When a stored project path is returned, the localized project subfolder is appended and
        ' written back. That updated path becomes the start folder for the file dialogs as well.
        If m_bidonkernel.GetOpenFileInitialDirectory("Path_Projects", initialdir) <> 0 _
        Then
            initialdir += "\" + m_ResManApp.GetString("RES_PROJECTDIRECTORY") + "\"
            m_bidonkernel.SetOpenFileInitialDirectory("Path_Projects", initialdir)
        End If
        Me.Cursor = Cursors.WaitCursor
        UcExplorerBrowser1.Init(m_bidonkernel.isjQueryMobileVersion())
        UcExplorerBrowser1.SetPath(initialdir)
        Me.Cursor = Cursors.Default


    End Sub

    ''' <summary>
    ''' Rebuilds the Browse thumbnails for the projects the explorer reports in the chosen folder.
    ''' The list is cleared before the Nothing check, so deselecting a folder leaves an empty list.
    ''' </summary>
    Private Sub UcExplorerBrowser1_SelectionChanged(ByVal newFolder As String) Handles UcExplorerBrowser1.SelectionChanged
        CheckOpenProjectButtonState()
        ListView1.Items.Clear()
        Me.ImageListBrowse.Images.Clear()
        If (newFolder Is Nothing) Then
            Return
        End If
        Me.Cursor = Cursors.WaitCursor
        Dim application As System.IO.FileInfo = New System.IO.FileInfo(System.Windows.Forms.Application.ExecutablePath)

        Dim appPath As String = application.Directory.FullName + "\"
        For Each projFile As String In UcExplorerBrowser1.GetProjects()
            Dim cbmp As CBmp
            Try

                Dim thumbnail As String = GetThumbnailFilename(projFile)
                If (thumbnail <> "") Then
                    cbmp = New CBmp(thumbnail)
                Else
                    cbmp = New CBmp(appPath + "Lib\Materials\Projects\notfound.bmp")
                End If
            Catch ex As Exception
                cbmp = New CBmp(appPath + "Lib\Materials\Projects\notfound.bmp")
            End Try

            ' Thumbnail cards use the same 255x255 layout as the Recent list: a 235x235 fitted
            ' image inside a 10 px margin.
            System.GC.WaitForPendingFinalizers()
            Dim bi As Bitmap = New Bitmap(255, 255, Imaging.PixelFormat.Format32bppArgb)

            Dim R As Rectangle
            cbmp.GetBmpBestFitRect(235, 235, R)
            Dim g As Graphics = Graphics.FromImage(bi)
            Dim path As GraphicsPath = New GraphicsPath()
            AddRoundRect(path, 0, 0, 254, 254, 15)
            Using br As New SolidBrush(Color.FromArgb(239, 246, 253))
                g.FillPath(br, path)
            End Using
            Using pn As New Pen(Color.FromArgb(139, 160, 188))
                g.DrawPath(pn, path)
            End Using

            Try
                If (cbmp.Active()) Then
                    cbmp.Draw(g, R.X + 10, R.Y + 10, R.Width, R.Height)
                End If
            Catch
            End Try
            g.Dispose()
            path.Dispose()

            Me.ImageListBrowse.Images.Add(bi)
            Dim fileInfo As System.IO.FileInfo = New System.IO.FileInfo(projFile)
            Dim item As ListViewItem = ListView1.Items.Add(fileInfo.Name.Substring(0, fileInfo.Name.Length - fileInfo.Extension.Length))
            item.ToolTipText = fileInfo.FullName
            item.Tag = projFile
            item.ImageIndex = Me.ImageListBrowse.Images.Count - 1
        Next
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        ribButOpenOK_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' The Open button is enabled only when the active tab's list has a selection. Refresh is shown
    ''' only on the Browse tab.
    ''' </summary>
    Private Sub CheckOpenProjectButtonState()
        If (Me.ribTabControlOpen.SelectedTabPage Is ribTabPageBrowse) Then
            ribButOpenOK.Enabled = ListView1.SelectedItems.Count > 0
            ribButRefresh.Visible = True
        Else
            ribButOpenOK.Enabled = ListViewRecent.SelectedItems.Count > 0
            ribButRefresh.Visible = False
        End If
    End Sub

    Private Sub ListView1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView1.MouseMove
        Dim item As ListViewItem = ListView1.GetItemAt(e.X, e.Y)
        If (item Is Nothing) Then
            If (ToolTip1.GetToolTip(ListView1) <> "") Then
                ToolTip1.SetToolTip(ListView1, "")
            End If
        Else
            If (ToolTip1.GetToolTip(ListView1) <> item.ToolTipText) Then
                ToolTip1.SetToolTip(ListView1, item.ToolTipText)
            End If
        End If
    End Sub

#End Region

#Region "New projet, page ..."

    ''' <summary>
    ''' Creates a project through a hidden temporary document loaded from the bundled template, .lmc
    ''' for the mobile variant and .lwc otherwise. The temporary document is always cleaned up, and
    ''' the new project is then opened as a normal document.
    ''' </summary>
    Private Sub ribFileNewProject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribFileNewProject.Click, ribFileNewProject2.Click
        Dim lic As Boolean
        Dim projectname As String = ""

        ' lic records whether the licence check returned something other than 1.
        If (m_licence.IsValid(LM_LMOPTION.LMOPTION_NONE) <> 1) Then
            lic = True
        Else
            lic = False
        End If
        ' Get Project Directory
        Dim proj As FormDocument
        proj = New FormDocument(Me, -1)
        proj.SetPreference(m_preference)
        proj.Visible = False
        Dim application As System.IO.FileInfo = New System.IO.FileInfo(System.Windows.Forms.Application.ExecutablePath)
        If m_bidonkernel.isjQueryMobileVersion() Then
            proj.LoadFile(application.Directory.FullName + "\Lib\Materials\Projects\Project.lmc", "")
        Else
            proj.LoadFile(application.Directory.FullName + "\Lib\Materials\Projects\Project.lwc", "")
        End If
        Dim initialdir As String
        If (m_bidonkernel.GetOpenFileInitialDirectory("Path_Projects", initialdir) <> 0) Then
            initialdir = initialdir + "\" + Me.m_ResManApp.GetString("RES_PROJECTDIRECTORY") + "\"
            m_bidonkernel.SetOpenFileInitialDirectory("Path_Projects", initialdir)
        End If

        ' CreateNewProject returns whether a project file was created. When it was, that file is
        ' reloaded, set to HTML generation with left alignment, and saved before being opened.
        Dim projectCreated = proj.CreateNewProject()
        ' copy from new
        If (projectCreated = True) Then
            ' Read Project xml file              
            Me.ribFormApp.Cursor = Cursors.WaitCursor

            projectname = proj.m_project.Filename
            proj.m_project.LoadFile(projectname)
            proj.m_project.GenPag = LM_GENTYPE.LM_GENHTML
            proj.m_project.projectAlignment = LM_ALIGNTYPE.LM_ALIGNLEFT
            proj.m_project.Save()
        End If

        m_FormBarListElements.UcObjectTree1.ClearAll()

        ' The temporary form is torn down whether or not a project was created, before the early
        ' exit.
        proj.CleanAll()
        proj.Close()
        proj.Dispose()
        proj = Nothing
        ' A Boolean False compares equal to 0 here, so a cancelled creation exits without opening
        ' anything.
        If (projectCreated = 0) Then
            Exit Sub


        End If
        OpenDocument(projectname, False)

        If (Not Me.ActiveMdiChild Is Nothing) Then
            Me.ribFormApp.BackstageViewVisible = False
        End If
        Me.ribFormApp.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Adds a page from the page library to the active document. Nothing happens without an active
    ''' document, or when IsSave returns 0.
    ''' </summary>
    Private Sub ribFileNewPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonNewPage.Click, ribObjPage.Click, ribFileNewPage2.Click, C1CmdNewPage.Click
        If (Me.ActiveMdiChild Is Nothing) Then
            Exit Sub
        End If
        'Create new page
        Dim doc As FormDocument = Me.ActiveMdiChild

        With doc.m_kernel
            If .IsSave() = 0 Then
                Exit Sub
            End If
            .UnSelectAll()

            Dim l_util As New RalreRel.Util()
            Dim pgfil, mobileExt As String
            ' The library dialog fills pgfil with the page file and mobileExt with the web
            ' extension, both by reference. It returns False when the user cancels.
            If l_util.GetNewPageFromLibrairie(Me, _
                doc.m_kernel, pgfil, mobileExt) Then
                ribFormApp.Cursor = Cursors.WaitCursor
                ' In the non-Pro build, the page file and every *.MNU file in its folder are
                ' localized from the first two letters of m_lang. A code outside the six listed
                ' leaves l_lang at its default enum value.
                If (g_isPro = False) Then
                    Dim l_locpag As New RalreRel.ClassLocalizeProject()
                    Dim langstr As String = m_lang.Substring(0, 2).ToUpper()
                    Dim l_lang As LM_LANG
                    If langstr = "EN" Then
                        l_lang = LM_LANG.LM_ENGLISH
                    ElseIf langstr = "FR" Then
                        l_lang = LM_LANG.LM_FRENCH
                    ElseIf langstr = "ES" Then
                        l_lang = LM_LANG.LM_SPANISH
                    ElseIf langstr = "DE" Then
                        l_lang = LM_LANG.LM_GERMAN
                    ElseIf langstr = "NL" Then
                        l_lang = LM_LANG.LM_DUTCH
                    ElseIf langstr = "VI" Then
                        l_lang = LM_LANG.LM_VIETNAMESE
                    End If
                    l_locpag.LocalizeFile(pgfil, l_lang)
                    Dim fi As System.IO.FileInfo = New System.IO.FileInfo(pgfil)
                    l_locpag.LocalizeBranch(fi.DirectoryName, "*.MNU", l_lang)
                End If

                ' The page is loaded first, and only then is the page object fetched by name to
                ' set its web extension. The result is saved immediately.
                doc.m_document.LoadFile(pgfil)
                Dim pg As CLMPage
                .GetObjectFromName(.GetPageObjectName, pg)
                pg.SetWebExtension(mobileExt)

                .SaveClick()

                If (Not Me.ActiveMdiChild Is Nothing) Then
                    Me.ribFormApp.BackstageViewVisible = False
                End If
                Dim l_strArray(0) As String
                l_strArray(0) = "Page"
                ' The selection list is reset to "Page" before the object tree reloads, matching
                ' the header and footer handlers.
                .SetListNameSelect(l_strArray)
                m_FormBarListElements.UcObjectTree1.ReloadAll()
            End If
            l_util = Nothing

        End With
        ' The cursor reset and ribbon update also run when the dialog was cancelled or IsSave
        ' stopped the action.
        Me.ribFormApp.Cursor = Cursors.Default
        UpdateProjectRibbon()
    End Sub

    ''' <summary>
    ''' After closing the active document, the backstage switches to the Open page so the project
    ''' lists are shown.
    ''' </summary>
    Private Sub ribFileClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribFileClose2.Click
        If (Me.ActiveMdiChild Is Nothing) Then
            Exit Sub
        End If
        ' Close Project
        Dim doc As FormDocument = Me.ActiveMdiChild
        doc.Close()
        Me.ribFormApp.BackstageView.CurrentPage = Me.ribFileOpen
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Saves the active document through its kernel and hides the backstage if a document is still
    ''' active. There is no Handles clause, so it runs only when wired elsewhere.
    ''' </summary>
    Private Sub ribFileSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If (Me.ActiveMdiChild Is Nothing) Then
            Exit Sub
        End If
        Dim doc As FormDocument = Me.ActiveMdiChild
        Me.Cursor = Cursors.WaitCursor
        doc.m_kernel.SaveClick()
        If (Not Me.ActiveMdiChild Is Nothing) Then
            Me.ribFormApp.BackstageViewVisible = False
        End If
        Me.Cursor = Cursors.Default
    End Sub

#End Region

#Region " Windows Form Designer generated code "

#End Region

End Class
