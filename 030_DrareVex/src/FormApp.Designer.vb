Imports Crownwood.Magic.Common
Imports Crownwood.Magic.Docking
Imports Elegant.Ui

Partial Public Class FormApp
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "

    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents RibbonGroup24 As Elegant.Ui.RibbonGroup
    Friend WithEvents RibbonGroup35 As Elegant.Ui.RibbonGroup
    Friend WithEvents ButtonNewPage As Elegant.Ui.Button
    Friend WithEvents RibbonGroup37 As Elegant.Ui.RibbonGroup
    Friend WithEvents GalleryElements As Elegant.Ui.Gallery
    Friend WithEvents GalleryImages As Elegant.Ui.Gallery
    Friend WithEvents Button28 As Elegant.Ui.Button
    Friend WithEvents Button27 As Elegant.Ui.Button
    Friend WithEvents Button26 As Elegant.Ui.Button
    Friend WithEvents PopupMenu10 As Elegant.Ui.PopupMenu
    Friend WithEvents DropDown6 As Elegant.Ui.DropDown
    Friend WithEvents Button25 As Elegant.Ui.Button
    Private WithEvents GalleryVideos As Elegant.Ui.Gallery
    Friend WithEvents GallerySounds As Elegant.Ui.Gallery
    Friend WithEvents GalleryFlashs As Elegant.Ui.Gallery
    Friend WithEvents RibbonGroup31 As Elegant.Ui.RibbonGroup
    Friend WithEvents GalleryPalette As Elegant.Ui.Gallery
    Friend WithEvents ButModifyPaletteColors As Elegant.Ui.Button
    Friend WithEvents ButManagePalette As Elegant.Ui.Button
    Friend WithEvents GallerySelectPage As Elegant.Ui.Gallery
    Friend WithEvents ButtonManagePage As Elegant.Ui.Button
    Friend WithEvents insertionTab As Elegant.Ui.RibbonTabPage
    Friend WithEvents RibbonGroup25 As Elegant.Ui.RibbonGroup
    Friend WithEvents RibbonGroup34 As Elegant.Ui.RibbonGroup
    Friend WithEvents ribWebBrowserList As Elegant.Ui.DropDown
    Friend WithEvents Separator12 As Elegant.Ui.Separator
    Friend WithEvents ButPassword As Elegant.Ui.Button
    Friend WithEvents ButDeviceDetection As Elegant.Ui.Button
    Friend WithEvents ButPageProperties As Elegant.Ui.Button
    Friend WithEvents ribHomeLink As Elegant.Ui.Button
    Friend WithEvents ribToolsToggleNavbar As Elegant.Ui.ToggleButton
    Friend WithEvents StatusBarProject As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPageFilename As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPagename As System.Windows.Forms.StatusBarPanel
    Friend WithEvents m_manager As DockingManager
    Private WithEvents m_webView As WebKit.WebKitBrowser
    Friend WithEvents PopupMenu1 As Elegant.Ui.PopupMenu
    Friend WithEvents ribSelectAddToNewGroup As Elegant.Ui.Button
    Friend WithEvents PopupMenu6 As Elegant.Ui.PopupMenu
    Friend WithEvents ribSelectAddToNewPanel As Elegant.Ui.Button
    Friend WithEvents ribTextAlignLeft As Elegant.Ui.ToggleButton
    Friend WithEvents ribTextColorCombo As Elegant.Ui.ComboBox
    Friend WithEvents ribHomeGridHeight As Elegant.Ui.TextBox
    Friend WithEvents ribHomeGridWidth As Elegant.Ui.TextBox
    Friend WithEvents Label2 As Elegant.Ui.Label
    Friend WithEvents Label1 As Elegant.Ui.Label
    Friend WithEvents ribToolsWebElixir As Elegant.Ui.Button
    Friend WithEvents Separator4 As Elegant.Ui.Separator
    Friend WithEvents Separator3 As Elegant.Ui.Separator
    Friend WithEvents RibbonGroup3 As Elegant.Ui.RibbonGroup
    Friend WithEvents ribHomeCut As Elegant.Ui.Button
    Friend WithEvents ribHomePaste As Elegant.Ui.Button
    Friend WithEvents Separator7 As Elegant.Ui.Separator
    Friend WithEvents ribHomeDelete As Elegant.Ui.Button
    Friend WithEvents ribHomeSelectAll As Elegant.Ui.Button
#End Region

End Class
