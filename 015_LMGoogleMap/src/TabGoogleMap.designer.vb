Partial Class TabGoogleMap
    Inherits System.Windows.Forms.UserControl

    'form dispose pour nettoyer la liste des composants.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PanelName As System.Windows.Forms.Panel
    Friend WithEvents UcManageNameAndAlt1 As RalreRel.UCManageNameAndAlt
    Friend WithEvents directionsCheckbox As System.Windows.Forms.CheckBox
    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    Friend WithEvents TextBoxAddress As System.Windows.Forms.TextBox
    Friend WithEvents panPreviewBack As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TabGoogleMap))
        Me.Label1 = New System.Windows.Forms.Label
        Me.panPreviewBack = New System.Windows.Forms.Panel
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser
        Me.ImageUtilList = New System.Windows.Forms.ImageList(Me.components)
        Me.TextBoxAddress = New System.Windows.Forms.TextBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.directionsCheckbox = New System.Windows.Forms.CheckBox
        Me.PanelName = New System.Windows.Forms.Panel
        Me.UcManageNameAndAlt1 = New RalreRel.UCManageNameAndAlt
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.panPreviewBack.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.PanelName.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'panPreviewBack
        '
        Me.panPreviewBack.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panPreviewBack.Controls.Add(Me.WebBrowser1)
        resources.ApplyResources(Me.panPreviewBack, "panPreviewBack")
        Me.panPreviewBack.Name = "panPreviewBack"
        '
        'WebBrowser1
        '
        Me.WebBrowser1.AllowWebBrowserDrop = False
        resources.ApplyResources(Me.WebBrowser1, "WebBrowser1")
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.ScrollBarsEnabled = False
        '
        'ImageUtilList
        '
        Me.ImageUtilList.ImageStream = CType(resources.GetObject("ImageUtilList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageUtilList.TransparentColor = System.Drawing.Color.Fuchsia
        Me.ImageUtilList.Images.SetKeyName(0, "")
        Me.ImageUtilList.Images.SetKeyName(1, "")
        Me.ImageUtilList.Images.SetKeyName(2, "")
        Me.ImageUtilList.Images.SetKeyName(3, "")
        Me.ImageUtilList.Images.SetKeyName(4, "")
        Me.ImageUtilList.Images.SetKeyName(5, "")
        '
        'TextBoxAddress
        '
        resources.ApplyResources(Me.TextBoxAddress, "TextBoxAddress")
        Me.TextBoxAddress.Name = "TextBoxAddress"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.directionsCheckbox)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.TextBoxAddress)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'directionsCheckbox
        '
        resources.ApplyResources(Me.directionsCheckbox, "directionsCheckbox")
        Me.directionsCheckbox.Name = "directionsCheckbox"
        Me.directionsCheckbox.UseVisualStyleBackColor = True
        '
        'PanelName
        '
        Me.PanelName.Controls.Add(Me.UcManageNameAndAlt1)
        resources.ApplyResources(Me.PanelName, "PanelName")
        Me.PanelName.Name = "PanelName"
        '
        'UcManageNameAndAlt1
        '
        resources.ApplyResources(Me.UcManageNameAndAlt1, "UcManageNameAndAlt1")
        Me.UcManageNameAndAlt1.Name = "UcManageNameAndAlt1"
        '
        'Timer1
        '
        Me.Timer1.Interval = 500
        '
        'TabGoogleMap
        '
        Me.Controls.Add(Me.panPreviewBack)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.PanelName)
        resources.ApplyResources(Me, "$this")
        Me.Name = "TabGoogleMap"
        Me.panPreviewBack.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.PanelName.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents ImageUtilList As System.Windows.Forms.ImageList
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

End Class
