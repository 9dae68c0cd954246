' A modal dialog that lists the kernel's object names, each row drawn with an optional icon and a
' description line, and returns the chosen name. The constructor fills the list, optionally
' leaving out group objects and one given name, then localizes the controls. FillElementList keeps
' a 1-based Collection of bitmaps in step with the list items, and the owner-draw handler reads it
' by item index. ClearElementsInList disposes those bitmaps before a refill. OK, Cancel, Enter,
' Escape and double-click only set DialogResult, which closes the modal form.
Imports System.Security.Cryptography
Imports LMHypKernelWrp9
Imports Microsoft.Win32

Public Class FormObjectChooser

    Dim m_loadingReg As Boolean = False
    Private m_kernel As LMHypKernelWrp9.CLMKernel
    ''' <summary>
    ''' Used only when groups are filtered out, to turn a name into a managed object whose runtime
    ''' type name can be checked.
    ''' </summary>
    Private m_kernelmanage As New KernManage.CKernelManage
    ''' <summary>
    ''' Holds one entry per lbObjects item, in the same order: a Bitmap, or Nothing when the object
    ''' has no icon. DrawItem depends on this alignment.
    ''' </summary>
    Private m_images As New Collection

    Public Sub New(ByVal kern As LMHypKernelWrp9.CLMKernel, ByVal removeGroup As Boolean, ByVal namenotshowen As String)
        InitializeComponent()
        m_kernel = kern
        FillElementList(removeGroup, namenotshowen)
        'Internationalisation form
        VBHelpers.LMInitControls(Me.Controls, m_kernel)

    End Sub

    ''' <summary>
    ''' Returns "" when nothing is selected. The setter swallows any exception, so callers never see
    ''' a failure.
    ''' </summary>
    Public Property ObjectName() As String
        Get
            If lbObjects.SelectedIndex < 0 Then
                ObjectName = ""
            Else
                ObjectName = lbObjects.SelectedItem
            End If
        End Get

        Set(ByVal Value As String)
            Try
                lbObjects.SelectedItem = Value
            Catch ex As Exception
            End Try
        End Set
    End Property

    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOK.Click
        Me.DialogResult = DialogResult.OK
    End Sub
    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub FillElementList(ByVal removeGroup As Boolean, ByVal namenotshowen As String)
        Dim names() As String
        Dim hbitmaps() As Integer
        Dim groupIds() As Integer
        Dim parentIds() As Integer
        Dim index As Integer
        Dim h As Integer
        Dim groupnam As String


        If m_kernel Is Nothing Then Exit Sub

        ClearElementsInList()

        ' The icon size asked of the kernel matches the square that DrawItem paints (row height
        ' minus 2). For example, ItemHeight 34 gives 32x32 bitmaps.
        h = lbObjects.ItemHeight - 2

        m_kernel.GetListObjectNameFull(names, groupIds, parentIds, hbitmaps, h, h)

        lbObjects.BeginUpdate()
        ' Walks the arrays from the top index down to 1, so the list shows names in reverse of the
        ' kernel's order.
        For index = UBound(names) To 1 Step -1

            Dim bmp As Bitmap
            Dim elem As Object

            'Nom du controle masque
            If names(index) = namenotshowen Then
                GoTo nextelem
            End If

            'Enleve tous les groupes de la liste
            If removeGroup = True Then
                ' When filtering, a name is also skipped if it has no managed object or if that
                ' object's ObjectName is empty, not only when it is an OBJGrp.
                elem = m_kernelmanage.GetManageObjectFromName(m_kernel, names(index))
                If elem Is Nothing Then GoTo nextelem
                If elem.ObjectName = "" Then GoTo nextelem

                groupnam = elem.GetType().Name
                If groupnam = "OBJGrp" Then GoTo nextelem
            End If

            'Add in list
            lbObjects.Items.Add(names(index))

            If hbitmaps(index) = 0 Then
                m_images.Add(Nothing)
            Else
                ' Each value is used as a bitmap handle.
                Dim ptrBitmap As IntPtr = New IntPtr(hbitmaps(index))
                GC.WaitForPendingFinalizers()

                ' The bitmap built from the handle is cloned, and the original is disposed at
                ' once. Magenta pixels in the clone are then made transparent.
                Dim bmpSrc As Bitmap = System.Drawing.Bitmap.FromHbitmap(ptrBitmap)

                bmp = bmpSrc.Clone()
                bmpSrc.Dispose()
                bmp.MakeTransparent(System.Drawing.Color.Magenta)
                m_images.Add(bmp)
            End If

nextelem:
        Next
        lbObjects.EndUpdate()
        Try
            ' Scrolls back to the first row. Any exception is ignored.
            lbObjects.TopIndex = 0
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Repeatedly disposes and removes the first entry until the Collection is empty, then the list
    ''' starts over with no images.
    ''' </summary>
    Private Sub ClearElementsInList()
        lbObjects.Items.Clear()
        While m_images.Count > 0
            If Not m_images.Item(1) Is Nothing Then CType(m_images.Item(1), Bitmap).Dispose()
            m_images.Remove(1)
        End While
    End Sub

    ''' <summary>
    ''' Selected rows are filled with the highlight colour. The icon is drawn at left+5, and the
    ''' text starts 5 pixels after it. With a description, the name sits at top+2 and the italic
    ''' description at top+18. Otherwise the name is centred vertically using the form's font
    ''' height: for Bounds.Height 36 and Font.Height 13, y = Y+11.5, which CInt rounds to Y+12.
    ''' </summary>
    Private Sub lbObjects_DrawItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles lbObjects.DrawItem

        If m_kernel Is Nothing Then Exit Sub
        If lbObjects.Items.Count <= 0 Then Exit Sub
        If e.Index < 0 Then Exit Sub
        ' An index past the item count only paints the background.
        If e.Index >= lbObjects.Items.Count Then
            e.DrawBackground()
            Exit Sub
        End If

        Dim fontname As Font
        Dim fontdesc As Font
        Dim h As Integer
        Dim bmp As Bitmap
        Dim descrip As String
        Dim textbrush As System.Drawing.SolidBrush
        Dim textcolor As Color
        Dim x As Integer
        Dim y As Integer
        Dim elem As CLMObject

        If (e.State And DrawItemState.Selected) Then
            textbrush = New SolidBrush(SystemColors.Highlight)
            e.Graphics.FillRectangle(textbrush, e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height)
            textbrush.Dispose()
            textcolor = System.Drawing.SystemColors.HighlightText
        Else
            e.DrawBackground()
            textcolor = System.Drawing.SystemColors.WindowText
        End If

        'Draw item
        h = e.Bounds.Height - 2
        x = e.Bounds.X + 5
        y = e.Bounds.Y + 1

        'Draw the Bmp
        bmp = CType(m_images.Item(e.Index + 1), Bitmap)
        If Not bmp Is Nothing Then
            Dim rectDest As Rectangle
            rectDest = New Rectangle(x, y, h, h)
            e.Graphics.DrawImage(bmp, rectDest, 0, 0, bmp.Width, bmp.Height, GraphicsUnit.Pixel)
        End If

        'Draw the text
        Dim textname As String
        textname = lbObjects.Items.Item(e.Index)

        fontname = New Font(m_kernel.GetEditFont(), 9)
        fontdesc = New Font(m_kernel.GetEditFont(), 8, FontStyle.Italic)
        textbrush = New SolidBrush(textcolor)
        x = x + h + 5
        descrip = ""
        ' The description is taken from the kernel object's Info each time the row is painted.
        Call m_kernel.GetObjectFromName(textname, elem)
        If Not elem Is Nothing Then
            descrip = elem.Info
        End If
        If descrip <> "" Then
            y = e.Bounds.Y + 2
            e.Graphics.DrawString(textname, fontname, textbrush, x, y)
            y = e.Bounds.Y + 18
            e.Graphics.DrawString(descrip, fontdesc, textbrush, x, y)
        Else
            y = CInt(e.Bounds.Y + ((e.Bounds.Height - Me.Font.Height) / 2))
            e.Graphics.DrawString(textname, fontname, textbrush, x, y)
        End If
        fontname.Dispose()
        fontdesc.Dispose()
        textbrush.Dispose()
        If (e.State And DrawItemState.Focus) Then
            e.DrawFocusRectangle()
        End If
    End Sub

    ''' <summary>
    ''' Enter and Escape are handled before the focused control sees them, so Enter confirms even
    ''' while the list has focus.
    ''' </summary>
    Protected Overloads Overrides Function ProcessDialogKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If keyData = Keys.Escape Then
            Me.butCancel_Click(Nothing, Nothing)
            Return True
        End If
        If keyData = Keys.Enter Then
            Me.butOK_Click(Nothing, Nothing)
            Return True
        End If
        Return MyBase.ProcessDialogKey(keyData)
    End Function

    Private Sub lbObjects_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbObjects.DoubleClick
        butOK_Click(Nothing, Nothing)
    End Sub

End Class
