' Exposes one COM entry point that opens the branch text dialog modally and reports the outcome as
' a number. Arguments arrive untyped through COM and are cast to CLMTxt, CLMTxtBranch and
' CLMBranch before the form is built.
Imports RalreRel
Imports LMHypTxtWRP9
Imports LMHypKernelWrp9

<Microsoft.VisualBasic.ComClass("90230127-3F01-4C2B-A8A7-0CFB1464D1B6", "D99E2FE4-FE3E-42DD-B9F4-2F338460FCD1", "53AC023F-AB26-49A6-B63C-65509A6DC2CF")> Public Class ComTxtBranch
#Region "COM GUIDs"
    Public Const ClassId As String = "90230127-3F01-4C2B-A8A7-0CFB1464D1B6"
    Public Const InterfaceId As String = "D99E2FE4-FE3E-42DD-B9F4-2F338460FCD1"
    Public Const EventsId As String = "53AC023F-AB26-49A6-B63C-65509A6DC2CF"
#End Region

    Public Sub New()
        MyBase.New()
    End Sub

#Region "Inicio Clase"

    Public Function ModifyDialog(ByRef txtparam As Object, ByRef txtbranchparam As Object, ByRef branchparam As Object, ByVal curname As String, ByVal lang As String) As Long
#Region "Traduccion"
        ' "cht-TW" is swapped for "zh-TW" because the form builds a CultureInfo from this string.
        If lang = "cht-TW" Then
            lang = "zh-TW"
        End If
#End Region
        Dim UndForm As New FormTxtBranch(CType(txtparam, CLMTxt), CType(txtbranchparam, CLMTxtBranch), curname, CType(branchparam, CLMBranch), lang), Res As Long
        ' Stays -1 unless the dialog returns OK; then 1 if the form set m_IsDoingSometing, else 0.
        Res = -1
        If UndForm.ShowDialog() = DialogResult.OK Then

            If UndForm.m_IsDoingSometing Then
                Res = 1
            Else
                Res = 0
            End If
        End If
        UndForm.Dispose()
        UndForm = Nothing

        Return Res

    End Function
#End Region
End Class
