' Provides a property-grid drop-down editor for a text position stored as an integer code, one of
' nine top/centre/bottom and left/centre/right anchors. EditValue shows a position control next to
' the property grid and writes the chosen code as a string to each selected object through
' SetValue. It then closes the undo step on the kernel of the last object written. PaintValue
' translates the stored code into an image index and draws that image in the grid cell.
Imports System.Drawing
Imports System.Windows.Forms.Design
Imports System.ComponentModel
Imports System.Drawing.Design
Imports LMUtilRes9

Public Class CPositionEditor
    Inherits UITypeEditor



    ''' <summary>
    ''' The codes do not follow reading order: centre-centre is 0, centre-left 1, top-centre 2, and
    ''' so on. PaintValue maps them to image indices.
    ''' </summary>
    Const POS_TOP_LEFT As Integer = 5
    Const POS_TOP_CENTER As Integer = 2
    Const POS_TOP_RIGHT As Integer = 6
    Const POS_CENTER_RIGHT As Integer = 3
    Const POS_CENTER_CENTER As Integer = 0
    Const POS_CENTER_LEFT As Integer = 1
    Const POS_BOTTOM_LEFT As Integer = 7
    Const POS_BOTTOM_CENTER As Integer = 4
    Const POS_BOTTOM_RIGTH As Integer = 8
    Public Overridable Sub SetValue(ByVal objet As Object, ByVal str As String)

    End Sub

    Public Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
        Return UITypeEditorEditStyle.DropDown
    End Function

    Public Overridable Function GetKernel(ByVal objet As Object) As Object
        Return Nothing
    End Function

    Public Overridable Function GetPropertygrid(ByVal objet As Object) As PropertyGrid
        Return Nothing
    End Function

    Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object
        Dim obj As Object
        If TypeOf context.Instance Is Array Then
            Dim arr As Array = context.Instance
            obj = arr(0)
        Else
            obj = context.Instance
        End If

        Dim s As IWindowsFormsEditorService = provider.GetService(GetType(IWindowsFormsEditorService))

        Dim dlg As New UCPositionEditor()
        ' A missing value is treated as code 0, centre-centre. On cancel, that replaced value is
        ' also what gets returned.
        If value Is Nothing Then
            value = 0
        End If
        dlg.TextPos.Position = value
        dlg.m_service = s
        Dim propDlg As New PositionDlgInPropertygrid()
        propDlg.Position(GetPropertygrid(obj), dlg)
        s.ShowDialog(dlg)

        If dlg.DialogResult <> DialogResult.OK Then
            Return value
        End If

        If TypeOf context.Instance Is Array Then
            Dim arr As Array = context.Instance
            For i As Integer = 0 To arr.Length - 1
                ' obj is reassigned on each pass, so after the loop the kernel below is taken from
                ' the last selected object.
                obj = arr(i)
                SetValue(obj, CStr(dlg.TextPos.Position))
            Next
        Else
            SetValue(obj, CStr(dlg.TextPos.Position))
        End If

        Dim k As LMHypKernelWrp9.CLMKernel = GetKernel(obj)
        ' Because the kernel is checked for Nothing, the values are still set when a subclass
        ' supplies no kernel.
        If k IsNot Nothing Then
            k.UndoPropertyMarkEnd(True)
            k.ForceEventObjectModified()
        End If

        ' The incoming value is returned; the new position reaches the objects only through
        ' SetValue.
        Return value
    End Function


    Public Overrides Function GetPaintValueSupported(ByVal context As ITypeDescriptorContext) As Boolean
        Return True
    End Function

    Public Overrides Sub PaintValue(ByVal e As PaintValueEventArgs)
        Dim positionCode As Object

        If e.Value Is Nothing Then
            positionCode = 0
        Else
            positionCode = e.Value
        End If

        Dim varPosition As Object
        ' Each code maps to an odd image index in reading order, from 1 for top-left to 17 for
        ' bottom-right; for example code 3, centre-right, gives 11.
        If positionCode = POS_TOP_LEFT Then
            varPosition = 1
        ElseIf positionCode = POS_TOP_CENTER Then
            varPosition = 3
        ElseIf positionCode = POS_TOP_RIGHT Then
            varPosition = 5
        ElseIf positionCode = POS_CENTER_LEFT Then
            varPosition = 7
        ElseIf positionCode = POS_CENTER_CENTER Then
            varPosition = 9
        ElseIf positionCode = POS_CENTER_RIGHT Then
            varPosition = 11
        ElseIf positionCode = POS_BOTTOM_LEFT Then
            varPosition = 13
        ElseIf positionCode = POS_BOTTOM_CENTER Then
            varPosition = 15
        ElseIf positionCode = POS_BOTTOM_RIGTH Then
            varPosition = 17
        End If

        ' A new LMTextPos is created on every paint only to reach its image list.
        Dim tColorPosition As New LMUtilRes9.LMTextPos

        e.Graphics.DrawImage(tColorPosition.propImageList.Images(varPosition), e.Bounds)

    End Sub

End Class
