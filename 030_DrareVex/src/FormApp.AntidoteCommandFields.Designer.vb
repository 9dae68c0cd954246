Partial Class FormApp
    Inherits System.Windows.Forms.Form

    Friend WithEvents C1CmdRedaction As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdRectifications As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdPointsDeLangue As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink162 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink163 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink164 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink167 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink169 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink170 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink171 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink172 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink173 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink174 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink175 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink176 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink177 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink178 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink179 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink180 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink181 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink182 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdCooccurences As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdTypographie As C1.Win.C1Command.C1Command
    Friend WithEvents C1MnuTools As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents C1CommandLink183 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1SubAntidote As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents C1CommandLink184 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdDictionnaires As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdGuides As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink186 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink187 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink188 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink189 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink190 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink191 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink193 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdNextLink As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdElixir As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink23 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdSiteRegen As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink24 As C1.Win.C1Command.C1CommandLink

End Class
