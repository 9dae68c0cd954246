' Declares the main form's ribbon and backstage controls as fields of a partial class, so any
' other part of FormApp can reach them by name. Each field is declared WithEvents without New, so
' it holds Nothing until something assigns a control to it. A method with a Handles clause naming
' one of these fields is attached to whichever control the field currently holds. Every type is
' written fully qualified, so the declarations do not depend on the Imports.
Imports System.Drawing.Printing
Imports C1.Win.C1Command
Imports System.Web
Imports WebKit
Imports KernManage
Imports LMUtilRes9
Imports LMWebCreatorTxtRes9
Imports RalreRel
Imports KernelManageObject
Imports LMHypAppWRP9.wrp
Imports LMHypPageWRP9.wrp
Partial Public Class FormApp
    Inherits System.Windows.Forms.Form

#Region "Initialize Controls"
    ''' <summary>
    ''' Assigning a new control to a WithEvents field detaches its Handles-bound handlers from the
    ''' old control and attaches them to the new one.
    ''' </summary>
    Friend WithEvents ribTextBullet As Elegant.Ui.ToggleButton
    Friend WithEvents ribTextNumbered As Elegant.Ui.ToggleButton
    Friend WithEvents RibbonGroup33 As Elegant.Ui.RibbonGroup
    Friend WithEvents ribTextIndentLeft As Elegant.Ui.Button
    Friend WithEvents ribTextIndentRight As Elegant.Ui.Button
    Friend WithEvents RibbonGroup32 As Elegant.Ui.RibbonGroup
    Friend WithEvents ribTextNextLink As Elegant.Ui.Button
    Friend WithEvents stepsRbnBtn As Elegant.Ui.Button
    Friend WithEvents tipsRbnBtn As Elegant.Ui.Button
    Friend WithEvents helpcenterRbnBtn As Elegant.Ui.Button
    Friend WithEvents ribToolsSiteManager As Elegant.Ui.Button
    Friend WithEvents ribToolsFlashConverter As Elegant.Ui.Button
    Friend WithEvents ribToolsRSSEditor As Elegant.Ui.Button
    Friend WithEvents ribHomeResetToolbars As Elegant.Ui.Button
    Friend WithEvents aboutRbnBtn As Elegant.Ui.Button
    Friend WithEvents ribHomeRefresh As Elegant.Ui.Button
    Friend WithEvents RibGroupes As Elegant.Ui.RibbonGroup
    Friend WithEvents ribSelectAddToGroup As Elegant.Ui.SplitButton
    Friend WithEvents ribSelectRemoveFromGroup As Elegant.Ui.Button
    ''' <summary>
    ''' Only the declared types are fixed here; which page, tab control or button sits inside which
    ''' is not set by these declarations.
    ''' </summary>
    Friend WithEvents BackstageView1 As Elegant.Ui.BackstageView
    Friend WithEvents ribFileOpen As Elegant.Ui.BackstageViewPage
    Friend WithEvents ribTabControlOpen As Elegant.Ui.TabControl
    Friend WithEvents ribFileClose2 As Elegant.Ui.BackstageViewButton

    Friend WithEvents ribFileSaveAs2 As Elegant.Ui.BackstageViewButton
    Friend WithEvents ribFileExit2 As Elegant.Ui.BackstageViewButton
    Friend WithEvents BackstageViewSeparator2 As Elegant.Ui.BackstageViewSeparator

    Friend WithEvents ribTabPageBrowse As Elegant.Ui.TabPage

    Friend WithEvents ribTabPageRecent As Elegant.Ui.TabPage
    Friend WithEvents ribSelectAlignTop As Elegant.Ui.Button
    Friend WithEvents ribSelectAlignMiddle As Elegant.Ui.Button

    Friend WithEvents ribSelectAlignBottom As Elegant.Ui.Button
    Friend WithEvents ribSelectAlignLeft As Elegant.Ui.Button
    Friend WithEvents ribSelectAlignCenter As Elegant.Ui.Button
    Friend WithEvents ribSelectAlignRight As Elegant.Ui.Button
    Friend WithEvents ribTextItalic As Elegant.Ui.ToggleButton
    Friend WithEvents ribTextUnderline As Elegant.Ui.ToggleButton
    Friend WithEvents ribTextBold As Elegant.Ui.ToggleButton

    Friend WithEvents ribTextAlignRight As Elegant.Ui.ToggleButton
    Friend WithEvents ribTextAlignCenter As Elegant.Ui.ToggleButton

    Friend WithEvents ribTextAlignJustify As Elegant.Ui.ToggleButton
    Friend WithEvents ribHomeGridVisible As Elegant.Ui.ToggleButton

    Friend WithEvents ribHomeGridActive As Elegant.Ui.ToggleButton
    ''' <summary>
    ''' Reading a field before it is assigned yields Nothing, so using its members or events at that
    ''' point fails.
    ''' </summary>
    Friend WithEvents dictRbnBtn As Elegant.Ui.SplitButton
    Friend WithEvents PopupMenu3 As Elegant.Ui.PopupMenu
    Friend WithEvents defdictBtn As Elegant.Ui.Button
    Friend WithEvents guideRbnBtn As Elegant.Ui.SplitButton
#End Region

    ''' <summary>
    ''' These fields are Friend like the rest, so any code in the same assembly can read or replace
    ''' them, not only the form itself.
    ''' </summary>
    Friend WithEvents locutdictBtn As Elegant.Ui.Button
    Friend WithEvents syndictBtn As Elegant.Ui.Button
    Friend WithEvents antodictBtn As Elegant.Ui.Button
    Friend WithEvents cooccurdictBtn As Elegant.Ui.Button
    Friend WithEvents conjugdictBtn As Elegant.Ui.Button

End Class
