Option Strict On
Option Explicit On


<System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0")>  _
Friend Class strings
	
	Private Shared resourceMan As Global.System.Resources.ResourceManager
	
	Private Shared resourceCulture As Global.System.Globalization.CultureInfo
	
	<Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
	Friend Sub New()
		MyBase.New
	End Sub
	
	'''<summary>
	'''  返回此类使用的缓存的 ResourceManager 实例。
	'''</summary>
	<Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
	Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
		Get
			If Object.ReferenceEquals(resourceMan, Nothing) Then
				Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("LMjQIconButton.strings", GetType(strings).Assembly)
				resourceMan = temp
			End If
			Return resourceMan
		End Get
	End Property
	
	'''<summary>
	'''  使用此强类型资源类，为所有资源查找
	'''  重写当前线程的 CurrentUICulture 属性。
	'''</summary>
	<Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
	Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
		Get
			Return resourceCulture
		End Get
		Set
			resourceCulture = value
		End Set
	End Property
	
	'''<summary>
	'''  查找 System.Drawing.Bitmap 类型的本地化资源。
	'''</summary>
	Friend Shared ReadOnly Property ImageDraw() As System.Drawing.Bitmap
		Get
			Dim obj As Object = ResourceManager.GetObject("ImageDraw", resourceCulture)
			Return CType(obj,System.Drawing.Bitmap)
		End Get
	End Property
	
	'''<summary>
	'''  查找 System.Drawing.Bitmap 类型的本地化资源。
	'''</summary>
	Friend Shared ReadOnly Property ImageThumbnail() As System.Drawing.Bitmap
		Get
			Dim obj As Object = ResourceManager.GetObject("ImageThumbnail", resourceCulture)
			Return CType(obj,System.Drawing.Bitmap)
		End Get
	End Property
	
	'''<summary>
	'''  查找类似 jquery.iconbutton.js 的本地化字符串。
	'''</summary>
	Friend Shared ReadOnly Property RES_ABRVNAME() As String
		Get
			Return ResourceManager.GetString("RES_ABRVNAME", resourceCulture)
		End Get
	End Property
	
	'''<summary>
	'''  查找类似 自动(auto) 的本地化字符串。
	'''</summary>
	Friend Shared ReadOnly Property RES_AUTO() As String
		Get
			Return ResourceManager.GetString("RES_AUTO", resourceCulture)
		End Get
	End Property
	
	'''<summary>
	'''  查找类似 大图标(big) 的本地化字符串。
	'''</summary>
	Friend Shared ReadOnly Property RES_BIG() As String
		Get
			Return ResourceManager.GetString("RES_BIG", resourceCulture)
		End Get
	End Property
	
	'''<summary>
	'''  查找类似 自定义(custom) 的本地化字符串。
	'''</summary>
	Friend Shared ReadOnly Property RES_CUSTOM() As String
		Get
			Return ResourceManager.GetString("RES_CUSTOM", resourceCulture)
		End Get
	End Property
	
	'''<summary>
	'''  查找类似 图标内文字(inside-bottom) 的本地化字符串。
	'''</summary>
	Friend Shared ReadOnly Property RES_INSIDE_BOTTOM() As String
		Get
			Return ResourceManager.GetString("RES_INSIDE_BOTTOM", resourceCulture)
		End Get
	End Property
	
	'''<summary>
	'''  查找类似 图标内文字(inside-top) 的本地化字符串。
	'''</summary>
	Friend Shared ReadOnly Property RES_INSIDE_TOP() As String
		Get
			Return ResourceManager.GetString("RES_INSIDE_TOP", resourceCulture)
		End Get
	End Property
	
	'''<summary>
	'''  查找类似 无文字(no-text) 的本地化字符串。
	'''</summary>
	Friend Shared ReadOnly Property RES_NO_TEXT() As String
		Get
			Return ResourceManager.GetString("RES_NO_TEXT", resourceCulture)
		End Get
	End Property
	
	'''<summary>
	'''  查找类似 普通(normal) 的本地化字符串。
	'''</summary>
	Friend Shared ReadOnly Property RES_NORMAL() As String
		Get
			Return ResourceManager.GetString("RES_NORMAL", resourceCulture)
		End Get
	End Property
	
	'''<summary>
	'''  查找类似 按钮下方(outside-bottom) 的本地化字符串。
	'''</summary>
	Friend Shared ReadOnly Property RES_OUTSIDE_BOTTOM() As String
		Get
			Return ResourceManager.GetString("RES_OUTSIDE_BOTTOM", resourceCulture)
		End Get
	End Property
	
	'''<summary>
	'''  查找类似 按钮上方(outside-top) 的本地化字符串。
	'''</summary>
	Friend Shared ReadOnly Property RES_OUTSIDE_TOP() As String
		Get
			Return ResourceManager.GetString("RES_OUTSIDE_TOP", resourceCulture)
		End Get
	End Property
	
	'''<summary>
	'''  查找类似 小图标(small) 的本地化字符串。
	'''</summary>
	Friend Shared ReadOnly Property RES_SMALL() As String
		Get
			Return ResourceManager.GetString("RES_SMALL", resourceCulture)
		End Get
	End Property
	
	'''<summary>
	'''  查找类似 超大图标(very-big) 的本地化字符串。
	'''</summary>
	Friend Shared ReadOnly Property RES_VERY_BIG() As String
		Get
			Return ResourceManager.GetString("RES_VERY_BIG", resourceCulture)
		End Get
	End Property
	
	'''<summary>
	'''  查找类似 特小图标(very-small) 的本地化字符串。
	'''</summary>
	Friend Shared ReadOnly Property RES_VERY_SMALL() As String
		Get
			Return ResourceManager.GetString("RES_VERY_SMALL", resourceCulture)
		End Get
	End Property
End Class
