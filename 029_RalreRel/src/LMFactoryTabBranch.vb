''' <summary>
''' Chooses the tab variant from the kernel: LMTabjQBranch when isjQueryMobileVersion returns True,
''' otherwise LMTabWCBranch.
''' </summary>
Public Class LMFactoryTabBranch
    Public Sub New()
        'nop
    End Sub

    Public Function CreateLMTabBranch(ByVal kernel As LMHypKernelWrp9.CLMKernel) As LMTabBranch
        If kernel.isjQueryMobileVersion() Then
            Return New LMTabjQBranch
        End If

        Return New LMTabWCBranch
    End Function
End Class
