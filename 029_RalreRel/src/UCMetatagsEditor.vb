''' <summary>
''' Edits meta tag text in a form shown as a drop-down by a Windows Forms editor service. The caller
''' sets m_service and EditText, opens the form, then reads DialogResult and EditText after OK or
''' Cancel closes it. The generator button can replace the text with generated output.
''' </summary>
Public Class UCMetatagsEditor
    Inherits System.Windows.Forms.Form

    Public m_kernel As LMHypKernelWrp9.CLMKernel

    ''' <summary>
    ''' Must be assigned before OK or Cancel is clicked, since both close the drop-down through it.
    ''' </summary>
    Public m_service As System.Windows.Forms.Design.IWindowsFormsEditorService

    Sub New(ByRef kern As LMHypKernelWrp9.CLMKernel)

        ' Cet appel est requis par le Concepteur Windows Form.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        m_kernel = kern

        'Initialize (translate) all controls on the window
        VBHelpers.LMInitControls(Me.Controls, kern)
    End Sub

    ''' <summary>
    ''' Reads and writes the text box directly, so it returns whatever the user typed.
    ''' </summary>
    Public Property EditText() As String
        Set(ByVal value As String)
            Me.Txt.Text = value
        End Set
        Get
            EditText = Me.Txt.Text
        End Get
    End Property

    Public Property TxtBackColor() As System.Drawing.Color
        Set(ByVal value As System.Drawing.Color)
            Me.Txt.BackColor = value
        End Set
        Get
            TxtBackColor = Me.Txt.BackColor
        End Get
    End Property

    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOK.Click
        ' DialogResult is set before the drop-down closes so the caller can tell OK from Cancel.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.m_service.CloseDropDown()
    End Sub

    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.m_service.CloseDropDown()
    End Sub

    Private Sub ButMetaGenerator_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButMetaGenerator.Click
        Dim popup As New FormMetaGenerator(Me.m_kernel)
        popup.ShowDialog()
        ' The text is replaced only when the generator was confirmed; otherwise the current text
        ' stays.
        If popup.blnOkPressed = True Then
            Me.Txt.Text = popup.generatedtexte
        End If
    End Sub
End Class
