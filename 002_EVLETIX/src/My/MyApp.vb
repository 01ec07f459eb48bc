' Configures the Visual Basic application framework: multiple instances are allowed, visual styles
' are on, My settings are not saved on exit, and the process ends when the main form closes. At
' startup Init runs, a splash screen is built from a resource image, and the main form is taken
' from modMainDR.FormMain. Unhandled exceptions are logged and passed to the exception form, and
' the logger is disposed at shutdown.
Imports Landador
Imports EVLETIX.Finestre

Namespace My


    Friend Class MyApp
        Inherits Microsoft.VisualBasic.ApplicationServices.WindowsFormsApplicationBase

        Public Sub New()
            MyBase.New(Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = False
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = False
            Me.ShutdownStyle = Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        Protected Overrides Function OnInitialize(commandLineArgs As System.Collections.ObjectModel.ReadOnlyCollection(Of String)) As Boolean
            Return MyBase.OnInitialize(commandLineArgs)
        End Function

        '   Dime nel codice viene inizializato il form di Spash

        <System.Diagnostics.DebuggerStepThrough()>
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = modMainDR.FormMain
        End Sub

        Protected Overrides Sub OnCreateSplashScreen()
            Dim f As New Landador.Finestre.frmSplash(EVLETIX.Risorse.AppRes.Splash, New Size(600, 400))
            MyBase.SplashScreen = f
        End Sub

        Private Sub MyApp_Shutdown(sender As Object, e As EventArgs) Handles Me.Shutdown
            ' Logger may be Nothing, so the null-conditional call skips disposal instead of
            ' throwing.
            Logger?.Dispose()
        End Sub

        Private Sub MyApp_Startup(sender As Object, e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            Init()
        End Sub

        Private Sub MyApp_UnhandledException(sender As Object, e As ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
            ' The error is logged before the form is shown, so its text is recorded even if the
            ' form itself fails.
            Logger?.WriteError(e.Exception.ToString)
            EVLETIX.Finestre.frmInviaException.GetFormInviaException(e.Exception)
        End Sub

        Private Sub MyApp_NetworkAvailabilityChanged(sender As Object, e As Microsoft.VisualBasic.Devices.NetworkAvailableEventArgs) Handles Me.NetworkAvailabilityChanged

        End Sub

        Private Sub MyApp_StartupNextInstance(sender As Object, e As ApplicationServices.StartupNextInstanceEventArgs) Handles Me.StartupNextInstance

        End Sub
    End Class


End Namespace
