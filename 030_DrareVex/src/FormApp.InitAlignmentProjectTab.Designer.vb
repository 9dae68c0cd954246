Partial Public Class FormApp
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormApp))
        ribWidth.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.ribWidth.Name = "ribWidth"
        RibbonGroupDimensions.SetShortcutKeys(Me.ribWidth, System.Windows.Forms.Keys.None)
        Me.ribWidth.TextEditorWidth = 39
        Me.RibbonGroupParentAlignment.Controls.Add(Me.ribParentAlignmentLabel)
        Me.RibbonGroupParentAlignment.Controls.Add(Me.ribParentAlignmentNone)
        Me.RibbonGroupParentAlignment.Controls.Add(Me.ribParentAlignmentCenter)
        Me.RibbonGroupParentAlignment.Controls.Add(Me.Label12)
        Me.RibbonGroupParentAlignment.Controls.Add(Me.ribParentAlignmentLeft)
        Me.RibbonGroupParentAlignment.Controls.Add(Me.ribParentAlignmentRight)
        Me.RibbonGroupParentAlignment.DialogLauncherButtonVisible = False
        Me.RibbonGroupParentAlignment.InformativenessExcludedLevels.Add("Elegant.Ui.RibbonGroupInformativenessLevel:Collapsed")
        Me.RibbonGroupParentAlignment.InformativenessExcludedLevels.Add("Elegant.Ui.RibbonGroupInformativenessLevel:Expanded")
        Me.RibbonGroupParentAlignment.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupInformativenessLevel:Expanded"
        Me.RibbonGroupParentAlignment.InformativenessMinimumLevel = "Elegant.Ui.RibbonGroupInformativenessLevel:Expanded"
        resources.ApplyResources(Me.RibbonGroupParentAlignment, "RibbonGroupParentAlignment")
        Me.RibbonGroupParentAlignment.Name = "RibbonGroupParentAlignment"
        resources.ApplyResources(Me.ribParentAlignmentLabel, "ribParentAlignmentLabel")
        Me.ribParentAlignmentLabel.Name = "ribParentAlignmentLabel"
        RibbonGroupParentAlignment.SetShortcutKeys(Me.ribParentAlignmentLabel, System.Windows.Forms.Keys.None)
        Me.ribParentAlignmentNone.Id = "4bf88008-7e16-49fd-a1ba-b2867c6bb9dd"
        Me.ribParentAlignmentNone.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        RibbonGroupParentAlignment.SetLayoutGroupName(Me.ribParentAlignmentNone, "textaligngrp")
        resources.ApplyResources(Me.ribParentAlignmentNone, "ribParentAlignmentNone")
        Me.ribParentAlignmentNone.Name = "ribParentAlignmentNone"
        RibbonGroupParentAlignment.SetShortcutKeys(Me.ribParentAlignmentNone, System.Windows.Forms.Keys.None)
        Me.ribParentAlignmentNone.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribParentAlignmentNone.SmallImages.Images"), System.Drawing.Image))})
        Me.ribParentAlignmentCenter.Id = "7fe09d2e-2ebb-4c97-9567-94f79a3db2ea"
        Me.ribParentAlignmentCenter.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        RibbonGroupParentAlignment.SetLayoutGroupName(Me.ribParentAlignmentCenter, "textaligngrp")
        resources.ApplyResources(Me.ribParentAlignmentCenter, "ribParentAlignmentCenter")
        Me.ribParentAlignmentCenter.Name = "ribParentAlignmentCenter"
        RibbonGroupParentAlignment.SetShortcutKeys(Me.ribParentAlignmentCenter, System.Windows.Forms.Keys.None)
        Me.ribParentAlignmentCenter.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribParentAlignmentCenter.SmallImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        RibbonGroupParentAlignment.SetShortcutKeys(Me.Label12, System.Windows.Forms.Keys.None)
        Me.ribParentAlignmentLeft.Id = "556f320c-ccee-4045-a84d-14dd3cc7dc50"
        Me.ribParentAlignmentLeft.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        RibbonGroupParentAlignment.SetLayoutGroupName(Me.ribParentAlignmentLeft, "textaligngrp")
        resources.ApplyResources(Me.ribParentAlignmentLeft, "ribParentAlignmentLeft")
        Me.ribParentAlignmentLeft.Name = "ribParentAlignmentLeft"
        RibbonGroupParentAlignment.SetShortcutKeys(Me.ribParentAlignmentLeft, System.Windows.Forms.Keys.None)
        Me.ribParentAlignmentLeft.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribParentAlignmentLeft.SmallImages.Images"), System.Drawing.Image))})
        Me.ribParentAlignmentRight.Id = "534d9806-f96b-4702-8240-f86e4351d5d4"
        Me.ribParentAlignmentRight.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        RibbonGroupParentAlignment.SetLayoutGroupName(Me.ribParentAlignmentRight, "textaligngrp")
        resources.ApplyResources(Me.ribParentAlignmentRight, "ribParentAlignmentRight")
        Me.ribParentAlignmentRight.Name = "ribParentAlignmentRight"
        RibbonGroupParentAlignment.SetShortcutKeys(Me.ribParentAlignmentRight, System.Windows.Forms.Keys.None)
        Me.ribParentAlignmentRight.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribParentAlignmentRight.SmallImages.Images"), System.Drawing.Image))})
        Me.RibbonGroupContentAlignment.Controls.Add(Me.ribContentAlignmentNone)
        Me.RibbonGroupContentAlignment.Controls.Add(Me.ribContentAlignmentCenter)
        Me.RibbonGroupContentAlignment.Controls.Add(Me.Label14)
        Me.RibbonGroupContentAlignment.Controls.Add(Me.ribContentAlignmentLeft)
        Me.RibbonGroupContentAlignment.Controls.Add(Me.ribContentAlignmentRight)
        Me.RibbonGroupContentAlignment.DialogLauncherButtonVisible = False
        Me.RibbonGroupContentAlignment.InformativenessExcludedLevels.Add("Elegant.Ui.RibbonGroupInformativenessLevel:Collapsed")
        Me.RibbonGroupContentAlignment.InformativenessExcludedLevels.Add("Elegant.Ui.RibbonGroupInformativenessLevel:Expanded")
        Me.RibbonGroupContentAlignment.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupInformativenessLevel:Expanded"
        Me.RibbonGroupContentAlignment.InformativenessMinimumLevel = "Elegant.Ui.RibbonGroupInformativenessLevel:Expanded"
        resources.ApplyResources(Me.RibbonGroupContentAlignment, "RibbonGroupContentAlignment")
        Me.RibbonGroupContentAlignment.Name = "RibbonGroupContentAlignment"
        Me.ribContentAlignmentNone.Id = "a0129698-64f5-4b39-baf8-b3f1ed099f3b"
        Me.ribContentAlignmentNone.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        RibbonGroupContentAlignment.SetLayoutGroupName(Me.ribContentAlignmentNone, "textaligngrp")
        resources.ApplyResources(Me.ribContentAlignmentNone, "ribContentAlignmentNone")
        Me.ribContentAlignmentNone.Name = "ribContentAlignmentNone"
        RibbonGroupContentAlignment.SetShortcutKeys(Me.ribContentAlignmentNone, System.Windows.Forms.Keys.None)
        Me.ribContentAlignmentNone.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribContentAlignmentNone.SmallImages.Images"), System.Drawing.Image))})
        Me.ribContentAlignmentCenter.Id = "b73bceaf-e049-44b8-8eb0-4e643fec4cf6"
        Me.ribContentAlignmentCenter.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        RibbonGroupContentAlignment.SetLayoutGroupName(Me.ribContentAlignmentCenter, "textaligngrp")
        resources.ApplyResources(Me.ribContentAlignmentCenter, "ribContentAlignmentCenter")
        Me.ribContentAlignmentCenter.Name = "ribContentAlignmentCenter"
        RibbonGroupContentAlignment.SetShortcutKeys(Me.ribContentAlignmentCenter, System.Windows.Forms.Keys.None)
        Me.ribContentAlignmentCenter.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribContentAlignmentCenter.SmallImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        RibbonGroupContentAlignment.SetShortcutKeys(Me.Label14, System.Windows.Forms.Keys.None)
        Me.ribContentAlignmentLeft.Id = "435c7e3a-e36c-42ac-9e4a-e9f680cab03b"
        Me.ribContentAlignmentLeft.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        RibbonGroupContentAlignment.SetLayoutGroupName(Me.ribContentAlignmentLeft, "textaligngrp")
        resources.ApplyResources(Me.ribContentAlignmentLeft, "ribContentAlignmentLeft")
        Me.ribContentAlignmentLeft.Name = "ribContentAlignmentLeft"
        RibbonGroupContentAlignment.SetShortcutKeys(Me.ribContentAlignmentLeft, System.Windows.Forms.Keys.None)
        Me.ribContentAlignmentLeft.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribContentAlignmentLeft.SmallImages.Images"), System.Drawing.Image))})
        Me.ribContentAlignmentRight.Id = "ef642459-e35f-4b9e-a95e-2f8438555485"
        Me.ribContentAlignmentRight.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        RibbonGroupContentAlignment.SetLayoutGroupName(Me.ribContentAlignmentRight, "textaligngrp")
        resources.ApplyResources(Me.ribContentAlignmentRight, "ribContentAlignmentRight")
        Me.ribContentAlignmentRight.Name = "ribContentAlignmentRight"
        RibbonGroupContentAlignment.SetShortcutKeys(Me.ribContentAlignmentRight, System.Windows.Forms.Keys.None)
        Me.ribContentAlignmentRight.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribContentAlignmentRight.SmallImages.Images"), System.Drawing.Image))})
        Me.RibbonGroupRelativeAlignment.Controls.Add(Me.Panel8)
        Me.RibbonGroupRelativeAlignment.Controls.Add(Me.ribRelativeAlignmentLineBreak)
        Me.RibbonGroupRelativeAlignment.DialogLauncherButtonVisible = False
        Me.RibbonGroupRelativeAlignment.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupInformativenessLevel:Expanded"
        Me.RibbonGroupRelativeAlignment.InformativenessMinimumLevel = "Elegant.Ui.RibbonGroupInformativenessLevel:Expanded"
        resources.ApplyResources(Me.RibbonGroupRelativeAlignment, "RibbonGroupRelativeAlignment")
        Me.RibbonGroupRelativeAlignment.Name = "RibbonGroupRelativeAlignment"
        Me.Panel8.Controls.Add(Me.ribRelativeAlignmentLeft)
        Me.Panel8.Controls.Add(Me.ribRelativeAlignmentCenter)
        Me.Panel8.Controls.Add(Me.ribRelativeAlignmentRight)
        resources.ApplyResources(Me.Panel8, "Panel8")
        Me.Panel8.Name = "Panel8"
        RibbonGroupRelativeAlignment.SetShortcutKeys(Me.Panel8, System.Windows.Forms.Keys.None)
        Me.ribRelativeAlignmentLeft.Id = "fd7bc86d-aedd-4d9d-897e-92e9062b3d1a"
        Me.ribRelativeAlignmentLeft.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        RibbonGroupRelativeAlignment.SetLayoutGroupName(Me.ribRelativeAlignmentLeft, "textaligngrp")
        resources.ApplyResources(Me.ribRelativeAlignmentLeft, "ribRelativeAlignmentLeft")
        Me.ribRelativeAlignmentLeft.Name = "ribRelativeAlignmentLeft"
        RibbonGroupRelativeAlignment.SetShortcutKeys(Me.ribRelativeAlignmentLeft, System.Windows.Forms.Keys.None)
        Me.ribRelativeAlignmentLeft.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribRelativeAlignmentLeft.SmallImages.Images"), System.Drawing.Image))})
        Me.ribRelativeAlignmentCenter.Id = "16852d14-46cf-4a30-a810-7a2f2059f3d6"
        Me.ribRelativeAlignmentCenter.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        resources.ApplyResources(Me.ribRelativeAlignmentCenter, "ribRelativeAlignmentCenter")
        Me.ribRelativeAlignmentCenter.Name = "ribRelativeAlignmentCenter"
        RibbonGroupRelativeAlignment.SetShortcutKeys(Me.ribRelativeAlignmentCenter, System.Windows.Forms.Keys.None)
        Me.ribRelativeAlignmentCenter.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribRelativeAlignmentCenter.SmallImages.Images"), System.Drawing.Image))})
        Me.ribRelativeAlignmentRight.Id = "d3d55a6c-bd9c-4009-9318-c3242293935c"
        Me.ribRelativeAlignmentRight.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        RibbonGroupRelativeAlignment.SetLayoutGroupName(Me.ribRelativeAlignmentRight, "textaligngrp")
        resources.ApplyResources(Me.ribRelativeAlignmentRight, "ribRelativeAlignmentRight")
        Me.ribRelativeAlignmentRight.Name = "ribRelativeAlignmentRight"
        RibbonGroupRelativeAlignment.SetShortcutKeys(Me.ribRelativeAlignmentRight, System.Windows.Forms.Keys.None)
        Me.ribRelativeAlignmentRight.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribRelativeAlignmentRight.SmallImages.Images"), System.Drawing.Image))})
        Me.ribRelativeAlignmentLineBreak.Id = "d9bfb899-e15c-4b62-b2c9-7a83e2f9289d"
        Me.ribRelativeAlignmentLineBreak.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        RibbonGroupRelativeAlignment.SetLayoutGroupName(Me.ribRelativeAlignmentLineBreak, "textaligngrp")
        resources.ApplyResources(Me.ribRelativeAlignmentLineBreak, "ribRelativeAlignmentLineBreak")
        Me.ribRelativeAlignmentLineBreak.Name = "ribRelativeAlignmentLineBreak"
        RibbonGroupRelativeAlignment.SetShortcutKeys(Me.ribRelativeAlignmentLineBreak, System.Windows.Forms.Keys.None)
        Me.ribRelativeAlignmentLineBreak.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribRelativeAlignmentLineBreak.SmallImages.Images"), System.Drawing.Image))})
        Me.RibbonGroupDocking.Controls.Add(Me.ribRelativeAlignmentTop)
        Me.RibbonGroupDocking.Controls.Add(Me.ribRelativeAlignmentNone)
        Me.RibbonGroupDocking.Controls.Add(Me.ribRelativeAlignmentBottom)
        Me.RibbonGroupDocking.DialogLauncherButtonVisible = False
        Me.RibbonGroupDocking.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupInformativenessLevel:Expanded"
        Me.RibbonGroupDocking.InformativenessMinimumLevel = "Elegant.Ui.RibbonGroupInformativenessLevel:Expanded"
        resources.ApplyResources(Me.RibbonGroupDocking, "RibbonGroupDocking")
        Me.RibbonGroupDocking.Name = "RibbonGroupDocking"
        Me.ribRelativeAlignmentTop.Id = "652544e1-d903-4ff3-aa00-b03e6354afe7"
        Me.ribRelativeAlignmentTop.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        RibbonGroupDocking.SetLayoutGroupName(Me.ribRelativeAlignmentTop, "textaligngrp")
        resources.ApplyResources(Me.ribRelativeAlignmentTop, "ribRelativeAlignmentTop")
        Me.ribRelativeAlignmentTop.Name = "ribRelativeAlignmentTop"
        RibbonGroupDocking.SetShortcutKeys(Me.ribRelativeAlignmentTop, System.Windows.Forms.Keys.None)
        Me.ribRelativeAlignmentTop.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribRelativeAlignmentTop.SmallImages.Images"), System.Drawing.Image))})
        Me.ribRelativeAlignmentNone.Id = "052f4b48-25db-46ff-abcd-64721805ad7f"
        Me.ribRelativeAlignmentNone.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        resources.ApplyResources(Me.ribRelativeAlignmentNone, "ribRelativeAlignmentNone")
        Me.ribRelativeAlignmentNone.Name = "ribRelativeAlignmentNone"
        RibbonGroupDocking.SetShortcutKeys(Me.ribRelativeAlignmentNone, System.Windows.Forms.Keys.None)
        Me.ribRelativeAlignmentNone.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribRelativeAlignmentNone.SmallImages.Images"), System.Drawing.Image))})
        Me.ribRelativeAlignmentBottom.Id = "f0f6e6ed-bf1a-4fd3-b7c1-7013b83a287a"
        Me.ribRelativeAlignmentBottom.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        resources.ApplyResources(Me.ribRelativeAlignmentBottom, "ribRelativeAlignmentBottom")
        Me.ribRelativeAlignmentBottom.Name = "ribRelativeAlignmentBottom"
        RibbonGroupDocking.SetShortcutKeys(Me.ribRelativeAlignmentBottom, System.Windows.Forms.Keys.None)
        Me.ribRelativeAlignmentBottom.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribRelativeAlignmentBottom.SmallImages.Images"), System.Drawing.Image))})
        Me.RibbonGroupMargin.Controls.Add(Me.Panel4)
        Me.RibbonGroupMargin.DialogLauncherButtonVisible = False
        Me.RibbonGroupMargin.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupInformativenessLevel:Expanded"
        Me.RibbonGroupMargin.InformativenessMinimumLevel = "Elegant.Ui.RibbonGroupInformativenessLevel:Expanded"
        resources.ApplyResources(Me.RibbonGroupMargin, "RibbonGroupMargin")
        Me.RibbonGroupMargin.Name = "RibbonGroupMargin"
        Me.Panel4.BackColor = System.Drawing.Color.Transparent
        Me.Panel4.Controls.Add(Me.Label6)
        Me.Panel4.Controls.Add(Me.Label5)
        Me.Panel4.Controls.Add(Me.Label4)
        Me.Panel4.Controls.Add(Me.Label3)
        Me.Panel4.Controls.Add(Me.ribMarginLeft)
        Me.Panel4.Controls.Add(Me.ribMarginRight)
        Me.Panel4.Controls.Add(Me.ribMarginBottom)
        Me.Panel4.Controls.Add(Me.ribMarginTop)
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.Name = "Panel4"
        RibbonGroupMargin.SetShortcutKeys(Me.Panel4, System.Windows.Forms.Keys.None)
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        RibbonGroupMargin.SetShortcutKeys(Me.Label6, System.Windows.Forms.Keys.None)
        Me.Label6.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        RibbonGroupMargin.SetShortcutKeys(Me.Label5, System.Windows.Forms.Keys.None)
        Me.Label5.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        RibbonGroupMargin.SetShortcutKeys(Me.Label4, System.Windows.Forms.Keys.None)
        Me.Label4.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        RibbonGroupMargin.SetShortcutKeys(Me.Label3, System.Windows.Forms.Keys.None)
        Me.Label3.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.ribMarginLeft.BannerTextStyle = System.Drawing.FontStyle.Regular
        resources.ApplyResources(Me.ribMarginLeft, "ribMarginLeft")
        Me.ribMarginLeft.Id = "79bae303-5634-435d-9495-ca7098492706"
        Me.ribMarginLeft.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.ribMarginLeft.Name = "ribMarginLeft"
        RibbonGroupMargin.SetShortcutKeys(Me.ribMarginLeft, System.Windows.Forms.Keys.None)
        Me.ribMarginLeft.TextEditorWidth = 10
        Me.ribMarginRight.BannerTextStyle = System.Drawing.FontStyle.Regular
        resources.ApplyResources(Me.ribMarginRight, "ribMarginRight")
        Me.ribMarginRight.Id = "d596cde9-87f1-4243-b0de-0599708e80e8"
        Me.ribMarginRight.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.ribMarginRight.Name = "ribMarginRight"
        RibbonGroupMargin.SetShortcutKeys(Me.ribMarginRight, System.Windows.Forms.Keys.None)
        Me.ribMarginRight.TextEditorWidth = 10
        Me.ribMarginBottom.BannerTextStyle = System.Drawing.FontStyle.Regular
        resources.ApplyResources(Me.ribMarginBottom, "ribMarginBottom")
        Me.ribMarginBottom.Id = "4e2d26d5-17e9-4e54-9221-83f9a2213956"
        Me.ribMarginBottom.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.ribMarginBottom.Name = "ribMarginBottom"
        RibbonGroupMargin.SetShortcutKeys(Me.ribMarginBottom, System.Windows.Forms.Keys.None)
        Me.ribMarginBottom.TextEditorWidth = 10
        Me.ribMarginTop.BannerTextStyle = System.Drawing.FontStyle.Regular
        resources.ApplyResources(Me.ribMarginTop, "ribMarginTop")
        Me.ribMarginTop.Id = "2c3b7e81-1080-464f-965f-6332b4b0b2a9"
        Me.ribMarginTop.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.ribMarginTop.Name = "ribMarginTop"
        RibbonGroupMargin.SetShortcutKeys(Me.ribMarginTop, System.Windows.Forms.Keys.None)
        Me.ribMarginTop.TextEditorWidth = 10
        Me.RibbonGroupPadding.Controls.Add(Me.Panel5)
        Me.RibbonGroupPadding.DialogLauncherButtonVisible = False
        Me.RibbonGroupPadding.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupInformativenessLevel:Expanded"
        Me.RibbonGroupPadding.InformativenessMinimumLevel = "Elegant.Ui.RibbonGroupInformativenessLevel:Expanded"
        resources.ApplyResources(Me.RibbonGroupPadding, "RibbonGroupPadding")
        Me.RibbonGroupPadding.Name = "RibbonGroupPadding"
        Me.Panel5.BackColor = System.Drawing.Color.Transparent
        Me.Panel5.Controls.Add(Me.Label8)
        Me.Panel5.Controls.Add(Me.Label9)
        Me.Panel5.Controls.Add(Me.Label10)
        Me.Panel5.Controls.Add(Me.Label11)
        Me.Panel5.Controls.Add(Me.ribPaddingLeft)
        Me.Panel5.Controls.Add(Me.ribPaddingRight)
        Me.Panel5.Controls.Add(Me.ribPaddingBottom)
        Me.Panel5.Controls.Add(Me.ribPaddingTop)
        resources.ApplyResources(Me.Panel5, "Panel5")
        Me.Panel5.Name = "Panel5"
        RibbonGroupPadding.SetShortcutKeys(Me.Panel5, System.Windows.Forms.Keys.None)
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        RibbonGroupPadding.SetShortcutKeys(Me.Label8, System.Windows.Forms.Keys.None)
        Me.Label8.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        RibbonGroupPadding.SetShortcutKeys(Me.Label9, System.Windows.Forms.Keys.None)
        Me.Label9.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        RibbonGroupPadding.SetShortcutKeys(Me.Label10, System.Windows.Forms.Keys.None)
        Me.Label10.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        RibbonGroupPadding.SetShortcutKeys(Me.Label11, System.Windows.Forms.Keys.None)
        Me.Label11.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.ribPaddingLeft.BannerTextStyle = System.Drawing.FontStyle.Regular
        resources.ApplyResources(Me.ribPaddingLeft, "ribPaddingLeft")
        Me.ribPaddingLeft.Id = "c4dbe373-b301-478a-81fb-94ea9da4b8e6"
        Me.ribPaddingLeft.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.ribPaddingLeft.Name = "ribPaddingLeft"
        RibbonGroupPadding.SetShortcutKeys(Me.ribPaddingLeft, System.Windows.Forms.Keys.None)
        Me.ribPaddingLeft.TextEditorWidth = 10
        Me.ribPaddingRight.BannerTextStyle = System.Drawing.FontStyle.Regular
        resources.ApplyResources(Me.ribPaddingRight, "ribPaddingRight")
        Me.ribPaddingRight.Id = "4176e445-439a-4216-895e-1d812b112cc1"
        Me.ribPaddingRight.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.ribPaddingRight.Name = "ribPaddingRight"
        RibbonGroupPadding.SetShortcutKeys(Me.ribPaddingRight, System.Windows.Forms.Keys.None)
        Me.ribPaddingRight.TextEditorWidth = 10
        Me.ribPaddingBottom.BannerTextStyle = System.Drawing.FontStyle.Regular
        resources.ApplyResources(Me.ribPaddingBottom, "ribPaddingBottom")
        Me.ribPaddingBottom.Id = "e4afefcf-b485-4abf-b1fb-2794f75bbae3"
        Me.ribPaddingBottom.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.ribPaddingBottom.Name = "ribPaddingBottom"
        RibbonGroupPadding.SetShortcutKeys(Me.ribPaddingBottom, System.Windows.Forms.Keys.None)
        Me.ribPaddingBottom.TextEditorWidth = 10
        Me.ribPaddingTop.BannerTextStyle = System.Drawing.FontStyle.Regular
        resources.ApplyResources(Me.ribPaddingTop, "ribPaddingTop")
        Me.ribPaddingTop.Id = "4a7b7c99-45e2-4d21-8dfd-03f9960752b1"
        Me.ribPaddingTop.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.ribPaddingTop.Name = "ribPaddingTop"
        RibbonGroupPadding.SetShortcutKeys(Me.ribPaddingTop, System.Windows.Forms.Keys.None)
        Me.ribPaddingTop.TextEditorWidth = 10
        Me.RibbonGroup32.Controls.Add(Me.ribHomeLink)
        Me.RibbonGroup32.Controls.Add(Me.ribTextNextLink)
        Me.RibbonGroup32.Controls.Add(Me.Separator5)
        Me.RibbonGroup32.Controls.Add(Me.ribTextStripEncoding)
        Me.RibbonGroup32.DialogLauncherButtonVisible = False
        Me.RibbonGroup32.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupInformativenessLevel:Expanded"
        Me.RibbonGroup32.InformativenessMinimumLevel = "Elegant.Ui.RibbonGroupInformativenessLevel:Expanded"
        resources.ApplyResources(Me.RibbonGroup32, "RibbonGroup32")
        Me.RibbonGroup32.Name = "RibbonGroup32"
        Me.ribHomeLink.Id = "793cc1d9-b029-4cdb-a2fb-1c15e8f4c1d7"
        Me.ribHomeLink.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribHomeLink.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ribHomeLink, "ribHomeLink")
        Me.ribHomeLink.Name = "ribHomeLink"
        RibbonGroup32.SetShortcutKeys(Me.ribHomeLink, System.Windows.Forms.Keys.None)
        Me.ribTextNextLink.Id = "206ece71-da7f-4d46-b66c-042700c435dd"
        Me.ribTextNextLink.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribTextNextLink.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ribTextNextLink, "ribTextNextLink")
        Me.ribTextNextLink.Name = "ribTextNextLink"
        RibbonGroup32.SetShortcutKeys(Me.ribTextNextLink, System.Windows.Forms.Keys.None)
        Me.Separator5.Id = "5901fb98-06b0-42c3-8bb3-0d999e78d257"
        resources.ApplyResources(Me.Separator5, "Separator5")
        Me.Separator5.Name = "Separator5"
        RibbonGroup32.SetShortcutKeys(Me.Separator5, System.Windows.Forms.Keys.None)
        Me.ribTextStripEncoding.Id = "2022858e-4596-479e-ab94-00afba60fa68"
        Me.ribTextStripEncoding.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribTextStripEncoding.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ribTextStripEncoding, "ribTextStripEncoding")
        Me.ribTextStripEncoding.Name = "ribTextStripEncoding"
        RibbonGroup32.SetShortcutKeys(Me.ribTextStripEncoding, System.Windows.Forms.Keys.None)
        resources.ApplyResources(Me.GallerySelectPage, "GallerySelectPage")
        Me.GallerySelectPage.CommandName = "PageList"
        Me.ribFormApp.SetGalleryItemHeightMeasurementMode(Me.GallerySelectPage, Elegant.Ui.GalleryItemHeightMeasurementMode.[Auto])
        Me.GallerySelectPage.Id = "fb70d477-55c0-415c-a8a5-898dde845e5f"
        Me.GallerySelectPage.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.GallerySelectPage.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupGalleryInformativenessLevel:DropDownLargeImageWithText"
        Me.GallerySelectPage.ItemDrawMode = Elegant.Ui.GalleryItemDrawMode.TextImage
        Me.GallerySelectPage.ItemHeight = 300
        Me.GallerySelectPage.ItemWidth = 300
        Me.GallerySelectPage.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("GallerySelectPage.LargeImages.Images"), System.Drawing.Image))})
        Me.GallerySelectPage.MaximumItemsInRowCount = 3
        Me.GallerySelectPage.Name = "GallerySelectPage"
        Me.GallerySelectPage.Popup.KeepPopupsWithOffsetPlacementWithinPlacementArea = False
        Me.GallerySelectPage.Popup.PlacementMode = Elegant.Ui.PopupPlacementMode.BottomOrTopCenter
        Me.GallerySelectPage.Popup.Size = New System.Drawing.Size(100, 100)
        Me.GallerySelectPage.PopupMaximumItemsInRowCount = 3
        Me.GallerySelectPage.PopupMinimumItemsInRowCount = 3
        Me.RibbonGroup35.SetShortcutKeys(Me.GallerySelectPage, System.Windows.Forms.Keys.None)
        Me.GallerySelectPage.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("GallerySelectPage.SmallImages.Images"), System.Drawing.Image))})
        Me.GallerySelectPage.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.projectTab.Controls.Add(Me.ribBrowserAlignGrp)
        Me.projectTab.Controls.Add(Me.RibbonGroup16)
        Me.projectTab.Controls.Add(Me.RibbonGroup18)
        Me.projectTab.Controls.Add(Me.RibbonGroup17)
        Me.projectTab.Controls.Add(Me.RibbonGroup21)
        resources.ApplyResources(Me.projectTab, "projectTab")
        Me.projectTab.KeyTip = Nothing
        Me.projectTab.MinimumSize = New System.Drawing.Size(1924, 93)
        Me.projectTab.Name = "projectTab"
        Me.ribBrowserAlignGrp.Controls.Add(Me.ribProjectLeft)
        Me.ribBrowserAlignGrp.Controls.Add(Me.ribProjectCenter)
        Me.ribBrowserAlignGrp.Controls.Add(Me.ribProjectRight)
        Me.ribBrowserAlignGrp.DialogLauncherButtonEnabled = False
        Me.ribBrowserAlignGrp.DialogLauncherButtonVisible = False
        Me.ribBrowserAlignGrp.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupInformativenessLevel:Expanded"
        resources.ApplyResources(Me.ribBrowserAlignGrp, "ribBrowserAlignGrp")
        Me.ribBrowserAlignGrp.Name = "ribBrowserAlignGrp"
        Me.ribProjectLeft.Id = "3c47f864-958b-462a-af20-9cb256701c85"
        Me.ribProjectLeft.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribProjectLeft.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ribProjectLeft, "ribProjectLeft")
        Me.ribProjectLeft.Name = "ribProjectLeft"
        Me.ribProjectLeft.RadioGroupName = "pagepos"
        Me.ribBrowserAlignGrp.SetShortcutKeys(Me.ribProjectLeft, System.Windows.Forms.Keys.None)
        Me.ribProjectCenter.Id = "cff42161-d72c-41cf-9d10-68dc6b36509f"
        Me.ribProjectCenter.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribProjectCenter.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ribProjectCenter, "ribProjectCenter")
        Me.ribProjectCenter.Name = "ribProjectCenter"
        Me.ribProjectCenter.RadioGroupName = "pagepos"
        Me.ribBrowserAlignGrp.SetShortcutKeys(Me.ribProjectCenter, System.Windows.Forms.Keys.None)
        Me.ribProjectRight.Id = "b08145a6-fce1-4a71-9b74-3f000434fe03"
        Me.ribProjectRight.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribProjectRight.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ribProjectRight, "ribProjectRight")
        Me.ribProjectRight.Name = "ribProjectRight"
        Me.ribProjectRight.RadioGroupName = "pagepos"
        Me.ribBrowserAlignGrp.SetShortcutKeys(Me.ribProjectRight, System.Windows.Forms.Keys.None)
        Me.RibbonGroup16.Controls.Add(Me.ribProjectHomepageLABEL)
        Me.RibbonGroup16.Controls.Add(Me.ribProjectHomepage)
        Me.RibbonGroup16.Controls.Add(Me.Separator10)
        Me.RibbonGroup16.Controls.Add(Me.ribProjectIndexLABEL)
        Me.RibbonGroup16.Controls.Add(Me.ribProjectIndex)
        Me.RibbonGroup16.DialogLauncherButtonEnabled = False
        Me.RibbonGroup16.DialogLauncherButtonVisible = False
        Me.RibbonGroup16.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupInformativenessLevel:Expanded"
        resources.ApplyResources(Me.RibbonGroup16, "RibbonGroup16")
        Me.RibbonGroup16.Name = "RibbonGroup16"
        resources.ApplyResources(Me.ribProjectHomepageLABEL, "ribProjectHomepageLABEL")
        Me.ribProjectHomepageLABEL.Name = "ribProjectHomepageLABEL"
        Me.RibbonGroup16.SetShortcutKeys(Me.ribProjectHomepageLABEL, System.Windows.Forms.Keys.None)
        Me.ribProjectHomepageLABEL.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.ribProjectHomepage.Editable = False
        Me.ribProjectHomepage.FormattingEnabled = False
        Me.ribProjectHomepage.Id = "e1dffd08-2b07-42a5-9298-35399ec5a139"
        resources.ApplyResources(Me.ribProjectHomepage, "ribProjectHomepage")
        Me.ribProjectHomepage.Name = "ribProjectHomepage"
        Me.RibbonGroup16.SetShortcutKeys(Me.ribProjectHomepage, System.Windows.Forms.Keys.None)
        Me.Separator10.Id = "4aac1490-76f9-400c-8fd7-3c95c445915d"
        resources.ApplyResources(Me.Separator10, "Separator10")
        Me.Separator10.Name = "Separator10"
        Me.RibbonGroup16.SetShortcutKeys(Me.Separator10, System.Windows.Forms.Keys.None)
        resources.ApplyResources(Me.ribProjectIndexLABEL, "ribProjectIndexLABEL")
        Me.ribProjectIndexLABEL.Name = "ribProjectIndexLABEL"
        Me.RibbonGroup16.SetShortcutKeys(Me.ribProjectIndexLABEL, System.Windows.Forms.Keys.None)
        Me.ribProjectIndexLABEL.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.ribProjectIndex.Editable = False
        Me.ribProjectIndex.FormattingEnabled = False
        Me.ribProjectIndex.Id = "f3901e9b-fa43-4cf8-9731-17ef5b85763c"
        resources.ApplyResources(Me.ribProjectIndex, "ribProjectIndex")
        Me.ribProjectIndex.Name = "ribProjectIndex"
        Me.RibbonGroup16.SetShortcutKeys(Me.ribProjectIndex, System.Windows.Forms.Keys.None)
        Me.ribProjectIndex.TextEditorWidth = 130
        Me.RibbonGroup18.Controls.Add(Me.ribProjectFTP)
        Me.RibbonGroup18.DialogLauncherButtonEnabled = False
        Me.RibbonGroup18.DialogLauncherButtonVisible = False
        Me.RibbonGroup18.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupInformativenessLevel:Expanded"
        resources.ApplyResources(Me.RibbonGroup18, "RibbonGroup18")
        Me.RibbonGroup18.Name = "RibbonGroup18"
        Me.ribProjectFTP.Id = "4e7ee12b-3c0f-4f1c-9ebe-ee2f794d5f04"
        Me.ribProjectFTP.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribProjectFTP.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ribProjectFTP, "ribProjectFTP")
        Me.ribProjectFTP.Name = "ribProjectFTP"
        Me.RibbonGroup18.SetShortcutKeys(Me.ribProjectFTP, System.Windows.Forms.Keys.None)
        Me.RibbonGroup17.Controls.Add(Me.ribProjectAdminEnabled)
        Me.RibbonGroup17.Controls.Add(Me.ribProjectAdminUserLABEL)
        Me.RibbonGroup17.Controls.Add(Me.ribProjectAdminUser)
        Me.RibbonGroup17.Controls.Add(Me.Label7)
        Me.RibbonGroup17.Controls.Add(Me.ribProjectAdminPasswordLABEL)
        Me.RibbonGroup17.Controls.Add(Me.ribProjectAdminPassword)
        Me.RibbonGroup17.DialogLauncherButtonEnabled = False
        Me.RibbonGroup17.DialogLauncherButtonVisible = False
        Me.RibbonGroup17.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupInformativenessLevel:Expanded"
        resources.ApplyResources(Me.RibbonGroup17, "RibbonGroup17")
        Me.RibbonGroup17.Name = "RibbonGroup17"
        Me.ribProjectAdminEnabled.Id = "099803d4-5755-447b-a61f-f646a65e01df"
        resources.ApplyResources(Me.ribProjectAdminEnabled, "ribProjectAdminEnabled")
        Me.ribProjectAdminEnabled.Name = "ribProjectAdminEnabled"
        Me.RibbonGroup17.SetShortcutKeys(Me.ribProjectAdminEnabled, System.Windows.Forms.Keys.None)
        resources.ApplyResources(Me.ribProjectAdminUserLABEL, "ribProjectAdminUserLABEL")
        Me.ribProjectAdminUserLABEL.Name = "ribProjectAdminUserLABEL"
        Me.RibbonGroup17.SetShortcutKeys(Me.ribProjectAdminUserLABEL, System.Windows.Forms.Keys.None)
        Me.ribProjectAdminUserLABEL.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.ribProjectAdminUser.Id = "a0e8e07b-2f0d-4fa9-a691-6a8dbf8ee1f0"
        resources.ApplyResources(Me.ribProjectAdminUser, "ribProjectAdminUser")
        Me.ribProjectAdminUser.Name = "ribProjectAdminUser"
        Me.RibbonGroup17.SetShortcutKeys(Me.ribProjectAdminUser, System.Windows.Forms.Keys.None)
        Me.ribProjectAdminUser.TextEditorWidth = 79
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        Me.RibbonGroup17.SetShortcutKeys(Me.Label7, System.Windows.Forms.Keys.None)
        resources.ApplyResources(Me.ribProjectAdminPasswordLABEL, "ribProjectAdminPasswordLABEL")
        Me.ribProjectAdminPasswordLABEL.Name = "ribProjectAdminPasswordLABEL"
        Me.RibbonGroup17.SetShortcutKeys(Me.ribProjectAdminPasswordLABEL, System.Windows.Forms.Keys.None)
        Me.ribProjectAdminPasswordLABEL.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.ribProjectAdminPassword.Id = "f0ca6297-8140-4aa7-9f5d-d2220ef8b83d"
        resources.ApplyResources(Me.ribProjectAdminPassword, "ribProjectAdminPassword")
        Me.ribProjectAdminPassword.Name = "ribProjectAdminPassword"
        Me.ribProjectAdminPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.RibbonGroup17.SetShortcutKeys(Me.ribProjectAdminPassword, System.Windows.Forms.Keys.None)
        Me.ribProjectAdminPassword.TextEditorWidth = 79
        Me.RibbonGroup21.Controls.Add(Me.ribProjectBackupCreator)
        Me.RibbonGroup21.DialogLauncherButtonVisible = False
        Me.RibbonGroup21.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupInformativenessLevel:Expanded"
        resources.ApplyResources(Me.RibbonGroup21, "RibbonGroup21")
        Me.RibbonGroup21.Name = "RibbonGroup21"
        Me.ribProjectBackupCreator.Id = "335dd01d-9b71-442b-b9bf-91e622b223f3"
        Me.ribProjectBackupCreator.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribProjectBackupCreator.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ribProjectBackupCreator, "ribProjectBackupCreator")
        Me.ribProjectBackupCreator.Name = "ribProjectBackupCreator"
        Me.RibbonGroup21.SetShortcutKeys(Me.ribProjectBackupCreator, System.Windows.Forms.Keys.None)
        Me.pageTab.Controls.Add(Me.RibbonGroup35)
        Me.pageTab.Controls.Add(Me.RibbonGroup2)
        Me.pageTab.Controls.Add(Me.RibbonGroup31)
        resources.ApplyResources(Me.pageTab, "pageTab")
        Me.pageTab.KeyTip = Nothing
        Me.pageTab.MinimumSize = New System.Drawing.Size(1924, 93)
        Me.pageTab.Name = "pageTab"
        Me.RibbonGroup35.Controls.Add(Me.ButtonNewPage)
        Me.RibbonGroup35.Controls.Add(Me.GallerySelectPage)
        Me.RibbonGroup35.Controls.Add(Me.ButtonManagePage)
        Me.RibbonGroup35.DialogLauncherButtonVisible = False
        resources.ApplyResources(Me.RibbonGroup35, "RibbonGroup35")
        Me.RibbonGroup35.Name = "RibbonGroup35"
        Me.ButtonNewPage.Id = "5c66350a-91dd-461b-aa83-348c0b444063"
        Me.ButtonNewPage.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ButtonNewPage.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ButtonNewPage, "ButtonNewPage")
        Me.ButtonNewPage.Name = "ButtonNewPage"
        Me.RibbonGroup35.SetShortcutKeys(Me.ButtonNewPage, System.Windows.Forms.Keys.None)
        Me.ButtonManagePage.Id = "51be1d1d-894c-4685-b6e6-ef8c0f0de82e"
        Me.ButtonManagePage.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ButtonManagePage.LargeImages.Images"), System.Drawing.Image))})
        resources.ApplyResources(Me.ButtonManagePage, "ButtonManagePage")
        Me.ButtonManagePage.Name = "ButtonManagePage"
        Me.RibbonGroup35.SetShortcutKeys(Me.ButtonManagePage, System.Windows.Forms.Keys.None)
        Me.RibbonGroup2.Controls.Add(Me.ButPageProperties)
        Me.RibbonGroup2.Controls.Add(Me.ribHomeRefresh)
        Me.RibbonGroup2.Controls.Add(Me.ribHomeReload)
        Me.RibbonGroup2.Controls.Add(Me.Separator11)
        Me.RibbonGroup2.Controls.Add(Me.ButDeviceDetection)
    End Sub

End Class
