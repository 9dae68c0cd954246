' Provides a property-grid editor for palette colours stored as "R, G, B" strings. EditValue
' parses the current string, opens the colour chooser with a kernel and owner form supplied by
' overridable hooks, and writes the chosen colour back through SetValue. PaintValue draws the
' swatch and, when a transparency is set, its number. In the base class the hooks return Nothing
' and SetValue does nothing, and PaletteColorEditor fills them in from the CPaletteColor being
' edited.
Imports System
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Drawing
Imports LMHypKernelWrp9
Imports LMHypAppWRP9
Imports KernelManageObject
Public Class CPaletteColorEditor
    Inherits UITypeEditor
    Public Overrides Function GetEditStyle( _
        ByVal context As ITypeDescriptorContext _
        ) As UITypeEditorEditStyle
        ' Modal makes the grid show an ellipsis button that calls EditValue.
        Return UITypeEditorEditStyle.Modal
    End Function
    Public Overridable Function GetKernel(ByVal objet As Object) As CLMKernel
        Return Nothing
    End Function
    Public Overridable Function GetFormOwner(ByVal objet As Object) As Form
        Return Nothing
    End Function

    Public Overrides Function EditValue( _
        ByVal context As ITypeDescriptorContext, _
        ByVal provider As IServiceProvider, _
        ByVal value As Object _
        ) As Object
        Dim lRed As Integer
        Dim lGreen As Integer
        Dim lBlue As Integer
        Dim c As System.Drawing.Color
        Dim ColorStr As String
        Dim objet As Object
        Dim pp As CPaletteColor
        ' Handles two cases: editing a palette, where value is the CPaletteColor itself, or
        ' editing a CPaletteColor, where value is its string property. In both cases objet ends up
        ' as the CPaletteColor.
        If TypeOf (context.Instance) Is CPalette Then
            pp = CType(value, CPaletteColor)
            objet = value
            ColorStr = pp.ColorStr
        ElseIf TypeOf (context.Instance) Is CPaletteColor Then
            objet = context.Instance
            ColorStr = CType(value, String)
        End If
        lRed = 0
        lGreen = 0
        lBlue = 0
        ' A missing or empty string starts the chooser at black. Otherwise "255, 128, 0" splits
        ' into "255", " 128" and " 0", and each part converts to an integer.
        If Not ColorStr Is Nothing AndAlso Not ColorStr = "" Then
            Dim arr() As String
            arr = Split(ColorStr, ",")
            lRed = CType(arr(0), Integer)
            lGreen = CType(arr(1), Integer)
            lBlue = CType(arr(2), Integer)
        End If
        Dim u As New Util()
        Dim b As Boolean = u.ChooseColor( _
            GetKernel(objet), GetFormOwner(objet), _
            Color.FromArgb(lRed, lGreen, lBlue), _
            c)
        ' When the chooser is cancelled, the original value is returned untouched.
        If Not b Then
            Return value
        End If
        lRed = c.R
        lGreen = c.G
        lBlue = c.B
        ' The string is rebuilt with a comma and a space, for example 255, 128, 0.
        ColorStr = CStr(lRed) & ", " & CStr(lGreen) & ", " & CStr(lBlue)
        Dim IC As CPaletteColor
        If TypeOf (context.Instance) Is CPalette Then
            IC = CType(value, CPaletteColor)
            objet = value
            SetValue(objet, ColorStr)
        ElseIf TypeOf (context.Instance) Is CPaletteColor Then
            objet = context.Instance
            SetValue(objet, ColorStr)
        End If
        ' value is returned as received, and the new colour reaches the object only through
        ' SetValue.
        Return value
    End Function
    Public Overrides Function GetPaintValueSupported( _
        ByVal context As ITypeDescriptorContext _
        ) As Boolean
        Return True
    End Function
    ''' <summary>
    ''' Fills the swatch only when a colour string is present. If Transparence is nonzero, its
    ''' number is drawn centred in the inverted colour, so 200, 100, 0 gives text in 55, 155, 255.
    ''' </summary>
    Public Overrides Sub PaintValue(ByVal e As PaintValueEventArgs)
        Dim lRed As Integer
        Dim lGreen As Integer
        Dim lBlue As Integer
        Dim ColorStr As String
        lRed = 255
        lGreen = 255
        lBlue = 255
        Dim lPerc As Integer = 0
        If TypeOf e.Value Is CPaletteColor Then
            Dim ip As CPaletteColor = CType(e.Value, CPaletteColor)
            ColorStr = ip.ColorStr
            lPerc = ip.Transparence
        Else
            ColorStr = CType(e.Value, String)
        End If
        If Not ColorStr Is Nothing AndAlso Not ColorStr = "" Then
            Dim arr() As String
            arr = Split(ColorStr, ",")
            lRed = CType(arr(0), Integer)
            lGreen = CType(arr(1), Integer)
            lBlue = CType(arr(2), Integer)

            Dim b As Brush = New SolidBrush(Color.FromArgb( _
              lRed, lGreen, lBlue))
            e.Graphics.FillRectangle( _
              b, _
              e.Bounds _
              )
            b.Dispose()
            If lPerc Then
                Dim sPerc As String = lPerc
                lRed = 255 - lRed
                lGreen = 255 - lGreen
                lBlue = 255 - lBlue
                b = New SolidBrush(Color.FromArgb(lRed, lGreen, lBlue))
                Dim ft As New Font(Control.DefaultFont.FontFamily, 7, FontStyle.Regular, GraphicsUnit.Point)
                Dim sf As SizeF = e.Graphics.MeasureString( _
                    sPerc, _
                    ft, _
                    New SizeF(e.Bounds.Width, e.Bounds.Height), _
                    StringFormat.GenericDefault, _
                    Len(sPerc), _
                    1 _
                   )
                e.Graphics.DrawString(sPerc, ft, b, e.Bounds.X + (e.Bounds.Width - sf.Width) / 2 + 1, _
                e.Bounds.Y + (e.Bounds.Height - sf.Height) / 2)
                b.Dispose()
                ft.Dispose()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Hook for subclasses to store the new colour string; it does nothing here.
    ''' </summary>
    Public Overridable Sub SetValue(ByVal objet As Object, ByVal str As String)
    End Sub

End Class
''' <summary>
''' Implements the hooks by treating the edited object as a CPaletteColor: its kernel, its property
''' grid's parent form as the dialog owner, and its ColorStr as the place the new string is stored.
''' </summary>
Public Class PaletteColorEditor
    Inherits CPaletteColorEditor
    Public Overrides Function GetKernel(ByVal objet As Object) As CLMKernel
        Dim oc As CPaletteColor = CType(objet, CPaletteColor)
        Return oc.m_kernel
    End Function
    Public Overrides Function GetFormOwner(ByVal objet As Object) As Form
        Dim oc As CPaletteColor = CType(objet, CPaletteColor)
        Return oc.m_propertygrid.ParentForm
    End Function
    Public Overrides Sub SetValue(ByVal objet As Object, ByVal str As String)
        Dim oc As CPaletteColor = CType(objet, CPaletteColor)
        oc.ColorStr = str

    End Sub
End Class
