''' <summary>
''' The listview in the property grid: the base object's properties less those the listview does
''' not offer: no link, tooltip, rollover or action (WantLink 0, actions tab hidden), and of the
''' position only the display (SetTabPosition); its height follows the snapshot.
''' </summary>
Public Class jQListviewPropertyClass
    Inherits RalreRel.ClassBasePropertiesObject

    Public m_jQListview As OBJjQListview = Nothing

    Sub New(ByVal objet As LMHypKernelWrp9.CLMObject, ByVal manobjet As KernelManageObject.CLMManageObject)
        MyBase.SetObjectBase(objet)
        m_jQListview = CType(manobjet, OBJjQListview)
    End Sub

    Public Overrides Function getExcludedProperties() As List(Of String)
        Dim listExclude As List(Of String) = MyBase.getExcludedProperties()
        listExclude.AddRange({"Link", "ToolTip", "RollOver", "Event_Action", "Floating", "Width", "Height", "IsChildsAlign",
                              "Margin_Left", "Margin_Top", "Margin_Right", "Margin_Bottom",
                              "Padding_Left", "Padding_Top", "Padding_Right", "Padding_Bottom"})
        Return listExclude
    End Function
End Class
