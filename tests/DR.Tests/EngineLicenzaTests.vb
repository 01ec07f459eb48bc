Imports System.IO
Imports System.Reflection
Imports Xunit
Imports EVLETIX

''' <summary>
''' The licence timer of the main window: with no dongle, a project not in demo mode is stopped and
''' disconnected when it ticks; a demo project keeps running.
''' </summary>
Public Class EngineLicenzaTests

    <Fact>
    Public Sub LicenceTimerStopsAnUnlicensedProjectUnlessInDemoMode()
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(Path.GetTempPath(), "DR.Tests", System.Guid.NewGuid.ToString("N")))
        modMainDR.Init()
        Dim f As frmMain = modMainDR.FormMain
        Dim tick As MethodInfo = GetType(frmMain).GetMethod("TimerLicenza_Tick", BindingFlags.NonPublic Or BindingFlags.Instance)
        Using slave As New EngineSlave
            For Each demo As Boolean In {True, False}
                Dim dr As DataRec.DataRecorder = DataRec.DataRecorder.Restore(ProgettoTests.CopiaEsempio())
                dr.Porta = slave.Port
                dr.DemoMode = demo
                modMainDR.Progetto = New Project(dr, f)
                Dim prj As Project = modMainDR.Progetto
                prj.Connetti()
                prj.StartRecording()
                Assert.True(prj.Recording)
                tick.Invoke(f, {f, EventArgs.Empty})
                Assert.Equal(demo, prj.Recording)
                Assert.Equal(If(demo, StatoEnum.Connesso, StatoEnum.Disconnesso), prj.Stato)
                prj.Disconnetti()
            Next
        End Using
        modMainDR.Progetto = Nothing
        f.Dispose()
    End Sub

End Class
