' Handles the main MDI form's ribbon buttons for the language tools, help links, page and project
' metadata, and project settings. Each language-tool button passes a fixed tool key to the shared
' m_antidoteapp. Help buttons open the About dialog or a resource string through the shell. The
' metadata buttons forward to commands on the active FormDocument. The Project tab reads the
' active document's m_project into the ribbon in UpdateProjectRibbon, and its change handlers
' write values back, save the project and notify the document's kernel. Those handlers return
' early while m_updatingMenu is True, so a refresh done under that flag does not write back.
Imports Elegant.Ui
Imports LMHypKernelWrp9
Imports RalreRel
Imports LMWebCreatorPageRes9
Imports LMWebCreatorTxtRes9
Imports LMHypTxtWRP9
Imports LMHypAppWRP9
Imports LMAntidoteWRP9
Imports LMUtilCOM9
Imports System.Resources
Imports C1.Win.C1Command
Imports System.Web.Security
Imports System.Drawing.Drawing2D
Imports Microsoft.Win32
Imports System.Text
Imports System.Xml.XPath
Imports WebKitBrowser

Partial Public Class FormApp
	Inherits System.Windows.Forms.Form

#Region "Declarations et initialisations variables publiques"

#Region "Variables de gestion de l'outil correcteur"

#End Region

#Region "Variables Generales"

#End Region

#Region "Gestion du string du produit dans la comma d'info"
#End Region

#Region "Ribbon onglet Projet"
#End Region

#End Region

#Region "Gestion Ribbon"

#Region "Gestion Ribbon onglet Editer (Outils Orthographe)"

	''' <summary>
	''' All Antidote handlers share this shape and differ only in the tool name passed to
	''' LanceOutil. They go on only when CheckAntidoteInstalled() returns True.
	''' </summary>
	Private Sub redacguideBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles redacguideBtn.Click
		If Not CheckAntidoteInstalled() Then
			Return
		End If

		' Each tool handler reads the form-level m_antidoteapp and m_antidoteobjectmgr fields;
		' nothing in this region creates or releases them.
		Dim lantidoteapp As CLMAntidoteApp
		lantidoteapp = m_antidoteapp
		Dim lantidoteobjectmgr As CLMAntidoteObjectMgr
		lantidoteobjectmgr = m_antidoteobjectmgr
		' CountObjectforAntidote runs on the manager just before the manager is handed to
		' LanceOutil, on every click; keep that order when adding another tool button.
		lantidoteobjectmgr.CountObjectforAntidote()
		' LanceOutil receives the literal key unchanged, so a new button needs the exact spelling
		' the wrapper accepts; "Redaction" here, "Style" in the next handler.
		lantidoteapp.LanceOutil("Redaction", lantidoteobjectmgr)

	End Sub

	Private Sub styleguideBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles styleguideBtn.Click
		If Not CheckAntidoteInstalled() Then
			Return
		End If

		Dim lantidoteapp As CLMAntidoteApp
		lantidoteapp = m_antidoteapp
		Dim lantidoteobjectmgr As CLMAntidoteObjectMgr
		lantidoteobjectmgr = m_antidoteobjectmgr
		lantidoteobjectmgr.CountObjectforAntidote()
		lantidoteapp.LanceOutil("Style", lantidoteobjectmgr)
	End Sub

	Private Sub poncguideBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles poncguideBtn.Click
		If Not CheckAntidoteInstalled() Then
			Return
		End If

		Dim lantidoteapp As CLMAntidoteApp
		lantidoteapp = m_antidoteapp
		Dim lantidoteobjectmgr As CLMAntidoteObjectMgr
		lantidoteobjectmgr = m_antidoteobjectmgr
		lantidoteobjectmgr.CountObjectforAntidote()
		lantidoteapp.LanceOutil("Ponctuation", lantidoteobjectmgr)
	End Sub

	Private Sub synguideBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles synguideBtn.Click
		If Not CheckAntidoteInstalled() Then
			Return
		End If

		Dim lantidoteapp As CLMAntidoteApp
		lantidoteapp = m_antidoteapp
		Dim lantidoteobjectmgr As CLMAntidoteObjectMgr
		lantidoteobjectmgr = m_antidoteobjectmgr
		lantidoteobjectmgr.CountObjectforAntidote()
		lantidoteapp.LanceOutil("Syntaxe", lantidoteobjectmgr)
	End Sub

	Private Sub gramguideBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles gramguideBtn.Click
		If Not CheckAntidoteInstalled() Then
			Return
		End If

		Dim lantidoteapp As CLMAntidoteApp
		lantidoteapp = m_antidoteapp
		Dim lantidoteobjectmgr As CLMAntidoteObjectMgr
		lantidoteobjectmgr = m_antidoteobjectmgr
		lantidoteobjectmgr.CountObjectforAntidote()
		lantidoteapp.LanceOutil("Grammaire", lantidoteobjectmgr)
	End Sub

	Private Sub lexguideBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lexguideBtn.Click
		If Not CheckAntidoteInstalled() Then
			Return
		End If

		Dim lantidoteapp As CLMAntidoteApp
		lantidoteapp = m_antidoteapp
		Dim lantidoteobjectmgr As CLMAntidoteObjectMgr
		lantidoteobjectmgr = m_antidoteobjectmgr
		lantidoteobjectmgr.CountObjectforAntidote()
		lantidoteapp.LanceOutil("Lexique", lantidoteobjectmgr)
	End Sub

	Private Sub orthoguideBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles orthoguideBtn.Click
		If Not CheckAntidoteInstalled() Then
			Return
		End If

		Dim lantidoteapp As CLMAntidoteApp
		lantidoteapp = m_antidoteapp
		Dim lantidoteobjectmgr As CLMAntidoteObjectMgr
		lantidoteobjectmgr = m_antidoteobjectmgr
		lantidoteobjectmgr.CountObjectforAntidote()
		lantidoteapp.LanceOutil("Orthographe", lantidoteobjectmgr)
	End Sub

	''' <summary>
	''' The dictionary buttons from here on use the same check, count and launch sequence as the
	''' guide buttons above, with keys such as "Anagrammes" and "Citations".
	''' </summary>
	Private Sub anagramdictBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles anagramdictBtn.Click
		If Not CheckAntidoteInstalled() Then
			Return
		End If

		Dim lantidoteapp As CLMAntidoteApp
		lantidoteapp = m_antidoteapp
		Dim lantidoteobjectmgr As CLMAntidoteObjectMgr
		lantidoteobjectmgr = m_antidoteobjectmgr
		lantidoteobjectmgr.CountObjectforAntidote()
		lantidoteapp.LanceOutil("Anagrammes", lantidoteobjectmgr)
	End Sub

	Private Sub citedictBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles citedictBtn.Click
		If Not CheckAntidoteInstalled() Then
			Return
		End If

		Dim lantidoteapp As CLMAntidoteApp
		lantidoteapp = m_antidoteapp
		Dim lantidoteobjectmgr As CLMAntidoteObjectMgr
		lantidoteobjectmgr = m_antidoteobjectmgr
		lantidoteobjectmgr.CountObjectforAntidote()
		lantidoteapp.LanceOutil("Citations", lantidoteobjectmgr)
	End Sub

	Private Sub analogdictBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles analogdictBtn.Click
		If Not CheckAntidoteInstalled() Then
			Return
		End If

		Dim lantidoteapp As CLMAntidoteApp
		lantidoteapp = m_antidoteapp
		Dim lantidoteobjectmgr As CLMAntidoteObjectMgr
		lantidoteobjectmgr = m_antidoteobjectmgr
		lantidoteobjectmgr.CountObjectforAntidote()
		lantidoteapp.LanceOutil("Analogies", lantidoteobjectmgr)
	End Sub

	Private Sub famdictBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles famdictBtn.Click
		If Not CheckAntidoteInstalled() Then
			Return
		End If

		Dim lantidoteapp As CLMAntidoteApp
		lantidoteapp = m_antidoteapp
		Dim lantidoteobjectmgr As CLMAntidoteObjectMgr
		lantidoteobjectmgr = m_antidoteobjectmgr
		lantidoteobjectmgr.CountObjectforAntidote()
		lantidoteapp.LanceOutil("Famille", lantidoteobjectmgr)
	End Sub

	Private Sub conjugdictBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conjugdictBtn.Click
		If Not CheckAntidoteInstalled() Then
			Return
		End If

		Dim lantidoteapp As CLMAntidoteApp
		lantidoteapp = m_antidoteapp
		Dim lantidoteobjectmgr As CLMAntidoteObjectMgr
		lantidoteobjectmgr = m_antidoteobjectmgr
		lantidoteobjectmgr.CountObjectforAntidote()
		lantidoteapp.LanceOutil("Conjugaison", lantidoteobjectmgr)
	End Sub

	Private Sub cooccurdictBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cooccurdictBtn.Click
		If Not CheckAntidoteInstalled() Then
			Return
		End If

		Dim lantidoteapp As CLMAntidoteApp
		lantidoteapp = m_antidoteapp
		Dim lantidoteobjectmgr As CLMAntidoteObjectMgr
		lantidoteobjectmgr = m_antidoteobjectmgr
		lantidoteobjectmgr.CountObjectforAntidote()
		lantidoteapp.LanceOutil("Cooccurrences", lantidoteobjectmgr)
	End Sub

	Private Sub antodictBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles antodictBtn.Click
		If Not CheckAntidoteInstalled() Then
			Return
		End If

		Dim lantidoteapp As CLMAntidoteApp
		lantidoteapp = m_antidoteapp
		Dim lantidoteobjectmgr As CLMAntidoteObjectMgr
		lantidoteobjectmgr = m_antidoteobjectmgr
		lantidoteobjectmgr.CountObjectforAntidote()
		lantidoteapp.LanceOutil("Antonymes", lantidoteobjectmgr)
	End Sub

	Private Sub syndictBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles syndictBtn.Click
		If Not CheckAntidoteInstalled() Then
			Return
		End If

		Dim lantidoteapp As CLMAntidoteApp
		lantidoteapp = m_antidoteapp
		Dim lantidoteobjectmgr As CLMAntidoteObjectMgr
		lantidoteobjectmgr = m_antidoteobjectmgr
		lantidoteobjectmgr.CountObjectforAntidote()
		lantidoteapp.LanceOutil("Synonymes", lantidoteobjectmgr)
	End Sub

	Private Sub locutdictBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles locutdictBtn.Click
		If Not CheckAntidoteInstalled() Then
			Return
		End If

		Dim lantidoteapp As CLMAntidoteApp
		lantidoteapp = m_antidoteapp
		Dim lantidoteobjectmgr As CLMAntidoteObjectMgr
		lantidoteobjectmgr = m_antidoteobjectmgr
		lantidoteobjectmgr.CountObjectforAntidote()
		lantidoteapp.LanceOutil("Locutions", lantidoteobjectmgr)
	End Sub

	''' <summary>
	''' "Definitions" is the last dictionary key in this region; the two split buttons further down
	''' launch the default guide and the default dictionary with the same sequence.
	''' </summary>
	Private Sub defdictBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles defdictBtn.Click
		If Not CheckAntidoteInstalled() Then
			Return
		End If

		Dim lantidoteapp As CLMAntidoteApp
		lantidoteapp = m_antidoteapp
		Dim lantidoteobjectmgr As CLMAntidoteObjectMgr
		lantidoteobjectmgr = m_antidoteobjectmgr
		lantidoteobjectmgr.CountObjectforAntidote()
		lantidoteapp.LanceOutil("Definitions", lantidoteobjectmgr)
	End Sub
#End Region

#Region "Gestion onglet Ressource (A propos)"

	''' <summary>
	''' The dialog is built around m_bidonkernel and gets the licence and version before it is
	''' shown, because the modal ShowDialog call blocks until the user closes it.
	''' </summary>
	Private Sub aboutRbnBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles aboutRbnBtn.Click
		Dim dlg As New FormAbout(m_bidonkernel)

		dlg.m_licence = m_licence
		' ProductVersion is the form's Control.ProductVersion, which reads the version information
		' of the assembly the form belongs to.
		dlg.m_Version = ProductVersion
		' The service pack shown is always the literal "0"; nothing in this file computes it.
		dlg.m_ServicePack = "0"
		dlg.ShowDialog(Me)
		' A form shown with ShowDialog is not disposed when it closes, so the explicit Dispose
		' releases it after the modal call returns.
		dlg.Dispose()
	End Sub

	Private Sub updatesRbnBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles updatesRbnBtn.Click
		Dim sInfo As Object
		' The update address is a string resource, so each localized resource set can point to its
		' own page without a code change.
		sInfo = m_ResManString.GetString("RES_URLUPDATES")
		Dim astart As New Process()
		' Process.Start with a URL hands it to the shell, which opens it in the user's default
		' browser.
		astart.Start(sInfo)
	End Sub

	Private Sub helpcenterRbnBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles helpcenterRbnBtn.Click
		Dim sInfo As Object
		' RES_URLUPDATES, RES_URLFAQ and RES_ONLINE come from m_ResManString, while RES_HOSTING,
		' RES_DIDACT and RES_HELP come from m_ResManApp; moving a key means changing which manager
		' is queried.
		sInfo = m_ResManString.GetString("RES_URLFAQ")
		Dim astart As New Process()
		astart.Start(sInfo)
	End Sub

	Private Sub ohelpRbnBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs)
		Dim sInfo As String
		' Same pattern as the FAQ button: the online-help target is read from m_ResManString and
		' started through the shell.
		sInfo = m_ResManString.GetString("RES_ONLINE")
		Dim astart As New Process()
		astart.Start(sInfo)
	End Sub

	Private Sub tipsRbnBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tipsRbnBtn.Click
		Dim sInfo As String
		' The tips button reads the RES_HOSTING key from m_ResManApp, not a key named after tips.
		sInfo = m_ResManApp.GetString("RES_HOSTING")
		Dim astart As New Process()
		astart.Start(sInfo)
	End Sub

	Private Sub stepsRbnBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles stepsRbnBtn.Click
		Dim sInfo As Object
		sInfo = m_ResManApp.GetString("RES_DIDACT")
		Dim astart As New Process()
		astart.Start(sInfo)
	End Sub

	Private Sub helpRbnBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles helpRbnBtn.Click
		Dim sInfo As String
		' The shell resolves the RES_HELP string by its association, so the resource can name
		' either a web address or a local document.
		sInfo = m_ResManApp.GetString("RES_HELP")
		Dim astart As New Process()
		astart.Start(sInfo)
	End Sub

	''' <summary>
	''' This handles ButtonClick, the main part of the split button; it launches the key
	''' "GuideParDefaut" instead of one specific guide.
	''' </summary>
	Private Sub guideRbnBtn_ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles guideRbnBtn.ButtonClick
		If Not CheckAntidoteInstalled() Then
			Return
		End If

		Dim lantidoteapp As CLMAntidoteApp
		lantidoteapp = m_antidoteapp
		Dim lantidoteobjectmgr As CLMAntidoteObjectMgr
		lantidoteobjectmgr = m_antidoteobjectmgr
		lantidoteobjectmgr.CountObjectforAntidote()
		lantidoteapp.LanceOutil("GuideParDefaut", lantidoteobjectmgr)
	End Sub

	''' <summary>
	''' Same as the guide split button, but with the key "DictionnaireParDefaut" for the dictionary
	''' group.
	''' </summary>
	Private Sub dictRbnBtn_ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dictRbnBtn.ButtonClick
		If Not CheckAntidoteInstalled() Then
			Return
		End If

		Dim lantidoteapp As CLMAntidoteApp
		lantidoteapp = m_antidoteapp
		Dim lantidoteobjectmgr As CLMAntidoteObjectMgr
		lantidoteobjectmgr = m_antidoteobjectmgr
		lantidoteobjectmgr.CountObjectforAntidote()
		lantidoteapp.LanceOutil("DictionnaireParDefaut", lantidoteobjectmgr)
	End Sub
#End Region

#Region "Gestion onglet page"
#Region "ribbon aide de source etendue"
	''' <summary>
	''' This routes to C1CmdMetaProject_Click, the same command as projectMetaBtn_Click. The
	''' assignment below converts ActiveMdiChild to FormDocument implicitly. It passes Nothing for
	''' sender and e, so the FormDocument command must not depend on either argument.
	''' </summary>
	Private Sub metaSplit_ButtonClick(sender As Object, e As EventArgs)
		If (Not Me.ActiveMdiChild Is Nothing) Then
			Dim pForm As FormDocument
			pForm = Me.ActiveMdiChild
			pForm.C1CmdMetaProject_Click(Nothing, Nothing)
		End If
	End Sub
#End Region

	''' <summary>
	''' Page metadata goes to C1CmdMetaPage_Click on the active document. Without an active MDI
	''' child nothing happens.
	''' </summary>
	Private Sub pagemetaBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs)
		If (Not Me.ActiveMdiChild Is Nothing) Then
			Dim pForm As FormDocument
			pForm = Me.ActiveMdiChild
			pForm.C1CmdMetaPage_Click(Nothing, Nothing)
		End If
	End Sub

	Private Sub projectMetaBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs)
		If (Not Me.ActiveMdiChild Is Nothing) Then
			Dim pForm As FormDocument
			pForm = Me.ActiveMdiChild
			pForm.C1CmdMetaProject_Click(Nothing, Nothing)
		End If
	End Sub

#End Region

#Region "Onglet Projet"

	''' <summary>
	''' Fills the Project tab from the active document's m_project. DirectCast yields Nothing when
	''' no child is active, and the method then leaves every control as it was. Assigning
	''' SelectedIndex, Pressed, Checked and Text below can raise the change handlers further down,
	''' and each of them returns early only when m_updatingMenu is True.
	''' </summary>
	Private Sub UpdateProjectRibbon()
		Dim pForm As FormDocument
		pForm = DirectCast(ActiveMdiChild, FormDocument)
		If pForm Is Nothing Then
			Return
		End If

		' The home-page list is rebuilt from scratch in folder order and then page order, with one
		' PageItem for each page's physical name.
		ribProjectHomepage.Items.Clear()
		Dim aFolder As ClassPages.FolderInfo
		For Each aFolder In pForm.m_folder_pages.m_folders_files
			Dim aPageInfo As ClassPages.PageInfo
			For Each aPageInfo In aFolder.m_pages
				Dim newitem As New PageItem(aPageInfo.m_physiquename)
				ribProjectHomepage.Items.Add(newitem)
				' The comparison ignores case, so a stored "Home.HTM" selects a page whose full
				' name is "home.htm". If several pages match, the last one added stays selected.
				If (newitem.GetFullname().ToUpper = pForm.m_project.FirstPageFilename.ToUpper) Then
					ribProjectHomepage.SelectedIndex = ribProjectHomepage.Items.Count - 1
				End If
			Next
		Next

		' The start-page choices are a fixed list of eight names; position 1 is "index.html".
		ribProjectIndex.Items.Clear()
		ribProjectIndex.Items.Add("index.htm")
		ribProjectIndex.Items.Add("index.html")
		ribProjectIndex.Items.Add("index.php")
		ribProjectIndex.Items.Add("index.asp")
		ribProjectIndex.Items.Add("default.htm")
		ribProjectIndex.Items.Add("default.html")
		ribProjectIndex.Items.Add("default.php")
		ribProjectIndex.Items.Add("default.asp")

		Dim k As Integer
		' This match is exact and case-sensitive, and the first hit wins. A StartPage of
		' "Index.htm" matches none of the eight entries.
		For k = 0 To ribProjectIndex.Items.Count - 1
			Dim sStartPageName As String
			sStartPageName = ribProjectIndex.Items(k)
			If (sStartPageName = pForm.m_project.StartPage) Then
				ribProjectIndex.SelectedIndex = k
				Exit For
			End If
		Next

		' When StartPage is none of the eight names, for example "home.htm", the list shows
		' "index.html". The project value itself is only rewritten if that selection reaches
		' ribProjectIndex_SelectedIndexChanged while m_updatingMenu is False.
		If ribProjectIndex.SelectedIndex = -1 Then
			ribProjectIndex.SelectedIndex = 1
		End If

		' Nine alignment values are shown on three buttons. For example, alignTOP shows as Center,
		' alignSCREEN as Right, and any unlisted value as Left. The handlers below only ever store
		' alignTOPLEFT, alignCENTER or alignTOPRIGHT, so pressing a button replaces a value such
		' as alignTOP.
		Select Case (pForm.m_project.projectAlignment)
			Case enumAlignment.alignCENTER
				ribProjectCenter.Pressed = True
			Case enumAlignment.alignCENTERBACKGROUND
				ribProjectLeft.Pressed = True
			Case enumAlignment.alignCUSTOMPLAYER
				ribProjectCenter.Pressed = True
			Case enumAlignment.alignRIGHT
				ribProjectRight.Pressed = True
			Case enumAlignment.alignTOP
				ribProjectCenter.Pressed = True
			Case enumAlignment.alignTOPLEFT
				ribProjectLeft.Pressed = True
			Case enumAlignment.alignTOPRIGHT
				ribProjectRight.Pressed = True
			Case enumAlignment.alignLEFT
				ribProjectLeft.Pressed = True
			Case enumAlignment.alignSCREEN
				ribProjectRight.Pressed = True
			Case Else
				ribProjectLeft.Pressed = True
		End Select

		' The admin checkbox and both text fields are copied straight from the project; nothing is
		' read back here.
		ribProjectAdminEnabled.Checked = (pForm.m_project.UseAdmin)

		ribProjectAdminUser.Text = pForm.m_project.adminUser
		ribProjectAdminPassword.Text = pForm.m_project.adminPassword
	End Sub

	''' <summary>
	''' Three guards run in order: no active document, no selection, then the m_updatingMenu flag.
	''' Only then is the project changed.
	''' </summary>
	Private Sub ribProjectHomepage_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ribProjectHomepage.SelectedIndexChanged
		Dim pForm As FormDocument
		pForm = DirectCast(ActiveMdiChild, FormDocument)
		If pForm Is Nothing Then
			Return
		End If

		If (ribProjectHomepage.SelectedIndex = -1) Then
			Return
		End If
		If m_updatingMenu Then Return

		Dim onepage As PageItem
		' SelectedItem is converted implicitly to PageItem; UpdateProjectRibbon adds only PageItem
		' objects to this list.
		onepage = ribProjectHomepage.SelectedItem
		pForm.m_project.FirstPageFilename = onepage.GetFullname()
		pForm.m_project.Save()

		' Writes the saved start page, home page and current alignment to the kernel. The "",
		' False, eAbsolueCMD, 1, 1 arguments are the same in every SetDHTMLProjectPosition call in
		' this file. Unlike the alignment handlers, this one does not call BuildLMPresJS.
		pForm.m_kernel.SetDHTMLProjectPosition(pForm.m_project.StartPage, pForm.m_project.FirstPageFilename, "", False, enumProjectPageDimMode.eAbsolueCMD, pForm.m_project.projectAlignment, 1, 1)
	End Sub

	Private Sub ribProjectIndex_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ribProjectIndex.SelectedIndexChanged
		Dim pForm As FormDocument
		pForm = DirectCast(ActiveMdiChild, FormDocument)
		If pForm Is Nothing Then
			Return
		End If

		If (ribProjectIndex.SelectedIndex = -1) Then
			Return
		End If
		If m_updatingMenu Then Return

		' VB identifiers ignore case, so startPage here is the same member that
		' UpdateProjectRibbon reads as StartPage. The selected string, such as "default.php", is
		' stored as it appears in the list.
		pForm.m_project.startPage = ribProjectIndex.SelectedItem
		pForm.m_project.Save()

		pForm.m_kernel.SetDHTMLProjectPosition(pForm.m_project.StartPage, pForm.m_project.FirstPageFilename, "", False, enumProjectPageDimMode.eAbsolueCMD, pForm.m_project.projectAlignment, 1, 1)
	End Sub

	''' <summary>
	''' PressedChanged also fires when a button is released. The Pressed check returns on release,
	''' so only the newly pressed button writes the project.
	''' </summary>
	Private Sub ribProjectLeft_PressedChanged(sender As Object, e As EventArgs) Handles ribProjectLeft.PressedChanged
		Dim pForm As FormDocument
		pForm = DirectCast(ActiveMdiChild, FormDocument)
		If pForm Is Nothing Then
			Return
		End If

		' This handler tests Pressed before m_updatingMenu, while the Center and Right handlers
		' test them in the opposite order; since both checks return early, the outcome is the
		' same.
		If Not ribProjectLeft.Pressed Then Return
		If m_updatingMenu Then Return

		pForm.m_project.projectAlignment = enumAlignment.alignTOPLEFT
		pForm.m_project.Save()

		' The alignment is passed as the same constant just stored, not re-read from the project.
		' BuildLMPresJS then runs after the position update.
		pForm.m_kernel.SetDHTMLProjectPosition(pForm.m_project.StartPage, pForm.m_project.FirstPageFilename, "", False, enumProjectPageDimMode.eAbsolueCMD, enumAlignment.alignTOPLEFT, 1, 1)
		pForm.m_kernel.BuildLMPresJS()
	End Sub

	Private Sub ribProjectCenter_PressedChanged(sender As Object, e As EventArgs) Handles ribProjectCenter.PressedChanged
		Dim pForm As FormDocument
		pForm = DirectCast(ActiveMdiChild, FormDocument)
		If pForm Is Nothing Then
			Return
		End If
		If m_updatingMenu Then Return

		If Not ribProjectCenter.Pressed Then Return

		' Center always stores alignCENTER, whichever centred value the project had before.
		pForm.m_project.projectAlignment = enumAlignment.alignCENTER
		pForm.m_project.Save()

		pForm.m_kernel.SetDHTMLProjectPosition(pForm.m_project.StartPage, pForm.m_project.FirstPageFilename, "", False, enumProjectPageDimMode.eAbsolueCMD, enumAlignment.alignCENTER, 1, 1)
		pForm.m_kernel.BuildLMPresJS()
	End Sub

	Private Sub ribProjectRight_PressedChanged(sender As Object, e As EventArgs) Handles ribProjectRight.PressedChanged
		Dim pForm As FormDocument
		pForm = DirectCast(ActiveMdiChild, FormDocument)
		If pForm Is Nothing Then
			Return
		End If
		If m_updatingMenu Then Return

		If Not ribProjectRight.Pressed Then Return

		' Right always stores alignTOPRIGHT, even when the button was showing alignRIGHT or
		' alignSCREEN.
		pForm.m_project.projectAlignment = enumAlignment.alignTOPRIGHT
		pForm.m_project.Save()

		pForm.m_kernel.SetDHTMLProjectPosition(pForm.m_project.StartPage, pForm.m_project.FirstPageFilename, "", False, enumProjectPageDimMode.eAbsolueCMD, enumAlignment.alignTOPRIGHT, 1, 1)
		pForm.m_kernel.BuildLMPresJS()
	End Sub

	Private Sub ribProjectAdminEnabled_CheckedChanged(sender As Object, e As EventArgs) Handles ribProjectAdminEnabled.CheckedChanged
		Dim pForm As FormDocument
		pForm = DirectCast(ActiveMdiChild, FormDocument)
		If pForm Is Nothing Then
			Return
		End If
		If m_updatingMenu Then Return

		' The flag is stored on the project and mirrored to the kernel's application data as the
		' string "True" or "False". The project is saved, and an undo step is pushed instead of a
		' position update.
		pForm.m_project.UseAdmin = (ribProjectAdminEnabled.Checked = True)
		If pForm.m_project.UseAdmin Then
			pForm.m_kernel.SetApplicationData("UseAdmin", "True")
		Else
			pForm.m_kernel.SetApplicationData("UseAdmin", "False")
		End If
		pForm.m_project.Save()

		pForm.m_kernel.PushUndoPageChange()
	End Sub

	Private Sub ribProjectAdminUser_TextChanged()
		Dim pForm As FormDocument
		pForm = DirectCast(ActiveMdiChild, FormDocument)
		If pForm Is Nothing Then
			Return
		End If
		If m_updatingMenu Then Return

		' Each call copies the whole current text into the project, mirrors it under "AdminUser",
		' saves the project and pushes an undo step, so repeated changes add one step per call.
		pForm.m_project.adminUser = ribProjectAdminUser.Text
		pForm.m_kernel.SetApplicationData("AdminUser", pForm.m_project.adminUser)
		pForm.m_project.Save()

		pForm.m_kernel.PushUndoPageChange()
	End Sub

	Private Sub ribProjectAdminPassword_TextChanged()
		Dim pForm As FormDocument
		pForm = DirectCast(ActiveMdiChild, FormDocument)
		If pForm Is Nothing Then
			Return
		End If
		If m_updatingMenu Then Return

		' This works like the user-name handler, with the key "AdminPassword"; the text is stored
		' exactly as typed in the ribbon field.
		pForm.m_project.adminPassword = ribProjectAdminPassword.Text
		pForm.m_kernel.SetApplicationData("AdminPassword", pForm.m_project.adminPassword)
		pForm.m_project.Save()

		pForm.m_kernel.PushUndoPageChange()
	End Sub

#End Region

#End Region

End Class
