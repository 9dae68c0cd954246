''' <summary>
''' Holds one shared Elegant.Ui.Command instance per application action, each built once when the
''' class is first used and named with the same text as its field. Code that refers to
''' ApplicationCommands.Save or another field therefore gets the same command object every time. The
''' ten numbered Browser fields sit alongside BrowserList.
''' </summary>
Public Class ApplicationCommands

    Public Shared Save As New Elegant.Ui.Command("Save")
    Public Shared Undo As New Elegant.Ui.Command("Undo")
    Public Shared PageList As New Elegant.Ui.Command("PageList")
    Public Shared SaveAs As New Elegant.Ui.Command("SaveAs")
    Public Shared Print As New Elegant.Ui.Command("Print")
    Public Shared ExitApp As New Elegant.Ui.Command("ExitApp")
    Public Shared BrowserList As New Elegant.Ui.Command("BrowserList")
    Public Shared Browser1 As New Elegant.Ui.Command("Browser1")
    Public Shared Browser2 As New Elegant.Ui.Command("Browser2")
    Public Shared Browser3 As New Elegant.Ui.Command("Browser3")
    Public Shared Browser4 As New Elegant.Ui.Command("Browser4")
    Public Shared Browser5 As New Elegant.Ui.Command("Browser5")
    Public Shared Browser6 As New Elegant.Ui.Command("Browser6")
    Public Shared Browser7 As New Elegant.Ui.Command("Browser7")
    Public Shared Browser8 As New Elegant.Ui.Command("Browser8")
    Public Shared Browser9 As New Elegant.Ui.Command("Browser9")
    Public Shared Browser10 As New Elegant.Ui.Command("Browser10")

End Class
