Imports LMHypKernelWrp9
Imports LMHypAppWRP9
Imports LMHypPageWRP9

''' <summary>
''' Creation of the page editor: its engine document, project and kernel, the wiring of the form's
''' and the kernel's events to the handlers of the other pieces, the new-project wizard and the
''' inserts that the main window forwards here.
''' </summary>
Partial Public Class FormDocument
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' True when the document was opened without a valid licence (FormApp passes IsValid(0) &lt;&gt; 1,
    ''' or -1 for its temporary new-project document).
    ''' </summary>
    Public m_limited As Boolean

    Public Sub New(ByVal formapp As Form, ByVal limited As Boolean)
        MyBase.New()
        InitializeComponent()
        m_formapp = formapp
        m_limited = limited
        m_ResMan = m_formapp.m_ResManString
        m_ResMan2 = m_formapp.m_ResManApp

        ' The document's kernel is set up like the application's base document and draws in
        ' panelPlay. The last argument is the edition (jQuery Mobile) of the base kernel.
        m_document = New CLMDocument
        m_document.Initialise(panelPlay.Handle, m_ResMan2.GetString("RES_APPREGBASEKEY"), m_ResMan.GetString("RES_ENVIRONMENT"), m_ResMan.GetString("RES_CDROM"), Application.ExecutablePath, m_ResMan2.GetString("RES_APPNAME"), m_ResMan2.GetString("RES_COMNAME"), m_ResMan2.GetString("RES_WRPNAME"), m_ResMan.GetString("RES_HELPFILE"), MenuBarEnum.MENUCONTEXTMODE_NORMAL, Math.Abs(CInt(m_formapp.m_bidonkernel.isjQueryMobileVersion())))
        m_document.GetKernel(m_kernel)
        m_project = New CLMProject(m_kernel)
        m_kernelmanage = New KernManage.CKernelManage
        m_folder_pages = New ClassPages

        AddHandler Me.Load, AddressOf FormDocument_Load
        AddHandler Me.Activated, AddressOf FormDocument_Activated
        AddHandler Me.FormClosing, AddressOf FormDocument_FormClosing
        AddHandler Me.FormClosed, AddressOf FormDocument_FormClosed
        AddHandler Me.Closed, AddressOf FormDocument_Closed
        AddHandler Me.LocationChanged, AddressOf FormDocument_LocationChanged
        AddHandler Me.Click, AddressOf FormDocument_Click
        AddHandler Me.GotFocus, AddressOf FormDocument_GotFocus
        AddHandler Me.Scroll, AddressOf Panel1_Scroll
        AddHandler Me.DragOver, AddressOf FormDocument_DragOver
        AddHandler Me.DragLeave, AddressOf FormDocument_DragLeave
        AddHandler Me.DragDrop, AddressOf FormDocument_DragDrop

        AddHandler m_kernel.EventSelectionChanged, AddressOf OnElementSelectionChange
        AddHandler m_kernel.EventPageChanged, AddressOf OnPageChange
        AddHandler m_kernel.EventPageSaved, AddressOf OnPageSave
        AddHandler m_kernel.EventObjectModified, AddressOf OnElementModified
        AddHandler m_kernel.EventObjectMoved, AddressOf OnElementMoved
        AddHandler m_kernel.EventMouseMoved, AddressOf OnKernelMouseMoved
        AddHandler m_kernel.EventPaletteChanged, AddressOf OnPaletteChanged
        AddHandler m_kernel.EventDoubleClick, AddressOf KernelDoubleClick
        AddHandler m_kernel.EventTextToolBarMustRefresh, AddressOf TextToolBarMustRefresh
        AddHandler m_kernel.EventActivateApplication, AddressOf FromEventActivateApplication
        AddHandler m_kernel.EventActivateDocument, AddressOf FromEventActivateDocument
        AddHandler m_kernel.EventObjectNameChanged, AddressOf RefreshELementName

        ' Clears the mouse position in the status bar once the pointer leaves the page.
        Timer1.Start()
    End Sub

    ''' <summary>
    ''' Detaches this form from its kernel's events, so a kernel being converted or cleaned up
    ''' raises nothing into it.
    ''' </summary>
    Public Sub RemoveAllHandlers()
        If m_kernel Is Nothing Then Exit Sub
        RemoveHandler m_kernel.EventSelectionChanged, AddressOf OnElementSelectionChange
        RemoveHandler m_kernel.EventPageChanged, AddressOf OnPageChange
        RemoveHandler m_kernel.EventPageSaved, AddressOf OnPageSave
        RemoveHandler m_kernel.EventObjectModified, AddressOf OnElementModified
        RemoveHandler m_kernel.EventObjectMoved, AddressOf OnElementMoved
        RemoveHandler m_kernel.EventMouseMoved, AddressOf OnKernelMouseMoved
        RemoveHandler m_kernel.EventPaletteChanged, AddressOf OnPaletteChanged
        RemoveHandler m_kernel.EventDoubleClick, AddressOf KernelDoubleClick
        RemoveHandler m_kernel.EventTextToolBarMustRefresh, AddressOf TextToolBarMustRefresh
        RemoveHandler m_kernel.EventActivateApplication, AddressOf FromEventActivateApplication
        RemoveHandler m_kernel.EventActivateDocument, AddressOf FromEventActivateDocument
        RemoveHandler m_kernel.EventObjectNameChanged, AddressOf RefreshELementName
    End Sub

    ''' <summary>
    ''' Runs the new-project wizard of the library (it makes the folder, the first page and the
    ''' project file), then loads that project, gives its first page the web extension chosen in
    ''' the wizard and saves both. False when the wizard is cancelled.
    ''' </summary>
    Public Function CreateNewProject() As Boolean
        Dim projectname As String = ""
        Dim ext As String = ""
        Dim lang As String = m_formapp.m_lang
        Dim u As New RalreRel.Util
        If Not u.GetNewProjectFromLibrairie(Me, m_kernel, projectname, ext, lang, lang.Substring(0, 2)) Then Return False
        m_project.LoadFile(projectname)
        If m_project.Version = 0 Then Return False
        m_document.LoadFile(m_project.FirstPageFilename)
        Dim pg As CLMPage
        m_kernel.GetObjectFromName(m_kernel.GetPageObjectName, pg)
        If pg IsNot Nothing And ext <> "" Then pg.SetWebExtension(ext)
        m_kernel.SaveClick()
        m_project.Save()
        Return True
    End Function

    ''' <summary>
    ''' Rebuilds the Add to parent submenu: its first entry (new panel) stays, then one entry per
    ''' object that can hold children and is not selected; locked ones are listed disabled.
    ''' </summary>
    Public Sub PopulateParentMenu()
        While C1SubAddParent.CommandLinks.Count > 1
            RemoveHandler C1SubAddParent.CommandLinks(1).Command.Click, AddressOf AddParent_Click
            C1SubAddParent.CommandLinks.RemoveAt(1)
        End While
        Dim sel() As String
        Dim liste() As String
        m_kernel.GetListNameSelect(sel)
        If sel Is Nothing OrElse sel.Length = 0 Then Exit Sub
        m_kernel.GetListObjectName(liste)
        If liste Is Nothing Then Exit Sub
        For Each name As String In liste
            Dim obj As CLMObject
            m_kernel.GetObjectFromName(name, obj)
            If obj Is Nothing OrElse Not obj.IsCanBeParent OrElse Array.IndexOf(sel, name) >= 0 Then Continue For
            Dim cmd As New C1.Win.C1Command.C1Command
            cmd.Text = obj.objectname
            cmd.UserData = obj
            C1SubAddParent.CommandLinks.Add(New C1.Win.C1Command.C1CommandLink(cmd))
            If obj.IsLock Then
                cmd.Enabled = False
            Else
                AddHandler cmd.Click, AddressOf AddParent_Click
            End If
        Next
    End Sub

#Region "Inserts forwarded by the main window"

    ''' <summary>
    ''' Adds an image and opens the file choice of its element tab, inside one undo mark (as the
    ''' sound and video inserts do).
    ''' </summary>
    Public Sub MenuItemAddImage_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdImage.Click
        m_formapp.m_FormBarListElements.AddElement(m_kernel.AddObjectNoDlgDim0("LMIMG"))
        Try
            m_kernel.UndoPropertyMarkBegin(False)
            Dim propform As Object = m_formapp.m_UcElement.TabControl1.TabPages(0).Controls(0)
            If Not propform Is Nothing Then propform.butFNSelUp_Click(Nothing, Nothing)
            m_kernel.UndoPropertyMarkEnd(False)
        Catch
        End Try
    End Sub

    Public Sub MenuItemAddButton_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdButton.Click
        m_formapp.m_FormBarListElements.AddElement(m_kernel.AddObjectNoDlgDim0("LMjQButton"))
    End Sub

    Public Sub MenuItemAddGalerie_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdGalerie.Click
        m_formapp.m_FormBarListElements.AddElement(m_kernel.AddObjectNoDlgDim0("LMGAL"))
    End Sub

    Public Sub MenuItemAddBlogCalendar_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdBlogCalendar.Click
        m_formapp.m_FormBarListElements.AddElement(m_kernel.AddObjectNoDlgDim0("LMCALENDAR"))
    End Sub

    Public Sub C1CmdRSS_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdRSS.Click
        m_formapp.m_FormBarListElements.AddElement(m_kernel.AddObjectNoDlgDim0("LMRSS"))
    End Sub

    Public Sub MenuItemAddWebObject_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs)
        m_formapp.m_FormBarListElements.AddElement(m_kernel.AddObjectNoDlgDim0("ObvoTra"))
    End Sub

#End Region

End Class
