Partial Class FormDocument
    Inherits System.Windows.Forms.Form

    Friend WithEvents C1CmdRSS As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink100 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1SubCreateBlog As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents C1CommandLink101 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1SubInsertArticle As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents C1CommandLink102 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1MnuBlogue As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents C1CmdNextLink As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink103 As C1.Win.C1Command.C1CommandLink

End Class
