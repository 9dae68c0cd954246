Imports LMHypKernelWrp9
Imports LMUtilCOM9
Imports System.IO
Imports System.Reflection
Imports System.Resources

''' <summary>
''' Widget picker. Closing never sets DialogResult, so callers check blnOkPressed to know OK was
''' accepted with a selection.
''' </summary>
Public Class FormGadget

    Public m_kernel As CLMKernel
    Public blnOkPressed As Boolean = False

    Dim ResMan As ResourceManager = New ResourceManager("RalreRel.strings", Me.GetType().Assembly)

    Public Sub New(ByRef kern As CLMKernel)

        ' Regular Windows Forms Designer required call


        ' In this call to InitializeComponent you don't have to write *any* code; all InitializeComponent code is generated automatically
        ' Never put your own code in InitializeComponent
        '************************************************
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call

        '***************************************************************************
        m_kernel = kern

        Dim dti As ILMKernel = m_kernel

        If dti.isjQueryMobileVersion = True Then
            Dim appinfo As New FileInfo(Application.ExecutablePath)
            ' The icon file is read from the executable's folder; if it is missing, construction
            ' throws.
            Me.Icon = New Icon(appinfo.Directory.FullName & "\mobile.ico")
        End If

        '***************************************************************************
        LMInitControls(Controls, m_kernel)


    End Sub

    Private Sub butOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butOK.Click
        'se non è selezionato niente fai il messaggio
        If lbGadgets.SelectedIndex = -1 Then
            MsgBox(ResMan.GetString("RES_GADGET_MUST_CHOOSE"), MsgBoxStyle.Exclamation, ResMan.GetString("RES_ERROR"))
            Exit Sub
        End If

        'altrimenti esci
        blnOkPressed = True
        Me.Close()
    End Sub

    Private Sub butCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butCancel.Click
        Me.Close()
    End Sub

    Private Sub lbGadgets_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbGadgets.DoubleClick
        ' Double-click follows the OK path, including the empty-selection warning.
        Call butOK_Click(sender, e)
    End Sub
End Class
