''' <summary>
''' Fills the theme combo with swatch items from CManagejQuery only on the first Init call, then
''' selects the item whose value equals itemsel, or the first item if none matches. The
''' m_blnInitDone flag keeps SelectionChanged from being raised while items are being added. Because
''' the flag is set before the selection step, a selection that changes the index during Init
''' already raises SelectionChanged with that item's value.
''' </summary>
Public Class UCjQueryCSSSwatchs
    Public m_kernel As LMHypKernelWrp9.CLMKernel
    Private m_blnInitDone As Boolean = False
    Public Sub Init(ByVal kernel As LMHypKernelWrp9.CLMKernel, ByVal itemsel As String)
        If m_blnInitDone = False Then
            m_kernel = kernel
            Dim manager As New CManagejQuery(kernel)
            Dim col = manager.GetSwatchs()
            ComboTheme.Items.Clear()
            Dim o As CManagejQuery.cItem
            For Each o In col
                ComboTheme.Items.Add(o)
            Next
            m_blnInitDone = True
        End If
        Dim ob As CManagejQuery.cItem
        For Each ob In ComboTheme.Items
            If ob.value = itemsel Then
                ComboTheme.SelectedItem = ob
                Return
            End If
        Next
        ComboTheme.SelectedIndex = 0
    End Sub
    Public Property Label() As String
        Get
            Return Label1.Text
        End Get
        Set(ByVal value As String)
            Label1.Text = Value
        End Set
    End Property
    Public Event SelectionChanged(ByVal value As String)

    Private Sub ComboTheme_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboTheme.SelectedIndexChanged
        If m_blnInitDone = False Then
            Return
        End If
        Dim item = DirectCast(ComboTheme.SelectedItem, CManagejQuery.cItem)
        RaiseEvent SelectionChanged(item.value)
    End Sub
End Class
