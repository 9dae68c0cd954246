Imports System.Runtime.CompilerServices
Imports LitJson

''' <summary>
''' JsonData.InitArray as the form code calls it on a new JsonData: makes it an empty JSON array,
''' so it saves as [] even before anything is added.
''' </summary>
Public Module JsonDataExtensions

    <Extension()>
    Public Sub InitArray(ByVal data As JsonData)
        data.SetJsonType(JsonType.Array)
    End Sub

End Module
