Option Explicit On
Option Strict On

Imports RalreRel.VBHelpers
Imports System.Resources

Namespace My
    Partial Friend Class MyApplication

<Global.System.Diagnostics.DebuggerStepThroughAttribute(), Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
Public Sub New()
    MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
    Me.IsSingleInstance = false
    Me.EnableVisualStyles = true
    Me.SaveMySettingsOnExit = true
    Me.ShutDownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
End Sub

<Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
Protected Overrides Sub OnCreateMainForm()
    Me.MainForm = My.Forms.FormApp
End Sub
End Class
End Namespace
