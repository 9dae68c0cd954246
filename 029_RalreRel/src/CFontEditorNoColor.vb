Imports System.Drawing.Design
Imports System.ComponentModel
Imports System.Drawing

''' <summary>
''' Modal font editor without colour. The value is a comma-separated font string, and its last
''' field is the face name.
''' </summary>
Public Class CFontEditorNoColor
    Inherits UITypeEditor
    '*****************************************************************************
    ' Class:	CFontEditorNoColor
    ' Method:	GetEditStyle
    ' Description: Get the edit style, the Modal in that case.
    ' Parameters:	[in] context : the context of the object edited.
    ' Returns:	the edit style.
    '*****************************************************************************
    Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
        Return System.Drawing.Design.UITypeEditorEditStyle.Modal
    End Function

    '*****************************************************************************
    ' Class:	CFontEditorNoColor
    ' Method:	EditValue
    ' Description: Edit the Value.
    ' Parameters:	[in] context : the context of the object edited.
    '				[in] : value : the current value.
    ' Returns:	the new value.
    '*****************************************************************************
    Public Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal provider As System.IServiceProvider, ByVal value As Object) As Object
        Dim tObjet As Object
        Dim tValue As String

        Dim arr As Array
        If TypeOf context.Instance Is Array Then
            arr = context.Instance
            tObjet = arr(0)
            If Not value Is Nothing Then tValue = CStr(value)
        Else
            tObjet = context.Instance
            tValue = CStr(value)
        End If
        ' A missing or empty value starts the dialog from a default font.
        ' CFontDisplayConverter shows this default as "Arial, 16pt".
        If tValue Is Nothing Or tValue = "" Then
            ' This form has 14 fields. CFontEditor's default has 17, so the two defaults are
            ' not interchangeable.
            tValue = "-21,0,0,0,400,0,0,0,0,3,2,0,34,Arial"
        End If
        Dim tKernel As LMHypKernelWrp9.CLMKernel = GetKernel(tObjet)
        Dim tstring As String
        tKernel.GetAppliactionLanguage(tstring)
        ' The "cht-TW" code is mapped to "zh-TW" before splitting.
        If tstring = "cht-TW" Then tstring = "zh-TW"

        ' Without a hyphen in the language string, region is empty.
        Dim num() As String = tstring.Split("-")
        Dim language As Object = num(0)
        Dim region As Object = If(num.Length > 1, num(1), "")

        Dim tVBHelper As New VBHelpers


        ' False leaves every object unchanged. On True, tValue as it stands after the call is
        ' written to each selected object.
        If Not tVBHelper.ChooseFontNoColor(GetKernel(tObjet), tValue) Then
            Return value
        End If

        If TypeOf context.Instance Is Array Then
            arr = context.Instance
            Dim i As System.Int32
            For i = 0 To arr.Length - 1
                SetValue(arr(i), tValue)
            Next
        Else
            SetValue(tObjet, tValue)
        End If
        ' The undo mark is closed once, after every object has been set. The kernel is taken
        ' from the first object.
        GetKernel(tObjet).UndoPropertyMarkEnd(True)
        GetKernel(tObjet).ForceEventObjectModified()
        ' The original value is returned. The new font reaches the objects only through
        ' SetValue.
        Return value
    End Function

    ''' <summary>
    ''' Subclasses supply GetKernel, GetHWNDOwner, SetValue and GetColor. The base versions do
    ''' nothing or return empty values.
    ''' </summary>
    Public Overridable Function GetKernel(ByVal objet As Object) As Object
        Return Nothing
    End Function

    Public Overridable Function GetHWNDOwner(ByVal objet As Object) As IntPtr
        Return Nothing
    End Function

    Public Overridable Sub SetValue(ByVal objet As Object, ByVal str As String)

    End Sub

    Public Overridable Function GetColor(ByVal objet As Object) As System.Drawing.Color

    End Function

    '*****************************************************************************
    ' Class:	CFontEditorNoColor
    ' Method:	GetPaintValueSupported
    ' Description: Indicates that the value can be painted.
    ' Parameters:	[in] context : the context of the object edited.
    ' Returns:	True.
    '*****************************************************************************
    Public Overrides Function GetPaintValueSupported(ByVal context As ITypeDescriptorContext) As Boolean
        Return True
    End Function

    '*****************************************************************************
    ' Class:	CFontEditorNoColor
    ' Method:	PaintValue
    ' Description: Paint the current value.
    ' Parameters:	[in] e : the parameters of painting.
    '*****************************************************************************
    Public Overrides Sub PaintValue(ByVal e As PaintValueEventArgs)
        Dim varG As Integer = 255
        Dim varB As Integer = 255
        Dim varR As Integer = 255
        Dim objet As Object
        Dim arr As Array
        If TypeOf e.Context.Instance Is Array Then
            arr = e.Context.Instance
            objet = arr(0)
        Else
            objet = e.Context.Instance
        End If

        ' The swatch is black when the value is missing or empty. Otherwise it uses GetColor
        ' for the first selected object.
        Dim tBrush As Object
        tBrush = New SolidBrush(Color.Black)
        If Not e.Value Is Nothing Then
            If e.Value <> "" Then
                CType(tBrush, SolidBrush).Dispose()
                tBrush = New SolidBrush(GetColor(objet))
            End If
        End If
        e.Graphics.FillRectangle(tBrush, e.Bounds)
        CType(tBrush, SolidBrush).Dispose()
    End Sub
End Class



''' <summary>
''' Shows a font string as "Name, Npt". Standard values are off, so the grid offers no list.
''' </summary>
Public Class CFontDisplayConverter
    Inherits System.ComponentModel.StringConverter

    '*****************************************************************************
    ' Class:	CFontDisplayConverter
    ' Method:	GetStandardValuesSupported
    ' Description: GetStandardValues Supported.
    ' Parameters:	[in] context : the context of the object edited.
    ' Returns:	Supported
    '*****************************************************************************
    Public Overrides Function GetStandardValuesSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
        Return False
    End Function

    '*****************************************************************************
    ' Class:	CFontDisplayConverter
    ' Method:	GetStandardValuesExclusive
    ' Description: GetStandardValues Exclusive.
    ' Parameters:	[in] context : the context of the object edited.
    ' Returns:	Exclusive
    '*****************************************************************************
    Public Overrides Function GetStandardValuesExclusive(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
        Return True
    End Function

    '*****************************************************************************
    ' Class:	CFontDisplayConverter
    ' Method:	ConvertTo
    ' Description: Convert the font style to a readable text.
    ' Parameters:	[in] context : the context of the object edited.
    '				[in] culture : the culture of the object, not used here.
    '				[in] value : the value of the object in the _LMFONT style.
    '				[in] destinationType : the destination type, not used here, must be string.
    ' Returns:	the new string.
    '*****************************************************************************
    Public Overrides Function ConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object
        ' Only the first and last fields are read, so both the 14-field and 17-field font
        ' strings display correctly.
        If value <> "" Then
            Dim num() As String = Split(value, ",")

            ' A "~" in the face name stands for a space.
            Dim varName As String = num(num.Length - 1).Replace("~", " ")

            ' When a quote appears anywhere, the first and last characters are dropped. For
            ' example, "Times~New~Roman" in quotes gives Times New Roman.
            If varName.IndexOf("""") >= 0 Then
                varName = varName.Substring(1, varName.Length - 2)
            End If
            ' The first field is a negative height in pixels at 96 per inch. -(-21) * 72 / 96
            ' = 15.75, which is rounded to 16 on assignment.
            Dim varSize As Integer = -CType(num(0), Integer) * 72 / 96
            Return varName + ", " + CStr(varSize) + "pt"
        End If
        ' An empty value falls back to the base string conversion.
        Return MyBase.ConvertTo(context, culture, value, destinationType)
    End Function


End Class


''' <summary>
''' Always shows empty text, so the cell holds no text beside any painted value.
''' </summary>
Public Class CPositionConverter
    Inherits System.ComponentModel.StringConverter
    '*****************************************************************************
    ' Class:	CPositionConverter
    ' Method:	GetStandardValuesSupported
    ' Description: GetStandardValues Supported.
    ' Parameters:	[in] context : the context of the object edited.
    ' Returns:	Supported
    '*****************************************************************************
    Public Overrides Function GetStandardValuesSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
        Return False
    End Function

    '*****************************************************************************
    ' Class:	CPositionConverter
    ' Method:	GetStandardValuesExclusive
    ' Description: GetStandardValues Exclusive.
    ' Parameters:	[in] context : the context of the object edited.
    ' Returns:	Exclusive
    '*****************************************************************************
    Public Overrides Function GetStandardValuesExclusive(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
        Return True
    End Function

    '*****************************************************************************
    ' Class:	CPositionConverter
    ' Method:	ConvertTo
    ' Description: Display no text for the position.
    ' Parameters:	[in] context : the context of the object edited.
    '				[in] culture : the culture of the object, not used here.
    '				[in] value : the value of the object, not used here.
    '				[in] destinationType : the destination type, not used here.
    ' Returns:	an empty string.
    '*****************************************************************************
    Public Overrides Function ConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object
        Return ""

    End Function
End Class
