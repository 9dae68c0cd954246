' Lets the user build a list of masks, each pairing a colour code with a source that is either an
' image file path or a grey value, and set the form's own source the same way. Callers call Init
' with the kernel first, fill the list with PushMask, show the dialog, and after OK read the rows
' back through GetMaskCount and GetMask. Each row keeps the colour code in Tag, a colour swatch in
' sub-item 1 and the displayed source in sub-item 2, where grey values show the localized
' grey-scale prefix instead of "Value:". Add and Modify open FormLinkMask, write its result into a
' row, then re-sync every swatch against the kernel's mask colour table.
Imports LMUtilRes9.LMPathBox
Imports System.IO

Public Class FormMaskAdmin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Gets the same kernel as m_kernel in Init.
    ''' </summary>
    Dim OpenFile As ClassOpenFile = New ClassOpenFile
    Dim m_kernel As LMHypKernelWrp9.CLMKernel
    Dim ResMan As System.Resources.ResourceManager = New System.Resources.ResourceManager("RalreRel.strings", MyBase.GetType.Assembly)

    ''' <summary>
    ''' Must run before PushMask, Add, Modify or the refresh, which all query m_kernel.
    ''' </summary>
    Public Sub Init(ByVal kern As LMHypKernelWrp9.CLMKernel)
        OpenFile.m_kernel = kern
        m_kernel = kern
    End Sub

    ''' <summary>
    ''' Falls back to 0 when the text does not convert, so 0 also stands for empty or bad input;
    ''' butOK uses GreyValueConverts to tell these cases apart.
    ''' </summary>
    Public ReadOnly Property GreyValue() As Integer
        Get
            GreyValue = 0
            Try
                GreyValue = CInt(txtGreyValue.Text)
            Catch ex As Exception
            End Try

        End Get
    End Property

    Private Function GreyValueConverts() As Boolean
        Try
            Dim n As Integer = CInt(txtGreyValue.Text)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The getter encodes a grey value as "Value:" plus the number, so text "128" gives
    ''' "Value:128"; the setter reverses this, where Mid$ from position 7 skips the six-character
    ''' prefix, and selects the matching radio button.
    ''' </summary>
    Public Property Source() As String
        Get
            If Me.radImage.Checked Then
                Return txtSource.Text
            Else
                Return "Value:" & GreyValue()
            End If
        End Get
        Set(ByVal Value As String)
            If Value.StartsWith("Value:") Then
                Me.radGreyValue.Checked = True
                Me.txtGreyValue.Text = Mid$(Value, 7)
            Else
                Me.radImage.Checked = True
                Me.txtSource.Text = Value
            End If
        End Set
    End Property


    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOK.Click
        Dim oItem As ListViewItem
        Dim nColor As Long

        ' Checks run in order and the first failure shows its message and leaves the dialog open.
        If Me.radImage.Checked And Me.txtSource.Text = "" Then
            MsgBox(ResMan.GetString("RES_MUST_SELECT_SOURCE_FILE"), MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, ResMan.GetString("RES_ERROR"))
            Exit Sub
        End If
        If Me.radGreyValue.Checked Then
            ' Accepts 0 to 255 inclusive; empty or unconvertible text is rejected even though
            ' GreyValue would read it as 0.
            If (Me.GreyValue < 0 Or Me.GreyValue > 255) Or Me.txtGreyValue.Text = "" Or Not GreyValueConverts() Then
                MsgBox(ResMan.GetString("RES_BAD_GREY_VALUE"), MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, ResMan.GetString("RES_ERROR"))
                Exit Sub
            End If
        End If

        'Changement : exiger qu'au moins un masque soit sélectionné !!
        nColor = 0
        ' A row counts when its source sub-item is non-empty, so at least one such row is needed
        ' to close with OK.
        For Each oItem In Me.ListViewMasks.Items
            If oItem.SubItems(2).Text <> "" Then nColor = nColor + 1
        Next
        If nColor < 1 Then
            MsgBox(ResMan.GetString("RES_MUST_SELECT_MASK_FILE_COLOR"), MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, ResMan.GetString("RES_ERROR"))
            Exit Sub
        End If

        ' Setting DialogResult ends ShowDialog; the form is hidden, not disposed, so the caller
        ' can still read the rows through GetMask.
        Me.DialogResult = Windows.Forms.DialogResult.OK

        Me.Hide()

    End Sub

    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel

        Me.Hide()
    End Sub

    Private Sub butDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDel.Click

        ' Acts on the focused row, which may differ from the selected one; does nothing when no
        ' row has focus.
        If ListViewMasks.FocusedItem Is Nothing Then Exit Sub
        ListViewMasks.FocusedItem.Remove()

    End Sub


    Private Sub butOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOpen.Click

        Try
            Dim strImage As String
            ' The returned path is kept only when the file exists, so a cancelled or failed pick
            ' leaves the text unchanged; any exception is ignored.
            strImage = OpenFile.GetImageFile(Me, txtSource.Text, True)
            If System.IO.File.Exists(strImage) = True Then
                txtSource.Text = strImage
            End If
        Catch
        End Try
    End Sub


    Private Sub butAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAdd.Click
        Dim [oF] As FormLinkMask
        Dim oItem As ListViewItem

        [oF] = New FormLinkMask
        [oF].Init(m_kernel)
        [oF].ShowDialog(Me)
        If [oF].DialogResult = Windows.Forms.DialogResult.OK Then
            ' The row gets the colour's display text, the colour code in Tag, an empty swatch
            ' sub-item and then the source, in the layout GetMask expects.
            oItem = Me.ListViewMasks.Items.Add([oF].UcLibColorCombo1.TexteCouleur)
            oItem.Tag = [oF].UcLibColorCombo1.Couleur
            oItem.UseItemStyleForSubItems = False
            oItem.SubItems.Add("")
            If [oF].Source.StartsWith("Value:") Then
                oItem.SubItems.Add(ResMan.GetString("RES_GREY_SCALE_VALUE") & Mid$([oF].Source, 7))
            Else
                oItem.SubItems.Add([oF].Source)
            End If
            ' Paints the swatch from the combo's RGB first; the refresh below may then repaint it
            ' from the kernel table.
            oItem.SubItems(1).BackColor = Color.FromArgb([oF].UcLibColorCombo1.R, [oF].UcLibColorCombo1.G, [oF].UcLibColorCombo1.B)
            Me.RefreshColorsFromKernel()
        End If
        [oF].Dispose()

    End Sub

    ''' <summary>
    ''' Double-click behaves exactly like the Modify button.
    ''' </summary>
    Private Sub ListViewMasks_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewMasks.DoubleClick
        butModify_Click(Nothing, Nothing)
    End Sub
    Private Sub butModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butModify.Click
        Dim [oF] As FormLinkMask

        If ListViewMasks.FocusedItem Is Nothing Then Exit Sub

        [oF] = New FormLinkMask
        [oF].Init(m_kernel)
        [oF].UcLibColorCombo1.Couleur = CStr(Me.ListViewMasks.FocusedItem.Tag)
        ' Turns the displayed source back into the "Value:" form before pre-filling the dialog:
        ' with grey prefix P, the text P followed by 40 becomes "Value:40".
        If Me.ListViewMasks.FocusedItem.SubItems(2).Text.StartsWith(ResMan.GetString("RES_GREY_SCALE_VALUE")) Then
            [oF].Source = "Value:" & Mid$(Me.ListViewMasks.FocusedItem.SubItems(2).Text, ResMan.GetString("RES_GREY_SCALE_VALUE").Length + 1)
        Else
            [oF].Source = Me.ListViewMasks.FocusedItem.SubItems(2).Text
        End If
        [oF].ShowDialog(Me)
        If [oF].DialogResult = Windows.Forms.DialogResult.OK Then
            Me.ListViewMasks.FocusedItem.Text = [oF].UcLibColorCombo1.TexteCouleur
            Me.ListViewMasks.FocusedItem.Tag = [oF].UcLibColorCombo1.Couleur
            If [oF].Source.StartsWith("Value:") Then
                Me.ListViewMasks.FocusedItem.SubItems(2).Text = ResMan.GetString("RES_GREY_SCALE_VALUE") & Mid$([oF].Source, 7)
            Else
                Me.ListViewMasks.FocusedItem.SubItems(2).Text = [oF].Source
            End If
            Me.ListViewMasks.FocusedItem.SubItems(1).BackColor = Color.FromArgb([oF].UcLibColorCombo1.R, [oF].UcLibColorCombo1.G, [oF].UcLibColorCombo1.B)
            Me.RefreshColorsFromKernel()
        End If
        [oF].Dispose()

    End Sub

    ''' <summary>
    ''' For each row not coded as ARGB, looks up the part of Tag before the first ";" among the
    ''' kernel's mask colours and repaints the swatch; when nothing matches, the row is switched to
    ''' kernel entry 0, changing its text, Tag and swatch.
    ''' </summary>
    Private Sub RefreshColorsFromKernel()
        Dim oItem As ListViewItem
        Dim nR, nG, nB As Byte
        Dim nStart As Byte
        Dim nListe, sColor, newColor As String
        Dim bChange As Boolean
        Dim idx As Integer, p As Integer

        For Each oItem In Me.ListViewMasks.Items

            sColor = CStr(oItem.Tag)
            'Si c'est un code couleur natif, pas de rafraichissement : ça ne doit pas changer !
            If sColor.StartsWith("ARGB:") Then Continue For

            'Early implementation of multiple list values.
            bChange = False
            p = sColor.IndexOf(";")
            If p > -1 Then sColor = sColor.Substring(0, p)

            ' Every entry is checked; if several share the name, the last one sets the colour.
            For idx = 0 To m_kernel.GetNMaskColor() - 1
                m_kernel.GetMaskColorAt(idx, nR, nG, nB, nStart, nListe)
                If nListe = sColor Then
                    oItem.SubItems(1).BackColor = Color.FromArgb(nR, nG, nB)
                    bChange = True
                End If
            Next
            'Pas d'import trouvé dans l'interface, alors c'est qu'il a été supprimé :
            'que fait-on !?
            If Not bChange Then
                m_kernel.GetMaskColorAt(0, nR, nG, nB, nStart, newColor)

                ' Tag takes the bare name from entry 0, so any ";" suffix on the old code is
                ' dropped.
                oItem.Text = VBHelpers.ConvertColorName(newColor)
                oItem.Tag = newColor
                oItem.SubItems(1).BackColor = Color.FromArgb(nR, nG, nB)
            End If
        Next

    End Sub

    Private Sub radImage_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radImage.CheckedChanged
        Me.panImage.Enabled = Me.radImage.Checked
    End Sub

    Private Sub radGreyValue_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radGreyValue.CheckedChanged
        Me.panGreyValue.Enabled = Me.radGreyValue.Checked
    End Sub

    Public Sub PushMask(ByVal colorname As String, ByVal source As String)
        Dim oItem As ListViewItem
        Dim R As Integer, G As Integer, b As Integer
        Dim nStart As Integer, sTmp As String
        Dim idx As Integer, p As Integer

        ' The swatch text stays "(deleted)" unless the colour is parsed or found in the kernel,
        ' where it is cleared.
        oItem = New ListViewItem(VBHelpers.ConvertColorName(colorname))

        oItem.Tag = colorname
        oItem.UseItemStyleForSubItems = False
        oItem.SubItems.Add("(deleted)")
        If source.StartsWith("Value:") Then
            oItem.SubItems.Add(ResMan.GetString("RES_GREY_SCALE_VALUE") & Mid$(source, 7))
        Else
            oItem.SubItems.Add(source)
        End If

        ' Only the part before the first ";" is used for the colour; Tag keeps the full string.
        p = InStr(colorname, ";")
        If p > 0 Then colorname = Mid$(colorname, 1, p - 1)
        If colorname.StartsWith("ARGB:") Then
            ' Reads hex pairs after "ARGB:": for "ARGB:FF102030" the first pair goes to nStart and
            ' is not used for the colour, then R = 16, G = 32, B = 48.
            nStart = "&H" & Mid$(colorname, 6, 2)
            R = "&H" & Mid$(colorname, 8, 2)
            G = "&H" & Mid$(colorname, 10, 2)
            b = "&H" & Mid$(colorname, 12, 2)
            oItem.SubItems(1).BackColor = Color.FromArgb(R, G, b)
            oItem.SubItems(1).Text = ""
        Else
            ' No kernel entry with this name leaves the default swatch and the "(deleted)" text.
            For idx = 0 To m_kernel.GetNMaskColor() - 1
                m_kernel.GetMaskColorAt(idx, R, G, b, nStart, sTmp)
                If sTmp = colorname Then
                    oItem.SubItems(1).BackColor = Color.FromArgb(R, G, b)
                    oItem.SubItems(1).Text = ""
                End If
            Next
        End If

        ListViewMasks.Items.Add(oItem)
    End Sub

    ''' <summary>
    ''' Inverse of PushMask's source encoding; idx must be a valid row index from 0 to GetMaskCount
    ''' minus 1.
    ''' </summary>
    Public Sub GetMask(ByVal idx As Integer, ByRef colorname As String, ByRef source As String)
        Dim oItem As ListViewItem

        oItem = ListViewMasks.Items.Item(idx)
        colorname = CStr(oItem.Tag)
        ' Rows without the grey prefix return their text unchanged as a file path.
        If oItem.SubItems(2).Text.StartsWith(ResMan.GetString("RES_GREY_SCALE_VALUE")) Then
            source = "Value:" & Mid$(oItem.SubItems(2).Text, ResMan.GetString("RES_GREY_SCALE_VALUE").Length + 1)
        Else
            source = oItem.SubItems(2).Text
        End If

    End Sub

    Public Function GetMaskCount()
        GetMaskCount = Me.ListViewMasks.Items.Count
    End Function

    ''' <summary>
    ''' Assigning "" through the Source setter selects the image option and clears the path, since
    ''' "" does not start with "Value:".
    ''' </summary>
    Public Function ClearMasks()
        Me.ListViewMasks.Items.Clear()
        Source = ""
    End Function

    ''' <summary>
    ''' Escape and Enter go through the same handlers as the buttons, so Enter runs the full OK
    ''' validation; returning True stops the default key handling.
    ''' </summary>
    Protected Overrides Function ProcessDialogKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If keyData = Keys.Escape Then
            butCancel_Click(Nothing, Nothing)
            Return True  'Indicate event has been handled.
        End If

        If keyData = Keys.Enter Then
            butOK_Click(Nothing, Nothing)
            Return True  'Indicate event has been handled.
        End If

        Return MyBase.ProcessDialogKey(keyData)
    End Function

End Class
