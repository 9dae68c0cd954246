Imports System.Drawing.Design
Imports System.ComponentModel
Imports System.Drawing

''' <summary>
''' Modal font editor with colour. It follows the same steps as CFontEditorNoColor but uses
''' ChooseFont.
''' </summary>
Public Class CFontEditor
    Inherits UITypeEditor
    '*****************************************************************************
    ' Class:	CFontEditor
    ' Method:	GetEditStyle
    ' Description: Get the edit style, the Modal in that case.
    ' Parameters:	[in] context : the context of the object edited.
    ' Returns:	the edit style.
    '*****************************************************************************
    Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
        Return System.Drawing.Design.UITypeEditorEditStyle.Modal
    End Function

    '*****************************************************************************
    ' Class:	CFontEditor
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
        If tValue Is Nothing Or tValue = "" Then
            ' The default has 17 fields, three more before the face name than the no-colour
            ' form.
            tValue = "-21,0,0,0,400,0,0,0,0,3,2,0,34,0,0,0,Arial"
        End If


        Dim tKernel As LMHypKernelWrp9.CLMKernel = GetKernel(tObjet)
        Dim tstring As String
        tKernel.GetAppliactionLanguage(tstring)
        If tstring = "cht-TW" Then tstring = "zh-TW"

        ' Without a hyphen in the language string, region is empty.
        Dim num() As String = tstring.Split("-")
        Dim language As Object = num(0)
        Dim region As Object = If(num.Length > 1, num(1), "")


        Dim tVBHelper As New VBHelpers

        ' False leaves every object unchanged. On True, tValue as it stands after the call is
        ' written to each selected object.
        If Not tVBHelper.ChooseFont(GetKernel(tObjet), tValue) Then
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
    ' Class:	CFontEditor
    ' Method:	GetPaintValueSupported
    ' Description: Indicates that the value can be painted.
    ' Parameters:	[in] context : the context of the object edited.
    ' Returns:	True.
    '*****************************************************************************
    Public Overrides Function GetPaintValueSupported(ByVal context As ITypeDescriptorContext) As Boolean
        Return True
    End Function

    '*****************************************************************************
    ' Class:	CFontEditor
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
                CType(tBrush, IDisposable).Dispose()
                tBrush = New SolidBrush(GetColor(objet))
            End If
        End If
        e.Graphics.FillRectangle(tBrush, e.Bounds)
        CType(tBrush, IDisposable).Dispose()
    End Sub
End Class
