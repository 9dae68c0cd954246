' Hosts the element list of the active document as a tree, and fills the shared property grid with
' property objects for whatever the document's kernel has selected. Most members first cast the
' active MDI child to FormDocument and use its kernel, so they do nothing useful without an open
' document. RefreshListCOMs gets the selected names, resolves each one through GetPropertyClass
' and passes the resulting array to the grid, with InProcess blocking re-entry. The remaining
' handlers move the element tab into a popup bar, flash the title through a timer-driven queue of
' colours, and switch the tree between flat and grouped views.
Imports LMHypAppWRP9
Imports LMHypKernelWrp9
Imports LMUtilCOM9
Imports System.IO
Imports System.Drawing
Imports Elegant.Ui
Imports C1.Win.C1Command
Imports KernelManageObject
Imports System.Threading
Imports System.ComponentModel
Imports KernManage

Public Class FormListElements
    ''' <summary>
    ''' Looks up strings in the "DrareVex.strings" resource set of the assembly that holds this
    ''' form.
    ''' </summary>
    Private m_ResMan As System.Resources.ResourceManager = New System.Resources.ResourceManager("DrareVex.strings", Me.GetType().Assembly)
    Private WithEvents SC_ListBox As SubClass

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Flips the split to a vertical orientation with properties in the first pane and the tree in
    ''' the second, and records the swap in m_inverted.
    ''' </summary>
    Public Sub SetupForMC()
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.panProperties.Parent = Me.SplitContainer1.Panel1
        Me.panTree.Parent = Me.SplitContainer1.Panel2
        m_inverted = True
    End Sub

    ''' <summary>
    ''' Shared, so each newly constructed form replaces the application reference for every
    ''' instance.
    ''' </summary>
    Private Shared m_app As FormApp
    Private m_kernelmanage As KernManage.CKernelManage
    Private lmutil As New LMUtilCOM9.CLMUtil
    Public formvisible As Boolean = True

    Private m_blnInitDone As Boolean = False
    ''' <summary>
    ''' Re-entry guard for RefreshListCOMs; OnActivated also clears it on the first activation.
    ''' </summary>
    Private InProcess As Boolean = False

    ''' <summary>
    ''' InitializeComponent must run before anything else here, because the lines after it touch
    ''' designer controls and the ribbon label of the application.
    ''' </summary>
    Public Sub New(ByRef app As FormApp, ByRef kern As CLMKernel)
        MyBase.New()
        Me.InitializeComponent()
        m_app = app
        Dim fi1 As New FileInfo(Application.ExecutablePath)
        ' Keeps the executable's folder with a trailing backslash so file names can be appended to
        ' it directly.
        apppath = fi1.Directory.FullName & "\"

        RalreRel.VBHelpers.LMInitControls(Me.Controls, kern)
        m_kernelmanage = New CKernelManage

        ' Setting index 0 raises cboView_SelectedIndexChanged, so the tree starts in flat
        ' (non-group) mode.
        Me.cboView.SelectedIndex = 0
        Me.lblResetToolbars.Text = Me.m_app.ribHomeResetToolbars.Text
        ' Sizes the holder panel to the label after the label takes the ribbon's text.
        Me.Panel1.Width = Me.lblResetToolbars.Width
    End Sub

#End Region


#Region " Overridable"


    ''' <summary>
    ''' The body runs only once per form, on the first activation; later activations return at once.
    ''' </summary>
    Protected Overrides Sub OnActivated(ByVal e As System.EventArgs)

        If (m_blnInitDone) Then Exit Sub

        InProcess = False

        ' FirstActivate is called twice sometimes. We are protected with the m_blnInitDone flag.
        m_blnInitDone = True
    End Sub

    ''' <summary>
    ''' Has the (MemberInfo, Object) As Boolean shape of a reflection member filter, matching
    ''' candidates by exact name.
    ''' </summary>
    Function FindFunctionName(ByVal candidate As System.Reflection.MemberInfo, ByVal functionName As Object) As Boolean

        'Verify if the name is the function name passed in as a parameter
        If candidate.Name = functionName Then
            'If so, return: match
            Return True
        End If
        'Returns no match
        Return False
    End Function

    Public Shared Function FullNameFilter(ByVal candidate As System.Reflection.MemberInfo, ByVal name As Object) As Boolean
        'Returns match if names match
        Return candidate.Name = name
    End Function

#End Region


    Public Sub ClearList()
        Me.UcObjectTree1.ClearAll()

    End Sub

    Public m_inverted As Boolean = False

    ''' <summary>
    ''' Returns Nothing when no document is active or the manager is missing; otherwise the manager
    ''' looks the name up in that document's kernel.
    ''' </summary>
    Public Function GetManageObjectFromName(ByVal username As String) As CLMManageObject
        Dim formdoc As FormDocument = CType(m_app.ActiveMdiChild, FormDocument)
        If formdoc Is Nothing Then Return Nothing
        Dim kern As LMHypKernelWrp9.CLMKernel = formdoc.m_kernel
        If m_kernelmanage Is Nothing Then Return Nothing

        Return m_kernelmanage.GetManageObjectFromName(kern, username)
    End Function

    ''' <summary>
    ''' Resolves a property object in three steps: the kernel's own properties for the name, then
    ''' the manage object's GetPropertyClass, then a wrapper chosen from the object's DLL name. For
    ''' example, an object from "LMPAGE.DLL" gets a page wrapper bound to it through SetObject; an
    ''' object from any other DLL, or a name the kernel cannot resolve, returns Nothing.
    ''' </summary>
    Public Function GetPropertyClass(ByVal username As String) As Object
        Dim colobj As Object = Nothing
        Dim form As FormDocument = CType(m_app.ActiveMdiChild, FormDocument)
        Dim kern As LMHypKernelWrp9.CLMKernel = form.m_kernel

        kern.GetObjectPropertiesFromName(username, colobj)

        If colobj Is Nothing Then
            Dim obj As Object = GetManageObjectFromName(username)
            If Not (obj Is Nothing) Then
                ' Late-bound call, resolved at run time on the manage object.
                colobj = obj.GetPropertyClass()
            Else

                ' Default Properties object from the internal core should be used instead !!
                Dim o As CLMObject
                kern.GetObjectFromName(username, o)
                If Not o Is Nothing Then
                    Select Case o.dllname
                        Case "LMPAGE.DLL"
                            Dim newclass As New LMWebCreatorPageRes9.NETComClass
                            newclass.SetObject(o)
                            colobj = newclass
                        Case "LMTXT.DLL"
                            Dim txtnewclass As New LMWebCreatorTxtRes9.NETComClass
                            txtnewclass.SetObject(o)
                            colobj = txtnewclass
                    End Select
                End If


            End If
        End If

        Return colobj
    End Function


    ''' <summary>
    ''' Comparer that puts each group directly before its members: a group is keyed by its own name
    ''' and a member by its group's name, so both fall into the same case-insensitive slot.
    ''' </summary>
    Private Class ElementSort
        Implements IComparer

        Dim m_kernel As CLMKernel

        ' Sorts the elements by group name, groups first, then by object name
        Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare

            Dim o1, o2 As CLMObject
            ' UserID is read late-bound, so the compared items only need to expose that member.
            m_kernel.GetObjectFromName(x.UserID, o1)
            m_kernel.GetObjectFromName(y.UserID, o2)
            ' Either name not resolving makes the pair compare as equal, leaving its order to the
            ' sort.
            If o1 Is Nothing Or o2 Is Nothing Then Return 0
            Dim name1 As String = o1.groupName
            Dim name2 As String = o2.groupName


            If o1.isGroup Then name1 = o1.objectname
            If o2.isGroup Then name2 = o2.objectname

            If name1.ToUpper > name2.ToUpper Then
                Return 1
            ElseIf name1.ToUpper < name2.ToUpper Then
                Return -1
            Else
                ' Same key: a group named "Menu" and a member whose group is "MENU" tie on the
                ' key, so the group returns -1 and comes first; two members then fall back to
                ' their object names.
                If o1.isGroup And Not o2.isGroup Then Return -1
                If o2.isGroup And Not o1.isGroup Then Return 1
                If o1.objectname.ToUpper > o2.objectname.ToUpper Then
                    Return 1
                ElseIf o1.objectname.ToUpper < o2.objectname.ToUpper Then
                    Return -1
                Else
                    Return 0
                End If
            End If
        End Function 'Compare

        Sub New(ByVal kernel As CLMKernel)
            m_kernel = kernel
        End Sub 'New 
    End Class 'ElementSort


    Private apppath As String
    Dim fitmp As New FileInfo(Application.ExecutablePath)
    ''' <summary>
    ''' When False, RefreshListCOMs returns at once and the grid keeps its current content.
    ''' </summary>
    Private ShowList As Boolean = True  ' Sometimes, we don't wanna show the list !

    ''' <summary>
    ''' Switches tabs only when the element tab is not already selected, so no selection-change
    ''' event is raised for nothing.
    ''' </summary>
    Public Sub ActiveTabElement()
        If Me.m_app.m_UcElement.TabControl1.SelectedTab Is Me.m_app.m_UcElement.TabElement Then Return
        Me.m_app.m_UcElement.TabControl1.SelectedTab = Me.m_app.m_UcElement.TabElement
    End Sub

    ''' <summary>
    ''' The tree is reloaded even when no document is active; scrolling happens only for jQuery
    ''' Mobile documents.
    ''' </summary>
    Public Sub AddElement(ByVal name As String)
        Me.UcObjectTree1.ReloadAll()

        Dim formdoc As FormDocument = CType(m_app.ActiveMdiChild, FormDocument)
        If formdoc Is Nothing Then
            Exit Sub
        End If
        If formdoc.m_kernel.isjQueryMobileVersion Then
            Dim o As CLMObject
            formdoc.m_kernel.GetObjectFromName(name, o)
            Dim y As Integer = 0
            ' Adds the y of the object and of every ancestor to get its absolute vertical
            ' position: y 40 inside a parent at 100 inside a page at 0 gives 140, so the document
            ' scrolls to (0, 140).
            Do While Not o Is Nothing
                y += o.y
                o = o.GetParentObject()
            Loop

            formdoc.AutoScrollPosition = New Point(0, y)
            formdoc.m_kernel.UpdateWindows()

        End If

        Me.ActiveTabElement()


    End Sub

    Public Sub RefreshListCOMs()
        If ShowList = False Then Return

        ' the mouse cursor sometimes reverts to its non-selection state and we need to check the selected items again, here.

        If m_app.ActiveMdiChild Is Nothing Then Exit Sub

        Dim formdoc As FormDocument = CType(m_app.ActiveMdiChild, FormDocument)
        Dim kern As LMHypKernelWrp9.CLMKernel = formdoc.m_kernel

        ' Set only after the active document check, so an early exit there cannot leave the flag
        ' stuck.
        If InProcess Then Exit Sub
        InProcess = True

        Dim colnames() As String
        Dim i As Integer
        Try
            kern.GetListNameSelect(colnames)
            If Not colnames Is Nothing Then
                Dim ubc As Integer = UBound(colnames)
                ' Starts with one slot per selected name; each name without a property object
                ' removes one slot from the end while filled entries are packed from the front.
                ' With three names and the second unresolved, the array shrinks to two and slots 0
                ' and 1 hold the first and third objects.
                Dim colpropclass(ubc) As Object
                Dim ubcpropclass As Integer = 0
                For i = 0 To ubc
                    Dim propclass As Object = GetPropertyClass(colnames(i))
                    If propclass Is Nothing Then
                        ReDim Preserve colpropclass(UBound(colpropclass) - 1) '!!!!! la collection doit tjrs contenir des elements
                    Else
                        ' Late-bound Init hands the kernel and the grid to the property object
                        ' before the grid shows it.
                        propclass.Init(kern, m_app.m_UcElement.PropertyGrid)
                        colpropclass(ubcpropclass) = propclass
                        ubcpropclass += 1
                    End If
                Next
                m_app.m_UcElement.PropertyGrid.SelectedObjects = colpropclass

            Else
                ' Both single and multiple selection are cleared so no stale object stays in the
                ' grid.
                m_app.m_UcElement.PropertyGrid.SelectedObject = Nothing
                m_app.m_UcElement.PropertyGrid.SelectedObjects = Nothing
            End If

        Catch
        End Try

        InProcess = False
    End Sub


    Private Sub PropertyGrid_PropertyValueChanged(ByVal s As Object, ByVal e As System.Windows.Forms.PropertyValueChangedEventArgs)
        If m_app.ActiveMdiChild Is Nothing Then Exit Sub

        Dim formdoc As FormDocument = CType(m_app.ActiveMdiChild, FormDocument)
        Dim kernel As LMHypKernelWrp9.CLMKernel = formdoc.m_kernel

        ' Closes the pending undo mark for the edit, then rebuilds the player panel only for size
        ' or padding properties, because those change the element's layout.
        kernel.UndoPropertyMarkEnd(False)
        If e.ChangedItem.PropertyDescriptor.Name = "Width" Or e.ChangedItem.PropertyDescriptor.Name = "Height" Or _
            e.ChangedItem.PropertyDescriptor.Name = "Padding" Or e.ChangedItem.PropertyDescriptor.Name = "Padding_Left" Or _
               e.ChangedItem.PropertyDescriptor.Name = "Padding_Top" Or e.ChangedItem.PropertyDescriptor.Name = "Padding_Right" Or _
               e.ChangedItem.PropertyDescriptor.Name = "Padding_Bottom" Then
            formdoc.UpdatePlayerPanel()

        End If

    End Sub

    Private Sub ContextMenu1_Popup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UcObjectTree1.ContextMenuCalled
        If m_app.ActiveMdiChild Is Nothing Then Exit Sub

        Dim formdoc As FormDocument = CType(m_app.ActiveMdiChild, FormDocument)
        Dim kernel As LMHypKernelWrp9.CLMKernel = formdoc.m_kernel
        ' The document's context menu is shown only when at least one object is selected.
        If kernel.GetNSelect = 0 Then Exit Sub

        formdoc.ContextMenu1_Popup(sender, e)

    End Sub

    Private Sub FormToolObjects_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

    End Sub

    Public Sub CheckControlContext()

        ' The unpin button is hidden while the element tab is already shown in the popup.
        Me.butUnpin.Visible = Not Me.m_app.m_ShowTabElemInPopup

        If Me.m_app Is Nothing Then Exit Sub
        If Me.m_app.ActiveMdiChild Is Nothing Then Exit Sub

        Dim formdoc As FormDocument = CType(m_app.ActiveMdiChild, FormDocument)
        Dim kernel As LMHypKernelWrp9.CLMKernel = formdoc.m_kernel

    End Sub


    ''' <summary>
    ''' Moves the element tab into the popup bar, shows the bar owned by the main window if hidden,
    ''' and brings it to the front.
    ''' </summary>
    Private Sub ButUStrlTabElemToPopup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButUStrlTabElemToPopup.Click
        Me.m_app.SetUCtrlTabElementInPopup()
        If Not Me.m_app.m_FormBarElement.Visible Then
            Me.m_app.m_FormBarElement.Show(Me.m_app)
        End If
        Me.m_app.m_FormBarElement.BringToFront()
    End Sub


    ' Showing TabElement by a Button
    Private Sub ButShowPopup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButShowPopup.Click
        If Not Me.m_app.m_FormBarElement.Visible Then
            Me.m_app.m_FormBarElement.Show(Me.m_app)
        End If
        Me.m_app.m_FormBarElement.BringToFront()
    End Sub


    ''' <summary>
    ''' One handler serves double-clicks anywhere on the title area and clicks on the unpin button.
    ''' </summary>
    Private Sub UnpinAction(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles panTitle.DoubleClick,
        panTitleInner.DoubleClick, panTitleButtons.DoubleClick,
        butUnpin.Click, lblTitle.DoubleClick
        Me.m_app.SetUCtrlTabElementInPopup()
        If Not Me.m_app.m_FormBarElement.Visible Then
            Me.m_app.m_FormBarElement.Show(Me.m_app)
        End If
        Me.m_app.m_FormBarElement.BringToFront()
    End Sub

    Private Sub butClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butClose.Click
        Me.m_app.SetUCtrlTabElementInPopup()
        Me.m_app.m_FormBarElement.Hide()
    End Sub

    ''' <summary>
    ''' The close and unpin buttons share this hover colour; MouseLeave restores the caption colour.
    ''' </summary>
    Private Sub butUnpin_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butClose.MouseEnter, butUnpin.MouseEnter
        sender.BackColor = Drawing.SystemColors.GradientActiveCaption
    End Sub

    Private Sub butUnpin_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butClose.MouseLeave, butUnpin.MouseLeave
        sender.BackColor = Drawing.SystemColors.ActiveCaption
    End Sub

    ''' <summary>
    ''' Declared WithEvents so m_timer_Tick is bound to its Tick event.
    ''' </summary>
    Private WithEvents m_timer As New System.Windows.Forms.Timer()
    Private m_flashColors As New ArrayList()

    ''' <summary>
    ''' Clearing first makes a repeated call restart the sequence instead of appending to it. Six
    ''' colours at 75 ms per tick give three white flashes over about 450 ms, and the seventh tick
    ''' stops the timer.
    ''' </summary>
    Public Sub FlashElementTitle()
        m_flashColors.Clear()
        m_flashColors.Add(Color.White)
        m_flashColors.Add(SystemColors.ActiveCaption)
        m_flashColors.Add(Color.White)
        m_flashColors.Add(SystemColors.ActiveCaption)
        m_flashColors.Add(Color.White)
        m_flashColors.Add(SystemColors.ActiveCaption)

        m_timer.Interval = 75
        m_timer.Start()
    End Sub

    ''' <summary>
    ''' Takes colours from the front of the queue, so they are shown in the order they were added.
    ''' </summary>
    Private Sub m_timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_timer.Tick
        If m_flashColors.Count = 0 Then
            m_timer.Stop()
            Return
        End If

        Dim color As Color = CType(m_flashColors(0), Color)
        m_flashColors.RemoveAt(0)
        Me.panTitleInner.BackColor = color
    End Sub

    Private Sub UcObjectTree1_KeyboardShortcutEvent(e As PreviewKeyDownEventArgs) Handles UcObjectTree1.KeyboardShortcutEvent
        m_app.GLOBAL_PreviewKeyDown(e)
    End Sub

    Private Sub cboView_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboView.SelectedIndexChanged
        ' Index 0 is the flat view; any other index groups the tree.
        If Me.cboView.SelectedIndex = 0 Then
            Me.UcObjectTree1.GroupMode = False
        Else
            Me.UcObjectTree1.GroupMode = True
        End If
    End Sub

    Private Sub lblResetToolbars_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblResetToolbars.LinkClicked
        ' Reuses the ribbon's reset handler, passing Nothing for both sender and arguments.
        m_app.ribHomeResetToolbars_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Subclasses an existing window handle so that each message it receives is raised as
    ''' CallBackProc instead of being processed. Default processing happens only when a listener
    ''' calls CallDefWndProc, so a listener that does not forward a message swallows it.
    ''' </summary>
    Class SubClass
        Inherits NativeWindow
        Event CallBackProc(ByRef m As Message)
        Public Sub New(ByVal handle As IntPtr)
            Me.AssignHandle(handle)
        End Sub
        Protected Overrides Sub WndProc(ByRef m As Message)
            RaiseEvent CallBackProc(m)
        End Sub
        Sub CallDefWndProc(ByRef m As Message)
            MyBase.WndProc(m)
        End Sub
    End Class

    ''' <summary>
    ''' Win32 call that converts a point from a window's client coordinates to screen coordinates in
    ''' place.
    ''' </summary>
    <System.Runtime.InteropServices.DllImport("user32.dll", EntryPoint:="ClientToScreen", ExactSpelling:=True, CharSet:=System.Runtime.InteropServices.CharSet.Ansi, SetLastError:=True)> _
    Private Shared Function ClientToScreen(ByVal hwnd As Integer, ByRef lpPoint As POINTAPI) As Integer
    End Function
    '''''''''''NEEDED TO GET THE MOUSE POS IN THE LIST
    Private Structure POINTAPI
        ''' <summary>
        ''' Two 32-bit integers, X then Y, matching the layout of the Win32 POINT that
        ''' ClientToScreen fills.
        ''' </summary>
        Dim X As Integer
        Dim Y As Integer
    End Structure 'POINTAPI

    Private g_downpos As New Point()

    Private colPageInfo As New Collection

End Class
