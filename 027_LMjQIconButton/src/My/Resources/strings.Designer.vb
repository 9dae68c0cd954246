Option Explicit On
Option Strict On

Namespace My.Resources
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Partial Public Module strings
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '<summary>
        '  Returns the cached ResourceManager instance used by this class.
        '</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("LMjQIconButton.strings", GetType(strings).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '<summary>
        '  Overrides the current thread's CurrentUICulture property for all
        '  resource lookups using this strongly typed resource class.
        '</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Public ReadOnly Property EVENT_BUTTON_ON_CLICK_COMMENT() As String
            Get
                Return ResourceManager.GetString("EVENT_BUTTON_ON_CLICK_COMMENT", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property EVENT_BUTTON_ON_CLICK_NAME() As String
            Get
                Return ResourceManager.GetString("EVENT_BUTTON_ON_CLICK_NAME", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property PRESETNAME() As String
            Get
                Return ResourceManager.GetString("PRESETNAME", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property RES_ABRVNAME() As String
            Get
                Return ResourceManager.GetString("RES_ABRVNAME", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
