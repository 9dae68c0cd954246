''' <summary>
''' A project as the upload dialog's transfer log reads it: the kernel of the open project, taken
''' late-bound. The log casts the hosting's project (an LMHypAppWRP9.CLMProject) to this type.
''' </summary>
Public Class SyraRia
    Private ReadOnly m_project As LMHypAppWRP9.CLMProject

    Public Sub New(ByVal project As LMHypAppWRP9.CLMProject)
        m_project = project
    End Sub

    Public Sub GetKernel(ByRef kernel As Object)
        Dim k As LMHypKernelWrp9.CLMKernel = Nothing
        m_project.GetKernel(k)
        kernel = k
    End Sub

    Public Shared Narrowing Operator CType(ByVal project As LMHypAppWRP9.CLMProject) As SyraRia
        Return New SyraRia(project)
    End Operator
End Class
