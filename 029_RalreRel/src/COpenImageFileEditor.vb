' Lets the property grid pick an image file through ClassOpenFile and stores its path on one
' selected object, or on each object of a multiple selection, through the overridable SetValue.
' GetKernel and GetClassBasePropertiesObject return Nothing here. EditValue dereferences both, so
' a derived editor must override them.
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.ComponentModel.Design
Imports System.Windows.Forms.Design
Imports LMHypKernelWrp9

Public Class COpenImageFileEditor
    Inherits UITypeEditor

    Public Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle

        Return UITypeEditorEditStyle.Modal

    End Function

    Public Overridable Function GetKernel(ByVal objet As Object) As Object
        Return Nothing
    End Function

    Public Overridable Function GetClassBasePropertiesObject(ByVal objet As Object) As ClassBasePropertiesObject
        Return Nothing
    End Function


    Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object
        Dim obj As ClassOpenFile
        Dim res As String
        Dim link As System.Array
        Dim items As System.Array
        Dim objet As Object
        Dim i As Object

        If TypeOf (context.Instance) Is System.Array Then
            link = context.Instance
            objet = link(0)
        Else
            objet = context.Instance
        End If

        obj = New ClassOpenFile()
        obj.m_kernel = GetKernel(objet)

        res = ""
        ' The first selected instance supplies the property grid the file dialog is placed
        ' against.
        res = obj.GetImageFile(GetClassBasePropertiesObject(objet).m_propertygrid, "", True)

        ' An empty string means no file was picked, so nothing is written and no undo mark is
        ' closed.
        If res = "" Then
            Return value
        End If

        If TypeOf (context.Instance) Is System.Array Then
            items = context.Instance
            For i = 0 To items.Length - 1
                SetValue(items(i), res)
            Next
        Else
            SetValue(objet, res)
        End If

        ' After writing, the kernel closes the undo mark and raises a modified event. The returned
        ' value is unchanged because writing happened through SetValue.
        GetKernel(objet).UndoPropertyMarkEnd(True)
        GetKernel(objet).ForceEventObjectModified()
        Return value
    End Function

    Public Overridable Sub SetValue(ByVal objet As Object, ByVal str As String)
    End Sub
End Class
