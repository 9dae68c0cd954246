' A user control that shows the editing tabs for the object named in the active document window.
' SwapSelectedObject looks the name up in the active MDI child's kernel and creates the reusable
' tab controls on first use. It then points them at the current kernel and lets
' TabControl1_SelectedIndexChanged fill only the tab that is showing. Each tab is filled by a
' management object found for the object's name, or else by a fallback chosen from substrings of
' the object's dllname. The two methods share the selected name through
' m_app.m_FormBarElement.Text, and Init must run first because every method reads the shared
' m_app.
Imports RalreRel
Imports LMHypKernelWrp9
Imports KernManage
Imports KernelManageObject

Partial Public Class UCElement
    ''' <summary>
    ''' These tab controls are created once by SwapSelectedObject and then reused. Later selections
    ''' only change their kernel, their content and their visibility.
    ''' </summary>
    Private m_tabOptions As RalreRel.LMTabGeneral
    Private m_tabPosition As RalreRel.LMTabPosition
    Private m_tabActions As RalreRel.LMTabActionOnly
    Private m_tabRollOver As RalreRel.LMTabRollOver
    Private m_tabLink As RalreRel.LMTabBranch
    ''' <summary>
    ''' Holds the last name passed to SwapSelectedObject. It starts as Nothing, and VB string
    ''' equality treats Nothing and "" as equal, so a first call with Nothing returns before any tab
    ''' is created.
    ''' </summary>
    Private m_lastSelectName As String = Nothing
    ''' <summary>
    ''' Shared, so every instance uses the FormApp passed to the most recent Init call.
    ''' </summary>
    Shared m_app As FormApp
    Private m_kernelmanage As KernManage.CKernelManage
    Public formvisible As Boolean = True
    ''' <summary>
    ''' Two resource sets are used: "strings" holds the no-selection label, and the UCElement
    ''' resources hold the tab captions read in New.
    ''' </summary>
    Dim m_ResMan As System.Resources.ResourceManager = New System.Resources.ResourceManager("DrareVex.strings", Me.GetType().Assembly)
    Dim m_ResMan2 As System.Resources.ResourceManager = New System.Resources.ResourceManager("DrareVex.UCElement", Me.GetType().Assembly)

    ''' <summary>
    ''' Must run before SwapSelectedObject, GetKernel or the event handlers, because they all
    ''' dereference m_app. m_kernelmanage is created only here, so GetManageObjectFromName returns
    ''' Nothing until Init has run.
    ''' </summary>
    Public Sub Init(ByRef app As FormApp, ByRef kern As LMHypKernelWrp9.CLMKernel)
        m_app = app
        RalreRel.VBHelpers.LMInitControls(Me.Controls, kern)
        PropGridHeader2.SetPropGrid(PropertyGrid)
        m_kernelmanage = New KernManage.CKernelManage
    End Sub

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        '** Récupérer la langue pour l'interface utilisateur
        InitializeComponent()
        Dim Kern = New LMHypKernelWrp9.CLMKernel
        Dim language As String
        ' A short-lived kernel is used only to read the application language.
        Kern.GetAppliactionLanguage(language)
        Kern = Nothing
        ' Both the thread culture and the UI culture are set before the GetString calls below, so
        ' the captions come from the resource set for that language.
        System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(language)
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(language)
        '** End 
        TabElement.Text = m_ResMan2.GetString("TabElement.Text")
        TabGeneral.Text = m_ResMan2.GetString("TabGeneral.Text")
        TabLink.Text = m_ResMan2.GetString("TabLink.Text")
        TabActions.Text = m_ResMan2.GetString("TabActions.Text")
        TabRollOver.Text = m_ResMan2.GetString("TabRollOver.Text")
        TabPosition.Text = m_ResMan2.GetString("TabPosition.Text")
        TabPropertyGrid.Text = m_ResMan2.GetString("TabPropertyGrid.Text")

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' A MemberFilter-shaped predicate that matches a member whose name equals the given object.
    ''' </summary>
    Public Function FindFunctionName(ByVal candidate As System.Reflection.MemberInfo, _
             ByVal functionName As Object) As Boolean
        Return candidate.Name = functionName
    End Function

    ''' <summary>
    ''' The filter that FindMembers uses below to detect a public instance method named "Finish" on
    ''' a control before it is disposed.
    ''' </summary>
    Public Shared Function FullNameFilter(ByVal candidate As System.Reflection.MemberInfo, _
       ByVal name As Object) As Boolean
        Return (candidate.Name = name)
    End Function

    ''' <summary>
    ''' Rebinds the control to a new selection; Nothing means no selection. The method rebuilds
    ''' nothing when the name equals the previous one.
    ''' </summary>
    Public Sub SwapSelectedObject(ByVal strName As String)
        ' With no active document there is no kernel to query, so the call does nothing.
        If GetKernel() Is Nothing Then Return
        Dim c As System.Windows.Forms.Control
        Dim ctrlobject As Object
        Dim myobject As CLMObject
        Dim MyManageObject As CLMManageObject
        ' Focus moves to the first tab-stop child before the same-name check, so it happens even
        ' on a repeated call.
        For Each c In Me.Controls
            If c.TabStop Then
                c.Focus()
                Exit For
            End If
        Next
        If strName = m_lastSelectName Then
            Return
        End If
        m_lastSelectName = strName
        ' The name stored here is what TabControl1_SelectedIndexChanged reads back as the current
        ' object.
        m_app.m_FormBarElement.Text = strName
        myobject = Nothing
        If strName IsNot Nothing Then
            GetKernel().GetObjectFromName(strName, myobject)
        End If
        MyManageObject = Nothing

        If Not myobject Is Nothing Then
            ' The management object is looked up by the kernel object's own name, not by strName.
            MyManageObject = GetManageObjectFromName(myobject.objectname)
        End If
        TabElement.BackColor = Color.FromKnownColor(KnownColor.Control)
        TabGeneral.BackColor = Color.FromKnownColor(KnownColor.Control)
        TabActions.BackColor = Color.FromKnownColor(KnownColor.Control)
        TabRollOver.BackColor = Color.FromKnownColor(KnownColor.Control)
        TabPosition.BackColor = Color.FromKnownColor(KnownColor.Control)
        TabLink.BackColor = Color.FromKnownColor(KnownColor.Control)
        ' Created once; the rename handler is attached only here, so it is never attached twice. A
        ' rename then reloads the object tree.
        If m_tabOptions Is Nothing Then
            m_tabOptions = New RalreRel.LMTabGeneral
            m_tabOptions.BackColor = Color.FromKnownColor(KnownColor.Control)
            m_tabOptions.ForeColor = Color.FromKnownColor(KnownColor.WindowText)
            TabGeneral.Controls.Add(m_tabOptions)
            AddHandler m_tabOptions.ObjetNameChanged, AddressOf UpdateObjetNameInListBox

        End If
        ' SetKernel is called on every swap because the active document, and so its kernel, may
        ' have changed since the tab was created.
        m_tabOptions.SetKernel(GetKernel)

        If m_tabPosition Is Nothing Then
            m_tabPosition = New RalreRel.LMTabPosition
            m_tabPosition.BackColor = Color.FromKnownColor(KnownColor.Control)
            m_tabPosition.ForeColor = Color.FromKnownColor(KnownColor.WindowText)

            TabPosition.Controls.Add(m_tabPosition)

        End If
        m_tabPosition.SetKernel(GetKernel())

        If m_tabActions Is Nothing Then
            m_tabActions = New LMTabActionOnly
            m_tabActions.Dock = DockStyle.Fill
            m_tabActions.BackColor = Color.FromKnownColor(KnownColor.Control)
            m_tabActions.ForeColor = Color.FromKnownColor(KnownColor.WindowText)

            TabActions.Controls.Add(m_tabActions)

        End If
        m_tabActions.SetKernel(GetKernel())

        If m_tabRollOver Is Nothing Then
            m_tabRollOver = New RalreRel.LMTabRollOver
            m_tabRollOver.Dock = DockStyle.Fill
            m_tabRollOver.BackColor = Color.FromKnownColor(KnownColor.Control)
            m_tabRollOver.ForeColor = Color.FromKnownColor(KnownColor.WindowText)

            TabRollOver.Controls.Add(m_tabRollOver)

        End If
        m_tabRollOver.SetKernel(GetKernel())
        ' m_tabLink is built by a factory with the active document's kernel, but it is not added
        ' to TabLink here. TabControl1_SelectedIndexChanged adds it when it is to be shown.
        If m_tabLink Is Nothing Then
            Dim formdoc As FormDocument = m_app.ActiveMdiChild
            Dim kern As LMHypKernelWrp9.CLMKernel
            kern = formdoc.m_kernel

            m_tabLink = New RalreRel.LMFactoryTabBranch().CreateLMTabBranch(kern)
            m_tabLink.BackColor = Color.FromKnownColor(KnownColor.Control)
            m_tabLink.ForeColor = Color.FromKnownColor(KnownColor.WindowText)


        End If
        m_tabLink.SetKernel(GetKernel())

        ' On deselection, TabElement's controls are removed one by one from index 0. Each gets a
        ' late-bound Finish call if it exposes that method, and is then disposed.
        If strName Is Nothing Then
            Do While TabElement.Controls.Count() <> 0
                ctrlobject = TabElement.Controls.Item(0)
                TabElement.Controls.Remove(ctrlobject)
                If ctrlobject.GetType().FindMembers(System.Reflection.MemberTypes.Method, _
                            System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance, _
                            AddressOf FullNameFilter, _
                            "Finish").Count >= 1 Then
                    ctrlobject.Finish()
                End If
                ctrlobject.Dispose()

                ctrlobject = Nothing
            Loop

            ' The reusable tabs are only hidden, never disposed, so the next selection can show
            ' them again.
            m_tabOptions.Visible = False
            m_tabPosition.Visible = False
            m_tabActions.Visible = False
            m_tabRollOver.Visible = False

            ' TabLink is emptied, but m_tabLink itself survives because the field keeps using it.
            Do While TabLink.Controls.Count() <> 0
                ctrlobject = TabLink.Controls.Item(0)
                TabLink.Controls.Remove(ctrlobject)
                If Not ctrlobject Is m_tabLink Then
                    ctrlobject.Dispose()
                    ctrlobject = Nothing
                End If
            Loop
        End If

        ' If no tab is selected, selecting TabElement raises SelectedIndexChanged. Otherwise the
        ' selection does not change, so the handler is called directly to refill the current tab.
        If TabControl1.SelectedTab Is Nothing Then
            TabControl1.SelectedTab = TabElement
        Else
            TabControl1_SelectedIndexChanged(TabControl1, Nothing)
        End If

        ' The title labels show the no-selection text when the name is Nothing or the kernel has
        ' no object of that name.
        If strName Is Nothing Or myobject Is Nothing Then
            m_app.m_FormBarListElements.lblTitle.Text = m_ResMan.GetString("RES_NO_SELECTION")
            m_app.m_FormBarElement.lblTitle.Text = m_ResMan.GetString("RES_NO_SELECTION")
            Return
        End If
        If Not myobject Is Nothing Then
            m_app.m_FormBarListElements.lblTitle.Text = myobject.objectname
            m_app.m_FormBarElement.lblTitle.Text = myobject.objectname
        End If

    End Sub

    ''' <summary>
    ''' Returns Nothing when no document is active or Init has not run. Otherwise it asks
    ''' CKernelManage for the object's management object in the active document's kernel.
    ''' </summary>
    Public Function GetManageObjectFromName(ByVal username As String) As CLMManageObject
        Dim formdoc As FormDocument = m_app.ActiveMdiChild
        If formdoc Is Nothing Then
            Return Nothing
        End If
        Dim kern As LMHypKernelWrp9.CLMKernel
        kern = formdoc.m_kernel
        If m_kernelmanage Is Nothing Then
            Return Nothing
        End If
        Return m_kernelmanage.GetManageObjectFromName(kern, username)

    End Function

    ''' <summary>
    ''' Both names are ignored; the whole object tree is reloaded.
    ''' </summary>
    Public Sub UpdateObjetNameInListBox(ByVal OldName As String, ByVal NewName As String)
        m_app.m_FormBarListElements.UcObjectTree1.ReloadAll()
    End Sub

    ''' <summary>
    ''' Refreshes only the tab controls that SwapSelectedObject has created, plus the property grid.
    ''' </summary>
    Public Overloads Sub Refresh()
        If m_tabPosition IsNot Nothing Then
            m_tabPosition.Refresh()
        End If
        If m_tabOptions IsNot Nothing Then
            m_tabOptions.Refresh()
        End If
        PropertyGrid.Refresh()
    End Sub

    ''' <summary>
    ''' Any property change reloads the object tree. Only size and padding properties also redraw
    ''' the document's player panel.
    ''' </summary>
    Private Sub PropertyGrid_PropertyValueChanged(ByVal s As Object, ByVal e As System.Windows.Forms.PropertyValueChangedEventArgs) Handles PropertyGrid.PropertyValueChanged
        If m_app.ActiveMdiChild Is Nothing Then Return
        Dim formdoc As FormDocument = m_app.ActiveMdiChild
        Dim kern As LMHypKernelWrp9.CLMKernel
        kern = formdoc.m_kernel
        m_app.m_FormBarListElements.UcObjectTree1.ReloadAll()
        ' For example, editing "Padding_Left" reloads the tree and calls UpdatePlayerPanel, while
        ' editing any other property only reloads the tree.
        If e.ChangedItem.PropertyDescriptor.Name = "Width" Or _
           e.ChangedItem.PropertyDescriptor.Name = "Height" Or _
           e.ChangedItem.PropertyDescriptor.Name = "Padding" Or _
           e.ChangedItem.PropertyDescriptor.Name = "Padding_Left" Or _
       e.ChangedItem.PropertyDescriptor.Name = "Padding_Top" Or _
       e.ChangedItem.PropertyDescriptor.Name = "Padding_Right" Or _
       e.ChangedItem.PropertyDescriptor.Name = "Padding_Bottom" Then
            formdoc.UpdatePlayerPanel()
        End If
    End Sub
    ''' <summary>
    ''' Returns the active MDI child's kernel, or Nothing when no document window is active.
    ''' </summary>
    Private Function GetKernel() As LMHypKernelWrp9.CLMKernel
        If m_app.ActiveMdiChild Is Nothing Then Return Nothing
        Dim formdoc As FormDocument = m_app.ActiveMdiChild
        Dim kern As LMHypKernelWrp9.CLMKernel
        kern = formdoc.m_kernel
        Return kern
    End Function

    ''' <summary>
    ''' Fills only the selected tab for the object named in m_FormBarElement.Text. It returns early
    ''' if that name is empty, no document is active, or the kernel has no object of that name.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Dim strObjectName As String = m_app.m_FormBarElement.Text
        Dim myobject As CLMObject = Nothing
        Dim MyManageObject As CLMManageObject = Nothing
        Dim MyTabPage As LMWebCreatorPageRes9.TabPage
        Dim MyTabTxt As LMWebCreatorTxtRes9.TabTxt
        Dim counter() As String
        Dim eventdesc() As String
        If strObjectName Is Nothing Then
            Return
        End If
        If strObjectName = "" Then
            Return
        End If

        If GetKernel() Is Nothing Then
            Return
        End If
        GetKernel.GetObjectFromName(strObjectName, myobject)
        If myobject Is Nothing Then
            Return
        End If
        MyManageObject = GetManageObjectFromName(myobject.objectname)
        ' TabElement is rebuilt every time it is selected. Old controls get Finish if present and
        ' are disposed before the new content is added.
        If TabControl1.SelectedTab Is TabElement Then
            Dim ctrlobject As Object
            Do While TabElement.Controls.Count() <> 0
                ctrlobject = TabElement.Controls.Item(0)
                TabElement.Controls.Remove(ctrlobject)
                If ctrlobject.GetType().FindMembers(System.Reflection.MemberTypes.Method, _
                            System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance, _
                            AddressOf FullNameFilter, _
                            "Finish").Count >= 1 Then
                    ctrlobject.Finish()
                End If
                ctrlobject.Dispose()

                ctrlobject = Nothing
            Loop
            If Not MyManageObject Is Nothing Then
                MyManageObject.ShowTabElement(TabElement)
            Else
                ' Object kinds are matched by case-sensitive substrings of dllname. A dllname
                ' ending in "LMPAGE.DLL" gets a TabPage, one ending in "LMTXT.DLL" gets a TabTxt,
                ' and any other kind leaves the tab empty.
                If myobject.dllname.IndexOf("LMPAGE.DLL") >= 0 Then
                    MyTabPage = New LMWebCreatorPageRes9.TabPage(myobject, m_app.m_lang)
                    MyTabPage.Init()
                    MyTabPage.BackColor = Color.FromKnownColor(KnownColor.Control)
                    MyTabPage.ForeColor = Color.FromKnownColor(KnownColor.WindowText)
                    TabElement.Controls.Add(MyTabPage)
                ElseIf myobject.dllname.IndexOf("LMTXT.DLL") >= 0 Then
                    MyTabTxt = New LMWebCreatorTxtRes9.TabTxt(myobject, m_app.m_lang)
                    MyTabTxt.Init()
                    MyTabTxt.BackColor = Color.FromKnownColor(KnownColor.Control)
                    MyTabTxt.ForeColor = Color.FromKnownColor(KnownColor.WindowText)
                    TabElement.Controls.Add(MyTabTxt)
                End If

            End If
        ElseIf TabControl1.SelectedTab Is TabGeneral Then
            ' A management object takes over the General tab. Otherwise the page, menu-system and
            ' text kinds each get their own Init key, and a plain menu hides the tab.
            If Not MyManageObject Is Nothing Then
                MyManageObject.SetTabOptions(m_tabOptions)
            Else
                If Not myobject Is Nothing Then
                    If myobject.dllname.IndexOf("LMPAGE.DLL") >= 0 Then
                        m_tabOptions.Init(myobject, "Page")
                        m_tabOptions.Visible = True
                    ElseIf myobject.dllname.IndexOf("LMMENUSYSTEM.DLL") >= 0 Then
                        m_tabOptions.Init(myobject, "MnuSys")
                        m_tabOptions.Visible = True
                    ElseIf myobject.dllname.IndexOf("LMTXT.DLL") >= 0 Then
                        m_tabOptions.Init(myobject, "Txt")
                        m_tabOptions.Visible = True
                    ElseIf myobject.dllname.IndexOf("LMMENU.DLL") >= 0 Then
                        m_tabOptions.Visible = False
                    End If

                End If

            End If
            ' Refresh runs whichever path filled the tab.
            m_tabOptions.Refresh()
        ElseIf TabControl1.SelectedTab Is TabPosition Then
            If Not MyManageObject Is Nothing Then
                MyManageObject.SetTabPosition(m_tabPosition)
            Else
                If Not myobject Is Nothing Then
                    If myobject.dllname.IndexOf("LMPAGE.DLL") >= 0 Then
                        ' Each object kind passes its own fixed set of flags to InitTP. A plain
                        ' menu hides the Position tab instead.
                        m_tabPosition.InitTP(myobject, False, False, False, True, True, False, True, True, False, False, 0.0)
                        m_tabPosition.Visible = True
                    ElseIf myobject.dllname.IndexOf("LMMENUSYSTEM.DLL") >= 0 Then
                        m_tabPosition.InitTP(myobject, True, True, True, False, False, False, False, False, True, False, 0.0)
                        m_tabPosition.Visible = True
                    ElseIf myobject.dllname.IndexOf("LMTXT.DLL") >= 0 Then
                        m_tabPosition.InitTP(myobject, True, True, True, False, True, True, True, True, True, False, 0.0)
                        m_tabPosition.Visible = True
                    ElseIf myobject.dllname.IndexOf("LMMENU.DLL") >= 0 Then
                        m_tabPosition.Visible = False
                    End If

                End If
            End If
        ElseIf TabControl1.SelectedTab Is TabActions Then
            If Not MyManageObject Is Nothing Then
                MyManageObject.SetTabActions(m_tabActions)
            Else
                If Not myobject Is Nothing Then
                    If myobject.dllname.IndexOf("LMPAGE.DLL") >= 0 Then
                        ' Pages fill the Actions tab with their own event names and descriptions,
                        ' passed to Init as arrays.
                        myobject.GetEventsName(counter)
                        myobject.GetEventsDescription(eventdesc)
                        m_tabActions.Init(myobject, "", False, True, counter, eventdesc)
                        m_tabActions.Visible = True
                    ElseIf myobject.dllname.IndexOf("LMMENU") >= 0 Then
                        m_tabActions.Visible = False
                    ElseIf myobject.dllname.IndexOf("LMTXT.DLL") >= 0 Then
                        m_tabActions.Visible = False
                    End If
                End If
            End If
        ElseIf TabControl1.SelectedTab Is TabRollOver Then
            If Not MyManageObject Is Nothing Then
                MyManageObject.SetTabRollOver(m_tabRollOver)
            Else
                ' Without a management object, only the menu kinds change the RollOver tab; other
                ' kinds keep its previous visibility.
                If myobject.dllname.IndexOf("LMMENU") >= 0 Then
                    m_tabRollOver.Visible = False
                End If

            End If
        ElseIf TabControl1.SelectedTab Is TabLink Then
            Dim i As CLMBranch
            ' The object's first branch (index 0), if any, is loaded into m_tabLink before
            ' deciding which control the Link tab shows.
            myobject.GetBranch(0, i)
            If Not i Is Nothing Then
                m_tabLink.SetBranch(i)
            End If
            Dim tabtoshow As Object
            tabtoshow = Nothing
            ' A management object may supply its own link control in place of m_tabLink. A page
            ' uses m_tabLink only when m_bidonkernel.isjQueryMobileVersion is false.
            If Not MyManageObject Is Nothing Then
                tabtoshow = MyManageObject.GetTabLink(m_tabLink)
            Else
                If Not myobject Is Nothing Then
                    If myobject.dllname.IndexOf("LMPAGE.DLL") >= 0 Then
                        If Not m_app.m_bidonkernel.isjQueryMobileVersion Then
                            tabtoshow = m_tabLink
                        End If
                    End If
                ElseIf myobject.dllname.IndexOf("LMMENU") >= 0 Then
                    m_tabLink.Visible = False
                ElseIf myobject.dllname.IndexOf("LMTXT.DLL") >= 0 Then
                    m_tabLink.Visible = False
                End If
            End If
            ' A group, menu or text object hid m_tabLink; the page and the plug-ins show it again.
            If tabtoshow Is m_tabLink Then m_tabLink.Visible = True
            Dim ctrlobject As Object
            ' A single existing child that differs from tabtoshow is removed and, unless it is
            ' m_tabLink, disposed. When tabtoshow is Nothing, this leaves the Link tab empty.
            If TabLink.Controls.Count() = 1 Then
                If Not tabtoshow Is TabLink.Controls.Item(0) Then
                    ctrlobject = TabLink.Controls.Item(0)
                    TabLink.Controls.Remove(ctrlobject)
                    If Not ctrlobject Is m_tabLink Then
                        ctrlobject.Dispose()
                        ctrlobject = Nothing
                    End If
                End If
            End If
            ' The control is added only to an empty tab, so keeping the same control does not add
            ' it twice. It is pinned to the tab's top-left corner.
            If Not tabtoshow Is Nothing And TabLink.Controls.Count = 0 Then
                TabLink.Controls.Add(tabtoshow)
                Dim ctrltotop As Control
                ctrltotop = tabtoshow
                ctrltotop.Top = 0
                ctrltotop.Left = 0
            End If


        ElseIf TabControl1.SelectedTab Is TabPropertyGrid Then
            ' The property grid panel is hidden only for dllname values containing "LMMENU.DLL".
            If myobject.dllname.IndexOf("LMMENU.DLL") >= 0 Then
                Me.PanelPropertygrid.Visible = False
            Else
                Me.PanelPropertygrid.Visible = True
            End If
            ' Group objects are matched by exact equality, not by substring. For them, every
            ' reusable tab and the property grid panel are hidden.
            If myobject.dllname = "LMGRP.DLL" Then
                m_tabActions.Visible = False
                m_tabLink.Visible = False
                m_tabPosition.Visible = False
                m_tabRollOver.Visible = False
                m_tabOptions.Visible = False
                Me.PanelPropertygrid.Visible = False
            End If
        End If


    End Sub
End Class
