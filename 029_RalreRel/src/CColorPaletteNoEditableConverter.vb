' Shows a color-palette string property as text through VBHelpers.ConvertColorName and offers no
' list of standard values in the grid. Conversions to any type other than String fall back to
' StringConverter.
Imports System.ComponentModel
Imports System.Globalization


Public Class CColorPaletteNoEditableConverter
    Inherits StringConverter

    Public Overrides Function GetStandardValuesSupported(ByVal context As ITypeDescriptorContext) As Boolean
        Return False
    End Function

    Public Overrides Function GetStandardValuesExclusive(ByVal context As ITypeDescriptorContext) As Boolean
        Return True
    End Function

    Public Overrides Function ConvertTo(ByVal context As ITypeDescriptorContext, ByVal culture As CultureInfo, ByVal value As Object, ByVal destinationType As Type) As Object
        If destinationType Is GetType(System.String) Then
            Return VBHelpers.ConvertColorName(value)
        End If
        Return MyBase.ConvertTo(context, culture, value, destinationType)
    End Function

End Class
