Partial Class FormDocument
    Inherits System.Windows.Forms.Form

    'Dispose Ergänzung zu Windows Form
    protected Overrides Sub Dispose( disposing as Boolean)
        If disposing Then
            If not components Is Nothing Then
                components.Dispose
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub


#Region " Register all Objects from Form to SubClasses for Event-Handling "
    Private WithEvents panelPlaySC As SubClass


#End Region

    Friend WithEvents C1CmdAddCreatePanel As C1.Win.C1Command.C1Command
    Friend WithEvents C1SubAddParent As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents C1CommandLink105 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink106 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents panelPlay As System.Windows.Forms.Panel
    Friend WithEvents C1CmdFLV As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink104 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdResetText As C1.Win.C1Command.C1Command
    Friend WithEvents ImageList As System.Windows.Forms.ImageList
    Friend WithEvents C1CmdHolder As C1.Win.C1Command.C1CommandHolder
    Friend WithEvents C1MnuFile As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents C1CommandLink2 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdNewProject As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdNewPage As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink16 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdOpen As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink17 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdClose As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink18 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdSave As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink19 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdSaveAs As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink20 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdProjectProp As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink21 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdDistributeProject As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink22 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdPrint As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdLibManager As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink23 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdPreferences As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink24 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1LinkRecent As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1SubRecent As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents C1CommandLink27 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdExit As C1.Win.C1Command.C1Command
    Friend WithEvents C1MnuEdit As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents C1CommandLink4 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdUndo As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink26 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdCut As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink29 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdCopy As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink30 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdPaste As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink31 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdDelete As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink32 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdSelectAll As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink33 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdLink As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink35 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1MnuView As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents C1CommandLink6 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink36 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink37 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink38 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdOutline As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink39 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdShowGrid As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink40 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdActivateGrid As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink41 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdRefresh As C1.Win.C1Command.C1Command
    Friend WithEvents C1MnuInsert As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents C1CommandLink8 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdButton As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink42 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdImage As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink43 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdText As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink44 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdAnim As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink45 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdSound As C1.Win.C1Command.C1Command
End Class
