' Wires the main form's ribbon and command clicks to their actions. Writing-aid handlers hand the
' form fields m_antidoteapp and m_antidoteobjectmgr to LanceOutil with a tool name, and each one
' calls CountObjectforAntidote first. Document commands cast ActiveMdiChild to FormDocument and
' act on its m_kernel. Commands that add an object through AddObjectNoDlgDim0 pass the returned
' identifier to m_FormBarListElements.AddElement. Tool commands start companion executables found
' next to the application. Printing goes through PrintDialog1 and PrintDocument1, whose PrintPage
' handler draws the active page from a bitmap handle supplied by the kernel.
Imports System.IO
Imports System.Resources
Imports System.Text
Imports RalreRel
Imports LMWebCreatorTxtRes9
Imports LMWebCreatorPageRes9
Imports LMUtilRes9
Imports KernManage
Imports KernelManageObject
Imports C1.Win.C1Command
Imports System.Runtime.InteropServices
Partial Public Class FormApp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the "Famille" tool. The handlers down to C1CmdGuides_Click share one template and
    ''' differ only in the string passed to LanceOutil. To add a tool, copy a handler and change
    ''' that string.
    ''' </summary>
    Private Sub C1CmdFamille_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdFamille.Click
        ' Each writing-aid handler goes on only when CheckAntidoteInstalled returns True. When
        ' it returns False, the click does nothing.
        If CheckAntidoteInstalled() = False Then
            Return
        End If

        ' The locals only alias the form-level fields. Both fields must already be set when a
        ' click arrives, because nothing here creates them.
        Dim app As LMAntidoteWRP9.CLMAntidoteApp
        Dim antidoteObjMgr As LMAntidoteWRP9.CLMAntidoteObjectMgr
        app = m_antidoteapp
        antidoteObjMgr = m_antidoteobjectmgr
        ' In every writing-aid handler this call comes directly before LanceOutil. Keep that order
        ' in any new handler so the manager is refreshed before the tool is launched with it.
        antidoteObjMgr.CountObjectforAntidote()
        ' The string passed here picks which tool opens, and the same manager object is passed on
        ' every call.
        app.LanceOutil("Famille", antidoteObjMgr)
    End Sub
    Private Sub C1CmdAnalogies_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdAnalogies.Click
        If CheckAntidoteInstalled() = False Then
            Return
        End If

        Dim app As LMAntidoteWRP9.CLMAntidoteApp
        Dim antidoteObjMgr As LMAntidoteWRP9.CLMAntidoteObjectMgr
        app = m_antidoteapp
        antidoteObjMgr = m_antidoteobjectmgr
        antidoteObjMgr.CountObjectforAntidote()
        ' Same template as the handler above, with "Analogies" as the tool name.
        app.LanceOutil("Analogies", antidoteObjMgr)
    End Sub
    Private Sub C1CmdCitations_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdCitations.Click
        If CheckAntidoteInstalled() = False Then
            Return
        End If

        Dim app As LMAntidoteWRP9.CLMAntidoteApp
        Dim antidoteObjMgr As LMAntidoteWRP9.CLMAntidoteObjectMgr
        app = m_antidoteapp
        antidoteObjMgr = m_antidoteobjectmgr
        antidoteObjMgr.CountObjectforAntidote()
        app.LanceOutil("Citations", antidoteObjMgr)
    End Sub
    Private Sub C1CmdAnagrammes_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdAnagrammes.Click
        If CheckAntidoteInstalled() = False Then
            Return
        End If

        Dim app As LMAntidoteWRP9.CLMAntidoteApp
        Dim antidoteObjMgr As LMAntidoteWRP9.CLMAntidoteObjectMgr
        app = m_antidoteapp
        antidoteObjMgr = m_antidoteobjectmgr
        antidoteObjMgr.CountObjectforAntidote()
        ' Same template, with "Anagrammes" as the tool name.
        app.LanceOutil("Anagrammes", antidoteObjMgr)
    End Sub
    Private Sub C1CmdOrthographe_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdOrthographe.Click
        If CheckAntidoteInstalled() = False Then
            Return
        End If

        Dim app As LMAntidoteWRP9.CLMAntidoteApp
        Dim antidoteObjMgr As LMAntidoteWRP9.CLMAntidoteObjectMgr
        app = m_antidoteapp
        antidoteObjMgr = m_antidoteobjectmgr
        antidoteObjMgr.CountObjectforAntidote()
        app.LanceOutil("Orthographe", antidoteObjMgr)
    End Sub
    Private Sub C1CmdLexique_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdLexique.Click
        If CheckAntidoteInstalled() = False Then
            Return
        End If

        Dim app As LMAntidoteWRP9.CLMAntidoteApp
        Dim antidoteObjMgr As LMAntidoteWRP9.CLMAntidoteObjectMgr
        app = m_antidoteapp
        antidoteObjMgr = m_antidoteobjectmgr
        antidoteObjMgr.CountObjectforAntidote()
        ' Same template, with "Lexique" as the tool name.
        app.LanceOutil("Lexique", antidoteObjMgr)
    End Sub
    Private Sub C1CmdGrammaire_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdGrammaire.Click
        If CheckAntidoteInstalled() = False Then
            Return
        End If

        Dim app As LMAntidoteWRP9.CLMAntidoteApp
        Dim antidoteObjMgr As LMAntidoteWRP9.CLMAntidoteObjectMgr
        app = m_antidoteapp
        antidoteObjMgr = m_antidoteobjectmgr
        antidoteObjMgr.CountObjectforAntidote()
        app.LanceOutil("Grammaire", antidoteObjMgr)
    End Sub
    Private Sub C1CmdSyntaxe_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdSyntaxe.Click
        If CheckAntidoteInstalled() = False Then
            Return
        End If

        Dim app As LMAntidoteWRP9.CLMAntidoteApp
        Dim antidoteObjMgr As LMAntidoteWRP9.CLMAntidoteObjectMgr
        app = m_antidoteapp
        antidoteObjMgr = m_antidoteobjectmgr
        antidoteObjMgr.CountObjectforAntidote()
        app.LanceOutil("Syntaxe", antidoteObjMgr)
    End Sub
    Private Sub C1CmdPonctuation_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdPonctuation.Click
        If CheckAntidoteInstalled() = False Then
            Return
        End If

        Dim app As LMAntidoteWRP9.CLMAntidoteApp
        Dim antidoteObjMgr As LMAntidoteWRP9.CLMAntidoteObjectMgr
        app = m_antidoteapp
        antidoteObjMgr = m_antidoteobjectmgr
        antidoteObjMgr.CountObjectforAntidote()
        ' Same template, with "Ponctuation" as the tool name.
        app.LanceOutil("Ponctuation", antidoteObjMgr)
    End Sub
    Private Sub C1CmdStyle_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdStyle.Click
        If CheckAntidoteInstalled() = False Then
            Return
        End If

        Dim app As LMAntidoteWRP9.CLMAntidoteApp
        Dim antidoteObjMgr As LMAntidoteWRP9.CLMAntidoteObjectMgr
        app = m_antidoteapp
        antidoteObjMgr = m_antidoteobjectmgr
        antidoteObjMgr.CountObjectforAntidote()
        app.LanceOutil("Style", antidoteObjMgr)
    End Sub
    Private Sub C1CmdRedaction_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdRedaction.Click
        If CheckAntidoteInstalled() = False Then
            Return
        End If

        Dim app As LMAntidoteWRP9.CLMAntidoteApp
        Dim antidoteObjMgr As LMAntidoteWRP9.CLMAntidoteObjectMgr
        app = m_antidoteapp
        antidoteObjMgr = m_antidoteobjectmgr
        antidoteObjMgr.CountObjectforAntidote()
        app.LanceOutil("Redaction", antidoteObjMgr)
    End Sub
    Private Sub C1CmdTypographie_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdTypographie.Click
        If CheckAntidoteInstalled() = False Then
            Return
        End If
        Dim app As LMAntidoteWRP9.CLMAntidoteApp
        Dim antidoteObjMgr As LMAntidoteWRP9.CLMAntidoteObjectMgr
        app = m_antidoteapp
        antidoteObjMgr = m_antidoteobjectmgr
        antidoteObjMgr.CountObjectforAntidote()
        ' The same "Typographie" string is also sent by typeguideBtn_Click near the end of the
        ' class. Both controls open the same tool.
        app.LanceOutil("Typographie", antidoteObjMgr)
    End Sub
    Private Sub C1CmdRectifications_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdRectifications.Click
        If CheckAntidoteInstalled() = False Then
            Return
        End If

        Dim app As LMAntidoteWRP9.CLMAntidoteApp
        Dim antidoteObjMgr As LMAntidoteWRP9.CLMAntidoteObjectMgr
        app = m_antidoteapp
        antidoteObjMgr = m_antidoteobjectmgr
        antidoteObjMgr.CountObjectforAntidote()
        ' The same "Rectifications" string is also sent by rectiguideBtn_Click, so both buttons
        ' lead to one tool.
        app.LanceOutil("Rectifications", antidoteObjMgr)
    End Sub
    Private Sub C1CmdPointsDeLangue_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdPointsDeLangue.Click
        If CheckAntidoteInstalled() = False Then
            Return
        End If

        Dim app As LMAntidoteWRP9.CLMAntidoteApp
        Dim antidoteObjMgr As LMAntidoteWRP9.CLMAntidoteObjectMgr
        app = m_antidoteapp
        antidoteObjMgr = m_antidoteobjectmgr
        antidoteObjMgr.CountObjectforAntidote()
        ' The same "PointsDeLangue" string is also sent by pointsguideBtn_Click.
        app.LanceOutil("PointsDeLangue", antidoteObjMgr)
    End Sub
    Private Sub C1CmdDictionnaires_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdDictionnaires.Click
        If CheckAntidoteInstalled() = False Then
            Return
        End If

        Dim app As LMAntidoteWRP9.CLMAntidoteApp
        Dim antidoteObjMgr As LMAntidoteWRP9.CLMAntidoteObjectMgr
        app = m_antidoteapp
        antidoteObjMgr = m_antidoteobjectmgr
        antidoteObjMgr.CountObjectforAntidote()
        ' The string here is "DictionnaireParDefaut", not the button's own name. Keep this exact
        ' string if the handler is renamed.
        app.LanceOutil("DictionnaireParDefaut", antidoteObjMgr)
    End Sub
    Private Sub C1CmdGuides_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdGuides.Click
        If CheckAntidoteInstalled() = False Then
            Return
        End If

        Dim app As LMAntidoteWRP9.CLMAntidoteApp
        Dim antidoteObjMgr As LMAntidoteWRP9.CLMAntidoteObjectMgr
        app = m_antidoteapp
        antidoteObjMgr = m_antidoteobjectmgr
        antidoteObjMgr.CountObjectforAntidote()
        ' The string here is "GuideParDefaut", not the button's own name.
        app.LanceOutil("GuideParDefaut", antidoteObjMgr)
    End Sub

    ''' <summary>
    ''' Forwards the next-link command to the active document's own handler, but only when a
    ''' document is open and its kernel exists.
    ''' </summary>
    Private Sub C1CmdNextLink_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdNextLink.Click

        Dim page As FormDocument
        ' Assigning ActiveMdiChild to a FormDocument variable is an implicit runtime cast. An MDI
        ' child of another form type would throw here instead of returning.
        page = ActiveMdiChild
        If page Is Nothing Then
            Return
        End If
        If page.m_kernel Is Nothing Then
            Return
        End If
        Dim showmenu As MenuItem = Nothing
        ' Both sender and event arguments go through as Nothing. The document's handler must
        ' therefore not read either of them when called from here.
        page.C1CmdNextLink_Click(showmenu, Nothing)
    End Sub
    Private Sub C1CmdElixir_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdElixir.Click
        Dim p As System.Diagnostics.Process
        p = New System.Diagnostics.Process
        ' Hands the fixed address to the shell, which opens it in the user's default handler. The
        ' click does not wait for it.
        p.Start("http://www.webcreator.example/secure/webelixir.asp")
    End Sub
    Private Sub C1CmdSiteRegen_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdSiteRegen.Click
        ' All site regeneration is delegated to RegenerateProject. This handler adds no checks of
        ' its own.
        RegenerateProject()
    End Sub
    ''' <summary>
    ''' C1CmdFLV_Click and the next three handlers each forward to a FormDocument menu handler with
    ''' Nothing arguments. They return early when no MDI child is active.
    ''' </summary>
    Private Sub C1CmdFLV_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdFLV.Click
        If ActiveMdiChild Is Nothing Then
            Return
        End If
        Dim page As FormDocument
        page = ActiveMdiChild
        page.MenuItemAddFLV_Click(Nothing, Nothing)
    End Sub
    Private Sub C1CmdMenuSystem_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdMenuSystem.Click
        If ActiveMdiChild Is Nothing Then
            Return
        End If
        Dim page As FormDocument
        page = ActiveMdiChild
        page.MenuItemAddMenuSystem_Click(Nothing, Nothing)
    End Sub
    Private Sub C1CmdBox_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdBox.Click
        If ActiveMdiChild Is Nothing Then
            Return
        End If
        Dim page As FormDocument
        page = ActiveMdiChild
        page.MenuItemAddBox_Click(Nothing, Nothing)
    End Sub
    Private Sub C1CmdLine_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdLine.Click
        If ActiveMdiChild Is Nothing Then
            Return
        End If
        Dim page As FormDocument
        page = ActiveMdiChild
        page.MenuItemAddLine_Click(Nothing, Nothing)
    End Sub
    Private Sub C1CmdToolFTP_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdToolFTP.Click
        Dim f As FileInfo
        ' The path is built from the folder of the running executable, not the current directory,
        ' so the lookup does not depend on how the application was started.
        f = New FileInfo(Application.ExecutablePath)
        Dim pgrm As String
        pgrm = f.DirectoryName & "\FTP Site Uploader.exe"
        ' When the helper program is missing, the click silently does nothing. No message is
        ' shown.
        If File.Exists(pgrm) = True Then
            System.Diagnostics.Process.Start(pgrm)
        End If
    End Sub
    Private Sub C1CmdToolRSS_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdToolRSS.Click
        Dim f As FileInfo
        f = New FileInfo(Application.ExecutablePath)
        Dim pgrm As String
        ' Same launcher pattern as the FTP tool above, but for the RSS editor executable.
        ' rsseditRbnBtn_Click repeats it for the ribbon button.
        pgrm = f.DirectoryName & "\RSSEditor.exe"
        If File.Exists(pgrm) = True Then
            System.Diagnostics.Process.Start(pgrm)
        End If
    End Sub
    Private Sub C1CmdToolFlashConverter_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdToolFlashConverter.Click
        Dim f As FileInfo
        f = New FileInfo(Application.ExecutablePath)
        Dim pgrm As String
        ' Same pattern for the video converter executable, repeated by converterRbnBtn_Click.
        pgrm = f.DirectoryName & "\FlashVideoCreator.exe"
        If File.Exists(pgrm) = True Then
            Diagnostics.Process.Start(pgrm)
        End If
    End Sub
    ''' <summary>
    ''' Prints the active page as one image drawn at the top-left of the printable surface.
    ''' e.HasMorePages is never set, so each print job produces a single page.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim page As FormDocument
        If ActiveMdiChild Is Nothing Then
            Return
        End If
        page = ActiveMdiChild
        Dim pageHB As Integer
        ' The kernel returns the bitmap handle as an Integer, which is converted to IntPtr for the
        ' managed call below.
        pageHB = page.m_kernel.GetPageHBitmap()
        GC.WaitForPendingFinalizers()
        Dim imgp As Bitmap
        ' Image.FromHbitmap copies the pixels into a new managed Bitmap. That copy is why the GDI
        ' handle can be freed right away on the next line.
        imgp = Image.FromHbitmap(CType(pageHB, IntPtr))
        ' The caller owns the GDI bitmap handle. Without this call, every printed page would leave
        ' one GDI object allocated.
        DeleteObject(pageHB)
        e.Graphics.DrawImage(imgp, 0, 0)
        ' Frees the managed copy once it has been drawn. The printing Graphics keeps no reference
        ' to it.
        imgp.Dispose()
    End Sub
    ''' <summary>
    ''' Adds an object of the kernel type named by the string to the active page. The returned
    ''' identifier is then registered with the element list so that list shows the new object.
    ''' </summary>
    Private Sub C1CmdGoogleMap_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdGoogleMap.Click
        Dim page As FormDocument
        page = ActiveMdiChild
        Dim idd As String
        idd = page.m_kernel.AddObjectNoDlgDim0("LMGOOGLEMAP")
        m_FormBarListElements.AddElement(idd)
    End Sub
    ''' <summary>
    ''' Same insert pattern as the handler above; only the object type string passed to the kernel
    ''' changes.
    ''' </summary>
    Private Sub C1CmdIFrame_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdIFrame.Click
        Dim page As FormDocument
        page = ActiveMdiChild
        Dim idd As String
        idd = page.m_kernel.AddObjectNoDlgDim0("LMIFRAME")
        m_FormBarListElements.AddElement(idd)
    End Sub
    ''' <summary>
    ''' Same insert pattern, with its own type string.
    ''' </summary>
    Private Sub C1CmdPopup_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdPopup.Click
        Dim page As FormDocument
        page = ActiveMdiChild
        Dim idd As String
        idd = page.m_kernel.AddObjectNoDlgDim0("LMPOPUP")
        m_FormBarListElements.AddElement(idd)
    End Sub
    ''' <summary>
    ''' Same insert pattern, with its own type string.
    ''' </summary>
    Private Sub C1CmdTranslate_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdTranslate.Click
        Dim page As FormDocument
        page = ActiveMdiChild
        Dim idd As String
        idd = page.m_kernel.AddObjectNoDlgDim0("LMGOOGLETRANSLATE")
        m_FormBarListElements.AddElement(idd)
    End Sub
    ''' <summary>
    ''' The six alignment, centering and spacing handlers below all run on the active document's
    ''' kernel. Each returns early when no MDI child is open.
    ''' </summary>
    Private Sub C1AlignCenter_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1AlignCenter.Click
        If ActiveMdiChild Is Nothing Then
            Return
        End If
        Dim page As FormDocument
        page = ActiveMdiChild
        ' The horizontal and vertical alignment handlers share AlignClick and differ only in which
        ' FormDocument constant they pass.
        page.m_kernel.AlignClick(FormDocument.ALIGN_HORIZONTAL)
    End Sub
    Private Sub C1AlignMiddle_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1AlignMiddle.Click
        If ActiveMdiChild Is Nothing Then
            Return
        End If
        Dim page As FormDocument
        page = ActiveMdiChild
        page.m_kernel.AlignClick(FormDocument.ALIGN_VERTICAL)
    End Sub
    Private Sub C1CenterHorz_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CenterHorz.Click
        If ActiveMdiChild Is Nothing Then
            Return
        End If
        Dim page As FormDocument
        page = ActiveMdiChild
        ' CenterClick gets 2 from this handler and 1 from C1CenterVert_Click. Keep these values
        ' paired if either handler changes.
        page.m_kernel.CenterClick(2)
    End Sub
    Private Sub C1CenterVert_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CenterVert.Click
        If ActiveMdiChild Is Nothing Then
            Return
        End If
        Dim page As FormDocument
        page = ActiveMdiChild
        page.m_kernel.CenterClick(1)
    End Sub
    Private Sub C1SpacingHorz_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1SpacingHorz.Click
        If ActiveMdiChild Is Nothing Then
            Return
        End If
        Dim page As FormDocument
        page = ActiveMdiChild
        ' SpacingClick gets 2 here and 1 in C1SpacingVert_Click as the first argument. Both pass 5
        ' as the second argument.
        page.m_kernel.SpacingClick(2, 5)
    End Sub
    Private Sub C1SpacingVert_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1SpacingVert.Click
        If ActiveMdiChild Is Nothing Then
            Return
        End If
        Dim page As FormDocument
        page = ActiveMdiChild
        page.m_kernel.SpacingClick(1, 5)
    End Sub
    Private Sub C1SameSizeWidth_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1SameSizeWidth.Click
        If ActiveMdiChild Is Nothing Then
            Return
        End If
        Dim page As FormDocument
        page = ActiveMdiChild
        ' The three same-size handlers differ only in the FormDocument constant given to
        ' MakeSameSizeClick: width, height, or both.
        page.m_kernel.MakeSameSizeClick(FormDocument.EXPAND_SAMEWIDTH)
    End Sub
    Private Sub C1SameSizeHeight_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1SameSizeHeight.Click
        If ActiveMdiChild Is Nothing Then
            Return
        End If
        Dim page As FormDocument
        page = ActiveMdiChild
        page.m_kernel.MakeSameSizeClick(FormDocument.EXPAND_SAMEHEIGHT)
    End Sub
    Private Sub C1SameSizeBoth_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1SameSizeBoth.Click
        If ActiveMdiChild Is Nothing Then
            Return
        End If
        Dim page As FormDocument
        page = ActiveMdiChild
        page.m_kernel.MakeSameSizeClick(FormDocument.EXPAND_SAMESIZE)
    End Sub
    ''' <summary>
    ''' Same insert pattern as the other AddObjectNoDlgDim0 handlers, with its own type string.
    ''' </summary>
    Private Sub C1CmdPanel_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdPanel.Click
        Dim page As FormDocument
        page = ActiveMdiChild
        Dim idd As String
        idd = page.m_kernel.AddObjectNoDlgDim0("SYRENIX")
        m_FormBarListElements.AddElement(idd)
    End Sub

    ''' <summary>
    ''' Same insert pattern, with its own type string.
    ''' </summary>
    Private Sub C1CmdAccordion_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdAccordion.Click
        Dim page As FormDocument
        page = ActiveMdiChild
        Dim idd As String
        idd = page.m_kernel.AddObjectNoDlgDim0("LMACCORDION")
        m_FormBarListElements.AddElement(idd)
    End Sub

    ''' <summary>
    ''' Unlike the other handlers, this one is Public, so code outside the form can call it. The
    ''' work of adding objects to a new panel is done by FormDocument.AddObjectsInNewPanel, not by
    ''' the kernel directly.
    ''' </summary>
    Public Sub C1CmdAddCreatePanel_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdAddCreatePanel.Click
        Dim page As FormDocument
        page = ActiveMdiChild
        page.AddObjectsInNewPanel()
    End Sub
    ''' <summary>
    ''' Opens the code editor dialog for the active page. It checks both the document and its
    ''' kernel, so a page without a kernel is skipped instead of failing.
    ''' </summary>
    Private Sub C1CmdJavascrit_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdJavascrit.Click
        Dim page As FormDocument
        page = ActiveMdiChild
        If page Is Nothing Then
            Return
        End If
        Dim kernel As LMHypKernelWrp9.CLMKernel
        kernel = page.m_kernel
        If kernel Is Nothing Then
            Return
        End If
        Dim f As FormEditCode
        ' The editor receives the kernel itself, not the document. ShowDialog(Me) makes it modal
        ' and owned by the main form, so this handler returns only after the editor closes.
        f = New FormEditCode(kernel)
        f.ShowDialog(Me)
    End Sub
    Private Sub C1CmdTabs_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdTabs.Click
        Dim page As FormDocument
        page = ActiveMdiChild
        Dim idd As String
        idd = page.m_kernel.AddObjectNoDlgDim0("LMTABCTL")
        m_FormBarListElements.AddElement(idd)
    End Sub

    Private Sub C1CmdSocial_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdSocial.Click
        Dim page As FormDocument
        page = ActiveMdiChild
        Dim idd As String
        idd = page.m_kernel.AddObjectNoDlgDim0("LMSOCIAL")
        m_FormBarListElements.AddElement(idd)
    End Sub
    Private Sub printRbnBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If ActiveMdiChild Is Nothing Then
            Return
        End If
        ' Printer settings are copied only when the user confirms. Cancelling leaves
        ' PrintDocument1's previous settings unchanged.
        If PrintDialog1.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            Return
        End If
        PrintDocument1.PrinterSettings = PrintDialog1.PrinterSettings
        ' Print raises PrintDocument1.PrintPage, which draws the active page using the handler
        ' above.
        PrintDocument1.Print()
    End Sub
    Private Sub correctRbnBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles correctRbnBtn.Click
        If CheckAntidoteInstalled() = False Then
            Return
        End If

        Dim app As LMAntidoteWRP9.CLMAntidoteApp
        Dim antidoteObjMgr As LMAntidoteWRP9.CLMAntidoteObjectMgr
        app = m_antidoteapp
        antidoteObjMgr = m_antidoteobjectmgr
        antidoteObjMgr.CountObjectforAntidote()
        ' Same writing-aid template, opening the "Correcteur" tool from the ribbon button.
        app.LanceOutil("Correcteur", antidoteObjMgr)
    End Sub

    Private Sub rsseditRbnBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribToolsRSSEditor.Click
        Dim f As FileInfo
        f = New FileInfo(Application.ExecutablePath)
        Dim pgrm As String
        pgrm = f.DirectoryName & "\RSSEditor.exe"
        If File.Exists(pgrm) = True Then
            System.Diagnostics.Process.Start(pgrm)
        End If
    End Sub

    Private Sub converterRbnBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribToolsFlashConverter.Click
        Dim f As FileInfo
        f = New FileInfo(Application.ExecutablePath)
        Dim pgrm As String
        pgrm = f.DirectoryName & "\FlashVideoCreator.exe"
        If File.Exists(pgrm) = True Then
            Diagnostics.Process.Start(pgrm)
        End If
    End Sub

    ''' <summary>
    ''' Finds the installed site manager through the registry and launches it. When no executable is
    ''' found, it opens the purchase address from the resources instead.
    ''' </summary>
    Private Sub smanagerRbnBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribToolsSiteManager.Click
        Dim pgrm As String
        pgrm = ""
        ' The newer install key is read first. OpenSubKey returns Nothing when the key is absent,
        ' and the Using block disposes the key when it was opened.
        Using appkey As Microsoft.Win32.RegistryKey = _
            Microsoft.Win32.Registry.LocalMachine.OpenSubKey( _
            "Software\DALSATIX\Install\FTP Site Manager 2\Path", False)
            If Not appkey Is Nothing Then
                ' Passing Nothing as the name reads the key's default value. When that value is
                ' unset, the fallback "" is returned, and pgrm becomes just
                ' "\FTPSiteManager2.exe".
                pgrm = appkey.GetValue(Nothing, "")
                pgrm = pgrm & "\FTPSiteManager2.exe"
            End If
        End Using
        ' The older key is consulted only when the newer key could not be opened at all. For
        ' example, if the newer key exists with an empty default value, pgrm is already
        ' "\FTPSiteManager2.exe", so the older key is skipped.
        If pgrm = "" Then
            Using appkey As Microsoft.Win32.RegistryKey = _
                Microsoft.Win32.Registry.LocalMachine.OpenSubKey( _
                "Software\DALSATIX\Install\FTP Site Manager\Path", False)
                If Not appkey Is Nothing Then
                    pgrm = appkey.GetValue(Nothing, "")
                    pgrm = pgrm & "\FTPSiteManager.exe"
                End If
            End Using
        End If
        ' The executable is started only when it really exists on disk. Otherwise control falls
        ' through to the purchase page, even if a registry path was found.
        If pgrm <> "" And File.Exists(pgrm) = True Then
            Diagnostics.Process.Start(pgrm)
            Return
        End If
        Dim url As Object
        ' The address comes from the string resources, so it can differ per language. GetString
        ' returns it as an object that is converted with CStr.
        url = m_ResManString.GetString("RES_URLBUYFTP")
        Call System.Diagnostics.Process.Start(CStr(url))
    End Sub

    ''' <summary>
    ''' Ribbon counterpart of C1CmdToolFTP_Click, using the same executable path and the same silent
    ''' skip when the file is absent.
    ''' </summary>
    Private Sub ftpRbnBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribToolsSiteUploader.Click
        Dim f As FileInfo
        f = New FileInfo(Application.ExecutablePath)
        Dim pgrm As String
        pgrm = f.DirectoryName & "\FTP Site Uploader.exe"
        If File.Exists(pgrm) = True Then
            Diagnostics.Process.Start(pgrm)
        End If
    End Sub


    ''' <summary>
    ''' Ribbon counterpart of C1CmdPointsDeLangue_Click, sending the same tool name through the same
    ''' writing-aid template.
    ''' </summary>
    Private Sub pointsguideBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pointsguideBtn.Click
        If CheckAntidoteInstalled() = False Then
            Return
        End If

        Dim app As LMAntidoteWRP9.CLMAntidoteApp
        Dim antidoteObjMgr As LMAntidoteWRP9.CLMAntidoteObjectMgr
        app = m_antidoteapp
        antidoteObjMgr = m_antidoteobjectmgr
        antidoteObjMgr.CountObjectforAntidote()
        app.LanceOutil("PointsDeLangue", antidoteObjMgr)
    End Sub

    ''' <summary>
    ''' Ribbon counterpart of C1CmdRectifications_Click, sending the same tool name.
    ''' </summary>
    Private Sub rectiguideBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rectiguideBtn.Click
        If CheckAntidoteInstalled() = False Then
            Return
        End If

        Dim app As LMAntidoteWRP9.CLMAntidoteApp
        Dim antidoteObjMgr As LMAntidoteWRP9.CLMAntidoteObjectMgr
        app = m_antidoteapp
        antidoteObjMgr = m_antidoteobjectmgr
        antidoteObjMgr.CountObjectforAntidote()
        app.LanceOutil("Rectifications", antidoteObjMgr)
    End Sub

    ''' <summary>
    ''' Ribbon counterpart of C1CmdTypographie_Click, sending the same tool name.
    ''' </summary>
    Private Sub typeguideBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles typeguideBtn.Click
        If CheckAntidoteInstalled() = False Then
            Return
        End If

        Dim app As LMAntidoteWRP9.CLMAntidoteApp
        Dim antidoteObjMgr As LMAntidoteWRP9.CLMAntidoteObjectMgr
        app = m_antidoteapp
        antidoteObjMgr = m_antidoteobjectmgr
        antidoteObjMgr.CountObjectforAntidote()
        app.LanceOutil("Typographie", antidoteObjMgr)
    End Sub
End Class
