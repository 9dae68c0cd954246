' Provides a property-grid drop-down editor for colour values that are stored as strings and
' resolved through a palette kernel. EditValue opens a colour dialog placed beside the property
' grid. It then writes the chosen colour back to the selected objects through SetValue and closes
' the undo step on the kernel. PaintValue draws a swatch of the colour in the grid cell, labelled
' with a percentage computed from its alpha when that is not zero. Subclasses bind the editor to a
' concrete object type by overriding the hooks at the end: kernel, transparency type, property
' grid and setter.
Imports System.Windows.Forms.Design
Imports System.Drawing.Design
Imports System.ComponentModel
Imports LMHypKernelWrp9
Imports System.diagnostics
Imports System.Drawing

Public Class CColorPaletteEditor
    Inherits UITypeEditor
    '*****************************************************************************
    ' Class:	CColorPaletteEditor
    ' Method:	CColorPaletteEditor
    ' Description:	Constructor.
    '*****************************************************************************
    Public Sub New()
    End Sub

    '*****************************************************************************
    ' Class:	CColorPaletteEditor
    ' Method:	GetEditStyle
    ' Description: Get the edit style, the DropDown in that case.
    ' Parameters:	[in] context : the context of the object edited.
    ' Returns:	the edit style.
    '*****************************************************************************
    Public Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
        Return System.Drawing.Design.UITypeEditorEditStyle.DropDown
    End Function

    '*****************************************************************************
    ' Class:	CColorPaletteEditor
    ' Method:	EditValue
    ' Description: Edit the Value.
    ' Parameters:	[in] context : the context of the object edited.
    '				[in] : value : the current value.
    ' Returns:	the new value.
    '*****************************************************************************
    Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object
        Dim objet As Object
        Dim tValue As String

        Dim arr As Array
        ' With several objects selected the grid passes an array, and its first element is used to
        ' look up the transparency type, the kernel and the grid for the whole selection.
        If TypeOf context.Instance Is Array Then
            arr = context.Instance
            objet = arr(0)
            If Not value Is Nothing Then tValue = CStr(value)
        Else
            objet = context.Instance
            tValue = CStr(value)
        End If

        Dim s As IWindowsFormsEditorService = provider.GetService(GetType(IWindowsFormsEditorService))

        Dim tnoColor As Boolean = False
        Dim tTextBackColor As Boolean = False

        ' Transparency type 0 sets tnoColor, 1 sets tTextBackColor, and 2 or any other value
        ' leaves both off; the base implementation returns 0. The dialog's last flag is Not
        ' tnoColor Or tTextBackColor, so it is False only for type 0.
        Select Case GetTransparentType(objet)
            Case 0 : tnoColor = True
            Case 1 : tTextBackColor = True
            Case 2
        End Select

        Dim dlg As New FormLibComboParams(GetKernel(objet), tValue, tnoColor, tTextBackColor, Not tnoColor Or tTextBackColor)

        Dim propDlg As New PositionDlgInPropertygrid
        propDlg.Position(CType(GetPropertyGrid(objet), PropertyGrid), dlg)
        ' ShowDialog blocks until the dialog closes, and only an OK result changes any object.
        s.ShowDialog(dlg)
        If dlg.DialogResult = DialogResult.OK Then
            If TypeOf context.Instance Is Array Then
                Dim arr1 As Array = context.Instance
                For i As Integer = 0 To arr1.Length - 1
                    ' Every selected object gets the same colour string. The first object's kernel
                    ' then ends the undo mark and raises the modified event once for the whole
                    ' batch.
                    SetValue(arr1(i), dlg.GetColor(True))
                Next
            Else
                SetValue(objet, dlg.GetColor(True))
            End If
            GetKernel(objet).UndoPropertyMarkEnd(True)
            GetKernel(objet).ForceEventObjectModified()
        End If
        dlg.Dispose()
        dlg = Nothing

        ' The original value is returned unchanged; the new colour reaches the objects only
        ' through SetValue.
        Return value
    End Function


    '*****************************************************************************
    ' Class:	CColorPaletteEditor
    ' Method:	GetPaintValueSupported
    ' Description: Indicates that the value can be painted.
    ' Parameters:	[in] context : the context of the object edited.
    ' Returns:	True.
    '*****************************************************************************
    Public Overrides Function GetPaintValueSupported(ByVal context As ITypeDescriptorContext) As Boolean
        Return True
    End Function

    '*****************************************************************************
    ' Class:	CColorPaletteEditor
    ' Method:	PaintValue
    ' Description: Paint the current value.
    ' Parameters:	[in] e : the parameters of painting.
    '*****************************************************************************
    Public Overrides Sub PaintValue(ByVal e As PaintValueEventArgs)
        Dim varAlpha As Double = 255

        Dim varG As Integer = 255
        Dim varB As Integer = 255
        Dim varR As Integer = 255
        Dim varIndex As Integer

        Dim objet As Object
        Dim arr As Array
        If TypeOf e.Context.Instance Is Array Then
            arr = e.Context.Instance
            objet = arr(0)
        Else
            objet = e.Context.Instance
        End If

        Dim tKernel As CLMKernel = GetKernel(objet)
        ' The kernel looks up the stored colour string and returns its alpha and RGB components
        ' through the variables passed by reference.
        tKernel.FindColorInPalette(CStr(e.Value), varAlpha, varR, varG, varB, varIndex, -1)

        ' Alpha becomes a percentage: an alpha of 0.4 gives CInt(0.6 * 100) = 60, and an alpha of
        ' 1 gives 0, in which case no label is drawn.
        varAlpha = CInt((1 - varAlpha) * 100)

        Dim tBrush As Brush = New SolidBrush(System.Drawing.Color.FromArgb(varR, varG, varB))
        e.Graphics.FillRectangle(tBrush, e.Bounds)
        tBrush.Dispose()

        If varAlpha <> 0 Then
            Dim tString As String = varAlpha.ToString

            ' The label is drawn in the complementary colour so it stands out from the swatch; for
            ' example RGB (200, 30, 255) gives (55, 225, 0).
            varR = 255 - varR
            varG = 255 - varG
            varB = 255 - varB

            tBrush = New SolidBrush(System.Drawing.Color.FromArgb(varR, varG, varB))

            Dim tFont As font = New Drawing.font(Control.DefaultFont.FontFamily, 7, FontStyle.Regular, GraphicsUnit.Point)
            Dim strSize As SizeF = e.Graphics.MeasureString(tString, tFont, New SizeF(e.Bounds.Width, e.Bounds.Height), StringFormat.GenericDefault, Len(tString), 1)
            ' The text is centred in the cell using its measured size, then shifted one pixel to
            ' the right.
            e.Graphics.DrawString(tString, tFont, tBrush, e.Bounds.X + (e.Bounds.Width - strSize.Width) / 2 + 1, e.Bounds.Y + (e.Bounds.Height - strSize.Height) / 2)
            tBrush.Dispose()
            tFont.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' EditValue and PaintValue call kernel members on GetKernel's result, so a working subclass
    ''' must return a kernel from that hook. GetPropertyGrid reads an m_propertygrid member
    ''' late-bound, so unless it is overridden the edited object must expose that member.
    ''' </summary>
    Public Overridable Function GetTransparentType(ByVal objet As Object) As Integer
        Return 0
    End Function

    Public Overridable Function GetKernel(ByVal objet As Object) As Object
        Return Nothing
    End Function

    Public Overridable Function GetPropertyGrid(ByVal objet As Object) As Object
        Return objet.m_propertygrid
    End Function

    Public Overridable Function GetFormOwner(ByVal objet As Object) As Form
        Return Nothing
    End Function
    Public Overridable Sub SetValue(ByVal objet As Object, ByVal str As String)

    End Sub
End Class
