' Implements the document window's file drag-and-drop import and the refresh logic that keeps the
' main application window, status bar, property grid and pages list in step with the kernel. FDrop
' chooses a parent object and then sends each dropped file through a fixed chain: project file,
' then the document's own handler, then image, sound and video importers. All of the drop's
' changes sit inside one undo property mark. The remaining methods run on activation, page change,
' selection change or move, and push kernel state (object id, size, selection, page title) out to
' the hosting form and its panels.
Imports System.IO
Imports System.Windows.Forms
Imports LMHypAppWRP9
Imports LMHypKernelWrp9
Imports RalreRel
Imports MagicLibrary
Imports KernManage


Partial Public Class FormDocument
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Imports dropped files at point (mx, my). When parentfromselection is True the parent comes
    ''' from the current selection, and otherwise from the element under the drop point. Every file
    ''' is handled inside one undo mark. The markopen flag and the Finally block together close that
    ''' mark exactly once, whether the loop ends normally, an import exits early, or an exception is
    ''' thrown.
    ''' </summary>
    Private Sub FDrop(ByRef filenames() As String, ByVal mx As Integer, ByVal my As Integer, ByVal parentfromselection As Boolean)
        Dim markopen As Boolean = False
        Try


            If filenames Is Nothing Then Exit Sub


            ' The mark opens before any object is created, so every object added by this drop is
            ' grouped under it.
            m_kernel.UndoPropertyMarkBegin(False)
            markopen = True
            '''''''''''''''''''''''''''''''''''

            Dim usereject As Boolean = False
            Dim namelems() As String
            Dim parent As CLMObject
            Dim filedropped As String
            Dim i As Object
            Dim p As Integer
            Dim handled As Integer
            Dim manageobj As KernelManageObject.CLMManageObject
            Dim w As Long
            Dim h As Long
            Dim x As Long
            Dim y As Long
            Dim elname As String


            ' A selection is used as the parent only when exactly one element is selected and it
            ' can hold children. Any other case, including no selection or several selected
            ' elements, falls back to the page object.
            If parentfromselection Then
                If m_kernel.GetNSelect = 1 Then
                    m_kernel.GetListNameSelect(namelems)
                    m_kernel.GetObjectFromName(namelems(0), parent)
                    If (parent.IsCanBeParent = False) Then
                        m_kernel.GetObjectFromName(m_kernel.GetPageObjectName, parent)
                    End If
                Else
                    m_kernel.GetObjectFromName(m_kernel.GetPageObjectName, parent)
                End If
            Else
                ' A plain drag-and-drop takes as its parent the element found under the mouse
                ' position.
                elname = m_kernel.LocateElement(mx, my)
                m_kernel.GetObjectFromName(elname, parent)
            End If

            For i = 0 To filenames.Length - 1

                ' Gets the extension after the last dot. For "C:\pics\cat.png", p is 12 and Mid(…,
                ' 13, 3) gives "png". When the name has no dot, p is 0 and the whole name is
                ' returned.
                p = InStrRev(filenames(i), ".")
                filedropped = Mid(filenames(i), p + 1, Len(filenames(i)) - p)
                handled = 0

                If Not filedropped Is Nothing Then
                    filedropped = UCase(filedropped)

                    ' Project files open as documents, not as objects. XSC and LWC are accepted
                    ' only outside the jQuery Mobile edition, and LMC only inside it. Any other
                    ' extension goes on to the import chain below.
                    If (filedropped = "XSC" Or filedropped = "LWC") And Not (m_kernel.isjQueryMobileVersion) Then
                        m_formapp.OpenDocument(filenames(i), False)
                    ElseIf filedropped = "LMC" And m_kernel.isjQueryMobileVersion Then
                        m_formapp.OpenDocument(filenames(i), False)
                    Else

                        ' The document gets the first chance at the file. Any nonzero result
                        ' counts as handled and skips the image, sound and video importers.
                        handled = m_document.DropFile(filenames(i))

                        If handled = 0 Then
                            ' A temporary image object is created only so that it can be asked
                            ' whether it supports this file type.
                            manageobj = New LMImg.OBJImg

                            If manageobj.SupportFileDropped(filenames(i)) Then

                                Dim dest As String
                                Dim iw As Integer
                                Dim ih As Integer
                                ' -1 marks "bitmap size unknown". When it is still -1 after the
                                ' file is loaded, the image falls back to its default width and
                                ' height.
                                iw = -1 : ih = -1
                                Dim hlp As New RalreRel.VBHelpers
                                Dim importimgobj As LMImg.OBJImg
                                Dim objname As Object
                                ' The file is first copied into the project's Images folder, and
                                ' dest receives the copied path. If the copy fails, the undo mark
                                ' is closed here and markopen is cleared, so the Finally block
                                ' does not close it a second time. Files after this one in the
                                ' list are not processed.
                                If hlp.CopyFileSrcToDest(Me, m_kernel, "Images", filenames(i), dest) = False Then
                                    markopen = False
                                    m_kernel.UndoPropertyMarkEnd(False)
                                    Exit Sub
                                End If
                                objname = m_kernel.AddObjectNoDlgDim0("LMIMG")
                                importimgobj = m_kernelmanage.GetManageObjectFromName(m_kernel, objname)
                                If Not importimgobj Is Nothing Then
                                    importimgobj.Filename = dest
                                    ' If the bitmap loaded from dest, its pixel size becomes the
                                    ' object size. For example, a 640×480 image gets w=640 and
                                    ' h=480.
                                    If importimgobj.m_bmp.Active Then
                                        iw = importimgobj.m_bmp.Width
                                        ih = importimgobj.m_bmp.Height
                                    End If

                                    If iw = -1 And ih = -1 Then
                                        importimgobj.GetDefaultWH(w, h)
                                    Else
                                        w = iw
                                        h = ih
                                    End If

                                    ' In both branches the object is placed at the drop point with
                                    ' the computed size. The x and y returned by
                                    ' GetDefaultPosition are replaced by mx and my. The only
                                    ' difference is whether the object is attached to its parent
                                    ' before or after its geometry is set and reflected.
                                    If parentfromselection Then
                                        parent.AddChild(objname)
                                        m_kernel.GetDefaultPosition(x, y, w, h)
                                        importimgobj.m_objectwrp.x = mx
                                        importimgobj.m_objectwrp.y = my
                                        importimgobj.m_objectwrp.w = w
                                        importimgobj.m_objectwrp.h = h
                                        m_kernel.ReflectSizeChange(objname)
                                    Else
                                        m_kernel.GetDefaultPosition(x, y, w, h)
                                        x = mx
                                        y = my
                                        importimgobj.m_objectwrp.x = x
                                        importimgobj.m_objectwrp.y = y
                                        importimgobj.m_objectwrp.w = w
                                        importimgobj.m_objectwrp.h = h
                                        m_kernel.ReflectSizeChange(objname)
                                        parent.AddChild(objname)
                                    End If
                                    Dim dataimg As ClassBasePropertiesObject
                                    dataimg = importimgobj.GetPropertyClass
                                    dataimg.globalizedProps = Nothing


                                    ' Setting handled to 1 stops the sound and video checks for
                                    ' this file and triggers the object tree reload.
                                    handled = 1

                                End If


                            End If 'manageobj.SupportFileDropped(filenames(i)) 
                        End If

                        ' Sound import runs only outside the jQuery Mobile edition. It follows the
                        ' same copy, create, position and attach steps as the image import, but
                        ' copies into the Sounds folder and always uses the default size.
                        If handled = 0 And Not (m_kernel.isjQueryMobileVersion) Then

                            manageobj = New ZalteNo.OBJSnd
                            If manageobj.SupportFileDropped(filenames(i)) Then
                                Dim hlp As New RalreRel.VBHelpers
                                Dim dest As String
                                If hlp.CopyFileSrcToDest(Me, m_kernel, "Sounds", filenames(i), dest) = False Then
                                    markopen = False
                                    m_kernel.UndoPropertyMarkEnd(False)
                                    Exit Sub
                                End If

                                Dim objname As Object
                                objname = m_kernel.AddObjectNoDlgDim0("ZalteNo")
                                Dim importsndobj As ZalteNo.OBJSnd
                                importsndobj = m_kernelmanage.GetManageObjectFromName(m_kernel, objname)
                                If Not (importsndobj Is Nothing) Then
                                    importsndobj.m_filename = dest
                                    importsndobj.GetDefaultWH(w, h)
                                    If parentfromselection Then
                                        parent.AddChild(objname)
                                        m_kernel.GetDefaultPosition(x, y, w, h)
                                        importsndobj.m_objectwrp.x = mx
                                        importsndobj.m_objectwrp.y = my
                                        importsndobj.m_objectwrp.w = w
                                        importsndobj.m_objectwrp.h = h
                                        m_kernel.ReflectSizeChange(objname)
                                    Else
                                        m_kernel.GetDefaultPosition(x, y, w, h)
                                        x = mx
                                        y = my
                                        importsndobj.m_objectwrp.x = x
                                        importsndobj.m_objectwrp.y = y
                                        importsndobj.m_objectwrp.w = w
                                        importsndobj.m_objectwrp.h = h
                                        m_kernel.ReflectSizeChange(objname)
                                        parent.AddChild(objname)

                                    End If

                                    Dim datasnd As ClassBasePropertiesObject
                                    datasnd = importsndobj.GetPropertyClass
                                    datasnd.globalizedProps = Nothing


                                    handled = 1
                                End If

                            End If

                        End If

                        ' Video import is the last importer tried. It copies into the Videos
                        ' folder and is also skipped in the jQuery Mobile edition.
                        If handled = 0 And Not (m_kernel.isjQueryMobileVersion) Then

                            manageobj = New BrisaRo.OBJFlv
                            If manageobj.SupportFileDropped(filenames(i)) Then
                                Dim hlp As New RalreRel.VBHelpers
                                Dim dest As String
                                If Not hlp.CopyFileSrcToDest(Me, m_kernel, "Videos", filenames(i), dest) Then
                                    markopen = False
                                    m_kernel.UndoPropertyMarkEnd(False)
                                    Exit Sub
                                End If

                                Dim objname As Object
                                objname = m_kernel.AddObjectNoDlgDim0("BRISARO")
                                Dim importflvobj As BrisaRo.OBJFlv
                                importflvobj = m_kernelmanage.GetManageObjectFromName(m_kernel, objname)
                                If Not (importflvobj Is Nothing) Then
                                    importflvobj.m_filename = dest
                                    importflvobj.GetDefaultWH(w, h)
                                    If parentfromselection Then
                                        parent.AddChild(objname)
                                        m_kernel.GetDefaultPosition(x, y, w, h)
                                        importflvobj.m_objectwrp.x = mx
                                        importflvobj.m_objectwrp.y = my
                                        importflvobj.m_objectwrp.w = w
                                        importflvobj.m_objectwrp.h = h
                                        m_kernel.ReflectSizeChange(objname)
                                    Else
                                        m_kernel.GetDefaultPosition(x, y, w, h)
                                        x = mx
                                        y = my
                                        importflvobj.m_objectwrp.x = x
                                        importflvobj.m_objectwrp.y = y
                                        importflvobj.m_objectwrp.w = w
                                        importflvobj.m_objectwrp.h = h
                                        m_kernel.ReflectSizeChange(objname)
                                        parent.AddChild(objname)

                                    End If
                                    Dim dataflv As ClassBasePropertiesObject
                                    dataflv = importflvobj.GetPropertyClass
                                    dataflv.globalizedProps = Nothing


                                    handled = 1
                                End If

                            End If

                        End If
                    End If

                    ' handled is an Integer, so any nonzero value counts as True. The element tree
                    ' is reloaded and its tab brought forward once for each imported file.
                    If handled Then
                        m_formapp.m_FormBarListElements.UcObjectTree1.ReloadAll()
                        m_formapp.m_FormBarListElements.ActiveTabElement()
                    End If
                End If
            Next

            ' markopen is cleared before the mark is ended, so the Finally block does not end it
            ' again.
            markopen = False
            m_kernel.UndoPropertyMarkEnd(False)
            '''''''''''''''''''''''''''''''''''
        Finally
            ' An undo mark still open after an exception is closed here.
            If markopen Then m_kernel.UndoPropertyMarkEnd(False)
            ' Focus goes back to the play panel on every exit path.
            Me.panelPlay.Focus()
        End Try
    End Sub

    ''' <summary>
    ''' Re-links the application window to this document whenever the document is activated.
    ''' m_formapp is assigned before the kernel check, so it is set even for a document without a
    ''' kernel. The palette gallery is cleared before it is refilled so that items from a previously
    ''' active document do not remain.
    ''' </summary>
    Private Sub FormDocument_Activated(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim idobj As Integer

        ' ParentForm is assigned straight to m_formapp.
        m_formapp = Me.ParentForm
        If m_kernel Is Nothing Then Exit Sub

        ' The kernel's wrapped object id is passed on to the manager when one exists. OnPageChange
        ' does the same.
        m_kernel.GetObjectWrapped(idobj)

        If Not m_formapp.m_antidoteobjectmgr Is Nothing Then
            m_formapp.m_antidoteobjectmgr.SetKernel(idobj)
        End If

        Me.ManageToolbars()
        m_formapp.GalleryPalette.Items.Clear()
        m_formapp.FillRibPalette()

        Me.UpdateListPages()
        m_formapp.UpdateRibPages()
        Me.panelPlay.Focus()

    End Sub

    Public Sub UpdateListPages()
        Dim p As Integer
        Dim path As String

        ' The pages list is loaded from the project file's folder, e.g. "C:\site\demo.lwc" gives
        ' "C:\site". The project filename must contain a separator (\ or /), or Mid gets a negative length.
        p = Math.Max(InStrRev(m_project.Filename, "\"), InStrRev(m_project.Filename, "/"))
        ' The folder path stops just before the last separator, so it has no trailing slash.
        path = Mid(m_project.Filename, 1, p - 1)
        ' No need to use "Await" operator in order to use waiting cursor
        Me.Cursor = Cursors.WaitCursor
        ' The wait cursor stays up while the pages list loads synchronously on this thread.
        m_folder_pages.LoadPagesList(path)
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Syncs the object tree, property grid, menus and ribbon with the kernel's current selection.
    ''' </summary>
    Public Sub OnElementSelectionChange()
        Dim namelems() As String


        ' Visible tree nodes are refreshed before the selection is read, so the tree matches the
        ' selection before EnsureVisisble is called.
        m_formapp.m_FormBarListElements.UcObjectTree1.RefreshVisibleNodes(UCObjectTree.ThumbnailRefreshOptions.None, True)

        ' namelems is Nothing when nothing is selected. That case is tested below.
        m_kernel.GetListNameSelect(namelems)

        'If there is no selection
        If namelems Is Nothing Then

            ' With no selection, the element panel and both grid selections are cleared, so the
            ' grid shows no stale properties.
            m_formapp.m_UcElement.SwapSelectedObject(Nothing)
            m_formapp.m_UcElement.PropertyGrid.SelectedObject = Nothing
            m_formapp.m_UcElement.PropertyGrid.SelectedObjects = Nothing

        Else
            ' Only the first selected name is scrolled into view and swapped into the element
            ' panel. The grid, however, receives every selected element.
            m_formapp.m_FormBarListElements.UcObjectTree1.EnsureVisisble(namelems(0))

            'First element
            m_formapp.m_UcElement.SwapSelectedObject(namelems(0))

            'Multiselection
            Dim prop(UBound(namelems)) As Object
            Dim i As Integer


            ' Builds one property object per selected name, and each one is initialised with the
            ' kernel and the grid. For three selected elements, UBound is 2 and prop holds three
            ' entries. Assigning them as SelectedObjects lets the grid edit them together.
            For i = 0 To UBound(namelems)
                Dim d As Object
                d = m_formapp.m_FormBarListElements.GetPropertyClass(namelems(i))
                d.Init(m_kernel, m_formapp.m_UcElement.PropertyGrid)
                prop(i) = d

            Next
            m_formapp.m_UcElement.PropertyGrid.SelectedObjects = prop
        End If


        m_formapp.UpdateMenu()

        Me.panelPlay.Focus()

        'Update selected object ComboBox
        m_formapp.ribFormApp.Refresh()


    End Sub


    ''' <summary>
    ''' Rebuilds the main window title and status bar. It handles both "no project open" and
    ''' "project open".
    ''' </summary>
    Public Sub UpdateCaptionTitle()
        Dim ss() As String
        Dim name_project As String
        Dim kern As CLMKernel = Nothing

        ' ss(0) is the product version up to its first dot, so only the leading number is shown in
        ' the title.
        ss = Me.ProductVersion.Split(".")


        ' With no project, the title shows the application name alone. The version is appended
        ' only when a kernel is available (this document's, otherwise FormApp.m_bidonkernel) and
        ' that kernel is not the jQuery Mobile edition. All status bar fields are then blanked.
        If m_project Is Nothing Then
            If Not m_kernel Is Nothing Then
                kern = m_kernel
            ElseIf Not FormApp.m_bidonkernel Is Nothing Then
                kern = FormApp.m_bidonkernel
            End If
            FormApp.Text = FormApp.m_ResManApp.GetString("RES_APPNAME")
            If Not (kern Is Nothing OrElse kern.isjQueryMobileVersion) Then
                FormApp.Text &= " " & ss(0)
            End If


            FormApp.StatusBarProject.Text = ""
            FormApp.StatusBarPageFilename.Text = ""
            FormApp.StatusBarPagename.Text = ""
            FormApp.StatusBarPanelMousePos.Text = ""
            FormApp.StatusBarPanelObjSize.Text = ""
        Else
            Dim f As FileInfo
            f = New FileInfo(m_project.Filename)

            Me.Text = ""

            ' With a project open, the title begins with the project file's name without its
            ' folder, for example "demo.lwc - " followed by the application name.
            FormApp.Text = f.Name & " - " & FormApp.m_ResManApp.GetString("RES_APPNAME")
            If Not m_kernel.isjQueryMobileVersion Then
                FormApp.Text &= " " & ss(0)
            End If

            FormApp.StatusBarProject.Text = m_project.Filename
            ' The status bar shows the current page file relative to the project and the current
            ' page's title.
            FormApp.StatusBarPageFilename.Text = m_kernel.FileToRelatifPath(m_kernel.GetCurrentPageFilename)
            FormApp.StatusBarPagename.Text = m_kernel.GetCurrentTitlePage
        End If
    End Sub

    ''' <summary>
    ''' Resizes the play panel to the kernel's page size and gives the document the same extent.
    ''' </summary>
    Public Sub UpdatePlayerPanel()
        Dim w As Integer
        Dim h As Integer

        m_kernel.GetWH(w, h)

        ' When the size is unchanged, the method returns early, which skips the extent update and
        ' the repaint.
        If panelPlay.ClientSize.Width = w And panelPlay.ClientSize.Height = h Then Exit Sub


        panelPlay.ClientSize = New System.Drawing.Size(w, h)
        ' The document extent always starts at 0,0, so it covers the panel's client area exactly.
        m_document.SetExtent(0, 0, w, h)
        panelPlay.Refresh()
    End Sub

    ''' <summary>
    ''' Runs after the current page changes. It resizes the panel, updates the title, scrolls back
    ''' to the origin and passes the kernel's object id to the manager.
    ''' </summary>
    Private Sub OnPageChange()
        Dim idobj As Integer
        Try
            UpdatePlayerPanel()
            UpdateCaptionTitle()

            ' The form's scroll position is reset so the new page is shown from its top-left
            ' corner.
            Me.AutoScrollPosition = New Point(0, 0)

            Me.m_kernel.GetObjectWrapped(idobj)

            If Not m_formapp.m_antidoteobjectmgr Is Nothing Then
                m_formapp.m_antidoteobjectmgr.SetKernel(idobj)
            End If
        Catch ex As Exception
            ' Any failure here shows the unhandled-exception dialog. Every result except Cancel
            ' terminates the application through End.
            Dim myexcptform As New FormUnhandledException(ex)
            If myexcptform.ShowDialog() <> DialogResult.Cancel Then
                End
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Both location handlers tell the kernel its on-screen position has changed. This one also
    ''' gives focus back to the play panel.
    ''' </summary>
    Private Sub FormDocument_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        If m_kernel Is Nothing Then Exit Sub
        m_kernel.LocationChange()
        Me.panelPlay.Focus()
    End Sub


    Private Sub panelPlay_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles panelPlay.LocationChanged
        If m_kernel Is Nothing Then Exit Sub
        m_kernel.LocationChange()
    End Sub


    ''' <summary>
    ''' Recursively deletes every file whose name starts with "~tn_" in path and all of its
    ''' subfolders.
    ''' </summary>
    Public Function FlushThumbnailPageFiles(ByVal path As String) As Long
        Dim d As DirectoryInfo
        Dim dd() As DirectoryInfo
        Dim f As FileInfo
        Dim dt As FileInfo()


        d = New DirectoryInfo(path)

        dt = d.GetFiles()
        For Each f In dt
            ' A file that cannot be deleted is skipped silently, and the scan continues.
            Try
                If f.Name.StartsWith("~tn_") Then
                    f.Delete()
                End If
            Catch
            End Try
        Next

        dd = d.GetDirectories
        ' The loop variable reuses d. That does not matter, because the subfolder list was already
        ' read into dd.
        For Each d In dd
            FlushThumbnailPageFiles(d.FullName)
        Next
    End Function

End Class
