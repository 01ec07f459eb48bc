Imports System.IO

''' <summary>The hand on the programs' windows that both programs' tests use.</summary>
Module Ui

    ''' <summary>Pumps the UI thread until the condition holds (at most the seconds given).</summary>
    Public Function Pump(cond As Func(Of Boolean), Optional seconds As Integer = 30) As Boolean
        Dim sw = Stopwatch.StartNew()
        Do Until cond() OrElse sw.Elapsed.TotalSeconds > seconds
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Return cond()
    End Function

    ''' <summary>The title and texts of a message box (Mono keeps them in private fields).</summary>
    Public Function Texts(d As Form) As String
        Return d.GetType().GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
            Where(Function(fi) fi.FieldType Is GetType(String)).Select(Function(fi) CStr(fi.GetValue(d))).Aggregate(d.Text, Function(a, b) a & "|" & b)
    End Function

    ''' <summary>Runs the action on the next modal window the program shows.</summary>
    Public Sub Modal(action As Action(Of Form))
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               Dim d = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.Visible AndAlso x.Modal)
                               If d Is Nothing Then Return
                               t.Stop()
                               action(d)
                           End Sub
        t.Start()
    End Sub

    ''' <summary>
    ''' Raises an exception on the UI thread (a window whose first paint fails, so the message loop hands it
    ''' to the program's My.MyApp given) and returns the text of the report the program shows (Nothing if
    ''' none showed). The handler MyApp added is removed after, or it would stay for the rest of the run.
    ''' </summary>
    Public Function ReportOfAUiThreadException(app As ApplicationServices.WindowsFormsApplicationBase, message As String) As String
        Dim shown As String = Nothing
        Modal(Sub(d)
                  shown = d.Controls.Find("txtError", True)(0).Text
                  d.Close()
              End Sub)
        Using host As New Form With {.ShowInTaskbar = False}
            Dim failed As Boolean
            AddHandler host.Paint, Sub()
                                       If failed Then Return
                                       failed = True
                                       Throw New ApplicationException(message)
                                   End Sub
            host.Show()
            host.Invalidate()
            Pump(Function() shown IsNot Nothing)
        End Using
        Dim h = [Delegate].CreateDelegate(GetType(ApplicationServices.UnhandledExceptionEventHandler), app, "MyApp_UnhandledException")
        app.GetType().GetEvent("UnhandledException").RemoveEventHandler(app, h)
        Return shown
    End Function

    ''' <summary>
    ''' Runs the action with a viewer on the PATH (in folder) that records what it is asked to open, and returns
    ''' that file.
    ''' </summary>
    Public Function Viewer(folder As String, action As Action) As String
        Dim bin = Path.Combine(folder, "viewer")
        Directory.CreateDirectory(bin)
        Dim log = Path.Combine(bin, "opened.txt")
        File.Delete(log)
        File.WriteAllText(Path.Combine(bin, "xdg-open"), "#!/bin/sh" & vbLf & "printf '%s' ""$1"" > '" & log & "'" & vbLf)
        Process.Start("chmod", "+x """ & Path.Combine(bin, "xdg-open") & """").WaitForExit()
        Dim path0 = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", bin & ":" & path0)
        Try
            action()
            Dim sw = Stopwatch.StartNew()
            Do Until File.Exists(log) OrElse sw.Elapsed.TotalSeconds > 10
                Threading.Thread.Sleep(50)
            Loop
            Threading.Thread.Sleep(100)
            Return If(File.Exists(log), File.ReadAllText(log), Nothing)
        Finally
            Environment.SetEnvironmentVariable("PATH", path0)
        End Try
    End Function

End Module
