' Opens the branch editing dialog for a kernel branch that arrives as a COM object. Execute casts
' the object to CLMBranch and gets its kernel. It passes both to the form's branch tab before
' showing it modally, and returns True only when the dialog closes with OK.
Imports System.Runtime.InteropServices

<Microsoft.VisualBasic.ComClass("064EF4F5-7C62-4E6E-80A5-AA5F8B7A651F", "3A04332C-50E0-460B-A236-B5133B7C22A1", "C4ED0E51-E4E2-4035-941B-23A58F841AA5")> _
Public Class ComBranch
    Public Const ClassId As String = "064EF4F5-7C62-4E6E-80A5-AA5F8B7A651F"
    Public Const InterfaceId As String = "3A04332C-50E0-460B-A236-B5133B7C22A1"
    Public Const EventsId As String = "C4ED0E51-E4E2-4035-941B-23A58F841AA5"

    Public Function Execute(ByRef branchparam As Object, ByVal lang As String) As Boolean

        Dim branch As LMHypKernelWrp9.CLMBranch
        ' DirectCast throws InvalidCastException if the object is not a CLMBranch.
        branch = DirectCast(branchparam, LMHypKernelWrp9.CLMBranch)

        Dim myForm As FormBranch
        Dim ker As LMHypKernelWrp9.CLMKernel
        ker = Nothing
        branch.GetKernel(ker)
        myForm = New FormBranch(lang, ker)

        myForm.LmTabBranch1.SetKernel(ker)
        myForm.LmTabBranch1.SetBranch(branch)

        Execute = False
        If (myForm.ShowDialog = Windows.Forms.DialogResult.OK) Then
            Execute = True
        End If
        myForm.Dispose()
        myForm = Nothing
    End Function

End Class
