' Declares, as one part of the partial FormApp form class, the ribbon controls for editing
' padding, docking and relative alignment, parent and content alignment, and width and height.
' Every control is held in a Friend WithEvents field. Other parts of the class can therefore
' attach handlers with a Handles clause instead of AddHandler, and code elsewhere in the assembly
' can reach the controls directly.
Imports RalreRel
Imports Microsoft.Win32
Imports C1.Win.C1Command
Imports System.Web.HttpUtility

Partial Public Class FormApp
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label3 As Elegant.Ui.Label
    Friend WithEvents Label6 As Elegant.Ui.Label
    Friend WithEvents Label5 As Elegant.Ui.Label
    Friend WithEvents Label4 As Elegant.Ui.Label
    Friend WithEvents RibbonGroupPadding As Elegant.Ui.RibbonGroup
    Friend WithEvents Panel5 As Elegant.Ui.Panel
    Friend WithEvents Label8 As Elegant.Ui.Label
    Friend WithEvents Label9 As Elegant.Ui.Label
    Friend WithEvents Label10 As Elegant.Ui.Label
    Friend WithEvents Label11 As Elegant.Ui.Label
    ''' <summary>
    ''' The padding spinners use one field per side (left, right, bottom, top), so each side is read
    ''' or set on its own.
    ''' </summary>
    Friend WithEvents ribPaddingLeft As Elegant.Ui.NumericUpDown
    Friend WithEvents ribPaddingRight As Elegant.Ui.NumericUpDown
    Friend WithEvents ribPaddingBottom As Elegant.Ui.NumericUpDown
    Friend WithEvents ribPaddingTop As Elegant.Ui.NumericUpDown
    Friend WithEvents RibbonGroupDocking As Elegant.Ui.RibbonGroup
    ''' <summary>
    ''' The relative alignment toggles are Bottom, Top and None here, with LineBreak and Center
    ''' declared further down. Any code that treats them as one choice must cover all five.
    ''' </summary>
    Friend WithEvents ribRelativeAlignmentBottom As Elegant.Ui.ToggleButton
    Friend WithEvents ribRelativeAlignmentTop As Elegant.Ui.ToggleButton
    Friend WithEvents ribRelativeAlignmentNone As Elegant.Ui.ToggleButton
    Friend WithEvents RibbonGroupParentAlignment As Elegant.Ui.RibbonGroup
    ''' <summary>
    ''' The parent alignment toggles offer None, Center, Left and Right. Their caption is the
    ''' separate ribParentAlignmentLabel field.
    ''' </summary>
    Friend WithEvents ribParentAlignmentNone As Elegant.Ui.ToggleButton
    Friend WithEvents ribParentAlignmentCenter As Elegant.Ui.ToggleButton
    Friend WithEvents ribParentAlignmentLeft As Elegant.Ui.ToggleButton
    Friend WithEvents ribParentAlignmentRight As Elegant.Ui.ToggleButton
    Friend WithEvents ribRelativeAlignmentLineBreak As Elegant.Ui.ToggleButton
    Friend WithEvents RibbonGroupDimensions As Elegant.Ui.RibbonGroup
    Friend WithEvents ribDimensionsFullWidth As Elegant.Ui.ToggleButton
    Friend WithEvents ribDimensionsAutoHeight As Elegant.Ui.ToggleButton
    Friend WithEvents Label12 As Elegant.Ui.Label
    Friend WithEvents Panel1 As Elegant.Ui.Panel
    Friend WithEvents Panel2 As Elegant.Ui.Panel
    Friend WithEvents RibbonGroupContentAlignment As Elegant.Ui.RibbonGroup
    ''' <summary>
    ''' The content alignment toggles offer the same four options as the parent alignment group, in
    ''' the same order.
    ''' </summary>
    Friend WithEvents ribContentAlignmentNone As Elegant.Ui.ToggleButton
    Friend WithEvents ribContentAlignmentCenter As Elegant.Ui.ToggleButton
    Friend WithEvents ribContentAlignmentLeft As Elegant.Ui.ToggleButton
    Friend WithEvents ribContentAlignmentRight As Elegant.Ui.ToggleButton
    Friend WithEvents Panel7 As Elegant.Ui.Panel
    Friend WithEvents Label17 As Elegant.Ui.Label
    ''' <summary>
    ''' The explicit height and width spinners sit beside the FullWidth and AutoHeight toggles
    ''' declared above.
    ''' </summary>
    Friend WithEvents ribHeight As Elegant.Ui.NumericUpDown
    Friend WithEvents ribWidth As Elegant.Ui.NumericUpDown
    Friend WithEvents Label13 As Elegant.Ui.Label
    Friend WithEvents RibbonGroupDimensionsAuto As Elegant.Ui.RibbonGroup
    Friend WithEvents ButDeviceDetection2 As Elegant.Ui.Button
    Friend WithEvents Separator11 As Elegant.Ui.Separator
    Friend WithEvents ribParentAlignmentLabel As Elegant.Ui.Label
    Friend WithEvents RibbonGroup1 As Elegant.Ui.RibbonGroup
    Friend WithEvents ribMCRegenerate As Elegant.Ui.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label14 As Elegant.Ui.Label
    Friend WithEvents ribRelativeAlignmentCenter As Elegant.Ui.ToggleButton
    Friend WithEvents Panel8 As Elegant.Ui.Panel

    ''' <summary>
    ''' Unlike the controls, this field is Private, so only this class can reach it. WithEvents
    ''' still lets the class handle the events SubClass raises.
    ''' </summary>
    Private WithEvents MainWinSC As SubClass
#Region "Ribbon Paragraph Padding"


#End Region

End Class
