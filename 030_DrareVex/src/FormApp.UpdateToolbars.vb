' Fills the ribbon galleries (sounds, palettes, elements) and refreshes ribbon groups from the
' active document's selection. Each UpdateToolbar method casts ActiveMdiChild to FormDocument and
' takes its kernel. It reads the selected names with GetListNameSelect and resolves each one
' through GetObjectFromName. It folds the objects' properties into flags and writes them to ribbon
' controls at a closing label. m_updatetoolbar is True while controls are written and set back to
' False at the end; most methods first exit when their own m_InEvent...Toolbar flag is set.
Imports System.Security.Permissions

Imports DrareVex.ClassLibraries

Imports DrareVex.Utils


Partial Public Class FormApp
    Inherits System.Windows.Forms.Form


#Region "Ribbon"


#Region "Ribbon stuff"


    ''' <summary>
    ''' Appends one gallery item per LibSound in each LML's ListObjects, labelled by its description
    ''' and keeping the sound in Data. A Nothing or empty collection adds nothing. Existing items
    ''' are not cleared, so a second call adds the sounds again.
    ''' </summary>
    Public Sub FillRibGalerieSounds(ByVal listlml As Microsoft.VisualBasic.Collection)
        If listlml Is Nothing Then Exit Sub
        If listlml.Count = 0 Then Exit Sub
        Dim sound As LibSound
        Dim lml As LML
        Dim item As Elegant.Ui.GalleryItem
        For Each lml In listlml
            For Each sound In lml.ListObjects
                item = New Elegant.Ui.GalleryItem(Nothing, sound.description, Nothing)
                item.Data = sound
                GallerySounds.Items.Add(item)
            Next
        Next
    End Sub

    Public Sub FillRibPalette()
        ' The palette set is rebuilt on every call, and an empty style list leaves the gallery
        ' untouched.
        m_palettes = New ClassPalettes(Me)
        If m_palettes Is Nothing Then Exit Sub
        If m_palettes.m_paletteStyles.Count = 0 Then Exit Sub
        Dim doc As FormDocument = CType(Me.ActiveMdiChild, FormDocument)
        If doc Is Nothing OrElse doc.m_kernel Is Nothing Then Exit Sub

        Dim kernel As LMHypKernelWrp9.CLMKernel = doc.m_kernel
        ' The disabled image is built once from the first style (VB Collection indexes start at 1)
        ' and cached in m_disabledPalette for later calls.
        If m_disabledPalette Is Nothing Then
            m_disabledPalette = CreateDisabledPaletteImage32x32(CType(m_palettes.m_paletteStyles(1), ClassPalettes.PaletteStyle))
        End If


        Dim i As Integer
        ' In the jQuery Mobile version, styles whose three r, three g and three b entries are each
        ' all equal are removed. The loop runs from Count down to 1 so that Remove(i) only shifts
        ' entries already visited: with 5 styles, removing index 3 moves 4 and 5 down, but both
        ' were checked before.
        If kernel.isjQueryMobileVersion Then
            For i = m_palettes.m_paletteStyles.Count To 1 Step -1
                Dim c2 As ClassPalettes.PaletteStyle = CType(m_palettes.m_paletteStyles.Item(i), ClassPalettes.PaletteStyle)
                If c2.r(0) = c2.r(1) And c2.r(1) = c2.r(2) And c2.g(0) = c2.g(1) And c2.g(1) = c2.g(2) And c2.b(0) = c2.b(1) And c2.b(1) = c2.b(2) Then
                    m_palettes.m_paletteStyles.Remove(i)
                End If
            Next
        End If


        ' Collects distinct section names in first-seen order. Styles in sections A, B, A give
        ' coll = [A, B]: the inner loop stops with valueSectionName equal to a matching entry, and
        ' otherwise leaves it on the last entry, so only unseen sections are added.
        Dim coll As New Microsoft.VisualBasic.Collection
        Dim valueSectionName As String = ""
        Dim valueSectionNameTmp As String
        For Each style As ClassPalettes.PaletteStyle In m_palettes.m_paletteStyles
            For Each valueSectionNameTmp In coll
                valueSectionName = valueSectionNameTmp
                If valueSectionName = style.m_section Then
                    Exit For
                End If
            Next
            If valueSectionName <> style.m_section Then
                coll.Add(style.m_section)
            End If
        Next

        Dim paletteCategory As Elegant.Ui.GalleryItemCategory
        ' One gallery category per section, with the section name as both key and title, so items
        ' below can refer to it by name.
        For Each valueSectionName In coll
            paletteCategory = New Elegant.Ui.GalleryItemCategory(valueSectionName, valueSectionName, True, True)
            Me.GalleryPalette.ItemCategories.Add(paletteCategory)
        Next

        Dim style2 As ClassPalettes.PaletteStyle
        Dim image As Image
        Dim paletteItem As Elegant.Ui.GalleryItem
        ' Each style becomes a 32x32 image item filed under its section category and keeping the
        ' style in Data.
        For Each style2 In m_palettes.m_paletteStyles
            image = CreateImageFromPaletteStye32x32(style2)
            paletteItem = New Elegant.Ui.GalleryItem(image, style2.m_styleName, style2.m_section)
            paletteItem.Data = style2
            GalleryPalette.Items.Add(paletteItem)
        Next
    End Sub

    ''' <summary>
    ''' Mirrors the navigation bar into GalleryElements: each group becomes a category named by its
    ''' title, and each item becomes a gallery item with its large image and text. It does nothing
    ''' in the jQuery Mobile version of m_bidonkernel.
    ''' </summary>
    Public Sub FillRibElements(ByVal skipHidden As Boolean)
        If Me.m_bidonkernel.isjQueryMobileVersion Then Exit Sub
        Dim item As Elegant.Ui.NavigationBarItem
        Dim group As Elegant.Ui.NavigationBarGroup
        Dim category As Elegant.Ui.GalleryItemCategory
        Dim container As Elegant.Ui.NavigationBarGroupItemsContainer
        Dim item2 As Elegant.Ui.GalleryItem
        For Each group In ribNavBarObjets.Groups
            ' With skipHidden, invisible groups are skipped whole via LBL1 and disabled items via
            ' LBL2. Without it, every group and item is copied.
            If (skipHidden = True And group.Visible = False) Then GoTo LBL1
            category = New Elegant.Ui.GalleryItemCategory(group.Title, group.Title, True, True)
            Me.GalleryElements.ItemCategories.Add(category)
            ' CType throws InvalidCastException if a group's ContentControl is any other control
            ' type.
            container = CType(group.ContentControl, Elegant.Ui.NavigationBarGroupItemsContainer)
            For Each item In container.Items
                If (skipHidden = True And item.Enabled = False) Then GoTo LBL2
                item2 = New Elegant.Ui.GalleryItem(item.DefaultLargeImage, item.Text, group.Title)
                item2.Data = item
                GalleryElements.Items.Add(item2)
LBL2:
            Next
LBL1:
        Next
    End Sub


    ''' <summary>
    ''' state gates the selection commands. flagpage turns off cut, copy, delete, to-front and
    ''' to-back. A nonzero ngroup turns off cut, copy, to-front and to-back but leaves delete alone.
    ''' The project manager command is enabled in every case.
    ''' </summary>
    Private Sub EnableSelectedElementsTools(ByVal state As Boolean, ByVal flagpage As Boolean, ByVal ngroup As Integer)


        Me.C1CmdCut.Enabled = state And Not (flagpage) And ngroup = 0
        Me.C1CmdCopy.Enabled = state And Not (flagpage) And ngroup = 0
        Me.C1CmdDelete.Enabled = state And Not (flagpage)
        Me.C1CmdProjectManager.Enabled = True

        ' The group commands follow the active document's own group flags, still gated by state
        ' except for adding a group. With no MDI child, all four are disabled.
        If Me.ActiveMdiChild IsNot Nothing Then
            Dim doc As FormDocument = CType(Me.ActiveMdiChild, FormDocument)
            Me.C1SubAddGroup.Enabled = doc.AddGroupEnabled
            Me.C1CmdRemoveGroup.Enabled = state And doc.GroupSelected
            Me.C1CmdRemoveFromGroup.Enabled = state And doc.GroupedObjectSelected
            Me.C1CmdGroupSelectAll.Enabled = state And doc.GroupSelected
        Else
            Me.C1SubAddGroup.Enabled = False
            Me.C1CmdRemoveGroup.Enabled = False
            Me.C1CmdRemoveFromGroup.Enabled = False
            Me.C1CmdGroupSelectAll.Enabled = False
        End If

        Me.C1CmdToFront.Enabled = state And Not (flagpage) And ngroup = 0
        Me.C1CmdToBack.Enabled = state And Not (flagpage) And ngroup = 0

    End Sub

    ''' <summary>
    ''' RibbonGroup7 is shown only when the selection is non-empty, holds no LMPAGE.DLL object, and
    ''' has at least one object that is missing or has HeaderFooter 0. With no document or kernel,
    ''' visible and allhds both stay True, so the group is hidden.
    ''' </summary>
    Public Sub UpdateToolbarAddToParent()
        m_updatetoolbar = True
        Dim visible As Boolean = True

        Dim doc As FormDocument = CType(Me.ActiveMdiChild, FormDocument)
        Dim allhds As Boolean = True
        If doc Is Nothing OrElse doc.m_kernel Is Nothing Then GoTo ETAPE_FIN
        Dim k As LMHypKernelWrp9.CLMKernel = doc.m_kernel
        Dim selectedName() As String

        k.GetListNameSelect(selectedName)
        If selectedName Is Nothing OrElse selectedName.Length = 0 Then
            visible = False
            GoTo ETAPE_FIN
        End If


        Dim name As String
        Dim o As LMHypKernelWrp9.CLMObject
        ' Example: a header object plus a text box with HeaderFooter 0 gives allhds False and
        ' visible True, so the group shows. Reaching a page ends the loop, and visible False hides
        ' the group whatever allhds holds.
        For Each name In selectedName
            doc.m_kernel.GetObjectFromName(name, o)
            If Not (o Is Nothing) AndAlso o.dllname = "LMPAGE.DLL" Then
                visible = False
                Exit For
            End If
            If o Is Nothing OrElse o.HeaderFooter = 0 Then
                allhds = False
            End If
        Next

ETAPE_FIN:

        Me.RibbonGroup7.Visible = visible AndAlso Not allhds
        m_updatetoolbar = False
    End Sub


    ''' <summary>
    ''' Counts selected objects that need the content alignment toolbar and can be parents.
    ''' valueAlign holds their common IsChildsAlign, or -1 when they differ.
    ''' </summary>
    Public Sub UpdateToolbarContentAlignment()
        If m_InEventContentAlignmentToolbar Then Exit Sub
        m_updatetoolbar = True
        Dim visible As Boolean = False

        Dim doc As FormDocument = CType(Me.ActiveMdiChild, FormDocument)

        Dim nbValue As Integer = 0
        Dim valueSelect As Boolean = False
        Dim valueAlign As Integer = -1
        ' Without a document, kernel or jQuery Mobile version, control updates are skipped and
        ' visible stays False, so the group is hidden.
        If doc Is Nothing Then GoTo ETAPE_VISIBLE
        Dim k As LMHypKernelWrp9.CLMKernel = doc.m_kernel
        If k Is Nothing Then GoTo ETAPE_VISIBLE
        If Not (k.isjQueryMobileVersion) Then GoTo ETAPE_VISIBLE

        Dim selectedName() As String

        k.GetListNameSelect(selectedName)
        ' An empty selection disables and hides the group and leaves the alignment buttons'
        ' pressed state as it was.
        If selectedName Is Nothing OrElse selectedName.Length = 0 Then
            valueSelect = False
            GoTo ETAPE_FIN
        End If


        Dim name As String
        Dim o As LMHypKernelWrp9.CLMObject
        For Each name In selectedName
            doc.m_kernel.GetObjectFromName(name, o)
            If Not (o Is Nothing) Then

                If o.NeedContentAlignmentToolbar = 1 AndAlso o.IsCanBeParent Then
                    valueSelect = True
                    nbValue += 1
                    ' The first qualifying object sets valueAlign, and any later mismatch resets
                    ' it to -1, where it stays. Aligns 2, 2 give 2, so Center is pressed. Aligns
                    ' 2, 3, 2 give -1, so no button is pressed.
                    If valueAlign < 0 And nbValue = 1 Then
                        valueAlign = o.IsChildsAlign
                    ElseIf o.IsChildsAlign <> valueAlign Then
                        valueAlign = -1
                    End If
                End If

            End If
        Next

ETAPE_FIN:

        visible = valueSelect

        Me.RibbonGroupContentAlignment.Enabled = valueSelect

        If valueSelect Then
            ' 1 is left, 2 centre, 3 right and 0 none. Only one button, or none, can be pressed.
            Me.ribContentAlignmentLeft.Pressed = (valueAlign = 1)
            Me.ribContentAlignmentCenter.Pressed = (valueAlign = 2)
            Me.ribContentAlignmentRight.Pressed = (valueAlign = 3)
            Me.ribContentAlignmentNone.Pressed = (valueAlign = 0)
        End If

ETAPE_VISIBLE:
        Me.RibbonGroupContentAlignment.Visible = visible
        m_updatetoolbar = False
    End Sub

    ''' <summary>
    ''' Each value flag starts True and ends True only if every selected object meets it. The group
    ''' shows only in the jQuery Mobile version with a selection free of pages and unresolved names.
    ''' </summary>
    Public Sub UpdateToolbarDimensions()
        If m_InEventDimensionsToolbar Then Exit Sub
        m_updatetoolbar = True
        Dim visible As Boolean = True
        Dim o As LMHypKernelWrp9.CLMObject
        Dim doc As FormDocument = CType(Me.ActiveMdiChild, FormDocument)

        Dim valueHasAutoHeight As Boolean = True
        Dim valueHasFullWidth As Boolean = True
        Dim valueIsAutoHeight As Boolean = True
        Dim valueIsFullWidth As Boolean = True

        Dim valueCanSetHeight As Boolean = True
        Dim valueCanSetWidth As Boolean = True


        ' These early exits jump past the Enabled updates and only hide both groups.
        If doc Is Nothing OrElse doc.m_kernel Is Nothing Then visible = False : GoTo ETAPE_VISIBLE
        Dim k As LMHypKernelWrp9.CLMKernel = doc.m_kernel
        If k.isjQueryMobileVersion = False Then visible = False : GoTo ETAPE_VISIBLE
        Dim selectedName() As String

        k.GetListNameSelect(selectedName)
        If selectedName Is Nothing OrElse selectedName.Length = 0 Then
            visible = False
            GoTo ETAPE_FIN
        End If


        Dim name As String

        For Each name In selectedName
            ' Once a page or missing object has been seen, the loop stops.
            If Not (visible) Then GoTo ETAPE_FIN
            doc.m_kernel.GetObjectFromName(name, o)
            If o Is Nothing OrElse o.dllname = "LMPAGE.DLL" Then visible = False : GoTo ETAPE_FIN
            If o.HasAutoHeight <> 1 Then valueHasAutoHeight = False
            ' Full width is enabled only if every object supports it and none is docked. It is
            ' pressed only if every object supports it and is already full width.
            If o.HasFullWidth <> 1 Or o.DockInParent <> 0 Then valueHasFullWidth = False
            If o.HasFullWidth <> 1 Or o.IsFullWidth <> 1 Then valueIsFullWidth = False
            If o.HasAutoHeight <> 1 Or o.autoheight = False Then valueIsAutoHeight = False
            Dim canSetWidth As Integer = o.IsWidthResizable
            Dim canSetHeight As Integer = o.IsHeightResizable
            ' IsWidthResizable and IsHeightResizable are integers here, and 0 means the size
            ' cannot be set.
            If canSetWidth = 0 Then valueCanSetWidth = False
            If canSetHeight = 0 Then valueCanSetHeight = False
        Next

ETAPE_FIN:
        If visible = True Then
            Me.ribDimensionsFullWidth.Pressed = valueIsFullWidth
            Me.ribDimensionsAutoHeight.Pressed = valueIsAutoHeight

            Me.ribDimensionsAutoHeight.Enabled = valueHasAutoHeight
            Me.ribDimensionsFullWidth.Enabled = valueHasFullWidth

            Me.ribWidth.Enabled = valueCanSetWidth
            Me.ribHeight.Enabled = valueCanSetHeight

            ' The width and height boxes show o.w and o.h of the last name in the selection order,
            ' not a common value.
            Me.ribWidth.Value = o.w
            Me.ribHeight.Value = o.h
        End If
        Me.RibbonGroupDimensions.Enabled = visible
        Me.RibbonGroupDimensionsAuto.Enabled = visible
ETAPE_VISIBLE:
        Me.RibbonGroupDimensions.Visible = visible
        Me.RibbonGroupDimensionsAuto.Visible = visible
        m_updatetoolbar = False
    End Sub


    ''' <summary>
    ''' The group is shown only if every selected object needs the relative alignment toolbar and at
    ''' least one is not a text object. Each pressed state is True only if it holds for all selected
    ''' objects.
    ''' </summary>
    Public Sub UpdateToolbarRelativeAlignment()
        If m_InEventRelativeAlignmentToolbar Then Exit Sub
        m_updatetoolbar = True
        Dim visible As Boolean = False
        Dim k As LMHypKernelWrp9.CLMKernel
        Dim selectedName() As String

        Dim doc As FormDocument = CType(Me.ActiveMdiChild, FormDocument)
        If doc Is Nothing Then GoTo ETAPE_FIN
        If doc.m_kernel Is Nothing Then GoTo ETAPE_FIN
        k = doc.m_kernel
        If k.isjQueryMobileVersion = False Then GoTo ETAPE_FIN

        k.GetListNameSelect(selectedName)
        If selectedName Is Nothing OrElse selectedName.Length = 0 Then
            GoTo ETAPE_FIN
        End If

        Dim hasNonTextObject As Boolean = False
        Dim canBeLine As Boolean = True
        Dim canBeFloating As Boolean = True
        Dim canBeLeft As Boolean = True
        Dim canBeRight As Boolean = True
        Dim canBeLineBreak As Boolean = True
        Dim canBeCenterButton As Boolean = True
        Dim parent As LMHypKernelWrp9.CLMObject = Nothing
        Dim o As LMHypKernelWrp9.CLMObject
        Dim name As String
        For Each name In selectedName

            ' Each flag only moves one way: canBeLine, canBeFloating, canBeLeft, canBeRight and
            ' canBeLineBreak go to False, and hasNonTextObject goes to True. Once this test holds, later
            ' objects cannot change those flags.
            If Not (canBeLine) Or (Not (canBeFloating) And hasNonTextObject And Not (canBeLeft) And Not (canBeRight) And Not (canBeLineBreak)) Then Exit For
            doc.m_kernel.GetObjectFromName(name, o)

            parent = o.GetParentObject
            If o.NeedRelativeAlignmentToolbar = False Then
                canBeLine = False
            End If
            If o.NeedTextToolbar = False Then hasNonTextObject = True
            ' Left counts only for floating 1 with a parent that does not centre its children
            ' (IsChildsAlign 2). Right needs floating 2, and line break needs a nonzero clear.
            If ((o.floating = 1 And (Not (parent Is Nothing) AndAlso parent.IsChildsAlign <> 2)) = False) Then canBeLeft = False
            If ((o.floating = 2) = False) Then canBeRight = False
            If ((o.clear <> 0) = False) Then canBeLineBreak = False

            ' Floating placement needs the object to be neither docked in its parent nor full
            ' width.
            If (o.DockInParent = 0 And o.IsFullWidth = 0) = False Then canBeFloating = False
            ' Centre is pressed only when every object's parent centres its children.
            If (Not (parent Is Nothing) AndAlso parent.IsChildsAlign = 2) = False Then canBeCenterButton = False
        Next
        If canBeLine = False Then GoTo ETAPE_FIN
        If hasNonTextObject = False Then GoTo ETAPE_FIN

        visible = True
        ' canBeLine is always True here, so Enabled ends up equal to canBeFloating: any docked or
        ' full-width object leaves the group visible but disabled.
        Me.RibbonGroupRelativeAlignment.Enabled = canBeLine
        If canBeLine Then
            Me.RibbonGroupRelativeAlignment.Enabled = canBeFloating
            Me.ribRelativeAlignmentLeft.Pressed = canBeLeft
            Me.ribRelativeAlignmentRight.Pressed = canBeRight
            Me.ribRelativeAlignmentLineBreak.Pressed = canBeLineBreak
            Me.ribRelativeAlignmentCenter.Pressed = canBeCenterButton
        End If

ETAPE_FIN:
        Me.RibbonGroupRelativeAlignment.Visible = visible
        m_updatetoolbar = False
    End Sub

    ''' <summary>
    ''' Only applies to exactly one selected object in the jQuery Mobile version.
    ''' </summary>
    Public Sub UpdateToolbarDocking()
        If m_InEventDockingToolbar Then Exit Sub
        m_updatetoolbar = True
        Dim visible As Boolean = False
        Dim k As LMHypKernelWrp9.CLMKernel
        Dim selectedName() As String

        Dim doc As FormDocument = CType(Me.ActiveMdiChild, FormDocument)
        If doc Is Nothing Then GoTo ETAPE_FIN
        If doc.m_kernel Is Nothing Then GoTo ETAPE_FIN
        k = doc.m_kernel
        If k.GetNSelect <> 1 OrElse k.isjQueryMobileVersion = False Then GoTo ETAPE_FIN


        k.GetListNameSelect(selectedName)
        If selectedName Is Nothing OrElse selectedName.Length = 0 Then
            GoTo ETAPE_FIN
        End If

        Dim canBeDocked As Boolean = False
        Dim o As LMHypKernelWrp9.CLMObject
        Dim p As LMHypKernelWrp9.CLMObject

        doc.m_kernel.GetObjectFromName(selectedName(0), o)
        p = Nothing
        If o IsNot Nothing Then p = o.GetParentObject
        If o Is Nothing Then
            canBeDocked = False
        Else
            ' Any nonzero IsDockInParentAllowed makes the group visible, but it is enabled only
            ' when the value is 1.
            canBeDocked = (o.IsDockInParentAllowed <> 0)
        End If

ETAPE_FIN:
        visible = canBeDocked

        If canBeDocked Then
            Me.RibbonGroupDocking.Enabled = (o.IsDockInParentAllowed = 1)
            ' DockInParent 1 is top, 2 bottom and 0 none.
            Me.ribRelativeAlignmentTop.Pressed = (o.DockInParent = 1)
            Me.ribRelativeAlignmentBottom.Pressed = (o.DockInParent = 2)
            Me.ribRelativeAlignmentNone.Pressed = (o.DockInParent = 0)

        End If

        Me.RibbonGroupDocking.Visible = visible
        m_updatetoolbar = False
    End Sub


    ''' <summary>
    ''' The group shows when the selection has at least one non-text object and every selected
    ''' object has the same parent as the first. Parents are compared by objectname. The buttons and
    ''' label then reflect that parent.
    ''' </summary>
    Public Sub UpdateToolbarParentAlignment()
        If m_InEventParentAlignmentToolbar Then Exit Sub
        m_updatetoolbar = True
        Dim visible As Boolean = False

        Dim doc As FormDocument = CType(Me.ActiveMdiChild, FormDocument)

        Dim valueSelect As Boolean = True
        If doc Is Nothing Then GoTo ETAPE_VISIBLE
        If doc.m_kernel Is Nothing Then GoTo ETAPE_VISIBLE
        If doc.m_kernel.isjQueryMobileVersion = False Then GoTo ETAPE_VISIBLE
        Dim k As LMHypKernelWrp9.CLMKernel = doc.m_kernel
        Dim selectedName() As String

        k.GetListNameSelect(selectedName)
        If selectedName Is Nothing OrElse selectedName.Length = 0 Then
            valueSelect = False
            GoTo ETAPE_FIN
        End If


        Dim name As String
        Dim o As LMHypKernelWrp9.CLMObject
        Dim p As LMHypKernelWrp9.CLMObject
        Dim op As LMHypKernelWrp9.CLMObject

        doc.m_kernel.GetObjectFromName(selectedName(0), op)
        p = Nothing
        If op IsNot Nothing Then p = op.GetParentObject
        If op Is Nothing Then
            valueSelect = False
        Else
            Dim hasNonTextObject As Boolean = False
            Dim parent As LMHypKernelWrp9.CLMObject = Nothing
            ' This first pass only finds whether any selected object is non-text, stopping at the
            ' first one.
            For Each name In selectedName

                doc.m_kernel.GetObjectFromName(name, o)

                If o.NeedTextToolbar = False Then
                    hasNonTextObject = True
                    Exit For
                End If


            Next

            If hasNonTextObject Then
                For Each name In selectedName
                    doc.m_kernel.GetObjectFromName(name, o)

                    parent = o.GetParentObject
                    ' An object with no parent, or with a parent of another name, stops the pass
                    ' and hides the group.
                    If Not (parent Is Nothing) AndAlso parent.objectname = p.objectname Then

                    Else
                        valueSelect = False
                        Exit For
                    End If
                Next
            Else
                valueSelect = False
            End If


        End If

ETAPE_FIN:
        visible = valueSelect

        If valueSelect Then
            ' IsChildsAlign 1 is left, 2 centre, 3 right and 0 none, read from the shared parent
            ' p.
            Me.ribParentAlignmentLeft.Pressed = (Not (p Is Nothing) AndAlso p.IsChildsAlign = 1)
            Me.ribParentAlignmentCenter.Pressed = (Not (p Is Nothing) AndAlso p.IsChildsAlign = 2)
            Me.ribParentAlignmentRight.Pressed = (Not (p Is Nothing) AndAlso p.IsChildsAlign = 3)
            Me.ribParentAlignmentNone.Pressed = (Not (p Is Nothing) AndAlso p.IsChildsAlign = 0)

            If Not (p Is Nothing) Then
                m_parentAlignLabelManager.Text = p.objectname
            Else
                m_parentAlignLabelManager.Text = ""
            End If
        End If

ETAPE_VISIBLE:
        Me.RibbonGroupParentAlignment.Visible = visible
        m_updatetoolbar = False
    End Sub


    ''' <summary>
    ''' Shown only when every selected object is found and reports NeedMarginToolbar 1, and at least
    ''' one is non-text. The margin boxes show the first selected object's margins.
    ''' </summary>
    Public Sub UpdateToolbarMargin()
        If m_InEventMarginToolbar Then Exit Sub
        m_updatetoolbar = True
        Dim visible As Boolean = False
        Dim k As LMHypKernelWrp9.CLMKernel

        Dim doc As FormDocument = CType(Me.ActiveMdiChild, FormDocument)

        ' valueSelect is declared below, so these jumps leave it at its default False and the
        ' group is hidden.
        If doc Is Nothing Then GoTo ETAPE_FIN
        If doc.m_kernel Is Nothing Then GoTo ETAPE_FIN
        If doc.m_kernel.isjQueryMobileVersion = False Then GoTo ETAPE_FIN

        Dim valueSelect As Boolean = True
        Dim hasNonTextObject As Boolean = False
        k = doc.m_kernel
        Dim selectedName() As String
        k.GetListNameSelect(selectedName)
        If selectedName Is Nothing OrElse selectedName.Length = 0 Then
            valueSelect = False
            GoTo ETAPE_FIN
        End If

        Dim p As LMHypKernelWrp9.CLMObject = Nothing
        Dim o As LMHypKernelWrp9.CLMObject = Nothing
        Dim name As String

        Dim parent As LMHypKernelWrp9.CLMObject = Nothing
        For Each name In selectedName
            k.GetObjectFromName(name, o)
            If o Is Nothing OrElse o.NeedMarginToolbar <> 1 Then
                valueSelect = False
                Exit For
            End If
            If o.NeedTextToolbar = False Then
                hasNonTextObject = True
            End If
        Next

        ' p is the first selected name, whose margins fill the four boxes.
        k.GetObjectFromName(selectedName(0), p)
        If valueSelect = False OrElse hasNonTextObject = False Then valueSelect = False

        If valueSelect Then
            Me.ribMarginLeft.Value = p.margin_left
            Me.ribMarginRight.Value = p.margin_right
            Me.ribMarginTop.Value = p.margin_top
            Me.ribMarginBottom.Value = p.margin_bottom

            ' The margins stay visible but can only be edited when that object is not docked in
            ' its parent.
            Me.RibbonGroupMargin.Enabled = p.DockInParent = 0
        End If

ETAPE_FIN:
        visible = valueSelect
        Me.RibbonGroupMargin.Visible = visible
        m_updatetoolbar = False
    End Sub

#End Region

#End Region


End Class
