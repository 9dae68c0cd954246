''' <summary>
''' Base user control for branch property tabs that holds a branch and a kernel. SetBranch stores
''' the branch and then calls the overridable FillControls, which is empty here, so subclasses fill
''' their controls from m_branch.
''' </summary>
Public Class LMTabBranch
    Inherits UserControl

    Protected m_branch As LMHypKernelWrp9.CLMBranch
    Protected m_kernel As LMHypKernelWrp9.CLMKernel

    Public Sub New()
        MyBase.New()
    End Sub

    Public Enum TARGETS
        SELF = 0
        PARENT = 1
        TOP = 2
        BLANK = 3
        NAMED = 4
        IFRAME = 5
    End Enum

    Public Sub SetBranch(ByVal newBranch As LMHypKernelWrp9.CLMBranch)
        m_branch = newBranch
        FillControls()
    End Sub

    Public Sub SetKernel(ByVal newKernel As LMHypKernelWrp9.CLMKernel)
        m_kernel = newKernel
    End Sub

    Public Overridable Sub FillControls()

    End Sub
End Class
