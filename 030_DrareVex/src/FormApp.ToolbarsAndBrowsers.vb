Imports LMHypKernelWrp9
Imports LMHypAppWRP9

Partial Public Class FormApp
    Inherits System.Windows.Forms.Form

    ''' <summary>Floating window that can hold the element properties (see SetUCtrlTabElementInPopup).</summary>
    Public m_FormBarElement As FormBarElement
    ''' <summary>Kernel of the active document while the group menu is rebuilt.</summary>
    Dim m_kernel As CLMKernel
    ''' <summary>Left of the window before it is parked off screen during the first activation.</summary>
    Dim gformAppLeft As Integer
    ''' <summary>Window state before a minimise, put back on restore.</summary>
    Dim oldstate As FormWindowState
    ''' <summary>Docking layout to restore once when a document closes (DockingManager.LoadConfigFromArray).</summary>
    Public toolbarconfig As Byte()

    ''' <summary>
    ''' Shows the text toolbar state of the single selected text object (font, size, colour,
    ''' bold/italic/underline, alignment, bullets); the text groups are disabled otherwise.
    ''' m_updatetoolbar keeps the handlers from sending these values back to the object.
    ''' </summary>
    Public Sub UpdateToolbarEditText()
        If m_InEventTextToolbar Then Exit Sub
        m_updatetoolbar = True
        Dim obj As CLMObject = Nothing
        Dim doc As FormDocument = CType(Me.ActiveMdiChild, FormDocument)
        If doc IsNot Nothing AndAlso doc.m_kernel IsNot Nothing AndAlso doc.m_kernel.GetNSelect = 1 Then
            Dim sel() As String
            doc.m_kernel.GetListNameSelect(sel)
            doc.m_kernel.GetObjectFromName(sel(0), obj)
            If obj IsNot Nothing AndAlso Not obj.NeedTextToolbar Then obj = Nothing
        End If
        Dim active As Boolean = obj IsNot Nothing
        fontRbnGroup.Enabled = active
        RibbonGroup23.Enabled = active
        ribBulletGroup.Enabled = active
        RibbonGroup33.Enabled = active
        ribTextNextLink.Enabled = active
        ribTextStripEncoding.Enabled = active
        If active Then
            Dim state As String = ""
            ' A combo the user is typing in keeps its text.
            obj.GetTextToolbarState(TTB_FONT, state)
            If Not ribTextFontCombo.Focused Then ribTextFontCombo.Text = ConvertToLogicalFontName(state)
            obj.GetTextToolbarState(TTB_FONTSIZE, state)
            If Not ribTextFontSizeCombo.Focused Then ribTextFontSizeCombo.Text = state
            obj.GetTextToolbarState(TTB_BOLD, state)
            ribTextBold.Pressed = (state = "1")
            obj.GetTextToolbarState(TTB_ITALIC, state)
            ribTextItalic.Pressed = (state = "1")
            obj.GetTextToolbarState(TTB_UNDERLINE, state)
            ribTextUnderline.Pressed = (state = "1")
            obj.GetTextToolbarState(TTB_BULLET, state)
            ribTextBullet.Pressed = (state = "1")
            obj.GetTextToolbarState(TTB_BULLETNUM, state)
            ribTextNumbered.Pressed = (state = "1")
            obj.GetTextToolbarState(TTB_ALIGNMENT, state)
            ribTextAlignLeft.Pressed = (state = "0")
            ribTextAlignCenter.Pressed = (state = "1")
            ribTextAlignRight.Pressed = (state = "2")
            ribTextAlignJustify.Pressed = (state = "3")
            ' The colour comes as "r,g,b". A named entry with that colour is selected, else the
            ' custom entry (the last one) takes it.
            obj.GetTextToolbarState(TTB_COLOR, state)
            Dim rgb() As String = state.Split(","c)
            If rgb.Length = 3 And Not ribTextColorCombo.DroppedDown Then
                Dim i As Integer
                Dim tc As TextColor = Nothing
                For i = 0 To ribTextColorCombo.Items.Count - 2
                    tc = ribTextColorCombo.Items(i)
                    If tc.r = Val(rgb(0)) And tc.g = Val(rgb(1)) And tc.b = Val(rgb(2)) Then Exit For
                Next
                If i = ribTextColorCombo.Items.Count - 1 Then
                    tc = ribTextColorCombo.Items(i)
                    tc.r = Val(rgb(0))
                    tc.g = Val(rgb(1))
                    tc.b = Val(rgb(2))
                End If
                ribTextColorCombo.SelectedIndex = i
                m_oldTextColorSel = i
                ribTextColorCombo.Invalidate()
            End If
        End If
        m_updatetoolbar = False
    End Sub

    ''' <summary>
    ''' Shows the padding of the first selected object when every selected object takes the
    ''' padding toolbar (mobile edition only); the group is hidden otherwise.
    ''' </summary>
    Public Sub UpdateToolbarPadding()
        If m_InEventPaddingToolbar Then Exit Sub
        m_updatetoolbar = True
        Dim valueSelect As Boolean = False
        Dim doc As FormDocument = CType(Me.ActiveMdiChild, FormDocument)
        If doc IsNot Nothing AndAlso doc.m_kernel IsNot Nothing AndAlso doc.m_kernel.isjQueryMobileVersion Then
            Dim selectedName() As String
            Dim o As CLMObject = Nothing
            doc.m_kernel.GetListNameSelect(selectedName)
            valueSelect = selectedName IsNot Nothing AndAlso selectedName.Length > 0
            If valueSelect Then
                For Each name As String In selectedName
                    doc.m_kernel.GetObjectFromName(name, o)
                    If o Is Nothing OrElse o.NeedPaddingToolbar = 0 Then
                        valueSelect = False
                        Exit For
                    End If
                Next
            End If
            If valueSelect Then
                doc.m_kernel.GetObjectFromName(selectedName(0), o)
                Me.ribPaddingLeft.Value = o.padding_left
                Me.ribPaddingRight.Value = o.padding_right
                Me.ribPaddingTop.Value = o.padding_top
                Me.ribPaddingBottom.Value = o.padding_bottom
            End If
        End If
        Me.RibbonGroupPadding.Visible = valueSelect
        m_updatetoolbar = False
    End Sub

#Region "Browsers"

    ''' <summary>
    ''' Lists the preview browsers of the preferences in the browser drop-down, and in the edit and
    ''' remove drop-downs, one button each, its Tag the browser's index.
    ''' </summary>
    Public Sub RefreshBrowserMenu()
        If ribWebBrowserList.Popup Is Nothing Then ribWebBrowserList.Popup = New Elegant.Ui.PopupMenu(components)
        For Each c As Control In ribWebBrowserList.Popup.Items
            RemoveHandler c.Click, AddressOf ribBrowser_Click
        Next
        ribWebBrowserList.Popup.Items.Clear()
        If ribWebRemoveBrowser.Popup Is Nothing Then ribWebRemoveBrowser.Popup = New Elegant.Ui.PopupMenu(components)
        ribWebEditBrowser.Popup.Items.Clear()
        ribWebRemoveBrowser.Popup.Items.Clear()
        Dim i As Integer
        For i = 0 To m_preference.GetBrowserCount - 1
            Dim name As String = ""
            Dim path As String = ""
            CObj(m_preference).GetBrowser(i, name, path)
            Dim b As New Elegant.Ui.Button
            b.Text = name
            b.Tag = i
            AddHandler b.Click, AddressOf ribBrowser_Click
            ribWebBrowserList.Popup.Items.Add(b)
            Dim edit As New Elegant.Ui.Button With {.Text = name, .Tag = i}
            AddHandler edit.Click, AddressOf ribWebEditBrowser_ItemClick
            ribWebEditBrowser.Popup.Items.Add(edit)
            Dim remove As New Elegant.Ui.Button With {.Text = name, .Tag = i}
            AddHandler remove.Click, AddressOf ribWebRemoveBrowser_ItemClick
            ribWebRemoveBrowser.Popup.Items.Add(remove)
        Next
    End Sub

    ''' <summary>
    ''' Previews the current page in a browser: the page is saved (which writes its HTML) when it
    ''' has changes or its HTML is missing, and the browser is started on that HTML file. The
    ''' browser is the sender's Tag, or N-1 for the command BrowserN.
    ''' </summary>
    Private Sub ribBrowser_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim doc As FormDocument = CType(ActiveMdiChild, FormDocument)
        If doc Is Nothing OrElse doc.m_kernel Is Nothing Then Exit Sub
        Dim index As Integer = 0
        If TypeOf sender Is Control Then
            index = CInt(CType(sender, Control).Tag)
        ElseIf TypeOf sender Is Elegant.Ui.Command Then
            index = CInt(Mid(CType(sender, Elegant.Ui.Command).Name, 8)) - 1
        End If
        If index >= m_preference.GetBrowserCount Then Exit Sub
        Dim name As String = ""
        Dim path As String = ""
        CObj(m_preference).GetBrowser(index, name, path)
        If doc.m_kernel.IsSave() = 0 Then Exit Sub
        Dim page As String = ""
        doc.m_kernel.GetCurrentHTMLName(page)
        If path = "" Or page = "" Then Exit Sub
        If Not IO.File.Exists(page) Then doc.m_kernel.SaveClick()
        Process.Start(path, """" & page & """")
    End Sub

#End Region

    ''' <summary>Regenerates the selected objects (F5 too), like the document's Refresh Objects.</summary>
    Private Sub ribSelectRefresh_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ribSelectRefresh.Click
        C1CmdRefreshObjects_Click(sender, Nothing)
    End Sub

End Class
