Imports LMHypKernelWrp9

''' <summary>
''' Drop-down list of the page objects that can be shown and hidden (they have both the Show();
''' and Hide(); actions). Init ticks the objects named in the current rollover list; after OK the
''' caller reads the ticked names from lbRollOver.
''' </summary>
Public Class UCRollOver

    Public m_service As System.Windows.Forms.Design.IWindowsFormsEditorService

    Public Sub New(ByVal kernel As CLMKernel)
        MyBase.New()
        InitializeComponent()
        LMInitControls(Controls, kernel)
    End Sub

    Public Sub Init(ByVal service As System.Windows.Forms.Design.IWindowsFormsEditorService, ByVal kernel As CLMKernel, ByVal fcts() As String)
        Dim texts() As String
        Dim groupIds() As Integer
        Dim parentIds() As Integer
        Dim hbitmaps() As Integer
        Dim obj As CLMObject
        m_service = service
        lbRollOver.m_kernel = kernel
        lbRollOver.ItemsClear()
        Dim itemSize As Integer = lbRollOver.ItemHeight - 2
        kernel.GetListObjectNameFull(texts, groupIds, parentIds, hbitmaps, itemSize, itemSize)
        If texts Is Nothing Then Exit Sub
        lbRollOver.BeginUpdate()
        ' Index 0 is the page itself and is not listed.
        For j As Integer = UBound(texts) To 1 Step -1
            kernel.GetObjectFromName(texts(j), obj)
            If obj IsNot Nothing AndAlso IsHaveShowHideActions(obj) Then
                lbRollOver.Add(texts(j), obj.Info, False, hbitmaps(j))
            End If
        Next
        If fcts IsNot Nothing Then
            For Each f As String In fcts
                For j As Integer = 0 To lbRollOver.Items.Count - 1
                    If f = lbRollOver.GetNameItem(j) Then lbRollOver.SetItemChecked(j, True)
                Next
            Next
        End If
        lbRollOver.EndUpdate()
    End Sub

    Private Function IsHaveShowHideActions(ByVal obj As CLMObject) As Boolean
        Dim actions() As String
        obj.GetActionsName(actions)
        If actions Is Nothing Then Return False
        Return Array.IndexOf(actions, "Show();") >= 0 AndAlso Array.IndexOf(actions, "Hide();") >= 0
    End Function

    Private Sub ButOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButOk.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        m_service.CloseDropDown()
    End Sub

    Private Sub ButCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        m_service.CloseDropDown()
    End Sub
End Class
