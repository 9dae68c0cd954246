Imports System.Resources

''' <summary>
''' About box: the product name of the edition, its version and service pack, and the licence
''' state (serial number when activated, else the demo batch and the trial days left).
''' </summary>
Public Class FormAbout
    Inherits System.Windows.Forms.Form

    Public m_licence As LMHypAppWRP9.CLMLicence
    Public m_Version As String
    Public m_ServicePack As String
    Private m_kernel As LMHypKernelWrp9.CLMKernel
    Friend WithEvents lblProduct As System.Windows.Forms.Label
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents lblLicence As System.Windows.Forms.Label
    Friend WithEvents butOK As System.Windows.Forms.Button

    Public Sub New(ByVal kernel As LMHypKernelWrp9.CLMKernel)
        MyBase.New()
        m_kernel = kernel
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.lblProduct = New System.Windows.Forms.Label
        Me.lblVersion = New System.Windows.Forms.Label
        Me.lblLicence = New System.Windows.Forms.Label
        Me.butOK = New System.Windows.Forms.Button
        Me.SuspendLayout()
        Me.lblProduct.Location = New System.Drawing.Point(16, 16)
        Me.lblProduct.Size = New System.Drawing.Size(330, 24)
        Me.lblProduct.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblVersion.Location = New System.Drawing.Point(16, 48)
        Me.lblVersion.Size = New System.Drawing.Size(330, 20)
        Me.lblLicence.Location = New System.Drawing.Point(16, 76)
        Me.lblLicence.Size = New System.Drawing.Size(330, 40)
        Me.butOK.Location = New System.Drawing.Point(271, 124)
        Me.butOK.Size = New System.Drawing.Size(75, 24)
        Me.butOK.Text = "OK"
        Me.butOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.AcceptButton = Me.butOK
        Me.CancelButton = Me.butOK
        Me.ClientSize = New System.Drawing.Size(362, 160)
        Me.Controls.Add(Me.lblProduct)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.lblLicence)
        Me.Controls.Add(Me.butOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "FormAbout"
        Me.Text = "About"
        Me.ResumeLayout(False)
    End Sub

    Private Sub FormAbout_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim resname As String = "DrareVex.webcreatorpro"
        If m_kernel IsNot Nothing AndAlso m_kernel.isjQueryMobileVersion() Then resname = "DrareVex.mobilecreator"
        lblProduct.Text = New ResourceManager(resname, Me.GetType().Assembly).GetString("RES_APPNAME")
        Me.Text = "About " & lblProduct.Text
        lblVersion.Text = "Version " & m_Version & "  Service Pack " & m_ServicePack
        If m_licence Is Nothing Then
            lblLicence.Text = ""
        ElseIf m_licence.IsValid(0) = 1 Then
            lblLicence.Text = "Registered. Serial number: " & m_licence.GetSerialNumber()
        Else
            lblLicence.Text = "Demo version (batch " & m_licence.GetBatchNumber() & "), " & m_licence.GetDaysLeft() & " day(s) left."
        End If
    End Sub
End Class
