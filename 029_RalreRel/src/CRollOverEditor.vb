' Edits which objects an object's rollover shows, by reading and rewriting the script functions
' named after the object plus "_OnMouseEnter" and "_OnMouseLeave". Instances may be
' ClassBasePropertiesObject or CLink, alone or in a multiple selection, and a CLink adds its
' branch name to the function names. The dialog is filled from the current OnMouseEnter function
' only for a single selection. On OK, the checked objects are written into both functions of every
' selected instance inside one undo script.
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.ComponentModel.Design
Imports System.Windows.Forms.Design
Imports LMHypKernelWrp9
Imports LMScriptParserPrj9

Public Class CRollOverEditor
    Inherits UITypeEditor
	
	Public Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
		
		Return UITypeEditorEditStyle.DropDown
		
	End Function
	
	Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object
		
		Dim Objet As Object = ""
		Dim edServ As IWindowsFormsEditorService = provider.GetService (GetType(IWindowsFormsEditorService))
		Dim obj As ClassBasePropertiesObject
		Dim fct As Object
		Dim fcts() As String
		Dim f As UCRollOver
		Dim ar As System.Array
		Dim firstLink As CLink
		Dim instanceLink As CLink
		Dim i As Object
		Dim jkeys As System.Array
		Dim itemLink As CLink
		Dim selLink As CLink

		' The first instance of a selection supplies the kernel, script parser and property grid
		' used for the dialog.
		If TypeOf (context.Instance) Is System.Array Then
			ar = context.Instance
			If TypeOf (ar(0)) Is ClassBasePropertiesObject Then
				obj = ar(0)
			Else
				firstLink = ar(0)
				obj = firstLink.m_netobject
				Objet = "_" & firstLink.GetBranchName
			End If
		Else
			If TypeOf (context.Instance) Is ClassBasePropertiesObject Then
				obj = context.Instance
			Else
				instanceLink = context.Instance
				obj = instanceLink.m_netobject
				Objet = "_" & instanceLink.GetBranchName
			End If
		End If
		f = New UCRollOver(obj.m_kernel)
		' For object "Btn1" reached through branch "Left", this gives "Btn1_Left_OnMouseEnter".
		' Without a link, Objet stays empty and the name is "Btn1_OnMouseEnter".
		fct = obj.m_object.objectname + Objet + "_OnMouseEnter"
		' Several instances may hold different functions, so fcts stays Nothing and Init receives
		' no current list.
		If TypeOf (context.Instance) Is System.Array Then
		Else
			obj.m_scriptparser.GetRollOverObjectsInFunction(obj.m_kernel.LMScript, fct, fcts)
		End If
		f.Init(edServ, obj.m_kernel, fcts)
		
		Dim pos As PositionDlgInPropertygrid = New PositionDlgInPropertygrid()
		pos.Position(obj.m_propertygrid, f)
		edServ.ShowDialog(f)
		
		If (f.DialogResult = Windows.Forms.DialogResult.OK) Then
			fcts = Nothing
			' fcts is rebuilt from the checked items, growing by one slot per item. With nothing
			' checked it stays Nothing.
			For i = 0 To (f.lbRollOver.CheckedItemsCount() - 1)
				ReDim Preserve fcts(i)
				fcts(i) = f.lbRollOver.GetCheckedItem(i)
			Next i
			obj.m_kernel.PushUndoScript(True)
			obj.m_kernel.HideVisibleStateToObjects(fcts)
			If TypeOf (context.Instance) Is System.Array Then
				jkeys = context.Instance
                For i = 0 To jkeys.Length - 1
					If TypeOf (jkeys(i)) Is ClassBasePropertiesObject Then
						obj = jkeys(i)
						' Objet is reset because a previous CLink item may have left its branch
						' suffix in it.
						Objet = ""
					Else
						itemLink = jkeys(i)
						obj = itemLink.m_netobject
						Objet = "_" & itemLink.GetBranchName
					End If
					fct = obj.m_object.objectname + Objet + "_OnMouseEnter"
                    ' The same list goes into the enter function with -1 and into the leave
                    ' function with 0.
                    obj.m_scriptparser.SetRollOverObjectsInFunction(obj.m_kernel.LMScript, fct, fcts, -1, obj.m_kernel.LMScript)
                    fct = obj.m_object.objectname + Objet + "_OnMouseLeave"
					obj.m_scriptparser.SetRollOverObjectsInFunction(obj.m_kernel.LMScript, fct, fcts, 0, obj.m_kernel.LMScript)
					obj.m_kernel.HideVisibleStateToObjects(fcts)
				Next i
			Else
				If TypeOf (context.Instance) Is ClassBasePropertiesObject Then
					obj = context.Instance
				Else
					selLink = context.Instance
					obj = selLink.m_netobject
					Objet = "_" & selLink.GetBranchName
				End If
				fct = obj.m_object.objectname + Objet + "_OnMouseEnter"
                obj.m_scriptparser.SetRollOverObjectsInFunction(obj.m_kernel.LMScript, fct, fcts, -1, obj.m_kernel.LMScript)
                fct = obj.m_object.objectname + Objet + "_OnMouseLeave"
				obj.m_scriptparser.SetRollOverObjectsInFunction(obj.m_kernel.LMScript, fct, fcts, 0, obj.m_kernel.LMScript)
				obj.m_kernel.HideVisibleStateToObjects(fcts)
			End If
			obj.m_kernel.UndoPropertyMarkEnd(True)
			obj.m_kernel.ForceEventObjectModified()
		End If
		f.Dispose()
		Return value
	End Function
	
End Class
