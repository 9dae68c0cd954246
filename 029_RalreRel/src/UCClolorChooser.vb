' Edits up to two colour values in a form shown as a designer drop-down, with each value in its
' own colour combo initialised with the kernel. OK and Cancel set the dialog result, then close
' the drop-down through the stored editor service.
Imports System.Windows.Forms
Imports System.Windows.Forms.Design
Public Class UCClolorChooser
    Inherits System.Windows.Forms.Form
    Public m_service As IWindowsFormsEditorService
    Public Sub New(ByVal service As IWindowsFormsEditorService, ByVal kernel As LMHypKernelWrp9.CLMKernel, ByVal color1 As String, ByVal color2 As String)
        MyBase.New()
        'Cette méthode d'appel est exigée par le Concepteur Windows Form.
        InitializeComponent()
        m_service = service
        UcLibColorCombo1.Init(kernel)
        UcLibColorCombo1.Couleur = color1
        ' An empty string hides the first combo, and the non-empty branch assigns the same value
        ' again.
        If color1 = "" Then
            UcLibColorCombo1.Visible = False
        Else
            UcLibColorCombo1.Couleur = color1
        End If
        UcLibColorCombo2.Init(kernel)
        ' The second combo is hidden the same way when its colour string is empty.
        If color2 = "" Then
            UcLibColorCombo2.Visible = False
        Else
            UcLibColorCombo2.Couleur = color2
        End If
        VBHelpers.LMInitControls(Me.Controls, kernel)

    End Sub

    Private Sub ButOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButOk.Click
        ' The result is set before the drop-down closes, so it is already in place when it closes.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        m_service.CloseDropDown()
    End Sub

    Private Sub ButCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButCancel.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        m_service.CloseDropDown()
    End Sub
End Class
