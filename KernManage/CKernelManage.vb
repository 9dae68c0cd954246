''' <summary>
''' Finds the plug-in OBJ (KernelManageObject.CLMManageObject) that the engine keeps for a page
''' object. Objects of the engine's own types (page, text, group...) have none: the answer is Nothing.
''' </summary>
Public Class CKernelManage
    Public Function GetManageObjectFromName(ByVal kernel As LMHypKernelWrp9.CLMKernel, ByVal name As String) As KernelManageObject.CLMManageObject
        If kernel Is Nothing OrElse String.IsNullOrEmpty(name) Then Return Nothing
        Return TryCast(kernel.GetManagedObject(name), KernelManageObject.CLMManageObject)
    End Function
End Class
