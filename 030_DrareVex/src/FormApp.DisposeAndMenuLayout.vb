' This part of FormApp applies a color button's RGB value to the text toolbar of the single
' selected object in the active document. It also creates the two Antidote wrapper objects and
' logs any failure, saves and restores the C1CmdHolder command layout in a MENU.INI file under the
' roaming application data folder, and disposes designer components. SaveMenuLayout and
' LoadMenuLayout build the same folder path and use the same INI section and key, so a change to
' either must be made in both. The fields at the end hold the menu commands, links, submenus and
' print components that the designer wires up.
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports System.Windows.Forms.DataGrid
Imports System.Windows.Forms.ComponentModel
Imports WebKitBrowser
Imports System.Drawing
Imports System.IO
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports LitJSON
Imports System.Web

Partial Public Class FormApp
    Inherits System.Windows.Forms.Form


#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Each color button carries a TextColor in its Tag. The handler returns at once when no MDI
    ''' child is active.
    ''' </summary>
    Private Sub ColorButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs)


        Dim cbutton As Elegant.Ui.Button
        Dim cform As DrareVex.FormDocument

        cbutton = CType(sender, Elegant.Ui.Button)
        cform = CType(Me.ActiveMdiChild, DrareVex.FormDocument)

        If cform Is Nothing Then
            Exit Sub
        End If

        Dim ckernel As LMHypKernelWrp9.CLMKernel = cform.m_kernel

        Dim bNeedTextToolbar As Boolean
        ' For the "Custom..." button, the picked color overwrites tc's components, so the value
        ' sent below is the new color. If the dialog returns False, tc's existing color is sent
        ' unchanged.
        Dim tc As TextColor = CType(cbutton.Tag, TextColor)
        Dim currentColor As System.Drawing.Color
        Dim newColor As System.Drawing.Color
        Dim generalUtl As RalreRel.Util


        ' The picker opens only for a button whose visible text is exactly "Custom..."; every
        ' other button sends its Tag color directly.
        If cbutton.Text = "Custom..." Then
            generalUtl = New RalreRel.Util
            ' The dialog is seeded with the current Tag color; for example, r=255, g=0, b=0 opens
            ' it on pure red.
            currentColor = Color.FromArgb(CInt(tc.r), CInt(tc.g), CInt(tc.b))
            If generalUtl.ChooseColor(ckernel, Me, currentColor, newColor) Then
                tc.r = newColor.R
                tc.g = newColor.G
                tc.b = newColor.B
            End If
        End If

        ' The toolbar event is raised only when exactly one object is selected. With zero or
        ' several selected, nothing is sent, but focus still returns to the document.
        bNeedTextToolbar = cform.m_kernel.GetNSelect = 1
        Dim rvaln() As String
        Dim lmobj As LMHypKernelWrp9.CLMObject

        If bNeedTextToolbar Then
            cform.m_kernel.GetListNameSelect(rvaln)
            ' The name list is checked again because the kernel may return Nothing or an empty
            ' array even when the selection count was 1.
            bNeedTextToolbar = ((Not rvaln Is Nothing) AndAlso (rvaln.Length <> 0))
            If bNeedTextToolbar Then

                cform.m_kernel.GetObjectFromName(rvaln(0), lmobj)
                If lmobj Is Nothing Then
                    bNeedTextToolbar = False
                Else
                    bNeedTextToolbar = lmobj.NeedTextToolbar
                End If
                ' If the selected object is missing or has no text toolbar, the method returns
                ' here, before the Focus call at the end, so focus is not handed back on this
                ' path.
                If (bNeedTextToolbar = False) Then
                    Exit Sub
                End If

                ' m_InEventTextToolbar is True only while the color event is being raised.
                Me.m_InEventTextToolbar = True

                ' The payload is the three components as decimal text joined by commas; for
                ' example, r=255, g=128, b=0 sends "255,128,0".
                lmobj.RaiseTextToolbarEvent(TTB_COLOR, tc.r & "," & tc.g & "," & tc.b)
                Me.m_InEventTextToolbar = False
            End If
        End If

        ' Returns keyboard focus to the document after the click on the button.
        cform.Focus()

    End Sub

    ''' <summary>
    ''' Each constructor has its own Try, so a failure creating the first object does not stop
    ''' creation of the second. A field whose constructor fails keeps its previous value.
    ''' </summary>
    Public Sub LoadLMAntidote()
        Try
            m_antidoteapp = New LMAntidoteWRP9.CLMAntidoteAppClass
        Catch ex As Exception
            ' The failure is logged as two lines: a fixed label naming the class, then the
            ' exception message.
            RalreRel.VBHelpers.WriteInitLogMessage("CLMAntidoteApp FAILED see next line for exception detail", False)

            RalreRel.VBHelpers.WriteInitLogMessage(ex.Message, False)
        End Try
        Try
            m_antidoteobjectmgr = New LMAntidoteWRP9.CLMAntidoteObjectMgrClass
        Catch ex As Exception
            RalreRel.VBHelpers.WriteInitLogMessage("CLMAntidoteObjectMgr FAILED see next line for exception detail", False)

            RalreRel.VBHelpers.WriteInitLogMessage(ex.Message, False)
        End Try
    End Sub

    ''' <summary>
    ''' Any exception is logged with the "SaveMenuLayout UA:" prefix and is not rethrown, so a
    ''' failed save leaves the previous MENU.INI in place.
    ''' </summary>
    Public Sub SaveMenuLayout()
        Try
            Dim finfo As System.IO.FileInfo
            Dim f As String
            Dim layoutstr As String

            finfo = New System.IO.FileInfo(Application.ExecutablePath)
            ' The layout file is keyed by the executable's file name, e.g.
            ' ApplicationData\DALSATIX\App.exe\MENU.INI, so differently named executables keep
            ' separate layouts.
            f = System.Environment. _
              GetFolderPath(Environment.SpecialFolder.ApplicationData) + _
               "\DALSATIX\" + finfo.Name + "\"


            ' The per-executable folder is created before the INI write so the file has a folder
            ' to go into.
            If Not (System.IO.Directory.Exists(f)) Then System.IO.Directory.CreateDirectory(f)


            f = f + "MENU.INI"

            layoutstr = Me.C1CmdHolder.Layout
            ' Every runcount="1" attribute in the serialized layout is rewritten to runcount="0",
            ' so a restored layout always carries 0 for those entries.
            layoutstr = layoutstr.Replace("runcount=""1""", "runcount=""0""")
            ' Section "C1CmdHolder" and key "Layout" must match the names read in LoadMenuLayout.
            WritePrivateProfileString("C1CmdHolder", "Layout", layoutstr, f)

        Catch ex As Exception
            RalreRel.VBHelpers.WriteInitLogMessage("SaveMenuLayout UA: " + ex.Message, False)
        End Try

    End Sub

    ''' <summary>
    ''' Exceptions are logged with the "LoadMenuLayout UA:" prefix and swallowed, so the menus keep
    ''' their designer layout when the load fails.
    ''' </summary>
    Public Sub LoadMenuLayout()
        Dim finfo As System.IO.FileInfo
        Dim f As String
        Dim layoutstr As String
        Dim l As Integer

        Try
            finfo = New System.IO.FileInfo(Application.ExecutablePath)
            f = System.Environment. _
              GetFolderPath(Environment.SpecialFolder.ApplicationData) + _
                "\DALSATIX\" + finfo.Name + "\"

            ' The folder is created on load as well, so a first run leaves an empty per-executable
            ' folder with no MENU.INI yet.
            If Not (System.IO.Directory.Exists(f)) Then System.IO.Directory.CreateDirectory(f)
            f = f + "MENU.INI"
            ' The value is read into a 25000-character buffer of spaces, with l giving its size; a
            ' stored layout longer than that comes back cut short. With no file or key present,
            ' the empty default is returned.
            layoutstr = Space(25000)
            l = 25000
            GetPrivateProfileString("C1CmdHolder", "Layout", "", layoutstr, l, f)
            ' The buffer is assigned to the layout without trimming.
            Me.C1CmdHolder.Layout = layoutstr

        Catch ex As Exception
            RalreRel.VBHelpers.WriteInitLogMessage("LoadMenuLayout UA: " + ex.Message, False)
        End Try
    End Sub

    ''' <summary>
    ''' Designer components are released only on an explicit dispose (disposing True); the base
    ''' class is called in both cases.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' WithEvents lets the form's Handles clauses attach to these commands, links and submenus.
    ''' </summary>
    Friend WithEvents C1CommandLink15 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdFLV As C1.Win.C1Command.C1Command
    Friend WithEvents C1SubDebug As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents C1CmdMenuSystem As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink142 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdBox As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdLine As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdToolFlashConverter As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdToolFTP As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdToolRSS As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink91 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink132 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink196 As C1.Win.C1Command.C1CommandLink
    ''' <summary>
    ''' Print document and dialog used by the form's printing commands.
    ''' </summary>
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents C1CmdIFrame As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdGoogleMap As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdPopup As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdTranslate As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink192 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1SubMultimedia As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents C1CommandLink197 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink198 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink199 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink200 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink205 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1SubSocial As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents C1CommandLink201 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink202 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink203 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink204 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1SubData As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents C1CommandLink207 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1SubLayout As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents C1CommandLink208 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink210 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink209 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink212 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink213 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink211 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink214 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink215 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink216 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink217 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink219 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink218 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink220 As C1.Win.C1Command.C1CommandLink
    ''' <summary>
    ''' Commands for aligning, centering and making selected objects the same size.
    ''' </summary>
    Friend WithEvents C1AlignMiddle As C1.Win.C1Command.C1Command
    Friend WithEvents C1AlignCenter As C1.Win.C1Command.C1Command
    Friend WithEvents C1SubMakeSameSize As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents C1CommandLink28 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1SameSizeWidth As C1.Win.C1Command.C1Command
    Friend WithEvents C1SameSizeHeight As C1.Win.C1Command.C1Command
    Friend WithEvents C1SameSizeBoth As C1.Win.C1Command.C1Command
    Friend WithEvents C1SubCenter As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents C1CommandLink44 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CenterHorz As C1.Win.C1Command.C1Command
    Friend WithEvents C1CenterVert As C1.Win.C1Command.C1Command
#End Region


End Class
