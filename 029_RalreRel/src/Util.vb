' Wraps the application's modal pickers for colour, page, project, sound and tiled image so that
' each caller gets a Boolean success flag and the choice through ByRef parameters. Each method
' builds its dialog around the kernel, shows it modally, copies results out only after OK, and
' then lets go of the form. The page and project pickers choose between two form variants by
' kernel.isjQueryMobileVersion. The colour pickers load the kernel's custom colour set into the
' dialog and save it back afterwards.
Imports LMHypKernelWrp9
Imports System.Windows.Forms


Public Class Util

    Public Function ChooseColor(ByVal kernel As CLMKernel, ByVal parent As System.Windows.Forms.Form, ByVal colin As System.Drawing.Color, ByRef colout As System.Drawing.Color) As Boolean
        Dim cls As System.Array
        Dim frmcol As New LMColorPicker
        ' The dialog opens with the full custom-colour panel expanded and any colour allowed,
        ' starting from colin.
        frmcol.FullOpen = True
        frmcol.AllowFullOpen = True
        frmcol.AnyColor = True
        frmcol.Color = colin
        frmcol.m_kernel = kernel
        ' The kernel's custom colours are loaded into the dialog first, so edits the user makes
        ' there can be saved back.
        kernel.GetCustomColors(cls)
        frmcol.CustomColors = cls
        If (frmcol.ShowDialog(parent) = DialogResult.OK) Then
            ' The custom colours are written back only on OK. A cancel leaves both the kernel's
            ' set and colout untouched.
            kernel.SetCustomColors(frmcol.CustomColors)
            colout = frmcol.Color
            ChooseColor = True
        Else
            ChooseColor = False
        End If

        ' The form is disposed by hand because it is not inside a Using block.
        frmcol.Dispose()
    End Function
    Public Function ChooseColorNoCustom(ByVal kernel As CLMKernel, ByVal parent As System.Windows.Forms.Form, ByVal colin As System.Drawing.Color, ByRef colout As System.Drawing.Color) As Boolean
        Dim cls As System.Array
        Dim frmcol As New LMColorPicker
        frmcol.FullOpen = True
        frmcol.AllowFullOpen = True
        frmcol.AnyColor = True
        frmcol.Color = colin
        frmcol.m_kernel = kernel

        ' The kernel's custom colours are loaded here and saved back on OK, the same as in
        ' ChooseColor.
        kernel.GetCustomColors(cls)
        frmcol.CustomColors = cls
        If (frmcol.ShowDialog(parent) = DialogResult.OK) Then

            kernel.SetCustomColors(frmcol.CustomColors)

            colout = frmcol.Color
            ChooseColorNoCustom = True
        Else
            ChooseColorNoCustom = False
        End If

        frmcol.Dispose()
    End Function
    Public Function GetNewPageFromLibrairie(ByVal parent As System.Windows.Forms.Control, ByVal kernel As CLMKernel, ByRef pagename As String, ByRef newPageWebExtension As String) As Boolean


        ' Each exit below returns explicitly, so this initial True is overwritten on every path.
        GetNewPageFromLibrairie = True
        If (kernel.isjQueryMobileVersion = True) Then
            Using frm As New FormSelectPageMC(kernel)
            ' The owner is the first open form, not parent. A Return inside Using still disposes
            ' the form.
            If frm.ShowDialog(Application.OpenForms(0)) <> System.Windows.Forms.DialogResult.OK Then
                Return False
            End If
            pagename = frm.GetPageFilename()
            newPageWebExtension = frm.UCCreatePageMC.cboExtention.Text

            ' The chosen filename reaches SendEventSave while the form is still alive.
            kernel.SendEventSave(pagename)
            End Using
        Else
            Using frm As New FormSelectPage2(kernel)
            If frm.ShowDialog(Application.OpenForms(0)) <> System.Windows.Forms.DialogResult.OK Then
                Return False
            End If
            pagename = frm.GetPageFilename
            newPageWebExtension = frm.UCCreatePage.cboExtention.Text

            kernel.SendEventSave(pagename)
            End Using


        End If
        Return True

    End Function

    Public Function GetNewProjectFromLibrairie(ByVal parent As System.Windows.Forms.Control, ByVal kernel As CLMKernel, ByRef projectname As String, ByRef ext As String, ByVal lang As String, ByVal slang As String) As Boolean

        GetNewProjectFromLibrairie = True
        ' On False, projectname and ext keep the values they had when passed in.
        If (kernel.isjQueryMobileVersion = True) Then
            Using frm As New FormSelectProjectMC(kernel)
            If frm.ShowDialog(Application.OpenForms(0)) <> System.Windows.Forms.DialogResult.OK Then
                Return False
            End If
            projectname = frm.GetProjectFilename()

            ' The extension comes from the combo box's text, so it is whatever the combo box shows
            ' when OK is pressed.
            ext = frm.UCCreatePageMC.cboExtention.Text
            End Using
        Else


            Using frm As New FormSelectProject2(kernel)
            If frm.ShowDialog(Application.OpenForms(0)) <> System.Windows.Forms.DialogResult.OK Then
                Return False
            End If
            projectname = frm.GetProjectFilename()
            ext = frm.UCCreatePage.cboExtention.Text
            End Using


        End If

        Return True


    End Function

    Public Function GetSoundFromLibrairie(ByVal parent As System.Windows.Forms.Control, ByVal kernel As CLMKernel, ByRef soundname As String) As Boolean

        Using frm As New FormSelectSound(kernel)

        If frm.ShowDialog(Application.OpenForms(0)) <> System.Windows.Forms.DialogResult.OK Then
            Return False
        End If

        ' Pressing OK without choosing a sound also gives False and leaves soundname unchanged.
        If (frm.SoundSelect Is Nothing) Then
            Return False
        End If

        soundname = frm.SoundSelect.Filename
        End Using
        Return True

    End Function

    Public Function GetImageTileFromLibrairie(ByVal parent As System.Windows.Forms.Control, ByVal kernel As CLMKernel, ByRef libimage As FormSelectImage.LibImage) As Boolean

        Using frm As New FormSelectImage(kernel)
        ' m_Tile is set before ShowDialog so the form sees it when it opens.
        frm.m_Tile = True

        If frm.ShowDialog(Application.OpenForms(0)) <> System.Windows.Forms.DialogResult.OK Then
            Return False
        End If

        If (frm.m_ImageSelect Is Nothing) Then
            Return False
        End If


        ' libimage receives the selection held by the form, and the form is disposed when the
        ' Using block ends.
        libimage = frm.m_ImageSelect
        End Using
        Return True


    End Function

End Class
