Namespace My

    ''' <summary>
    ''' The TrendViewer's application: Startup runs modMain.Init, which builds the main form;
    ''' closing that form ends the program, and Shutdown closes the log.
    ''' </summary>
    Friend Class MyApp
        Inherits Microsoft.VisualBasic.ApplicationServices.WindowsFormsApplicationBase

        ''' <summary>
        ''' One process per launch is allowed, and the program ends once the main form closes, even
        ''' if other forms are still open.
        ''' </summary>
        Public Sub New()
            MyBase.New(Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = False
            Me.EnableVisualStyles = True
            Me.ShutdownStyle = Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        ''' <summary>
        ''' Startup is raised before this override runs, so FormMain is read only after modMain.Init
        ''' has built it.
        ''' </summary>
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = modMain.FormMain
        End Sub

        Private Sub MyApp_Startup(sender As Object, e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            modMain.Init()
        End Sub

        Private Sub MyApp_Shutdown(sender As Object, e As EventArgs) Handles Me.Shutdown
            ' The null check skips disposal when startup failed before the log existed.
            modMain.Logger?.Dispose()
        End Sub

        Private Sub MyApp_UnhandledException(sender As Object, e As ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
            ' The full exception text is logged before it goes to frmInviaException; without a
            ' log, only that form call runs.
            modMain.Logger?.WriteError(e.Exception.ToString)
            Finestre.frmInviaException.GetFormInviaException(e.Exception)
        End Sub
    End Class

End Namespace
