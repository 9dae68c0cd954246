' Opens a dialog to edit the event actions of one object, or of one branch of a link, from the
' property grid. Multiple selections and a missing context get no edit button. The dialog is
' filled with the object's event names and descriptions, and its changes are saved inside an undo
' script only when confirmed with OK.
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.ComponentModel.Design
Imports System.Windows.Forms.Design
Imports LMHypKernelWrp9

Public Class CEventActionEditor
    Inherits UITypeEditor
	
	Public Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
		
        If context Is Nothing Then
            Return UITypeEditorEditStyle.None
        End If
        'type des propriétés Events
        If (Not TypeOf (context.Instance) Is System.Array) Then
            Return UITypeEditorEditStyle.DropDown
        Else
            Return UITypeEditorEditStyle.None
        End If
		
	End Function
	
	Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object
		
		Dim Objet As Object = ""
		Dim o As CLMObject
		Dim EventsName() As String
		Dim EventsDescription() As String
		Dim obj As ClassBasePropertiesObject
		Dim pos As PositionDlgInPropertygrid
		Dim edServ As IWindowsFormsEditorService = provider.GetService (GetType(IWindowsFormsEditorService))
        Dim fct As UCEventAction
        Dim link As CLink
		
		' A ClassBasePropertiesObject stands for the object itself and leaves Objet empty.
		' Otherwise the instance is a CLink, and "_" plus its branch name becomes the suffix
		' passed to the dialog.
		If TypeOf (context.Instance) Is ClassBasePropertiesObject Then
			obj = context.Instance
			o = obj.m_object
			o.GetEventsName(EventsName)
			o.GetEventsDescription(EventsDescription)
		Else
			link = context.Instance
			o = link.Objet
			obj = link.m_netobject
			Objet = "_" & link.GetBranchName
            link.GetEventsName(EventsName)
            link.GetEventsDescription(EventsDescription)
		End If
		
		fct = New UCEventAction(obj.m_kernel)
		fct.Init(edServ, o, Objet, EventsName, EventsDescription)
		
		pos = New PositionDlgInPropertygrid()
		pos.Position(obj.m_propertygrid, fct)
		
		edServ.ShowDialog(fct)
		
		If fct.DialogResult = Windows.Forms.DialogResult.OK Then
            ' The undo script is pushed before SaveToObject and closed after it, so the saved
            ' changes fall between the two marks; a modified event is then raised.
            obj.m_kernel.PushUndoScript(True)
            fct.SaveToObject()
            obj.m_kernel.UndoPropertyMarkEnd(True)
            obj.m_kernel.ForceEventObjectModified()
        End If
        fct.Dispose()
		
		' The value is returned unchanged because the dialog writes its changes directly to the
		' object.
		Return value
	End Function
	
End Class
