' Hooks the application's startup, shutdown and unhandled-exception events around one shared
' kernel object. Startup calls DllInit on that kernel and records the start time, and Shutdown
' calls DllExit and disposes it. When the command line contains /init, startup also builds a
' second, temporary kernel from resource strings and uses it to check the licence. It then cancels
' startup so no main form opens. Unhandled exceptions go to one of two dialogs, chosen by the
' exception message.
Option Explicit On
Option Strict On

Imports RalreRel.VBHelpers
Imports System.Resources

Namespace My

Partial Friend Class MyApplication

    ''' <summary>
    ''' Created together with the application object; Shutdown disposes it and then sets it to
    ''' Nothing.
    ''' </summary>
    Private m_globalkernel As New LMHypKernelWrp9.CLMKernel
    Public m_startTime As Date

    Private Sub MyApplication_Shutdown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shutdown
        m_globalkernel.DllExit()
        m_globalkernel.Dispose()
        m_globalkernel = Nothing
    End Sub

    Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
        m_globalkernel.DllInit()
        m_startTime = Now
        ' Contains on the argument collection compares whole strings case-sensitively, so "/INIT"
        ' or "/init:x" skips this path.
        If (e.CommandLine.Contains("/init")) Then
            Dim isTrial As Boolean
            Dim kernel As LMHypKernelWrp9.CLMKernel
            Dim license As LMHypAppWRP9.CLMLicence
            Dim stringsResman As New ResourceManager("DrareVex.strings", Me.GetType().Assembly)
            Dim verResman As ResourceManager
            Dim isPRO6 As Boolean
            ' ToUpper makes the file-name check case-insensitive; the result chooses which
            ' resource set supplies the app name, GUID and registry base key.
            isPRO6 = System.Windows.Forms.Application.ExecutablePath.ToUpper.EndsWith("PRO6.EXE")
            If (isPRO6) Then
                If (m_globalkernel.isjQueryMobileVersion()) Then
                    verResman = New ResourceManager("DrareVex.mobilecreator", Me.GetType().Assembly)
                Else
                    verResman = New ResourceManager("DrareVex.webcreatorpro", Me.GetType().Assembly)
                End If
            Else
                verResman = New ResourceManager("DrareVex.webcreator", Me.GetType().Assembly)
            End If
            isTrial = False

            isTrial = True

            kernel = New LMHypKernelWrp9.CLMKernel
            ' CType(True, Integer) yields -1 in Visual Basic, so the trial flag reaches Initialise
            ' as -1.
            Call kernel.Initialise(Nothing, verResman.GetString("RES_APPREGBASEKEY"), stringsResman.GetString("RES_ENVIRONMENT"), stringsResman.GetString("RES_CDROM"), System.Windows.Forms.Application.ExecutablePath, verResman.GetString("RES_APPNAME"), verResman.GetString("RES_COMNAME"), verResman.GetString("RES_WRPNAME"), stringsResman.GetString("RES_HELPFILE"), eLMLANGID.LMLANGID_ENGLISH, CType(isTrial, Integer))
            If (isPRO6) Then
                If (m_globalkernel.isjQueryMobileVersion()) Then
                    ' In the mobile case the activation data goes to the shared kernel, not the
                    ' temporary one, and RES_REGKEY is read for en-US rather than the current UI
                    ' culture.
                    m_globalkernel.SetActivationData(System.Windows.Forms.Application.ExecutablePath, verResman.GetString("RES_APPNAME"), verResman.GetString("RES_APPGUID"), stringsResman.GetString("RES_REGKEY", New System.Globalization.CultureInfo("en-US")))
                Else
                    kernel.SetActivationData(System.Windows.Forms.Application.ExecutablePath, verResman.GetString("RES_APPNAME"), verResman.GetString("RES_APPGUID"), stringsResman.GetString("RES_REGKEY"))
                End If
            Else
                kernel.SetActivationData(System.Windows.Forms.Application.ExecutablePath, verResman.GetString("RES_APPNAME"), verResman.GetString("RES_APPGUID"), stringsResman.GetString("RES_REGKEY"))
            End If

            license = GetLicence(kernel)
            ' The result of IsValid is discarded.
            Call license.IsValid(Nothing)

            kernel.Dispose()
            kernel = Nothing

            license.Dispose()
            license = Nothing

            ' Cancelling startup ends the application once the licence check is done.
            e.Cancel = True
        End If
    End Sub

    Private Sub MyApplication_UnhandledException(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
        ' Or evaluates both Contains calls; the match is on lower-cased message text.
        If (e.Exception.Message.ToLower.Contains("system.core") Or e.Exception.Message.ToLower.Contains("system.ent")) Then
            Dim frm As New FormRequiresDotnet()
            frm.ShowDialog()
            e.ExitApplication = True
        Else
            Dim frm As New FormUnhandledException(e.Exception)
            ' Cancel keeps the application running; any other result leaves ExitApplication at its
            ' incoming value.
            If (frm.ShowDialog() = Windows.Forms.DialogResult.Cancel) Then
                e.ExitApplication = False
            End If
        End If
    End Sub

End Class
End Namespace
