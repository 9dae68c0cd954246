Partial Public Class FormApp
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart6()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormApp))
        Me.ribWebEditBrowser.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribWebEditBrowser.SmallImages.Images"), System.Drawing.Image))})
        Me.PopupMenu5.KeepPopupsWithOffsetPlacementWithinPlacementArea = False
        Me.PopupMenu5.PlacementMode = Elegant.Ui.PopupPlacementMode.CenterInUserCallbackControl
        Me.PopupMenu5.Size = New System.Drawing.Size(100, 100)
        Me.ribWebRemoveBrowser.Id = "676911a9-0180-4603-8fa5-9c2bb9622f43"
        Me.ribWebRemoveBrowser.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        resources.ApplyResources(Me.ribWebRemoveBrowser, "ribWebRemoveBrowser")
        Me.ribWebRemoveBrowser.Name = "ribWebRemoveBrowser"
        Me.browserGrp.SetShortcutKeys(Me.ribWebRemoveBrowser, System.Windows.Forms.Keys.None)
        Me.ribWebRemoveBrowser.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribWebRemoveBrowser.SmallImages.Images"), System.Drawing.Image))})
        Me.RibbonGroup24.Controls.Add(Me.ribHomeCustomCode)
        Me.RibbonGroup24.Controls.Add(Me.ribHomePageWeight)
        Me.RibbonGroup24.DialogLauncherButtonEnabled = False
        Me.RibbonGroup24.DialogLauncherButtonVisible = False
        resources.ApplyResources(Me.RibbonGroup24, "RibbonGroup24")
        Me.RibbonGroup24.Name = "RibbonGroup24"
        Me.ribHomeCustomCode.Id = "8d4a482a-73c3-46c3-9325-176a62c78cbc"
        Me.ribHomeCustomCode.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribHomeCustomCode.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ribHomeCustomCode, "ribHomeCustomCode")
        Me.ribHomeCustomCode.Name = "ribHomeCustomCode"
        Me.RibbonGroup24.SetShortcutKeys(Me.ribHomeCustomCode, System.Windows.Forms.Keys.None)
        Me.ribHomePageWeight.Id = "82647bcf-eb46-463a-a9ba-64c783b67c30"
        Me.ribHomePageWeight.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribHomePageWeight.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ribHomePageWeight, "ribHomePageWeight")
        Me.ribHomePageWeight.Name = "ribHomePageWeight"
        Me.RibbonGroup24.SetShortcutKeys(Me.ribHomePageWeight, System.Windows.Forms.Keys.None)
        Me.RibbonGroup4.Controls.Add(Me.ribWebMetatags)
        Me.RibbonGroup4.Controls.Add(Me.ribWebHeaders)
        Me.RibbonGroup4.Controls.Add(Me.ribWebGoogleAnalytics)
        Me.RibbonGroup4.Controls.Add(Me.ribWebSitemap)
        Me.RibbonGroup4.DialogLauncherButtonVisible = False
        resources.ApplyResources(Me.RibbonGroup4, "RibbonGroup4")
        Me.RibbonGroup4.Name = "RibbonGroup4"
        Me.ribWebMetatags.Id = "525eca3c-4927-4b32-b8f7-49b5d16bb4d2"
        Me.ribWebMetatags.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribWebMetatags.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ribWebMetatags, "ribWebMetatags")
        Me.ribWebMetatags.Name = "ribWebMetatags"
        Me.RibbonGroup4.SetShortcutKeys(Me.ribWebMetatags, System.Windows.Forms.Keys.None)
        Me.ribWebHeaders.Id = "483f346c-2f36-4830-92b9-c2838261dc4c"
        Me.ribWebHeaders.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribWebHeaders.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ribWebHeaders, "ribWebHeaders")
        Me.ribWebHeaders.Name = "ribWebHeaders"
        Me.RibbonGroup4.SetShortcutKeys(Me.ribWebHeaders, System.Windows.Forms.Keys.None)
        Me.ribWebGoogleAnalytics.Id = "0e332b96-081f-4f18-af56-f306915606ba"
        Me.ribWebGoogleAnalytics.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribWebGoogleAnalytics.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ribWebGoogleAnalytics, "ribWebGoogleAnalytics")
        Me.ribWebGoogleAnalytics.Name = "ribWebGoogleAnalytics"
        Me.RibbonGroup4.SetShortcutKeys(Me.ribWebGoogleAnalytics, System.Windows.Forms.Keys.None)
        Me.ribWebSitemap.Id = "d1a51536-4301-4714-bb20-ea37d4585c1e"
        Me.ribWebSitemap.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribWebSitemap.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ribWebSitemap, "ribWebSitemap")
        Me.ribWebSitemap.Name = "ribWebSitemap"
        Me.RibbonGroup4.SetShortcutKeys(Me.ribWebSitemap, System.Windows.Forms.Keys.None)
        Me.RibbonGroup5.Controls.Add(Me.ribWebOptimize)
        Me.RibbonGroup5.Controls.Add(Me.ribWebRebuild)
        Me.RibbonGroup5.Controls.Add(Me.ribWebUpload)
        Me.RibbonGroup5.Controls.Add(Me.ButDeviceDetection2)
        Me.RibbonGroup5.DialogLauncherButtonVisible = False
        resources.ApplyResources(Me.RibbonGroup5, "RibbonGroup5")
        Me.RibbonGroup5.Name = "RibbonGroup5"
        Me.ribWebOptimize.Id = "9f1db6e4-8c4d-4598-9d55-8d6506e88004"
        Me.ribWebOptimize.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribWebOptimize.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ribWebOptimize, "ribWebOptimize")
        Me.ribWebOptimize.Name = "ribWebOptimize"
        Me.RibbonGroup5.SetShortcutKeys(Me.ribWebOptimize, System.Windows.Forms.Keys.None)
        Me.ribWebRebuild.Id = "79ef133c-7dcd-4b00-a047-78fb14ac1457"
        Me.ribWebRebuild.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribWebRebuild.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ribWebRebuild, "ribWebRebuild")
        Me.ribWebRebuild.Name = "ribWebRebuild"
        Me.RibbonGroup5.SetShortcutKeys(Me.ribWebRebuild, System.Windows.Forms.Keys.None)
        Me.ribWebUpload.Id = "9baaca67-e92d-4098-bf73-2490f85657ec"
        Me.ribWebUpload.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribWebUpload.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ribWebUpload, "ribWebUpload")
        Me.ribWebUpload.Name = "ribWebUpload"
        Me.RibbonGroup5.SetShortcutKeys(Me.ribWebUpload, System.Windows.Forms.Keys.None)
        Me.ButDeviceDetection2.Id = "40ddc709-e70d-46fd-a457-2a1be078861e"
        Me.ButDeviceDetection2.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:LargeImageWithText"
        Me.ButDeviceDetection2.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ButDeviceDetection2.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ButDeviceDetection2, "ButDeviceDetection2")
        Me.ButDeviceDetection2.Name = "ButDeviceDetection2"
        Me.RibbonGroup5.SetShortcutKeys(Me.ButDeviceDetection2, System.Windows.Forms.Keys.None)
        Me.ButDeviceDetection2.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ButDeviceDetection2.SmallImages.Images"), System.Drawing.Image))})
        Me.RibbonGroup34.Controls.Add(Me.ribWebBrowserList)
        resources.ApplyResources(Me.RibbonGroup34, "RibbonGroup34")
        Me.RibbonGroup34.Name = "RibbonGroup34"
        Me.ribWebBrowserList.CommandName = "BrowserList"
        Me.ribWebBrowserList.Id = "a2bb8654-c21f-4972-ac82-109ca4f73787"
        Me.ribWebBrowserList.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribWebBrowserList.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ribWebBrowserList, "ribWebBrowserList")
        Me.ribWebBrowserList.Name = "ribWebBrowserList"
        Me.RibbonGroup34.SetShortcutKeys(Me.ribWebBrowserList, System.Windows.Forms.Keys.None)
        Me.ribWebBrowserList.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribWebBrowserList.SmallImages.Images"), System.Drawing.Image))})
        Me.toolTab.Controls.Add(Me.RibbonGroup20)
        Me.toolTab.Controls.Add(Me.ribDruide)
        Me.toolTab.Controls.Add(Me.ribGridPanel)
        Me.toolTab.Controls.Add(Me.RibbonGroup27)
        Me.toolTab.Controls.Add(Me.RibbonGroup1)
        resources.ApplyResources(Me.toolTab, "toolTab")
        Me.toolTab.KeyTip = Nothing
        Me.toolTab.MinimumSize = New System.Drawing.Size(1924, 93)
        Me.toolTab.Name = "toolTab"
        Me.RibbonGroup20.Controls.Add(Me.ribToolsSiteUploader)
        Me.RibbonGroup20.Controls.Add(Me.ribToolsSiteManager)
        Me.RibbonGroup20.Controls.Add(Me.ribToolsFlashConverter)
        Me.RibbonGroup20.Controls.Add(Me.ribToolsRSSEditor)
        Me.RibbonGroup20.DialogLauncherButtonVisible = False
        resources.ApplyResources(Me.RibbonGroup20, "RibbonGroup20")
        Me.RibbonGroup20.Name = "RibbonGroup20"
        Me.ribToolsSiteUploader.Id = "2d55aaee-79d4-46ac-89c7-429dd9727ccc"
        Me.ribToolsSiteUploader.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribToolsSiteUploader.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ribToolsSiteUploader, "ribToolsSiteUploader")
        Me.ribToolsSiteUploader.Name = "ribToolsSiteUploader"
        Me.RibbonGroup20.SetShortcutKeys(Me.ribToolsSiteUploader, System.Windows.Forms.Keys.None)
        Me.ribToolsSiteManager.Id = "7179f2f5-0b41-4977-9ff6-4770faeaa415"
        Me.ribToolsSiteManager.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribToolsSiteManager.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ribToolsSiteManager, "ribToolsSiteManager")
        Me.ribToolsSiteManager.Name = "ribToolsSiteManager"
        Me.RibbonGroup20.SetShortcutKeys(Me.ribToolsSiteManager, System.Windows.Forms.Keys.None)
        Me.ribToolsFlashConverter.Id = "181fc9b6-749f-4d2f-a03d-6209667c6ee0"
        Me.ribToolsFlashConverter.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribToolsFlashConverter.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ribToolsFlashConverter, "ribToolsFlashConverter")
        Me.ribToolsFlashConverter.Name = "ribToolsFlashConverter"
        Me.RibbonGroup20.SetShortcutKeys(Me.ribToolsFlashConverter, System.Windows.Forms.Keys.None)
        Me.ribToolsRSSEditor.Id = "98d25e0d-0688-4b2c-abdf-d7fdba80f4a5"
        Me.ribToolsRSSEditor.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribToolsRSSEditor.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ribToolsRSSEditor, "ribToolsRSSEditor")
        Me.ribToolsRSSEditor.Name = "ribToolsRSSEditor"
        Me.RibbonGroup20.SetShortcutKeys(Me.ribToolsRSSEditor, System.Windows.Forms.Keys.None)
        Me.ribDruide.Controls.Add(Me.dictRbnBtn)
        Me.ribDruide.Controls.Add(Me.guideRbnBtn)
        Me.ribDruide.Controls.Add(Me.Separator4)
        Me.ribDruide.Controls.Add(Me.correctRbnBtn)
        Me.ribDruide.Controls.Add(Me.Separator3)
        Me.ribDruide.Controls.Add(Me.ribToolsWebElixir)
        Me.ribDruide.DialogLauncherButtonVisible = False
        resources.ApplyResources(Me.ribDruide, "ribDruide")
        Me.ribDruide.Name = "ribDruide"
        Me.dictRbnBtn.DescriptionText = Nothing
        Me.dictRbnBtn.Id = "94065259-ad12-49d5-9ef0-35955e388cd7"
        Me.dictRbnBtn.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("dictRbnBtn.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.dictRbnBtn, "dictRbnBtn")
        Me.dictRbnBtn.Name = "dictRbnBtn"
        Me.dictRbnBtn.Popup = Me.PopupMenu3
        Me.ribDruide.SetShortcutKeys(Me.dictRbnBtn, System.Windows.Forms.Keys.None)
        Me.PopupMenu3.Items.AddRange(New System.Windows.Forms.Control() {Me.defdictBtn, Me.locutdictBtn, Me.syndictBtn, Me.antodictBtn, Me.cooccurdictBtn, Me.conjugdictBtn, Me.famdictBtn, Me.analogdictBtn, Me.citedictBtn, Me.anagramdictBtn})
        Me.PopupMenu3.KeepPopupsWithOffsetPlacementWithinPlacementArea = False
        Me.PopupMenu3.PlacementMode = Elegant.Ui.PopupPlacementMode.CenterInUserCallbackControl
        Me.PopupMenu3.Size = New System.Drawing.Size(100, 100)
        Me.defdictBtn.Id = "6911a84b-fa58-4e37-88a6-89f1c53b50a5"
        resources.ApplyResources(Me.defdictBtn, "defdictBtn")
        Me.defdictBtn.Name = "defdictBtn"
        Me.locutdictBtn.Id = "51e70fb5-de28-4462-99bb-e0a5e5a9b26e"
        resources.ApplyResources(Me.locutdictBtn, "locutdictBtn")
        Me.locutdictBtn.Name = "locutdictBtn"
        Me.syndictBtn.Id = "e813aeb1-4c0b-4934-8b80-8657732d1f9f"
        resources.ApplyResources(Me.syndictBtn, "syndictBtn")
        Me.syndictBtn.Name = "syndictBtn"
        Me.antodictBtn.Id = "60f2d44e-2cc8-449f-859a-88808c9d07fe"
        resources.ApplyResources(Me.antodictBtn, "antodictBtn")
        Me.antodictBtn.Name = "antodictBtn"
        Me.cooccurdictBtn.Id = "603cd434-c499-4f2b-a51b-3bc5dbe05f7d"
        resources.ApplyResources(Me.cooccurdictBtn, "cooccurdictBtn")
        Me.cooccurdictBtn.Name = "cooccurdictBtn"
        Me.conjugdictBtn.Id = "a35eac78-bdee-4933-b510-2ab3b74bd4a8"
        resources.ApplyResources(Me.conjugdictBtn, "conjugdictBtn")
        Me.conjugdictBtn.Name = "conjugdictBtn"
        Me.famdictBtn.Id = "1031f940-aa0e-4152-ab92-ffec9422d2cd"
        resources.ApplyResources(Me.famdictBtn, "famdictBtn")
        Me.famdictBtn.Name = "famdictBtn"
        Me.analogdictBtn.Id = "de740ea3-839c-4a19-b7f3-a62d033bd334"
        resources.ApplyResources(Me.analogdictBtn, "analogdictBtn")
        Me.analogdictBtn.Name = "analogdictBtn"
        Me.citedictBtn.Id = "e6199fa4-6e8f-4662-ab1b-30c8f20c781e"
        resources.ApplyResources(Me.citedictBtn, "citedictBtn")
        Me.citedictBtn.Name = "citedictBtn"
        Me.anagramdictBtn.Id = "ec293d9a-44cd-43c4-ba18-25af7f7f4bef"
        resources.ApplyResources(Me.anagramdictBtn, "anagramdictBtn")
        Me.anagramdictBtn.Name = "anagramdictBtn"
        Me.guideRbnBtn.DescriptionText = Nothing
        Me.guideRbnBtn.Id = "68e087ef-5c10-431e-a1e1-af5953a9b386"
        Me.guideRbnBtn.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("guideRbnBtn.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.guideRbnBtn, "guideRbnBtn")
        Me.guideRbnBtn.Name = "guideRbnBtn"
        Me.guideRbnBtn.Popup = Me.PopupMenu4
        Me.ribDruide.SetShortcutKeys(Me.guideRbnBtn, System.Windows.Forms.Keys.None)
        Me.PopupMenu4.Items.AddRange(New System.Windows.Forms.Control() {Me.orthoguideBtn, Me.lexguideBtn, Me.gramguideBtn, Me.synguideBtn, Me.poncguideBtn, Me.styleguideBtn, Me.redacguideBtn, Me.typeguideBtn, Me.rectiguideBtn, Me.pointsguideBtn})
        Me.PopupMenu4.KeepPopupsWithOffsetPlacementWithinPlacementArea = False
        Me.PopupMenu4.PlacementMode = Elegant.Ui.PopupPlacementMode.CenterInUserCallbackControl
        Me.PopupMenu4.Size = New System.Drawing.Size(100, 100)
        Me.orthoguideBtn.Id = "0df7934d-1067-42cf-8115-74cf7f9327a9"
        resources.ApplyResources(Me.orthoguideBtn, "orthoguideBtn")
        Me.orthoguideBtn.Name = "orthoguideBtn"
        Me.lexguideBtn.Id = "4f42954c-06b9-444b-ad4f-d43ad0d33c16"
        resources.ApplyResources(Me.lexguideBtn, "lexguideBtn")
        Me.lexguideBtn.Name = "lexguideBtn"
        Me.gramguideBtn.Id = "94a3eccb-a7f2-4172-a3eb-8a1ea3a854ff"
        resources.ApplyResources(Me.gramguideBtn, "gramguideBtn")
        Me.gramguideBtn.Name = "gramguideBtn"
        Me.synguideBtn.Id = "1404f9a8-1ec7-4da9-83f2-cc04f4f9f5ac"
        resources.ApplyResources(Me.synguideBtn, "synguideBtn")
        Me.synguideBtn.Name = "synguideBtn"
        Me.poncguideBtn.Id = "a75062e3-4dd2-49db-a25d-783416a1a54b"
        resources.ApplyResources(Me.poncguideBtn, "poncguideBtn")
        Me.poncguideBtn.Name = "poncguideBtn"
        Me.styleguideBtn.Id = "7f27fe99-9107-48c2-b09e-493ec2b9602b"
        resources.ApplyResources(Me.styleguideBtn, "styleguideBtn")
        Me.styleguideBtn.Name = "styleguideBtn"
        Me.redacguideBtn.Id = "5157a121-e2a3-4e57-9dec-8f21b4945828"
        resources.ApplyResources(Me.redacguideBtn, "redacguideBtn")
        Me.redacguideBtn.Name = "redacguideBtn"
        Me.typeguideBtn.Id = "b46e4f5a-8174-49fb-8599-98051646fd2c"
        resources.ApplyResources(Me.typeguideBtn, "typeguideBtn")
        Me.typeguideBtn.Name = "typeguideBtn"
        Me.rectiguideBtn.Id = "f76d6f84-2af9-4a4c-8ea5-6b8023599cc8"
        resources.ApplyResources(Me.rectiguideBtn, "rectiguideBtn")
        Me.rectiguideBtn.Name = "rectiguideBtn"
        Me.pointsguideBtn.Id = "8c096bec-33a3-4b40-be1d-58c63248cb7f"
        resources.ApplyResources(Me.pointsguideBtn, "pointsguideBtn")
        Me.pointsguideBtn.Name = "pointsguideBtn"
        Me.Separator4.Id = "d43a8600-a9c2-4ff1-bb1f-f16350481010"
        resources.ApplyResources(Me.Separator4, "Separator4")
        Me.Separator4.Name = "Separator4"
        Me.ribDruide.SetShortcutKeys(Me.Separator4, System.Windows.Forms.Keys.None)
        Me.correctRbnBtn.Id = "c6fa85d0-f461-4aa6-a2b4-7b764aae5eea"
        Me.correctRbnBtn.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("correctRbnBtn.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.correctRbnBtn, "correctRbnBtn")
        Me.correctRbnBtn.Name = "correctRbnBtn"
        Me.ribDruide.SetShortcutKeys(Me.correctRbnBtn, System.Windows.Forms.Keys.None)
        Me.Separator3.Id = "4068c219-80d7-401f-b3d6-cea1b9fbfc92"
        resources.ApplyResources(Me.Separator3, "Separator3")
        Me.Separator3.Name = "Separator3"
        Me.ribDruide.SetShortcutKeys(Me.Separator3, System.Windows.Forms.Keys.None)
        Me.ribToolsWebElixir.Id = "2747c807-2cbd-42c6-a43a-a7482ccfbcc5"
        Me.ribToolsWebElixir.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribToolsWebElixir.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ribToolsWebElixir, "ribToolsWebElixir")
        Me.ribToolsWebElixir.Name = "ribToolsWebElixir"
        Me.ribDruide.SetShortcutKeys(Me.ribToolsWebElixir, System.Windows.Forms.Keys.None)
        Me.ribGridPanel.Controls.Add(Me.ribHomeGridVisible)
        Me.ribGridPanel.Controls.Add(Me.ribHomeGridActive)
        Me.ribGridPanel.Controls.Add(Me.ribHomeGridColor)
        Me.ribGridPanel.Controls.Add(Me.Panel2)
        Me.ribGridPanel.DialogLauncherButtonVisible = False
        resources.ApplyResources(Me.ribGridPanel, "ribGridPanel")
        Me.ribGridPanel.Name = "ribGridPanel"
        Me.ribHomeGridVisible.Id = "372970b8-9175-43fe-bb72-f3117be68e18"
        Me.ribHomeGridVisible.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        resources.ApplyResources(Me.ribHomeGridVisible, "ribHomeGridVisible")
        Me.ribHomeGridVisible.Name = "ribHomeGridVisible"
        Me.ribGridPanel.SetShortcutKeys(Me.ribHomeGridVisible, System.Windows.Forms.Keys.None)
        Me.ribHomeGridVisible.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribHomeGridVisible.SmallImages.Images"), System.Drawing.Image))})
        Me.ribHomeGridActive.Id = "71e09ec5-d97f-4bf0-9e1f-b7a7b4c9a074"
        Me.ribHomeGridActive.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        resources.ApplyResources(Me.ribHomeGridActive, "ribHomeGridActive")
        Me.ribHomeGridActive.Name = "ribHomeGridActive"
        Me.ribGridPanel.SetShortcutKeys(Me.ribHomeGridActive, System.Windows.Forms.Keys.None)
        Me.ribHomeGridActive.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribHomeGridActive.SmallImages.Images"), System.Drawing.Image))})
        Me.ribHomeGridColor.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ribHomeGridColor.Editable = False
        Me.ribHomeGridColor.FormattingEnabled = False
        Me.ribHomeGridColor.Id = "94dd6a0e-d10a-4503-b2ae-c93243399cb5"
        Me.ribHomeGridColor.ItemHeight = 15
        resources.ApplyResources(Me.ribHomeGridColor, "ribHomeGridColor")
        Me.ribHomeGridColor.Name = "ribHomeGridColor"
        Me.ribGridPanel.SetShortcutKeys(Me.ribHomeGridColor, System.Windows.Forms.Keys.None)
        Me.ribHomeGridColor.TextEditorWidth = 18
        Me.Panel2.Controls.Add(Me.ribHomeGridHeight)
        Me.Panel2.Controls.Add(Me.ribHomeGridWidth)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Label1)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        Me.ribGridPanel.SetShortcutKeys(Me.Panel2, System.Windows.Forms.Keys.None)
        Me.ribHomeGridHeight.Id = "31e05baa-9cdd-44c6-9e39-abf2841895a4"
        resources.ApplyResources(Me.ribHomeGridHeight, "ribHomeGridHeight")
        Me.ribHomeGridHeight.Name = "ribHomeGridHeight"
        Me.ribGridPanel.SetShortcutKeys(Me.ribHomeGridHeight, System.Windows.Forms.Keys.None)
        Me.ribHomeGridHeight.TextEditorWidth = 30
        Me.ribHomeGridWidth.Id = "36e48874-4e29-401e-9bdf-0a82738c442c"
        resources.ApplyResources(Me.ribHomeGridWidth, "ribHomeGridWidth")
        Me.ribHomeGridWidth.Name = "ribHomeGridWidth"
        Me.ribGridPanel.SetShortcutKeys(Me.ribHomeGridWidth, System.Windows.Forms.Keys.None)
        Me.ribHomeGridWidth.TextEditorWidth = 30
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        Me.ribGridPanel.SetShortcutKeys(Me.Label2, System.Windows.Forms.Keys.None)
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        Me.ribGridPanel.SetShortcutKeys(Me.Label1, System.Windows.Forms.Keys.None)
        Me.RibbonGroup27.Controls.Add(Me.ribToolsToggleNavbar)
        Me.RibbonGroup27.Controls.Add(Me.ribHomeResetToolbars)
        Me.RibbonGroup27.DialogLauncherButtonVisible = False
        resources.ApplyResources(Me.RibbonGroup27, "RibbonGroup27")
        Me.RibbonGroup27.Name = "RibbonGroup27"
        Me.ribToolsToggleNavbar.Id = "25a1a873-c944-4688-8ea0-ff8a4913fdef"
        Me.ribToolsToggleNavbar.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribToolsToggleNavbar.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ribToolsToggleNavbar, "ribToolsToggleNavbar")
        Me.ribToolsToggleNavbar.Name = "ribToolsToggleNavbar"
        Me.ribToolsToggleNavbar.Pressed = True
        Me.RibbonGroup27.SetShortcutKeys(Me.ribToolsToggleNavbar, System.Windows.Forms.Keys.None)
        Me.ribHomeResetToolbars.Id = "e1b2ef21-92e4-42b5-9de7-0fe65bcaa13a"
        Me.ribHomeResetToolbars.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:LargeImageWithText"
        Me.ribHomeResetToolbars.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribHomeResetToolbars.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ribHomeResetToolbars, "ribHomeResetToolbars")
        Me.ribHomeResetToolbars.Name = "ribHomeResetToolbars"
        Me.RibbonGroup27.SetShortcutKeys(Me.ribHomeResetToolbars, System.Windows.Forms.Keys.None)
        Me.RibbonGroup1.Controls.Add(Me.ribMCRegenerate)
        Me.RibbonGroup1.DialogLauncherButtonVisible = False
        resources.ApplyResources(Me.RibbonGroup1, "RibbonGroup1")
        Me.RibbonGroup1.Name = "RibbonGroup1"
        Me.ribMCRegenerate.Id = "0bd3fa2a-0de8-49e1-a3c0-219a66646a68"
        Me.ribMCRegenerate.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribMCRegenerate.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ribMCRegenerate, "ribMCRegenerate")
        Me.ribMCRegenerate.Name = "ribMCRegenerate"
        Me.RibbonGroup1.SetShortcutKeys(Me.ribMCRegenerate, System.Windows.Forms.Keys.None)
        Me.helpTab.Controls.Add(Me.RibbonGroup29)
        Me.helpTab.Controls.Add(Me.RibbonGroup28)
        resources.ApplyResources(Me.helpTab, "helpTab")
        Me.helpTab.KeyTip = Nothing
        Me.helpTab.MinimumSize = New System.Drawing.Size(1924, 93)
        Me.helpTab.Name = "helpTab"
        Me.RibbonGroup29.Controls.Add(Me.helpRbnBtn)
        Me.RibbonGroup29.Controls.Add(Me.updatesRbnBtn)
        Me.RibbonGroup29.Controls.Add(Me.stepsRbnBtn)
        Me.RibbonGroup29.Controls.Add(Me.tipsRbnBtn)
        Me.RibbonGroup29.Controls.Add(Me.Separator12)
        Me.RibbonGroup29.Controls.Add(Me.helpcenterRbnBtn)
        Me.RibbonGroup29.DialogLauncherButtonVisible = False
        resources.ApplyResources(Me.RibbonGroup29, "RibbonGroup29")
        Me.RibbonGroup29.Name = "RibbonGroup29"
        Me.helpRbnBtn.Id = "acc7bca4-0fb9-4d2b-892a-449d3487f776"
        Me.helpRbnBtn.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("helpRbnBtn.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.helpRbnBtn, "helpRbnBtn")
        Me.helpRbnBtn.Name = "helpRbnBtn"
        Me.RibbonGroup29.SetShortcutKeys(Me.helpRbnBtn, System.Windows.Forms.Keys.None)
        Me.updatesRbnBtn.Id = "f9f8089e-aaa7-41c0-ace1-4c8db43357eb"
        Me.updatesRbnBtn.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("updatesRbnBtn.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.updatesRbnBtn, "updatesRbnBtn")
        Me.updatesRbnBtn.Name = "updatesRbnBtn"
        Me.RibbonGroup29.SetShortcutKeys(Me.updatesRbnBtn, System.Windows.Forms.Keys.None)
        Me.stepsRbnBtn.Id = "7828807a-f114-4d5e-83c9-e47c8ae898a3"
        Me.stepsRbnBtn.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("stepsRbnBtn.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.stepsRbnBtn, "stepsRbnBtn")
        Me.stepsRbnBtn.Name = "stepsRbnBtn"
        Me.RibbonGroup29.SetShortcutKeys(Me.stepsRbnBtn, System.Windows.Forms.Keys.None)
        Me.tipsRbnBtn.Id = "6fec005d-d964-4300-ba46-a110bbb0eb58"
        Me.tipsRbnBtn.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("tipsRbnBtn.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.tipsRbnBtn, "tipsRbnBtn")
        Me.tipsRbnBtn.Name = "tipsRbnBtn"
        Me.RibbonGroup29.SetShortcutKeys(Me.tipsRbnBtn, System.Windows.Forms.Keys.None)
        Me.Separator12.Id = "cd7bf5c8-858b-4b90-bada-6d4274f882e7"
        resources.ApplyResources(Me.Separator12, "Separator12")
        Me.Separator12.Name = "Separator12"
        Me.RibbonGroup29.SetShortcutKeys(Me.Separator12, System.Windows.Forms.Keys.None)
        Me.helpcenterRbnBtn.Id = "083d8318-5212-46ac-a899-a805889cab3d"
        Me.helpcenterRbnBtn.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("helpcenterRbnBtn.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.helpcenterRbnBtn, "helpcenterRbnBtn")
        Me.helpcenterRbnBtn.Name = "helpcenterRbnBtn"
        Me.RibbonGroup29.SetShortcutKeys(Me.helpcenterRbnBtn, System.Windows.Forms.Keys.None)
        Me.RibbonGroup28.Controls.Add(Me.aboutRbnBtn)
        Me.RibbonGroup28.DialogLauncherButtonVisible = False
        resources.ApplyResources(Me.RibbonGroup28, "RibbonGroup28")
        Me.RibbonGroup28.Name = "RibbonGroup28"
        Me.aboutRbnBtn.Id = "0c9a98e8-5053-4abe-97de-0b3b5bd5fc02"
        Me.aboutRbnBtn.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("aboutRbnBtn.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.aboutRbnBtn, "aboutRbnBtn")
        Me.aboutRbnBtn.Name = "aboutRbnBtn"
        Me.RibbonGroup28.SetShortcutKeys(Me.aboutRbnBtn, System.Windows.Forms.Keys.None)
        Me.ApplicationMenu1.ContentMinimumHeight = 0
        Me.ApplicationMenu1.ExitButtonImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ApplicationMenu1.ExitButtonImages.Images"), System.Drawing.Image))})
        Me.ApplicationMenu1.ImageBoxMeasurementMode = Elegant.Ui.PopupMenuImageBoxMeasurementMode.UseImageSize
        Me.ApplicationMenu1.Items.AddRange(New System.Windows.Forms.Control() {Me.DropDown1, Me.Button5, Me.Button1, Me.Separator13, Me.Button6, Me.Button7, Me.Separator14, Me.Button8})
        Me.ApplicationMenu1.KeepPopupsWithOffsetPlacementWithinPlacementArea = False
        Me.ApplicationMenu1.OptionsButtonVisible = False
        Me.ApplicationMenu1.PlacementMode = Elegant.Ui.PopupPlacementMode.CenterInUserCallbackControl
        Me.ApplicationMenu1.RightPaneWidth = 125
        Me.ApplicationMenu1.Size = New System.Drawing.Size(100, 100)
        Me.DropDown1.Id = "ebe227e3-304a-431f-ad47-a3e769e6651a"
        Me.DropDown1.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("DropDown1.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.DropDown1, "DropDown1")
        Me.DropDown1.Name = "DropDown1"
        Me.DropDown1.Popup = Me.ApplicationMenuRightPanePopupMenu1
        Me.DropDown1.TogglePopupByClickWhenOpen = False
        Me.ApplicationMenuRightPanePopupMenu1.Items.AddRange(New System.Windows.Forms.Control() {Me.Button3, Me.Button4})
        Me.ApplicationMenuRightPanePopupMenu1.KeepPopupsWithOffsetPlacementWithinPlacementArea = False
        Me.ApplicationMenuRightPanePopupMenu1.PlacementMode = Elegant.Ui.PopupPlacementMode.BesideUserCallbackControl
        Me.ApplicationMenuRightPanePopupMenu1.Size = New System.Drawing.Size(100, 100)
        Me.Button3.Id = "e5afc57c-059d-4837-b7f9-26267a3db5fc"
        resources.ApplyResources(Me.Button3, "Button3")
        Me.Button3.Name = "Button3"
        Me.Button4.Id = "3ec0d173-01c4-42f5-85f7-7132db402ec2"
        resources.ApplyResources(Me.Button4, "Button4")
        Me.Button4.Name = "Button4"
        Me.Button5.Id = "36022677-d636-40d0-85db-84ead47de04b"
        Me.Button5.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("Button5.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.Button5, "Button5")
        Me.Button5.Name = "Button5"
        Me.Button1.Id = "1931baa9-9dc5-4283-9a33-8a1e9f42c2c0"
        Me.Button1.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("Button1.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.Separator13.Id = "ad74cd3c-4f7b-42a4-a450-2121df8c9918"
        resources.ApplyResources(Me.Separator13, "Separator13")
        Me.Separator13.Name = "Separator13"
        Me.Separator13.Orientation = Elegant.Ui.SeparatorOrientation.Vertical
        Me.Button6.Id = "098a86ac-4998-4251-9c02-1a3921f0fc09"
        Me.Button6.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("Button6.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.Button6, "Button6")
        Me.Button6.Name = "Button6"
        Me.Button7.Id = "986b01d6-80d8-4259-acb3-8091774cc374"
        Me.Button7.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("Button7.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.Button7, "Button7")
        Me.Button7.Name = "Button7"
        Me.Separator14.Id = "ae6c50c5-0e1c-42a5-926b-4e69d02ac8ee"
        resources.ApplyResources(Me.Separator14, "Separator14")
        Me.Separator14.Name = "Separator14"
        Me.Separator14.Orientation = Elegant.Ui.SeparatorOrientation.Vertical
        Me.Button8.Id = "c4ec084b-8dda-437e-b8fc-a6a477ccd56a"
        Me.Button8.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("Button8.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.Button8, "Button8")
        Me.Button8.Name = "Button8"
        Me.ribTabPageProject.ActiveControl = Nothing
        Me.ribTabPageProject.Controls.Add(Me.ribFileNewProject)
        resources.ApplyResources(Me.ribTabPageProject, "ribTabPageProject")
        Me.ribTabPageProject.KeyTip = Nothing
        Me.ribTabPageProject.Name = "ribTabPageProject"
        Me.ribFileNewProject.Id = "8b6c5e06-c751-4799-886d-333b945e692c"
        resources.ApplyResources(Me.ribFileNewProject, "ribFileNewProject")
        Me.ribFileNewProject.Name = "ribFileNewProject"
        Me.C1CommandLink101.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Text
        Me.C1CommandLink101.Command = Me.C1MnuFile
        resources.ApplyResources(Me.C1CommandLink101, "C1CommandLink101")
        Me.C1CommandLink102.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Text
        Me.C1CommandLink102.Command = Me.C1MnuEdit
        resources.ApplyResources(Me.C1CommandLink102, "C1CommandLink102")
        Me.C1CommandLink103.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Text
        Me.C1CommandLink103.Command = Me.C1MnuView
        resources.ApplyResources(Me.C1CommandLink103, "C1CommandLink103")
        Me.C1CommandLink104.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Text
        Me.C1CommandLink104.Command = Me.C1MnuInsert
        resources.ApplyResources(Me.C1CommandLink104, "C1CommandLink104")
        Me.C1CommandLink105.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Text
        Me.C1CommandLink105.Command = Me.C1MnuFormat
        resources.ApplyResources(Me.C1CommandLink105, "C1CommandLink105")
        Me.C1CommandLink106.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Text
        Me.C1CommandLink106.Command = Me.C1MnuWindow
        resources.ApplyResources(Me.C1CommandLink106, "C1CommandLink106")
        Me.C1CommandLink107.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Text
        Me.C1CommandLink107.Command = Me.C1MnuHelp
        resources.ApplyResources(Me.C1CommandLink107, "C1CommandLink107")
        resources.ApplyResources(Me.StatusBar1, "StatusBar1")
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanelMousePos, Me.StatusBarPanelObjSize, Me.StatusBarPanelLink, Me.StatusBarProject, Me.StatusBarPageFilename, Me.StatusBarPagename})
        Me.StatusBar1.ShowPanels = True
        resources.ApplyResources(Me.StatusBarPanelMousePos, "StatusBarPanelMousePos")
        resources.ApplyResources(Me.StatusBarPanelObjSize, "StatusBarPanelObjSize")
        resources.ApplyResources(Me.StatusBarPanelLink, "StatusBarPanelLink")
        resources.ApplyResources(Me.StatusBarProject, "StatusBarProject")
        resources.ApplyResources(Me.StatusBarPageFilename, "StatusBarPageFilename")
        resources.ApplyResources(Me.StatusBarPagename, "StatusBarPagename")
        Me.ImageListToolbar.ImageStream = CType(resources.GetObject("ImageListToolbar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListToolbar.TransparentColor = System.Drawing.Color.Magenta
        Me.ImageListToolbar.Images.SetKeyName(0, "")
        Me.ImageListToolbar.Images.SetKeyName(1, "")
        Me.ImageListToolbar.Images.SetKeyName(2, "")
        Me.ImageListToolbar.Images.SetKeyName(3, "")
        Me.PrintDialog1.UseEXDialog = True
        Me.formFrameSkinner.Form = Me
        Me.ribNavBarObjets.BehaviorMode = Elegant.Ui.GroupedNavigationBarBehaviorMode.ToolStrip
        Me.ribNavBarObjets.CaptionVisible = False
        resources.ApplyResources(Me.ribNavBarObjets, "ribNavBarObjets")
        Me.ribNavBarObjets.GroupHeaderImageMode = Elegant.Ui.GroupedNavigationBarGroupHeaderImageMode.Normal
        Me.ribNavBarObjets.Groups.AddRange(New Elegant.Ui.NavigationBarGroup() {Me.NavigationBarGroupCommon, Me.NavigationBarGroupLayout, Me.NavigationBarGroupSocial, Me.NavigationBarGroupMultimedia, Me.NavigationBarGroupData})
        Me.ribNavBarObjets.Id = "4ac5d8d9-1ee5-45bf-8fd6-9ab552d5568a"
        Me.ribNavBarObjets.ItemActionMode = CType(0, Elegant.Ui.GroupedNavigationBarItemActionMode)
        Me.ribNavBarObjets.ItemDisplayMode = Elegant.Ui.GroupedNavigationBarItemDisplayMode.SmallImageWithText
        Me.ribNavBarObjets.MinimizeButtonDirection = Elegant.Ui.NavigationBarCaptionMinimizeButtonDirection.MinimizeToTop
        Me.ribNavBarObjets.Name = "ribNavBarObjets"
        Me.ribNavBarObjets.VisibleOutlookGroupHeadersCount = 0
        Me.NavigationBarGroupCommon.ContentControl = Me.NavigationBarGroupItemsContainerCommon
        Me.NavigationBarGroupCommon.ContentSizeMode = Elegant.Ui.NavigationBarGroupContentSizeMode.AutoSizeToContent
        Me.NavigationBarGroupCommon.Title = "Common"
        Me.NavigationBarGroupItemsContainerCommon.Id = "3dbfb3e0-33eb-4437-bda1-e9b5d31d2333"
        Me.NavigationBarGroupItemsContainerCommon.ItemActionMode = CType(1, Elegant.Ui.GroupedNavigationBarItemActionMode)
        Me.NavigationBarGroupItemsContainerCommon.ItemDisplayMode = Elegant.Ui.GroupedNavigationBarItemDisplayMode.SmallImageWithText
        Me.NavigationBarGroupItemsContainerCommon.Items.AddRange(New Elegant.Ui.NavigationBarItem() {Me.ribObjPage, Me.ribObjText, Me.ribObjImage, Me.ribObjButton, Me.ribObjMenu, Me.ribObjNavBar})
        resources.ApplyResources(Me.NavigationBarGroupItemsContainerCommon, "NavigationBarGroupItemsContainerCommon")
        Me.NavigationBarGroupItemsContainerCommon.Name = "NavigationBarGroupItemsContainerCommon"
        Me.ribObjPage.Id = "21014f47-4e13-4a3c-a1c4-63c4356cf230"
        Me.ribObjPage.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjPage.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ribObjPage, "ribObjPage")
        Me.ribObjPage.Name = "ribObjPage"
        Me.ribObjPage.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjPage.SmallImages.Images"), System.Drawing.Image))})
        Me.ribObjText.Id = "034ee168-31b2-43f0-a3db-d91cd5379f6a"
        Me.ribObjText.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjText.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ribObjText, "ribObjText")
        Me.ribObjText.Name = "ribObjText"
        Me.ribObjText.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjText.SmallImages.Images"), System.Drawing.Image))})
        Me.ribObjImage.Id = "6d2de4c0-33e1-48fe-a949-107e866aca1d"
    End Sub

End Class
