' Edits a color property stored as "R, G, B" text in the property grid. It opens a modal color
' chooser through Util.ChooseColor and writes the chosen color back through the overridable
' SetValue, either to one object or to each object of a multiple selection. GetKernel and
' GetFormOwner return Nothing here, but EditValue calls undo and modification methods on the
' kernel after writing, so a derived editor must supply it. PaintValue draws the current color as
' a swatch beside the value.
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.ComponentModel.Design
Imports System.Windows.Forms.Design
Imports System.Drawing
Imports LMHypKernelWrp9
Imports System.Windows.Forms
Imports Microsoft.VisualBasic
Imports System

Public Class CColorEditor
    Inherits UITypeEditor

    Public Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle

        Return UITypeEditorEditStyle.Modal

    End Function

    Public Overridable Function GetKernel(ByVal objet As Object) As Object
        Return Nothing
    End Function

    Public Overridable Function GetFormOwner(ByVal objet As Object) As Form
        Return Nothing
    End Function


    Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object
        Dim util As Util
        Dim r As Integer
        Dim g As Integer
        Dim b As Integer
        Dim res As String
        Dim link As System.Array
        Dim items As System.Array
        Dim objet As Object
        Dim s() As String
        Dim newcolor As Color
        Dim i As Object

        ' With a multiple selection the grid passes an array of instances, and the first one
        ' supplies the kernel and owner form for the dialog.
        If TypeOf (context.Instance) Is System.Array Then
            link = context.Instance
            objet = link(0)

            If Not value Is Nothing Then
                res = value
            End If
        Else
            objet = context.Instance
            res = value
        End If

        r = 0
        g = 0
        b = 0
        ' Text "255, 128, 0" splits into "255", " 128" and " 0", which convert implicitly to 255,
        ' 128 and 0. With no text, black is the dialog's starting color.
        If Not res Is Nothing Then
            s = Split(res, ",")
            r = s(0)
            g = s(1)
            b = s(2)
        End If

        util = New Util()
        ' A False result means the dialog was dismissed, so the value is returned without writing
        ' anything or closing an undo mark.
        If util.ChooseColor(GetKernel(objet), GetFormOwner(objet), Color.FromArgb(r, g, b), newcolor) = False Then
            Return value
        End If

        r = newcolor.R
        g = newcolor.G
        b = newcolor.B
        ' The color is written back with a comma and a space, for example "12, 34, 56", a form the
        ' Split above and in PaintValue reads again.
        res = CStr(r) & ", " & CStr(g) & ", " & CStr(b)
        If TypeOf (context.Instance) Is System.Array Then
            items = context.Instance
            For i = 0 To items.Length - 1
                SetValue(items(i), res)
            Next
        Else
            SetValue(objet, res)
        End If

        GetKernel(objet).UndoPropertyMarkEnd(True)
        GetKernel(objet).ForceEventObjectModified()
        Return value
    End Function

    Public Overrides Function GetPaintValueSupported(ByVal context As ITypeDescriptorContext) As Boolean
        GetPaintValueSupported = True
    End Function

    Public Overrides Sub PaintValue(ByVal e As System.Drawing.Design.PaintValueEventArgs)
        Dim r As Integer
        Dim g As Integer
        Dim b As Integer
        Dim s() As String
        Dim theBrush As Object
        r = 255
        g = 255
        b = 255

        ' An empty or missing value leaves the swatch unpainted.
        If Not e.Value Is Nothing Then
            If e.Value <> "" Then
                s = Split(CStr(e.Value), ",")
                r = s(0)
                g = s(1)
                b = s(2)
                theBrush = New SolidBrush(Color.FromArgb(r, g, b))
                e.Graphics.FillRectangle(theBrush, e.Bounds)
                CType(theBrush, SolidBrush).Dispose()
            End If
        End If

    End Sub


    ''' <summary>
    ''' Does nothing here; a derived editor decides how the string reaches each object. EditValue
    ''' returns the unchanged value, so changes are made only through this call.
    ''' </summary>
    Public Overridable Sub SetValue(ByVal objet As Object, ByVal str As String)
    End Sub

End Class
