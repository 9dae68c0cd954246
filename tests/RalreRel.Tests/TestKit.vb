Imports System.ComponentModel

''' <summary>What the tests share: a kernel with one text object, the grid's context (dialogs are answered by FormKit).</summary>
Public Module TestKit
    Public Function KernelWithObject(ByRef obj As CLMObject, Optional ByVal mobile As Boolean = False) As CLMKernel
        Dim k As New CLMKernel()
        k.Initialise(Nothing, "RalreRelTests", "", "", "", "", "", "", "", 0, If(mobile, 1, 0))
        k.GetObjectFromName(k.AddObjectNoDlgDim0("LMTXT"), obj)
        Return k
    End Function

    ''' <summary>A link of the object, as the page's link rows show it.</summary>
    Public Function LinkOf(ByVal k As CLMKernel, ByVal obj As CLMObject, ByVal linkTo As String) As CLink
        Dim b As CLMBranch
        obj.GetBranch(0, b)
        b.LinkTo = linkTo
        Dim lk As New CLink()
        lk.Kernel = k
        lk.Objet = obj
        lk.branch = b
        Return lk
    End Function
End Module

''' <summary>The property grid's context of an edit: the edited instance (an object or an array of them).</summary>
Public Class GridContext
    Implements ITypeDescriptorContext
    Private ReadOnly m_instance As Object
    Public Sub New(ByVal instance As Object)
        m_instance = instance
    End Sub
    Public ReadOnly Property Instance As Object Implements ITypeDescriptorContext.Instance
        Get
            Return m_instance
        End Get
    End Property
    Public ReadOnly Property Container As IContainer Implements ITypeDescriptorContext.Container
        Get
            Return Nothing
        End Get
    End Property
    Public ReadOnly Property PropertyDescriptor As PropertyDescriptor Implements ITypeDescriptorContext.PropertyDescriptor
        Get
            Return Nothing
        End Get
    End Property
    Public Sub OnComponentChanged() Implements ITypeDescriptorContext.OnComponentChanged
    End Sub
    Public Function OnComponentChanging() As Boolean Implements ITypeDescriptorContext.OnComponentChanging
        Return True
    End Function
    Public Function GetService(ByVal serviceType As Type) As Object Implements IServiceProvider.GetService
        Return Nothing
    End Function
End Class
