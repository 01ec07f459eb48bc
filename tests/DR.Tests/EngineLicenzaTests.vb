Imports System.IO
Imports Xunit
Imports EVLETIX

''' <summary>
''' The licence timer of the main window: with no dongle, a connection and a recording stop when it
''' ticks, and a recording the scheduler starts again runs under the timer restarted, which stops it too.
''' </summary>
Public Class EngineLicenzaTests

    <Fact>
    Public Sub LicenceTimerStopsAnUnlicensedConnectionAndTheSchedulersRecording()
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(Path.GetTempPath(), "DR.Tests", System.Guid.NewGuid.ToString("N")))
        modMainDR.Init()
        Dim f As frmMain = modMainDR.FormMain
        ' The scheduler's timer hands its ticks to the window's thread through the window's handle.
        Assert.NotEqual(IntPtr.Zero, f.Handle)
        f.TimerLicenza.Interval = 1000
        Using slave As New EngineSlave
            Dim dr As DataRec.DataRecorder = DataRec.DataRecorder.Restore(ProgettoTests.CopiaEsempio())
            dr.Porta = slave.Port
            modMainDR.Progetto = New Project(dr, f)
            Dim prj As Project = modMainDR.Progetto
            Try
                ' Connetti e registra, come msOnlinePlay: il timer parte con la connessione.
                prj.Connetti()
                f.TimerLicenza.Start()
                prj.StartRecording()
                Assert.True(prj.Recording)
                Assert.True(Ui.Pump(Function() prj.Stato = StatoEnum.Disconnesso, 10))
                Assert.False(prj.Recording)

                ' Lo schedulatore riconnette e registra finché l'ingresso digitale è attivo.
                slave.Master.WriteSingleCoil(1, 0, True)
                dr.IsScheduler = True
                dr.RecDIAbilitato = True
                dr.RecDIChannel = "Pompa"
                dr.ConnettiSeDisconnesso = True
                prj.SchedulerStarted = True
                For volta As Integer = 1 To 2
                    Assert.True(Ui.Pump(Function() prj.Recording, 10))
                    Assert.True(Ui.Pump(Function() prj.Stato = StatoEnum.Disconnesso, 10))
                    Assert.False(prj.Recording)
                Next
            Finally
                prj.SchedulerStarted = False
                prj.Disconnetti()
                modMainDR.Progetto = Nothing
                f.Dispose()
            End Try
        End Using
    End Sub

End Class
