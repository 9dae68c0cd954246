Partial Public Class FormApp
    Inherits System.Windows.Forms.Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormApp))
        Me.RibbonGroup2.Controls.Add(Me.ButPassword)
        Me.RibbonGroup2.DialogLauncherButtonVisible = False
        resources.ApplyResources(Me.RibbonGroup2, "RibbonGroup2")
        Me.RibbonGroup2.Name = "RibbonGroup2"
        Me.ButPageProperties.Id = "c20007aa-cf75-4c19-a3d2-b1d06a38a9c5"
        Me.ButPageProperties.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:LargeImageWithText"
        Me.ButPageProperties.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ButPageProperties.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ButPageProperties, "ButPageProperties")
        Me.ButPageProperties.Name = "ButPageProperties"
        Me.RibbonGroup2.SetShortcutKeys(Me.ButPageProperties, System.Windows.Forms.Keys.None)
        Me.ButPageProperties.TabStop = False
        Me.ribHomeRefresh.Id = "c1147cd6-e8fc-42e7-b165-733dd1fcecad"
        Me.ribHomeRefresh.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribHomeRefresh.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ribHomeRefresh, "ribHomeRefresh")
        Me.ribHomeRefresh.Name = "ribHomeRefresh"
        Me.RibbonGroup2.SetShortcutKeys(Me.ribHomeRefresh, System.Windows.Forms.Keys.None)
        Me.ribHomeReload.Id = "17636de9-a8b4-4252-beff-15bd729a1c28"
        Me.ribHomeReload.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribHomeReload.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ribHomeReload, "ribHomeReload")
        Me.ribHomeReload.Name = "ribHomeReload"
        Me.RibbonGroup2.SetShortcutKeys(Me.ribHomeReload, System.Windows.Forms.Keys.None)
        Me.Separator11.Id = "45448703-f81e-4d5f-9ee5-0054bba295ee"
        resources.ApplyResources(Me.Separator11, "Separator11")
        Me.Separator11.Name = "Separator11"
        Me.RibbonGroup2.SetShortcutKeys(Me.Separator11, System.Windows.Forms.Keys.None)
        Me.ButDeviceDetection.Id = "3dbc0b71-4845-4926-a566-4bdac2fcefd7"
        Me.ButDeviceDetection.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:LargeImageWithText"
        Me.ButDeviceDetection.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ButDeviceDetection.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ButDeviceDetection, "ButDeviceDetection")
        Me.ButDeviceDetection.Name = "ButDeviceDetection"
        Me.RibbonGroup2.SetShortcutKeys(Me.ButDeviceDetection, System.Windows.Forms.Keys.None)
        Me.ButDeviceDetection.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ButDeviceDetection.SmallImages.Images"), System.Drawing.Image))})
        Me.ButPassword.Id = "d18f9999-f0c8-4353-b47d-fb102c22551e"
        Me.ButPassword.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:LargeImageWithText"
        Me.ButPassword.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ButPassword.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ButPassword, "ButPassword")
        Me.ButPassword.Name = "ButPassword"
        Me.RibbonGroup2.SetShortcutKeys(Me.ButPassword, System.Windows.Forms.Keys.None)
        Me.ButPassword.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ButPassword.SmallImages.Images"), System.Drawing.Image))})
        Me.RibbonGroup31.Controls.Add(Me.GalleryPalette)
        Me.RibbonGroup31.Controls.Add(Me.ButModifyPaletteColors)
        Me.RibbonGroup31.DialogLauncherButtonVisible = False
        resources.ApplyResources(Me.RibbonGroup31, "RibbonGroup31")
        Me.RibbonGroup31.Name = "RibbonGroup31"
        resources.ApplyResources(Me.GalleryPalette, "GalleryPalette")
        Me.ribFormApp.SetGalleryItemHeightMeasurementMode(Me.GalleryPalette, Elegant.Ui.GalleryItemHeightMeasurementMode.Dynamic)
        Me.GalleryPalette.Id = "b555cbf2-c3f3-408d-9bba-e299508683fd"
        Me.GalleryPalette.ItemDrawMode = Elegant.Ui.GalleryItemDrawMode.ImageAndTextAtRightFitText
        Me.GalleryPalette.ItemHeight = 66
        Me.GalleryPalette.ItemWidth = 90
        Me.GalleryPalette.MaximumItemsInRowCount = 4
        Me.GalleryPalette.MinimumItemsInRowCount = 4
        Me.GalleryPalette.Name = "GalleryPalette"
        Me.GalleryPalette.Popup.Items.AddRange(New System.Windows.Forms.Control() {Me.ButManagePalette})
        Me.GalleryPalette.Popup.KeepPopupsWithOffsetPlacementWithinPlacementArea = False
        Me.GalleryPalette.Popup.PlacementMode = Elegant.Ui.PopupPlacementMode.PlacementAreaKeepOffsetKeepSizeIfPossible
        Me.GalleryPalette.Popup.Size = New System.Drawing.Size(100, 100)
        Me.GalleryPalette.PopupMaximumItemsInRowCount = 4
        Me.RibbonGroup31.SetShortcutKeys(Me.GalleryPalette, System.Windows.Forms.Keys.None)
        Me.GalleryPalette.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("GalleryPalette.SmallImages.Images"), System.Drawing.Image))})
        Me.ButManagePalette.Id = "8361d250-a35a-4f26-83d7-5dfa00cd1d4f"
        resources.ApplyResources(Me.ButManagePalette, "ButManagePalette")
        Me.ButManagePalette.Name = "ButManagePalette"
        Me.ButManagePalette.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ButManagePalette.SmallImages.Images"), System.Drawing.Image))})
        Me.ButModifyPaletteColors.Id = "666ba4b3-033f-458a-9432-9c5018452a61"
        Me.ButModifyPaletteColors.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ButModifyPaletteColors.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ButModifyPaletteColors, "ButModifyPaletteColors")
        Me.ButModifyPaletteColors.Name = "ButModifyPaletteColors"
        Me.RibbonGroup31.SetShortcutKeys(Me.ButModifyPaletteColors, System.Windows.Forms.Keys.None)
        Me.insertionTab.Controls.Add(Me.RibbonGroup25)
        Me.insertionTab.Controls.Add(Me.RibbonGroup37)
        resources.ApplyResources(Me.insertionTab, "insertionTab")
        Me.insertionTab.KeyTip = Nothing
        Me.insertionTab.MinimumSize = New System.Drawing.Size(1924, 23)
        Me.insertionTab.Name = "insertionTab"
        Me.RibbonGroup25.Controls.Add(Me.GalleryElements)
        Me.RibbonGroup25.DialogLauncherButtonVisible = False
        resources.ApplyResources(Me.RibbonGroup25, "RibbonGroup25")
        Me.RibbonGroup25.Name = "RibbonGroup25"
        resources.ApplyResources(Me.GalleryElements, "GalleryElements")
        Me.ribFormApp.SetGalleryItemHeightMeasurementMode(Me.GalleryElements, Elegant.Ui.GalleryItemHeightMeasurementMode.Constant)
        Me.GalleryElements.Id = "a2190ca6-222b-4140-b1ad-015853082a6a"
        Me.GalleryElements.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.GalleryElements.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupGalleryInformativenessLevel:DropDownLargeImageWithText"
        Me.GalleryElements.InteractionMode = Elegant.Ui.GalleryInteractionMode.CheckableItem
        Me.GalleryElements.ItemDrawMode = Elegant.Ui.GalleryItemDrawMode.ImageAndTextAtRightFitText
        Me.GalleryElements.ItemHeight = 66
        Me.GalleryElements.ItemWidth = 85
        Me.GalleryElements.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("GalleryElements.LargeImages.Images"), System.Drawing.Image))})
        Me.GalleryElements.MaximumItemsInRowCount = 4
        Me.GalleryElements.Name = "GalleryElements"
        Me.GalleryElements.Popup.KeepPopupsWithOffsetPlacementWithinPlacementArea = False
        Me.GalleryElements.Popup.PlacementMode = Elegant.Ui.PopupPlacementMode.PlacementAreaKeepOffsetKeepSizeIfPossible
        Me.GalleryElements.Popup.Size = New System.Drawing.Size(100, 100)
        Me.GalleryElements.PopupMaximumItemsInRowCount = 8
        Me.GalleryElements.PopupMinimumItemsInRowCount = 8
        Me.RibbonGroup25.SetShortcutKeys(Me.GalleryElements, System.Windows.Forms.Keys.None)
        Me.GalleryElements.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.RibbonGroup37.Controls.Add(Me.GalleryImages)
        Me.RibbonGroup37.Controls.Add(Me.GalleryVideos)
        Me.RibbonGroup37.Controls.Add(Me.GallerySounds)
        Me.RibbonGroup37.Controls.Add(Me.GalleryFlashs)
        Me.RibbonGroup37.DialogLauncherButtonVisible = False
        resources.ApplyResources(Me.RibbonGroup37, "RibbonGroup37")
        Me.RibbonGroup37.Name = "RibbonGroup37"
        resources.ApplyResources(Me.GalleryImages, "GalleryImages")
        Me.ribFormApp.SetGalleryItemHeightMeasurementMode((Me.GalleryImages), Elegant.Ui.GalleryItemHeightMeasurementMode.Dynamic)
        Me.GalleryImages.Id = "50d8785c-2b5e-4539-8baf-d8ff6c22d046"
        Me.GalleryImages.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupGalleryInformativenessLevel:DropDownLargeImageWithText"
        Me.GalleryImages.InteractionMode = Elegant.Ui.GalleryInteractionMode.CheckableItem
        Me.GalleryImages.ItemDrawMode = Elegant.Ui.GalleryItemDrawMode.ImageAndTextAtRightFitText
        Me.GalleryImages.ItemHeight = 160
        Me.GalleryImages.ItemWidth = 125
        Me.GalleryImages.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("GalleryImages.LargeImages.Images"), System.Drawing.Image))})
        Me.GalleryImages.MaximumItemsInRowCount = 4
        Me.GalleryImages.Name = "GalleryImages"
        Me.GalleryImages.Popup.KeepPopupsWithOffsetPlacementWithinPlacementArea = False
        Me.GalleryImages.Popup.PlacementMode = Elegant.Ui.PopupPlacementMode.PlacementAreaKeepOffsetKeepSizeIfPossible
        Me.GalleryImages.Popup.Size = New System.Drawing.Size(100, 100)
        Me.GalleryImages.PopupMaximumItemsInRowCount = 6
        Me.GalleryImages.PopupMinimumItemsInRowCount = 6
        Me.RibbonGroup37.SetShortcutKeys(Me.GalleryImages, System.Windows.Forms.Keys.None)
        Me.GalleryImages.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        resources.ApplyResources(Me.GalleryVideos, "GalleryVideos")
        Me.ribFormApp.SetGalleryItemHeightMeasurementMode(Me.GalleryVideos, Elegant.Ui.GalleryItemHeightMeasurementMode.Dynamic)
        Me.GalleryVideos.Id = "4571bdfc-b1e5-48a4-9dbe-2ab20e5a72f1"
        Me.GalleryVideos.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupGalleryInformativenessLevel:DropDownLargeImageWithText"
        Me.GalleryVideos.InteractionMode = Elegant.Ui.GalleryInteractionMode.CheckableItem
        Me.GalleryVideos.ItemDrawMode = Elegant.Ui.GalleryItemDrawMode.ImageAndTextAtRightFitText
        Me.GalleryVideos.ItemHeight = 135
        Me.GalleryVideos.ItemWidth = 125
        Me.GalleryVideos.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("GalleryVideos.LargeImages.Images"), System.Drawing.Image))})
        Me.GalleryVideos.Name = "GalleryVideos"
        Me.GalleryVideos.Popup.KeepPopupsWithOffsetPlacementWithinPlacementArea = False
        Me.GalleryVideos.Popup.PlacementMode = Elegant.Ui.PopupPlacementMode.PlacementAreaKeepOffsetKeepSizeIfPossible
        Me.GalleryVideos.Popup.Size = New System.Drawing.Size(100, 100)
        Me.GalleryVideos.PopupMaximumItemsInRowCount = 5
        Me.GalleryVideos.PopupMinimumItemsInRowCount = 5
        Me.RibbonGroup37.SetShortcutKeys(Me.GalleryVideos, System.Windows.Forms.Keys.None)
        Me.GalleryVideos.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        resources.ApplyResources(Me.GallerySounds, "GallerySounds")
        Me.ribFormApp.SetGalleryItemHeightMeasurementMode(Me.GallerySounds, Elegant.Ui.GalleryItemHeightMeasurementMode.Dynamic)
        Me.GallerySounds.Id = "67b5e676-da9e-4d97-9c2b-32ef4f633fa2"
        Me.GallerySounds.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupGalleryInformativenessLevel:DropDownLargeImageWithText"
        Me.GallerySounds.InteractionMode = Elegant.Ui.GalleryInteractionMode.CheckableItem
        Me.GallerySounds.ItemDrawMode = Elegant.Ui.GalleryItemDrawMode.ImageAndTextAtRightFitText
        Me.GallerySounds.ItemHeight = 135
        Me.GallerySounds.ItemWidth = 125
        Me.GallerySounds.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("GallerySounds.LargeImages.Images"), System.Drawing.Image))})
        Me.GallerySounds.MaximumItemsInRowCount = 15
        Me.GallerySounds.Name = "GallerySounds"
        Me.GallerySounds.Popup.KeepPopupsWithOffsetPlacementWithinPlacementArea = False
        Me.GallerySounds.Popup.PlacementMode = Elegant.Ui.PopupPlacementMode.PlacementAreaKeepOffsetKeepSizeIfPossible
        Me.GallerySounds.Popup.Size = New System.Drawing.Size(100, 100)
        Me.RibbonGroup37.SetShortcutKeys(Me.GallerySounds, System.Windows.Forms.Keys.None)
        resources.ApplyResources(Me.GalleryFlashs, "GalleryFlashs")
        Me.ribFormApp.SetGalleryItemHeightMeasurementMode(Me.GalleryFlashs, Elegant.Ui.GalleryItemHeightMeasurementMode.Dynamic)
        Me.GalleryFlashs.Id = "d432c9fd-5382-4a17-a8aa-ce4dc8c7212c"
        Me.GalleryFlashs.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupGalleryInformativenessLevel:DropDownLargeImageWithText"
        Me.GalleryFlashs.InteractionMode = Elegant.Ui.GalleryInteractionMode.CheckableItem
        Me.GalleryFlashs.ItemDrawMode = Elegant.Ui.GalleryItemDrawMode.ImageAndTextAtRightFitText
        Me.GalleryFlashs.ItemHeight = 135
        Me.GalleryFlashs.ItemWidth = 125
        Me.GalleryFlashs.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("GalleryFlashs.LargeImages.Images"), System.Drawing.Image))})
        Me.GalleryFlashs.Name = "GalleryFlashs"
        Me.GalleryFlashs.Popup.KeepPopupsWithOffsetPlacementWithinPlacementArea = False
        Me.GalleryFlashs.Popup.PlacementMode = Elegant.Ui.PopupPlacementMode.PlacementAreaKeepOffsetKeepSizeIfPossible
        Me.GalleryFlashs.Popup.Size = New System.Drawing.Size(100, 100)
        Me.GalleryFlashs.PopupMaximumItemsInRowCount = 5
        Me.GalleryFlashs.PopupMinimumItemsInRowCount = 5
        Me.RibbonGroup37.SetShortcutKeys(Me.GalleryFlashs, System.Windows.Forms.Keys.None)
        Me.selectTab.Controls.Add(Me.RibbonGroup15)
        Me.selectTab.Controls.Add(Me.RibbonGroup8)
        Me.selectTab.Controls.Add(Me.RibGroupes)
        Me.selectTab.Controls.Add(Me.RibbonGroup7)
        resources.ApplyResources(Me.selectTab, "selectTab")
        Me.selectTab.KeyTip = Nothing
        Me.selectTab.MinimumSize = New System.Drawing.Size(1924, 93)
        Me.selectTab.Name = "selectTab"
        Me.RibbonGroup15.Controls.Add(Me.ribSelectionCut)
        Me.RibbonGroup15.Controls.Add(Me.ribSelectionCopy)
        Me.RibbonGroup15.Controls.Add(Me.ribSelectDelete)
        Me.RibbonGroup15.Controls.Add(Me.Separator8)
        Me.RibbonGroup15.Controls.Add(Me.ribSelectRefresh)
        Me.RibbonGroup15.Controls.Add(Me.Separator9)
        Me.RibbonGroup15.Controls.Add(Me.ribSelectLink)
        Me.RibbonGroup15.Controls.Add(Me.ribSelectFollowLink)
        Me.RibbonGroup15.DialogLauncherButtonVisible = False
        resources.ApplyResources(Me.RibbonGroup15, "RibbonGroup15")
        Me.RibbonGroup15.Name = "RibbonGroup15"
        Me.ribSelectionCut.Id = "fa9d08c6-820e-4b12-a9fb-57ce62eba782"
        Me.ribSelectionCut.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        resources.ApplyResources(Me.ribSelectionCut, "ribSelectionCut")
        Me.ribSelectionCut.Name = "ribSelectionCut"
        Me.RibbonGroup15.SetShortcutKeys(Me.ribSelectionCut, System.Windows.Forms.Keys.None)
        Me.ribSelectionCut.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribSelectionCut.SmallImages.Images"), System.Drawing.Image))})
        Me.ribSelectionCopy.Id = "7ade21be-9ea9-4eb0-bbec-1bcac15bdd9f"
        Me.ribSelectionCopy.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        resources.ApplyResources(Me.ribSelectionCopy, "ribSelectionCopy")
        Me.ribSelectionCopy.Name = "ribSelectionCopy"
        Me.RibbonGroup15.SetShortcutKeys(Me.ribSelectionCopy, System.Windows.Forms.Keys.None)
        Me.ribSelectionCopy.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribSelectionCopy.SmallImages.Images"), System.Drawing.Image))})
        Me.ribSelectionCopy.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ribSelectDelete.Id = "fd5b1328-6b5d-4946-bdf1-f9b08771338c"
        Me.ribSelectDelete.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        resources.ApplyResources(Me.ribSelectDelete, "ribSelectDelete")
        Me.ribSelectDelete.Name = "ribSelectDelete"
        Me.RibbonGroup15.SetShortcutKeys(Me.ribSelectDelete, System.Windows.Forms.Keys.None)
        Me.ribSelectDelete.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribSelectDelete.SmallImages.Images"), System.Drawing.Image))})
        Me.Separator8.Id = "d73df008-c33f-4d75-a499-f9c9f5f8f4a9"
        resources.ApplyResources(Me.Separator8, "Separator8")
        Me.Separator8.Name = "Separator8"
        Me.RibbonGroup15.SetShortcutKeys(Me.Separator8, System.Windows.Forms.Keys.None)
        Me.ribSelectRefresh.Id = "3fca422b-76b4-451e-8c69-8ec88eff1ce3"
        Me.ribSelectRefresh.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribSelectRefresh.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ribSelectRefresh, "ribSelectRefresh")
        Me.ribSelectRefresh.Name = "ribSelectRefresh"
        Me.RibbonGroup15.SetShortcutKeys(Me.ribSelectRefresh, System.Windows.Forms.Keys.None)
        Me.Separator9.Id = "8e2b1767-2a46-4884-8b2f-cb303178dce3"
        resources.ApplyResources(Me.Separator9, "Separator9")
        Me.Separator9.Name = "Separator9"
        Me.RibbonGroup15.SetShortcutKeys(Me.Separator9, System.Windows.Forms.Keys.None)
        Me.ribSelectLink.Id = "a7ffc2b0-d078-4776-9457-52893a4d5769"
        Me.ribSelectLink.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribSelectLink.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ribSelectLink, "ribSelectLink")
        Me.ribSelectLink.Name = "ribSelectLink"
        Me.RibbonGroup15.SetShortcutKeys(Me.ribSelectLink, System.Windows.Forms.Keys.None)
        Me.ribSelectFollowLink.Id = "0acda817-2ab0-45e3-a3a0-5aa1d8e4e9f0"
        Me.ribSelectFollowLink.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribSelectFollowLink.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ribSelectFollowLink, "ribSelectFollowLink")
        Me.ribSelectFollowLink.Name = "ribSelectFollowLink"
        Me.RibbonGroup15.SetShortcutKeys(Me.ribSelectFollowLink, System.Windows.Forms.Keys.None)
        Me.RibbonGroup8.Controls.Add(Me.ribSelectBringToFront)
        Me.RibbonGroup8.Controls.Add(Me.ribSelectSendToBack)
        Me.RibbonGroup8.DialogLauncherButtonVisible = False
        resources.ApplyResources(Me.RibbonGroup8, "RibbonGroup8")
        Me.RibbonGroup8.Name = "RibbonGroup8"
        Me.ribSelectBringToFront.Id = "ec6b2e30-bbfb-4ca1-aac0-76a44d951350"
        Me.ribSelectBringToFront.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribSelectBringToFront.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ribSelectBringToFront, "ribSelectBringToFront")
        Me.ribSelectBringToFront.Name = "ribSelectBringToFront"
        Me.RibbonGroup8.SetShortcutKeys(Me.ribSelectBringToFront, System.Windows.Forms.Keys.None)
        Me.ribSelectSendToBack.Id = "4aa6c06a-9d6a-45d2-8a0b-2a921216fe06"
        Me.ribSelectSendToBack.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribSelectSendToBack.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ribSelectSendToBack, "ribSelectSendToBack")
        Me.ribSelectSendToBack.Name = "ribSelectSendToBack"
        Me.RibbonGroup8.SetShortcutKeys(Me.ribSelectSendToBack, System.Windows.Forms.Keys.None)
        Me.RibGroupes.Controls.Add(Me.ribSelectAddToGroup)
        Me.RibGroupes.Controls.Add(Me.ribSelectRemoveFromGroup)
        Me.RibGroupes.DialogLauncherButtonVisible = False
        resources.ApplyResources(Me.RibGroupes, "RibGroupes")
        Me.RibGroupes.Name = "RibGroupes"
        Me.ribSelectAddToGroup.DescriptionText = Nothing
        Me.ribSelectAddToGroup.Id = "8e5936d7-619f-4d3e-9f0f-0bbd8a654473"
        Me.ribSelectAddToGroup.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribSelectAddToGroup.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ribSelectAddToGroup, "ribSelectAddToGroup")
        Me.ribSelectAddToGroup.Name = "ribSelectAddToGroup"
        Me.ribSelectAddToGroup.Popup = Me.PopupMenu1
        Me.RibGroupes.SetShortcutKeys(Me.ribSelectAddToGroup, System.Windows.Forms.Keys.None)
        Me.PopupMenu1.Items.AddRange(New System.Windows.Forms.Control() {Me.ribSelectAddToNewGroup})
        Me.PopupMenu1.KeepPopupsWithOffsetPlacementWithinPlacementArea = False
        Me.PopupMenu1.PlacementMode = Elegant.Ui.PopupPlacementMode.PlacementAreaKeepOffsetKeepSizeIfPossible
        Me.PopupMenu1.Size = New System.Drawing.Size(100, 100)
        Me.ribSelectAddToNewGroup.Id = "0fe6a90d-6556-4a9d-9e38-36389d8a36b1"
        resources.ApplyResources(Me.ribSelectAddToNewGroup, "ribSelectAddToNewGroup")
        Me.ribSelectAddToNewGroup.Name = "ribSelectAddToNewGroup"
        Me.ribSelectRemoveFromGroup.Id = "8668783e-f0be-4eb3-b639-19e419b39932"
        Me.ribSelectRemoveFromGroup.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribSelectRemoveFromGroup.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ribSelectRemoveFromGroup, "ribSelectRemoveFromGroup")
        Me.ribSelectRemoveFromGroup.Name = "ribSelectRemoveFromGroup"
        Me.RibGroupes.SetShortcutKeys(Me.ribSelectRemoveFromGroup, System.Windows.Forms.Keys.None)
        Me.RibbonGroup7.Controls.Add(Me.ribSelectAddToParent)
        Me.RibbonGroup7.DialogLauncherButtonVisible = False
        resources.ApplyResources(Me.RibbonGroup7, "RibbonGroup7")
        Me.RibbonGroup7.Name = "RibbonGroup7"
        Me.ribSelectAddToParent.DescriptionText = Nothing
        Me.ribSelectAddToParent.Id = "83a7dd9e-c609-47f1-8e62-28c58a3685f6"
        Me.ribSelectAddToParent.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribSelectAddToParent.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ribSelectAddToParent, "ribSelectAddToParent")
        Me.ribSelectAddToParent.Name = "ribSelectAddToParent"
        Me.ribSelectAddToParent.Popup = Me.PopupMenu6
        Me.RibbonGroup7.SetShortcutKeys(Me.ribSelectAddToParent, System.Windows.Forms.Keys.None)
        Me.PopupMenu6.Items.AddRange(New System.Windows.Forms.Control() {Me.ribSelectAddToNewPanel})
        Me.PopupMenu6.KeepPopupsWithOffsetPlacementWithinPlacementArea = False
        Me.PopupMenu6.PlacementMode = Elegant.Ui.PopupPlacementMode.PlacementAreaKeepOffsetKeepSizeIfPossible
        Me.PopupMenu6.Size = New System.Drawing.Size(100, 100)
        Me.ribSelectAddToNewPanel.Id = "e514d436-5540-4243-af19-56628de7bf21"
        resources.ApplyResources(Me.ribSelectAddToNewPanel, "ribSelectAddToNewPanel")
        Me.ribSelectAddToNewPanel.Name = "ribSelectAddToNewPanel"
        Me.formatTab.Controls.Add(Me.RibbonGroup12)
        Me.formatTab.Controls.Add(Me.RibbonGroup14)
        Me.formatTab.Controls.Add(Me.RibbonGroup13)
        Me.formatTab.Controls.Add(Me.RibbonGroup9)
        Me.formatTab.Controls.Add(Me.RibbonGroup11)
        resources.ApplyResources(Me.formatTab, "formatTab")
        Me.formatTab.KeyTip = Nothing
        Me.formatTab.MinimumSize = New System.Drawing.Size(1924, 93)
        Me.formatTab.Name = "formatTab"
        Me.RibbonGroup12.Controls.Add(Me.ribSelectCenterHorz)
        Me.RibbonGroup12.Controls.Add(Me.ribSelectCenterVert)
        Me.RibbonGroup12.DialogLauncherButtonVisible = False
        resources.ApplyResources(Me.RibbonGroup12, "RibbonGroup12")
        Me.RibbonGroup12.Name = "RibbonGroup12"
        Me.ribSelectCenterHorz.Id = "56711199-6d9a-499a-892b-d4c2472d25a6"
        Me.ribSelectCenterHorz.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        Me.RibbonGroup12.SetLayoutGroupName(Me.ribSelectCenterHorz, "centerGrp")
        resources.ApplyResources(Me.ribSelectCenterHorz, "ribSelectCenterHorz")
        Me.ribSelectCenterHorz.Name = "ribSelectCenterHorz"
        Me.RibbonGroup12.SetShortcutKeys(Me.ribSelectCenterHorz, System.Windows.Forms.Keys.None)
        Me.ribSelectCenterHorz.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribSelectCenterHorz.SmallImages.Images"), System.Drawing.Image))})
        Me.ribSelectCenterVert.Id = "dfbae956-1b24-4746-837c-8a32d4e2bb3c"
        Me.ribSelectCenterVert.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        Me.RibbonGroup12.SetLayoutGroupName(Me.ribSelectCenterVert, "centerGrp")
        resources.ApplyResources(Me.ribSelectCenterVert, "ribSelectCenterVert")
        Me.ribSelectCenterVert.Name = "ribSelectCenterVert"
        Me.RibbonGroup12.SetShortcutKeys(Me.ribSelectCenterVert, System.Windows.Forms.Keys.None)
        Me.ribSelectCenterVert.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribSelectCenterVert.SmallImages.Images"), System.Drawing.Image))})
        Me.RibbonGroup14.Controls.Add(Me.ribSelectAlignTop)
        Me.RibbonGroup14.Controls.Add(Me.ribSelectAlignMiddle)
        Me.RibbonGroup14.Controls.Add(Me.ribSelectAlignBottom)
        Me.RibbonGroup14.Controls.Add(Me.Separator2)
        Me.RibbonGroup14.Controls.Add(Me.ribSelectAlignLeft)
        Me.RibbonGroup14.Controls.Add(Me.ribSelectAlignCenter)
        Me.RibbonGroup14.Controls.Add(Me.ribSelectAlignRight)
        Me.RibbonGroup14.DialogLauncherButtonVisible = False
        resources.ApplyResources(Me.RibbonGroup14, "RibbonGroup14")
        Me.RibbonGroup14.Name = "RibbonGroup14"
        Me.ribSelectAlignTop.Id = "ff991629-0970-4e8e-8088-7fa601f98722"
        Me.ribSelectAlignTop.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        resources.ApplyResources(Me.ribSelectAlignTop, "ribSelectAlignTop")
        Me.ribSelectAlignTop.Name = "ribSelectAlignTop"
        Me.RibbonGroup14.SetShortcutKeys(Me.ribSelectAlignTop, System.Windows.Forms.Keys.None)
        Me.ribSelectAlignTop.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribSelectAlignTop.SmallImages.Images"), System.Drawing.Image))})
        Me.ribSelectAlignMiddle.Id = "0088cbf2-ca78-4b8d-b986-65734c4375fa"
        Me.ribSelectAlignMiddle.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        resources.ApplyResources(Me.ribSelectAlignMiddle, "ribSelectAlignMiddle")
        Me.ribSelectAlignMiddle.Name = "ribSelectAlignMiddle"
        Me.RibbonGroup14.SetShortcutKeys(Me.ribSelectAlignMiddle, System.Windows.Forms.Keys.None)
        Me.ribSelectAlignMiddle.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribSelectAlignMiddle.SmallImages.Images"), System.Drawing.Image))})
        Me.ribSelectAlignBottom.Id = "7bcdfa49-b074-4551-9715-e268010faf5c"
        Me.ribSelectAlignBottom.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        resources.ApplyResources(Me.ribSelectAlignBottom, "ribSelectAlignBottom")
        Me.ribSelectAlignBottom.Name = "ribSelectAlignBottom"
        Me.RibbonGroup14.SetShortcutKeys(Me.ribSelectAlignBottom, System.Windows.Forms.Keys.None)
        Me.ribSelectAlignBottom.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribSelectAlignBottom.SmallImages.Images"), System.Drawing.Image))})
        Me.Separator2.Id = "3c5eb2f5-0017-4936-bfd1-3e7cc49bb747"
        resources.ApplyResources(Me.Separator2, "Separator2")
        Me.Separator2.Name = "Separator2"
        Me.RibbonGroup14.SetShortcutKeys(Me.Separator2, System.Windows.Forms.Keys.None)
        Me.ribSelectAlignLeft.Id = "8cb6e8d1-e7f6-488b-94de-fed9c92ceb5c"
        Me.ribSelectAlignLeft.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        resources.ApplyResources(Me.ribSelectAlignLeft, "ribSelectAlignLeft")
        Me.ribSelectAlignLeft.Name = "ribSelectAlignLeft"
        Me.RibbonGroup14.SetShortcutKeys(Me.ribSelectAlignLeft, System.Windows.Forms.Keys.None)
        Me.ribSelectAlignLeft.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribSelectAlignLeft.SmallImages.Images"), System.Drawing.Image))})
        Me.ribSelectAlignCenter.Id = "1f4acd56-0d30-40ec-80be-d22a407fef3d"
        Me.ribSelectAlignCenter.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        resources.ApplyResources(Me.ribSelectAlignCenter, "ribSelectAlignCenter")
        Me.ribSelectAlignCenter.Name = "ribSelectAlignCenter"
        Me.RibbonGroup14.SetShortcutKeys(Me.ribSelectAlignCenter, System.Windows.Forms.Keys.None)
        Me.ribSelectAlignCenter.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribSelectAlignCenter.SmallImages.Images"), System.Drawing.Image))})
        Me.ribSelectAlignRight.Id = "4aa26310-ac2e-4850-a21d-6b8eac914812"
        Me.ribSelectAlignRight.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        resources.ApplyResources(Me.ribSelectAlignRight, "ribSelectAlignRight")
        Me.ribSelectAlignRight.Name = "ribSelectAlignRight"
        Me.RibbonGroup14.SetShortcutKeys(Me.ribSelectAlignRight, System.Windows.Forms.Keys.None)
        Me.ribSelectAlignRight.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribSelectAlignRight.SmallImages.Images"), System.Drawing.Image))})
        Me.RibbonGroup13.Controls.Add(Me.ribSelectSameWidth)
        Me.RibbonGroup13.Controls.Add(Me.ribSelectSameHeight)
        Me.RibbonGroup13.Controls.Add(Me.ribSelectSameSizeBoth)
        Me.RibbonGroup13.DialogLauncherButtonVisible = False
        resources.ApplyResources(Me.RibbonGroup13, "RibbonGroup13")
        Me.RibbonGroup13.Name = "RibbonGroup13"
        Me.ribSelectSameWidth.Id = "6bf6087c-84fc-4cce-96ab-d7ec7a392211"
        Me.ribSelectSameWidth.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        Me.RibbonGroup13.SetLayoutGroupName(Me.ribSelectSameWidth, "sizeGrp")
        resources.ApplyResources(Me.ribSelectSameWidth, "ribSelectSameWidth")
        Me.ribSelectSameWidth.Name = "ribSelectSameWidth"
        Me.RibbonGroup13.SetShortcutKeys(Me.ribSelectSameWidth, System.Windows.Forms.Keys.None)
        Me.ribSelectSameWidth.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribSelectSameWidth.SmallImages.Images"), System.Drawing.Image))})
        Me.ribSelectSameHeight.Id = "e3eeb5dd-60cf-4835-9f85-f83017a0a5a6"
        Me.ribSelectSameHeight.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        Me.RibbonGroup13.SetLayoutGroupName(Me.ribSelectSameHeight, "sizeGrp")
        resources.ApplyResources(Me.ribSelectSameHeight, "ribSelectSameHeight")
        Me.ribSelectSameHeight.Name = "ribSelectSameHeight"
        Me.RibbonGroup13.SetShortcutKeys(Me.ribSelectSameHeight, System.Windows.Forms.Keys.None)
        Me.ribSelectSameHeight.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribSelectSameHeight.SmallImages.Images"), System.Drawing.Image))})
        Me.ribSelectSameSizeBoth.Id = "afa9de42-796c-4582-891a-594f0305782e"
        Me.ribSelectSameSizeBoth.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        Me.RibbonGroup13.SetLayoutGroupName(Me.ribSelectSameSizeBoth, "sizeGrp")
        resources.ApplyResources(Me.ribSelectSameSizeBoth, "ribSelectSameSizeBoth")
        Me.ribSelectSameSizeBoth.Name = "ribSelectSameSizeBoth"
        Me.RibbonGroup13.SetShortcutKeys(Me.ribSelectSameSizeBoth, System.Windows.Forms.Keys.None)
        Me.ribSelectSameSizeBoth.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribSelectSameSizeBoth.SmallImages.Images"), System.Drawing.Image))})
        Me.RibbonGroup9.Controls.Add(Me.ribSelectEnlargeTop)
        Me.RibbonGroup9.Controls.Add(Me.ribSelectEnlargeBottom)
        Me.RibbonGroup9.Controls.Add(Me.Separator1)
        Me.RibbonGroup9.Controls.Add(Me.ribSelectEnlargeLeft)
        Me.RibbonGroup9.Controls.Add(Me.ribSelectEnlargeRight)
        Me.RibbonGroup9.DialogLauncherButtonVisible = False
        resources.ApplyResources(Me.RibbonGroup9, "RibbonGroup9")
        Me.RibbonGroup9.Name = "RibbonGroup9"
        Me.ribSelectEnlargeTop.Id = "3083b2bd-cb6d-4918-85b0-b68d989b5f8e"
        Me.ribSelectEnlargeTop.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        resources.ApplyResources(Me.ribSelectEnlargeTop, "ribSelectEnlargeTop")
        Me.ribSelectEnlargeTop.Name = "ribSelectEnlargeTop"
        Me.RibbonGroup9.SetShortcutKeys(Me.ribSelectEnlargeTop, System.Windows.Forms.Keys.None)
        Me.ribSelectEnlargeTop.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribSelectEnlargeTop.SmallImages.Images"), System.Drawing.Image))})
        Me.ribSelectEnlargeBottom.Id = "8490f98d-9417-4820-baaf-f80c19dd2df4"
        Me.ribSelectEnlargeBottom.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        resources.ApplyResources(Me.ribSelectEnlargeBottom, "ribSelectEnlargeBottom")
        Me.ribSelectEnlargeBottom.Name = "ribSelectEnlargeBottom"
        Me.RibbonGroup9.SetShortcutKeys(Me.ribSelectEnlargeBottom, System.Windows.Forms.Keys.None)
        Me.ribSelectEnlargeBottom.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribSelectEnlargeBottom.SmallImages.Images"), System.Drawing.Image))})
        Me.Separator1.Id = "c9b564de-6f5f-4970-854a-4ad90f038f69"
        resources.ApplyResources(Me.Separator1, "Separator1")
        Me.Separator1.Name = "Separator1"
        Me.RibbonGroup9.SetShortcutKeys(Me.Separator1, System.Windows.Forms.Keys.None)
        Me.ribSelectEnlargeLeft.Id = "d6612d66-f037-4ec5-a7f5-fa5bff5f4101"
        Me.ribSelectEnlargeLeft.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        resources.ApplyResources(Me.ribSelectEnlargeLeft, "ribSelectEnlargeLeft")
        Me.ribSelectEnlargeLeft.Name = "ribSelectEnlargeLeft"
        Me.RibbonGroup9.SetShortcutKeys(Me.ribSelectEnlargeLeft, System.Windows.Forms.Keys.None)
        Me.ribSelectEnlargeLeft.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribSelectEnlargeLeft.SmallImages.Images"), System.Drawing.Image))})
        Me.ribSelectEnlargeRight.Id = "0a9c2db4-c180-446b-94a0-0709ed092ed1"
        Me.ribSelectEnlargeRight.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        resources.ApplyResources(Me.ribSelectEnlargeRight, "ribSelectEnlargeRight")
        Me.ribSelectEnlargeRight.Name = "ribSelectEnlargeRight"
        Me.RibbonGroup9.SetShortcutKeys(Me.ribSelectEnlargeRight, System.Windows.Forms.Keys.None)
        Me.ribSelectEnlargeRight.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribSelectEnlargeRight.SmallImages.Images"), System.Drawing.Image))})
        Me.RibbonGroup11.Controls.Add(Me.ribSelectSpaceHorz)
        Me.RibbonGroup11.Controls.Add(Me.ribSelectSpaceVert)
        Me.RibbonGroup11.DialogLauncherButtonVisible = False
        resources.ApplyResources(Me.RibbonGroup11, "RibbonGroup11")
        Me.RibbonGroup11.Name = "RibbonGroup11"
        Me.ribSelectSpaceHorz.Id = "9a4c68f6-16f7-4b1e-81f3-162b8009d765"
        Me.ribSelectSpaceHorz.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        Me.RibbonGroup11.SetLayoutGroupName(Me.ribSelectSpaceHorz, "spaceGrp")
        resources.ApplyResources(Me.ribSelectSpaceHorz, "ribSelectSpaceHorz")
        Me.ribSelectSpaceHorz.Name = "ribSelectSpaceHorz"
        Me.RibbonGroup11.SetShortcutKeys(Me.ribSelectSpaceHorz, System.Windows.Forms.Keys.None)
        Me.ribSelectSpaceHorz.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribSelectSpaceHorz.SmallImages.Images"), System.Drawing.Image))})
        Me.ribSelectSpaceVert.Id = "f661c534-e098-4954-98a5-609c215151e5"
        Me.ribSelectSpaceVert.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        Me.RibbonGroup11.SetLayoutGroupName(Me.ribSelectSpaceVert, "spaceGrp")
        resources.ApplyResources(Me.ribSelectSpaceVert, "ribSelectSpaceVert")
        Me.ribSelectSpaceVert.Name = "ribSelectSpaceVert"
        Me.RibbonGroup11.SetShortcutKeys(Me.ribSelectSpaceVert, System.Windows.Forms.Keys.None)
        Me.ribSelectSpaceVert.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribSelectSpaceVert.SmallImages.Images"), System.Drawing.Image))})
        Me.webTab.Controls.Add(Me.browserGrp)
        Me.webTab.Controls.Add(Me.RibbonGroup24)
        Me.webTab.Controls.Add(Me.RibbonGroup4)
        Me.webTab.Controls.Add(Me.RibbonGroup5)
        Me.webTab.Controls.Add(Me.RibbonGroup34)
        resources.ApplyResources(Me.webTab, "webTab")
        Me.webTab.KeyTip = Nothing
        Me.webTab.MinimumSize = New System.Drawing.Size(1924, 93)
        Me.webTab.Name = "webTab"
        Me.browserGrp.Controls.Add(Me.ribWebAddBrowser)
        Me.browserGrp.Controls.Add(Me.ribWebEditBrowser)
        Me.browserGrp.Controls.Add(Me.ribWebRemoveBrowser)
        Me.browserGrp.DialogLauncherButtonVisible = False
        resources.ApplyResources(Me.browserGrp, "browserGrp")
        Me.browserGrp.Name = "browserGrp"
        Me.ribWebAddBrowser.Id = "e202a01e-af69-47b7-95c8-e3ec70e563c3"
        Me.ribWebAddBrowser.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        resources.ApplyResources(Me.ribWebAddBrowser, "ribWebAddBrowser")
        Me.ribWebAddBrowser.Name = "ribWebAddBrowser"
        Me.browserGrp.SetShortcutKeys(Me.ribWebAddBrowser, System.Windows.Forms.Keys.None)
        Me.ribWebAddBrowser.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribWebAddBrowser.SmallImages.Images"), System.Drawing.Image))})
        Me.ribWebEditBrowser.Id = "0c5da890-8915-4fc8-baa8-a3680faae8b2"
        Me.ribWebEditBrowser.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        resources.ApplyResources(Me.ribWebEditBrowser, "ribWebEditBrowser")
        Me.ribWebEditBrowser.Name = "ribWebEditBrowser"
        Me.ribWebEditBrowser.Popup = Me.PopupMenu5
        Me.browserGrp.SetShortcutKeys(Me.ribWebEditBrowser, System.Windows.Forms.Keys.None)
    End Sub
End Class
