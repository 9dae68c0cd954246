''' <summary>
''' Property-grid view of a map. The map takes no link and no mouse events (OBJGoogleMap.WantLink,
''' WantDefaultMouseEvents), so the grid keeps the base's link, tooltip, rollover and action fields
''' hidden and shows the base position, size and appearance fields; address, zoom and directions
''' are set in TabGoogleMap.
''' </summary>
Public Class GoogleMapPropertyClass
    Inherits RalreRel.ClassBasePropertiesObject

    Dim m_googlemap As OBJGoogleMap = Nothing

    Sub New(ByVal objet As LMHypKernelWrp9.CLMObject, ByVal manobjet As KernelManageObject.CLMManageObject)
        MyBase.SetObjectBase(objet)
        m_googlemap = CType(manobjet, OBJGoogleMap)
    End Sub
End Class
