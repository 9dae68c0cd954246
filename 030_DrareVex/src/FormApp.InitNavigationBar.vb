Option Strict Off
Option Explicit On
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports System.Collections.Generic
Imports Elegant.Ui
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports LMWebCreatorTxtRes9
Imports DrareVex.InitApp


Partial Public Class FormApp
    Inherits System.Windows.Forms.Form


    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart7()

        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormApp))
        
        '
        'ribObjImage
        '
        Me.ribObjImage.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjImage.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ribObjImage, "ribObjImage")
        Me.ribObjImage.Name = "ribObjImage"
        Me.ribObjImage.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjImage.SmallImages.Images"), System.Drawing.Image))})
        '
        'ribObjButton
        '
        Me.ribObjButton.Id = "ddadfe7f-cb0c-4c24-9c22-d4249f7ea175"
        Me.ribObjButton.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjButton.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ribObjButton, "ribObjButton")
        Me.ribObjButton.Name = "ribObjButton"
        Me.ribObjButton.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjButton.SmallImages.Images"), System.Drawing.Image))})
        '
        'ribObjMenu
        '
        Me.ribObjMenu.Id = "487ecae4-848d-4ecb-886e-0c8ba72e5cbe"
        Me.ribObjMenu.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjMenu.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ribObjMenu, "ribObjMenu")
        Me.ribObjMenu.Name = "ribObjMenu"
        Me.ribObjMenu.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjMenu.SmallImages.Images"), System.Drawing.Image))})
        '
        'ribObjNavBar
        '
        Me.ribObjNavBar.Id = "7cb8f339-516f-433a-8183-3145541d64e0"
        resources.ApplyResources(Me.ribObjNavBar, "ribObjNavBar")
        Me.ribObjNavBar.Name = "ribObjNavBar"
        Me.ribObjNavBar.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjNavBar.SmallImages.Images"), System.Drawing.Image))})
        Me.NavigationBarGroupLayout.ContentControl = Me.NavigationBarGroupItemsContainerLayout
        Me.NavigationBarGroupLayout.ContentSizeMode = Elegant.Ui.NavigationBarGroupContentSizeMode.Manual
        Me.NavigationBarGroupLayout.Title = "Layout"
        '
        'NavigationBarGroupItemsContainerLayout
        '
        Me.NavigationBarGroupItemsContainerLayout.Id = "36e5ef35-ffea-40c3-b4bd-005dfd5c07a3"
        Me.NavigationBarGroupItemsContainerLayout.ItemActionMode = Elegant.Ui.GroupedNavigationBarItemActionMode.Button
        Me.NavigationBarGroupItemsContainerLayout.ItemDisplayMode = Elegant.Ui.GroupedNavigationBarItemDisplayMode.LargeIconWithText
        Me.NavigationBarGroupItemsContainerLayout.Items.AddRange(New Elegant.Ui.NavigationBarItem() {Me.ribObjPanel, Me.ribObjBox, Me.ribObjLine, Me.ribObjIFrame, Me.ribObjAccordion, Me.ribObjTabCtl, Me.ribObjLabel, Me.ribObjPopup, Me.ribObjListView, Me.ribObjHeader, Me.ribObjFooter})
        resources.ApplyResources(Me.NavigationBarGroupItemsContainerLayout, "NavigationBarGroupItemsContainerLayout")
        Me.NavigationBarGroupItemsContainerLayout.Name = "NavigationBarGroupItemsContainerLayout"
        '
        'ribObjPanel
        '
        Me.ribObjPanel.Id = "f8a68a79-3d5e-405f-88f5-8472af1435b2"
        Me.ribObjPanel.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjPanel.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ribObjPanel, "ribObjPanel")
        Me.ribObjPanel.Name = "ribObjPanel"
        Me.ribObjPanel.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjPanel.SmallImages.Images"), System.Drawing.Image))})
        '
        'ribObjBox
        '
        Me.ribObjBox.Id = "8288ead9-b1a4-4014-b6ce-7892bc0f401f"
        Me.ribObjBox.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjBox.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ribObjBox, "ribObjBox")
        Me.ribObjBox.Name = "ribObjBox"
        Me.ribObjBox.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjBox.SmallImages.Images"), System.Drawing.Image))})
        '
        'ribObjLine
        '
        Me.ribObjLine.Id = "7dcf776c-5d0c-4179-94a3-0e4064637533"
        Me.ribObjLine.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjLine.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ribObjLine, "ribObjLine")
        Me.ribObjLine.Name = "ribObjLine"
        Me.ribObjLine.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjLine.SmallImages.Images"), System.Drawing.Image))})
        '
        'ribObjIFrame
        '
        Me.ribObjIFrame.Id = "254315a6-c4e0-4169-b611-04e28910adb9"
        Me.ribObjIFrame.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjIFrame.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ribObjIFrame, "ribObjIFrame")
        Me.ribObjIFrame.Name = "ribObjIFrame"
        Me.ribObjIFrame.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjIFrame.SmallImages.Images"), System.Drawing.Image))})
        '
        'ribObjAccordion
        '
        Me.ribObjAccordion.Id = "7c2baba0-91d2-41b1-8f6b-a64fdb3496f0"
        Me.ribObjAccordion.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjAccordion.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ribObjAccordion, "ribObjAccordion")
        Me.ribObjAccordion.Name = "ribObjAccordion"
        Me.ribObjAccordion.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjAccordion.SmallImages.Images"), System.Drawing.Image))})
        '
        'ribObjTabCtl
        '
        Me.ribObjTabCtl.Id = "821e610c-0558-4414-9daa-6938a7faaaf3"
        Me.ribObjTabCtl.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjTabCtl.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ribObjTabCtl, "ribObjTabCtl")
        Me.ribObjTabCtl.Name = "ribObjTabCtl"
        Me.ribObjTabCtl.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjTabCtl.SmallImages.Images"), System.Drawing.Image))})
        '
        'ribObjLabel
        '
        Me.ribObjLabel.Id = "fcb9ed7c-e09a-4cee-b21f-0db0a2789f45"
        Me.ribObjLabel.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjLabel.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ribObjLabel, "ribObjLabel")
        Me.ribObjLabel.Name = "ribObjLabel"
        Me.ribObjLabel.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjLabel.SmallImages.Images"), System.Drawing.Image))})
        '
        'ribObjPopup
        '
        Me.ribObjPopup.Id = "dae5d65d-e746-4e40-a14a-da2e74fcbd5e"
        Me.ribObjPopup.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjPopup.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ribObjPopup, "ribObjPopup")
        Me.ribObjPopup.Name = "ribObjPopup"
        Me.ribObjPopup.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjPopup.SmallImages.Images"), System.Drawing.Image))})
        '
        'ribObjListView
        '
        Me.ribObjListView.Id = "168d3d9c-9ccb-48d0-bbb2-00b75141bf5b"
        resources.ApplyResources(Me.ribObjListView, "ribObjListView")
        Me.ribObjListView.Name = "ribObjListView"
        Me.ribObjListView.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjListView.SmallImages.Images"), System.Drawing.Image))})
        '
        'ribObjHeader
        '
        Me.ribObjHeader.Id = "3c421a2f-a409-4b94-96b4-84cc15ae75c7"
        resources.ApplyResources(Me.ribObjHeader, "ribObjHeader")
        Me.ribObjHeader.Name = "ribObjHeader"
        Me.ribObjHeader.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjHeader.SmallImages.Images"), System.Drawing.Image))})
        '
        'ribObjFooter
        '
        Me.ribObjFooter.Id = "e6f9e9c6-f262-4f6e-9c72-138bd0c1c220"
        resources.ApplyResources(Me.ribObjFooter, "ribObjFooter")
        Me.ribObjFooter.Name = "ribObjFooter"
        Me.ribObjFooter.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjFooter.SmallImages.Images"), System.Drawing.Image))})
        Me.NavigationBarGroupSocial.ContentControl = Me.NavigationBarGroupItemsContainerSocial
        Me.NavigationBarGroupSocial.ContentSizeMode = Elegant.Ui.NavigationBarGroupContentSizeMode.Manual
        Me.NavigationBarGroupSocial.Title = "Social"
        '
        'NavigationBarGroupItemsContainerSocial
        '
        Me.NavigationBarGroupItemsContainerSocial.Id = "0cd7eebc-a76e-4af1-a2d1-04f08454e00f"
        Me.NavigationBarGroupItemsContainerSocial.ItemActionMode = Elegant.Ui.GroupedNavigationBarItemActionMode.Button
        Me.NavigationBarGroupItemsContainerSocial.ItemDisplayMode = Elegant.Ui.GroupedNavigationBarItemDisplayMode.LargeIconWithText
        Me.NavigationBarGroupItemsContainerSocial.Items.AddRange(New Elegant.Ui.NavigationBarItem() {Me.ribObjSocial, Me.ribObjBlog, Me.ribObjCalendar, Me.ribObjRSS, Me.ribObjMessage})
        resources.ApplyResources(Me.NavigationBarGroupItemsContainerSocial, "NavigationBarGroupItemsContainerSocial")
        Me.NavigationBarGroupItemsContainerSocial.Name = "NavigationBarGroupItemsContainerSocial"
        '
        'ribObjSocial
        '
        Me.ribObjSocial.Id = "ff04be8f-d809-4457-b329-b725a78b849f"
        Me.ribObjSocial.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjSocial.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ribObjSocial, "ribObjSocial")
        Me.ribObjSocial.Name = "ribObjSocial"
        Me.ribObjSocial.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjSocial.SmallImages.Images"), System.Drawing.Image))})
        '
        'ribObjBlog
        '
        Me.ribObjBlog.Id = "8454765d-2085-4606-8cb6-52e9acb94d3c"
        Me.ribObjBlog.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjBlog.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ribObjBlog, "ribObjBlog")
        Me.ribObjBlog.Name = "ribObjBlog"
        Me.ribObjBlog.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjBlog.SmallImages.Images"), System.Drawing.Image))})
        '
        'ribObjCalendar
        '
        Me.ribObjCalendar.Id = "c7056f6c-78ed-4569-ac15-4d3803bb6f46"
        Me.ribObjCalendar.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjCalendar.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ribObjCalendar, "ribObjCalendar")
        Me.ribObjCalendar.Name = "ribObjCalendar"
        Me.ribObjCalendar.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjCalendar.SmallImages.Images"), System.Drawing.Image))})
        '
        'ribObjRSS
        '
        Me.ribObjRSS.Id = "93792f7a-3d21-4ac6-98bb-ce49b0097ccd"
        Me.ribObjRSS.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjRSS.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ribObjRSS, "ribObjRSS")
        Me.ribObjRSS.Name = "ribObjRSS"
        Me.ribObjRSS.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjRSS.SmallImages.Images"), System.Drawing.Image))})
        '
        'ribObjMessage
        '
        Me.ribObjMessage.Id = "e4a725e1-02d5-4194-83f6-9b55b58bbb79"
        Me.ribObjMessage.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjMessage.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ribObjMessage, "ribObjMessage")
        Me.ribObjMessage.Name = "ribObjMessage"
        Me.ribObjMessage.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjMessage.SmallImages.Images"), System.Drawing.Image))})
        Me.NavigationBarGroupMultimedia.ContentControl = Me.NavigationBarGroupItemsContainerMultimedia
        Me.NavigationBarGroupMultimedia.ContentSizeMode = Elegant.Ui.NavigationBarGroupContentSizeMode.Manual
        Me.NavigationBarGroupMultimedia.Title = "Multimedia"
        '
        'NavigationBarGroupItemsContainerMultimedia
        '
        Me.NavigationBarGroupItemsContainerMultimedia.Id = "c1654b7f-c99b-4e51-b36e-26a6cec7559c"
        Me.NavigationBarGroupItemsContainerMultimedia.ItemActionMode = Elegant.Ui.GroupedNavigationBarItemActionMode.Button
        Me.NavigationBarGroupItemsContainerMultimedia.ItemDisplayMode = Elegant.Ui.GroupedNavigationBarItemDisplayMode.LargeIconWithText
        Me.NavigationBarGroupItemsContainerMultimedia.Items.AddRange(New Elegant.Ui.NavigationBarItem() {Me.ribObjGallery, Me.ribObjVideo, Me.ribObjSound, Me.ribObjFlash, Me.ribObjGoogleMap})
        resources.ApplyResources(Me.NavigationBarGroupItemsContainerMultimedia, "NavigationBarGroupItemsContainerMultimedia")
        Me.NavigationBarGroupItemsContainerMultimedia.Name = "NavigationBarGroupItemsContainerMultimedia"
        '
        'ribObjGallery
        '
        Me.ribObjGallery.Id = "418a8d6e-bc13-4410-a566-1275adb8f3f0"
        Me.ribObjGallery.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjGallery.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ribObjGallery, "ribObjGallery")
        Me.ribObjGallery.Name = "ribObjGallery"
        Me.ribObjGallery.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjGallery.SmallImages.Images"), System.Drawing.Image))})
        '
        'ribObjVideo
        '
        Me.ribObjVideo.Id = "055b6e58-86f3-4e4a-9a74-ab5b81bc4134"
        Me.ribObjVideo.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjVideo.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ribObjVideo, "ribObjVideo")
        Me.ribObjVideo.Name = "ribObjVideo"
        Me.ribObjVideo.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjVideo.SmallImages.Images"), System.Drawing.Image))})
        '
        'ribObjSound
        '
        Me.ribObjSound.Id = "315c315f-2d99-4e8a-815a-30ccd5640ffe"
        Me.ribObjSound.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjSound.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ribObjSound, "ribObjSound")
        Me.ribObjSound.Name = "ribObjSound"
        Me.ribObjSound.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjSound.SmallImages.Images"), System.Drawing.Image))})
        '
        'ribObjFlash
        '
        Me.ribObjFlash.Id = "e5111501-dd3e-4230-a807-c234f21ed31c"
        Me.ribObjFlash.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjFlash.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ribObjFlash, "ribObjFlash")
        Me.ribObjFlash.Name = "ribObjFlash"
        Me.ribObjFlash.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjFlash.SmallImages.Images"), System.Drawing.Image))})
        '
        'ribObjGoogleMap
        '
        Me.ribObjGoogleMap.Id = "7578c14d-454a-4ead-9a22-7e0ae60ca89b"
        Me.ribObjGoogleMap.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjGoogleMap.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ribObjGoogleMap, "ribObjGoogleMap")
        Me.ribObjGoogleMap.Name = "ribObjGoogleMap"
        Me.ribObjGoogleMap.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjGoogleMap.SmallImages.Images"), System.Drawing.Image))})
        Me.NavigationBarGroupData.ContentControl = Me.NavigationBarGroupItemsContainerData
        Me.NavigationBarGroupData.ContentSizeMode = Elegant.Ui.NavigationBarGroupContentSizeMode.Manual
        Me.NavigationBarGroupData.Title = "Data"
        '
        'NavigationBarGroupItemsContainerData
        '
        Me.NavigationBarGroupItemsContainerData.Id = "5b985cc7-d480-4e06-a784-b2131f442312"
        Me.NavigationBarGroupItemsContainerData.ItemActionMode = Elegant.Ui.GroupedNavigationBarItemActionMode.Button
        Me.NavigationBarGroupItemsContainerData.ItemDisplayMode = Elegant.Ui.GroupedNavigationBarItemDisplayMode.LargeIconWithText
        Me.NavigationBarGroupItemsContainerData.Items.AddRange(New Elegant.Ui.NavigationBarItem() {Me.ribObjPaypal, Me.ribObjWeb, Me.ribObjGoogleTranslate, Me.ribObjForm, Me.ribObjFormField, Me.ribObjCounter})
        resources.ApplyResources(Me.NavigationBarGroupItemsContainerData, "NavigationBarGroupItemsContainerData")
        Me.NavigationBarGroupItemsContainerData.Name = "NavigationBarGroupItemsContainerData"
        '
        'ribObjPaypal
        '
        Me.ribObjPaypal.Id = "5ff12ee5-4726-4978-93dd-b0e419931876"
        Me.ribObjPaypal.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjPaypal.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ribObjPaypal, "ribObjPaypal")
        Me.ribObjPaypal.Name = "ribObjPaypal"
        Me.ribObjPaypal.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjPaypal.SmallImages.Images"), System.Drawing.Image))})
        '
        'ribObjWeb
        '
        Me.ribObjWeb.Id = "058931eb-8262-490e-a3a0-321a7146eefd"
        Me.ribObjWeb.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjWeb.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ribObjWeb, "ribObjWeb")
        Me.ribObjWeb.Name = "ribObjWeb"
        Me.ribObjWeb.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjWeb.SmallImages.Images"), System.Drawing.Image))})
        '
        'ribObjGoogleTranslate
        '
        Me.ribObjGoogleTranslate.Id = "067cc562-fcff-41bc-81f7-c3f652bc5eb6"
        Me.ribObjGoogleTranslate.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjGoogleTranslate.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ribObjGoogleTranslate, "ribObjGoogleTranslate")
        Me.ribObjGoogleTranslate.Name = "ribObjGoogleTranslate"
        Me.ribObjGoogleTranslate.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjGoogleTranslate.SmallImages.Images"), System.Drawing.Image))})
        '
        'ribObjForm
        '
        Me.ribObjForm.Id = "8251060d-0679-4925-8ebe-6b613383c781"
        Me.ribObjForm.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjForm.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ribObjForm, "ribObjForm")
        Me.ribObjForm.Name = "ribObjForm"
        Me.ribObjForm.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjForm.SmallImages.Images"), System.Drawing.Image))})
        '
        'ribObjFormField
        '
        Me.ribObjFormField.Id = "8aab85a1-3b11-40b3-bdc2-abc661df4a70"
        Me.ribObjFormField.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjFormField.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ribObjFormField, "ribObjFormField")
        Me.ribObjFormField.Name = "ribObjFormField"
        Me.ribObjFormField.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjFormField.SmallImages.Images"), System.Drawing.Image))})
        '
        'ribObjCounter
        '
        Me.ribObjCounter.Id = "37c1208f-9b5c-4bde-8b34-894edbf65365"
        Me.ribObjCounter.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjCounter.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ribObjCounter, "ribObjCounter")
        Me.ribObjCounter.Name = "ribObjCounter"
        Me.ribObjCounter.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjCounter.SmallImages.Images"), System.Drawing.Image))})
        '
        'ImageListBrowsers
        '
        Me.ImageListBrowsers.ImageStream = CType(resources.GetObject("ImageListBrowsers.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListBrowsers.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListBrowsers.Images.SetKeyName(0, "Browser_IE_32x32.png")
        Me.ImageListBrowsers.Images.SetKeyName(1, "Browser_Firefox_32x32.png")
        Me.ImageListBrowsers.Images.SetKeyName(2, "Browser_Chrome_32x32.png")
        Me.ImageListBrowsers.Images.SetKeyName(3, "Browser_Opera_32x32.png")
        Me.ImageListBrowsers.Images.SetKeyName(4, "Browser_Safari_32x32.png")
        Me.ImageListBrowsers.Images.SetKeyName(5, "FTP_32x32.png")
        '
        'NavigationBarGroupItemsContainer7
        '
        Me.NavigationBarGroupItemsContainer7.Id = "8de83e0a-49f6-495e-9d6e-3a153db5439e"
        Me.NavigationBarGroupItemsContainer7.ItemActionMode = Elegant.Ui.GroupedNavigationBarItemActionMode.Button
        Me.NavigationBarGroupItemsContainer7.ItemDisplayMode = Elegant.Ui.GroupedNavigationBarItemDisplayMode.LargeIconWithText
        resources.ApplyResources(Me.NavigationBarGroupItemsContainer7, "NavigationBarGroupItemsContainer7")
        Me.NavigationBarGroupItemsContainer7.Name = "NavigationBarGroupItemsContainer7"
        '
        'Button28
        '
        Me.Button28.Id = "cd6b7b3a-d84d-490e-b2c8-6d617d6d7af3"
        resources.ApplyResources(Me.Button28, "Button28")
        Me.Button28.Name = "Button28"
        '
        'Button27
        '
        Me.Button27.Id = "38a6bb96-e487-4bf6-af96-56f7f369d4a4"
        resources.ApplyResources(Me.Button27, "Button27")
        Me.Button27.Name = "Button27"
        '
        'Button26
        '
        Me.Button26.Id = "64290df7-1e4c-4d5e-9a45-56ff39125498"
        resources.ApplyResources(Me.Button26, "Button26")
        Me.Button26.Name = "Button26"
        '
        'DropDown6
        '
        Me.DropDown6.Id = "5e3b62da-1d9d-4e57-b065-4aa1f6bf6262"
        resources.ApplyResources(Me.DropDown6, "DropDown6")
        Me.DropDown6.Name = "DropDown6"
        Me.DropDown6.Popup = Me.PopupMenu10
        Me.DropDown6.TogglePopupByClickWhenOpen = False
        '
        'PopupMenu10
        '
        Me.PopupMenu10.Items.AddRange(New System.Windows.Forms.Control() {Me.Button26, Me.Button27, Me.Button28})
        Me.PopupMenu10.KeepPopupsWithOffsetPlacementWithinPlacementArea = False
        Me.PopupMenu10.PlacementMode = Elegant.Ui.PopupPlacementMode.Offset
        Me.PopupMenu10.Size = New System.Drawing.Size(100, 100)
        '
        'Button25
        '
        Me.Button25.Id = "1da6fe86-cb6f-40be-847c-bd611be8344e"
        resources.ApplyResources(Me.Button25, "Button25")
        Me.Button25.Name = "Button25"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.ribNavBarObjets)
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        'Panel6
        '
        resources.ApplyResources(Me.Panel6, "Panel6")
        Me.Panel6.Name = "Panel6"
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Magenta
        Me.ImageList1.Images.SetKeyName(0, "Element_16x16.png")
        Me.ImageList1.Images.SetKeyName(1, "BlocA_16x16.png")
        '
        'FormApp
        '
        Me.AllowDrop = True
        resources.ApplyResources(Me, "$this")
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.BackstageView1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.ribFormApp)
        Me.DoubleBuffered = True
        Me.IsMdiContainer = True
        Me.Name = "FormApp"

        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.C1CmdHolder, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ribFormApp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BackstageView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ribFileOpen.ResumeLayout(False)
        CType(Me.ribTabControlOpen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ribTabPageRecent.ResumeLayout(False)
        Me.ribTabPageBrowse.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.accueilTab, System.ComponentModel.ISupportInitialize).EndInit()
        Me.accueilTab.ResumeLayout(False)
        Me.accueilTab.PerformLayout()
        CType(Me.RibbonGroup3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RibbonGroup3.ResumeLayout(False)
        Me.RibbonGroup3.PerformLayout()
        CType(Me.fontRbnGroup, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fontRbnGroup.ResumeLayout(False)
        Me.fontRbnGroup.PerformLayout()
        CType(Me.RibbonGroup23, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RibbonGroup23.ResumeLayout(False)
        Me.RibbonGroup23.PerformLayout()
        CType(Me.ribBulletGroup, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ribBulletGroup.ResumeLayout(False)
        Me.ribBulletGroup.PerformLayout()
        CType(Me.RibbonGroup33, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RibbonGroup33.ResumeLayout(False)
        Me.RibbonGroup33.PerformLayout()
        CType(Me.RibbonGroupDimensionsAuto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RibbonGroupDimensionsAuto.ResumeLayout(False)
        Me.RibbonGroupDimensionsAuto.PerformLayout()
        CType(Me.RibbonGroupDimensions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RibbonGroupDimensions.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        CType(Me.ribHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ribWidth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RibbonGroupParentAlignment, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RibbonGroupParentAlignment.ResumeLayout(False)
        Me.RibbonGroupParentAlignment.PerformLayout()
        CType(Me.RibbonGroupContentAlignment, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RibbonGroupContentAlignment.ResumeLayout(False)
        Me.RibbonGroupContentAlignment.PerformLayout()
        CType(Me.RibbonGroupRelativeAlignment, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RibbonGroupRelativeAlignment.ResumeLayout(False)
        Me.RibbonGroupRelativeAlignment.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        CType(Me.RibbonGroupDocking, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RibbonGroupDocking.ResumeLayout(False)
        Me.RibbonGroupDocking.PerformLayout()
        CType(Me.RibbonGroupMargin, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RibbonGroupMargin.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.ribMarginLeft, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ribMarginRight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ribMarginBottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ribMarginTop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RibbonGroupPadding, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RibbonGroupPadding.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        CType(Me.ribPaddingLeft, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ribPaddingRight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ribPaddingBottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ribPaddingTop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RibbonGroup32, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RibbonGroup32.ResumeLayout(False)
        Me.RibbonGroup32.PerformLayout()
        CType(Me.GallerySelectPage.Popup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GallerySelectPage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.projectTab, System.ComponentModel.ISupportInitialize).EndInit()
        Me.projectTab.ResumeLayout(False)
        Me.projectTab.PerformLayout()
        CType(Me.ribBrowserAlignGrp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ribBrowserAlignGrp.ResumeLayout(False)
        Me.ribBrowserAlignGrp.PerformLayout()
        CType(Me.RibbonGroup16, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RibbonGroup16.ResumeLayout(False)
        Me.RibbonGroup16.PerformLayout()
        CType(Me.RibbonGroup18, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RibbonGroup18.ResumeLayout(False)
        Me.RibbonGroup18.PerformLayout()
        CType(Me.RibbonGroup17, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RibbonGroup17.ResumeLayout(False)
        Me.RibbonGroup17.PerformLayout()
        CType(Me.RibbonGroup21, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RibbonGroup21.ResumeLayout(False)
        Me.RibbonGroup21.PerformLayout()
        CType(Me.pageTab, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pageTab.ResumeLayout(False)
        Me.pageTab.PerformLayout()
        CType(Me.RibbonGroup35, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RibbonGroup35.ResumeLayout(False)
        Me.RibbonGroup35.PerformLayout()
        CType(Me.RibbonGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RibbonGroup2.ResumeLayout(False)
        Me.RibbonGroup2.PerformLayout()
        CType(Me.RibbonGroup31, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RibbonGroup31.ResumeLayout(False)
        Me.RibbonGroup31.PerformLayout()
        CType(Me.GalleryPalette.Popup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GalleryPalette, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.insertionTab, System.ComponentModel.ISupportInitialize).EndInit()
        Me.insertionTab.ResumeLayout(False)
        Me.insertionTab.PerformLayout()
        CType(Me.RibbonGroup25, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RibbonGroup25.ResumeLayout(False)
        Me.RibbonGroup25.PerformLayout()
        CType(Me.GalleryElements.Popup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GalleryElements, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RibbonGroup37, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RibbonGroup37.ResumeLayout(False)
        Me.RibbonGroup37.PerformLayout()
        CType(Me.GalleryImages.Popup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GalleryImages, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GalleryVideos.Popup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GalleryVideos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GallerySounds.Popup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GallerySounds, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GalleryFlashs.Popup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GalleryFlashs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.selectTab, System.ComponentModel.ISupportInitialize).EndInit()
        Me.selectTab.ResumeLayout(False)
        Me.selectTab.PerformLayout()
        CType(Me.RibbonGroup15, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RibbonGroup15.ResumeLayout(False)
        Me.RibbonGroup15.PerformLayout()
        CType(Me.RibbonGroup8, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RibbonGroup8.ResumeLayout(False)
        Me.RibbonGroup8.PerformLayout()
        CType(Me.RibGroupes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RibGroupes.ResumeLayout(False)
        Me.RibGroupes.PerformLayout()
        CType(Me.PopupMenu1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RibbonGroup7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RibbonGroup7.ResumeLayout(False)
        Me.RibbonGroup7.PerformLayout()
        CType(Me.PopupMenu6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.formatTab, System.ComponentModel.ISupportInitialize).EndInit()
        Me.formatTab.ResumeLayout(False)
        Me.formatTab.PerformLayout()
        CType(Me.RibbonGroup12, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RibbonGroup12.ResumeLayout(False)
        Me.RibbonGroup12.PerformLayout()
        CType(Me.RibbonGroup14, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RibbonGroup14.ResumeLayout(False)
        Me.RibbonGroup14.PerformLayout()
        CType(Me.RibbonGroup13, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RibbonGroup13.ResumeLayout(False)
        Me.RibbonGroup13.PerformLayout()
        CType(Me.RibbonGroup9, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RibbonGroup9.ResumeLayout(False)
        Me.RibbonGroup9.PerformLayout()
        CType(Me.RibbonGroup11, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RibbonGroup11.ResumeLayout(False)
        Me.RibbonGroup11.PerformLayout()
        CType(Me.webTab, System.ComponentModel.ISupportInitialize).EndInit()
        Me.webTab.ResumeLayout(False)
        Me.webTab.PerformLayout()
        CType(Me.browserGrp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.browserGrp.ResumeLayout(False)
        Me.browserGrp.PerformLayout()
        CType(Me.PopupMenu5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RibbonGroup24, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RibbonGroup24.ResumeLayout(False)
        Me.RibbonGroup24.PerformLayout()
        CType(Me.RibbonGroup4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RibbonGroup4.ResumeLayout(False)
        Me.RibbonGroup4.PerformLayout()
        CType(Me.RibbonGroup5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RibbonGroup5.ResumeLayout(False)
        Me.RibbonGroup5.PerformLayout()
        CType(Me.RibbonGroup34, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RibbonGroup34.ResumeLayout(False)
        Me.RibbonGroup34.PerformLayout()
        CType(Me.toolTab, System.ComponentModel.ISupportInitialize).EndInit()
        Me.toolTab.ResumeLayout(False)
        Me.toolTab.PerformLayout()
        CType(Me.RibbonGroup20, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RibbonGroup20.ResumeLayout(False)
        Me.RibbonGroup20.PerformLayout()
        CType(Me.ribDruide, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ribDruide.ResumeLayout(False)
        Me.ribDruide.PerformLayout()
        CType(Me.PopupMenu3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PopupMenu4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ribGridPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ribGridPanel.ResumeLayout(False)
        Me.ribGridPanel.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.RibbonGroup27, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RibbonGroup27.ResumeLayout(False)
        Me.RibbonGroup27.PerformLayout()
        CType(Me.RibbonGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RibbonGroup1.ResumeLayout(False)
        Me.RibbonGroup1.PerformLayout()
        CType(Me.helpTab, System.ComponentModel.ISupportInitialize).EndInit()
        Me.helpTab.ResumeLayout(False)
        Me.helpTab.PerformLayout()
        CType(Me.RibbonGroup29, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RibbonGroup29.ResumeLayout(False)
        Me.RibbonGroup29.PerformLayout()
        CType(Me.RibbonGroup28, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RibbonGroup28.ResumeLayout(False)
        Me.RibbonGroup28.PerformLayout()
        CType(Me.ApplicationMenu1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ApplicationMenuRightPanePopupMenu1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ribTabPageProject.ResumeLayout(False)
        CType(Me.StatusBarPanelMousePos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanelObjSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanelLink, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarProject, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPageFilename, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPagename, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ribNavBarObjets, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NavigationBarGroupItemsContainerCommon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.NavigationBarGroupItemsContainerCommon.ResumeLayout(False)
        Me.NavigationBarGroupItemsContainerCommon.PerformLayout()
        CType(Me.NavigationBarGroupItemsContainerLayout, System.ComponentModel.ISupportInitialize).EndInit()
        Me.NavigationBarGroupItemsContainerLayout.ResumeLayout(False)
        Me.NavigationBarGroupItemsContainerLayout.PerformLayout()
        CType(Me.NavigationBarGroupItemsContainerSocial, System.ComponentModel.ISupportInitialize).EndInit()
        Me.NavigationBarGroupItemsContainerSocial.ResumeLayout(False)
        Me.NavigationBarGroupItemsContainerSocial.PerformLayout()
        CType(Me.NavigationBarGroupItemsContainerMultimedia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.NavigationBarGroupItemsContainerMultimedia.ResumeLayout(False)
        Me.NavigationBarGroupItemsContainerMultimedia.PerformLayout()
        CType(Me.NavigationBarGroupItemsContainerData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.NavigationBarGroupItemsContainerData.ResumeLayout(False)
        Me.NavigationBarGroupItemsContainerData.PerformLayout()
        CType(Me.NavigationBarGroupItemsContainer7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PopupMenu10, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
