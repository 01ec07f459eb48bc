Imports System.IO
Imports System.Data.SQLite
Imports Xunit
Imports EVLETIX
Imports EVLETIX.DataRec

''' <summary>
''' The recorder's engine through Project: connect to the device stand-in, read and scale, record
''' to SQLite with an alarm and a note, stop.
''' </summary>
Public Class EngineProjectTests

    ''' <summary>A project with an analog holding register (0..1000 → 0..100 with alarms), a coil and a formula.</summary>
    Friend Shared Function NuovoProgetto(ByVal porta As Integer) As DataRecorder
        ' Modbus TCP to the local port given, sampling and saving every 1 s. Each call gets a new
        ' download folder under the temp path, so recordings from different tests never share a
        ' database.
        Dim dr As New DataRecorder With {
            .Protocollo = Modbus.Protocollo.ModbusTCP, .IndirizzoIP = "127.0.0.1", .Porta = porta,
            .TempoCampionamento = 1, .TempoSalvataggio = 1, .NomeFileRec = "Prova",
            .CartellaDownload = Path.Combine(Path.GetTempPath(), "EngineTests_" & System.Guid.NewGuid.ToString("N"))}
        ' The channels below refer to data types by ID, so the DataType table gets a row for each
        ' of the three IDs they use.
        With dr.Tabelle
            .DataType.Rows.Add(Modbus.TipoDiDati.BOOL, "BOOL")
            .DataType.Rows.Add(Modbus.TipoDiDati.INT, "INT")
            .DataType.Rows.Add(Modbus.TipoDiDati.REAL, "REAL")
            ' Raw 0..1000 maps linearly to 0..100, so raw 500 reads 50 and 700 reads 70. The alarm
            ' bands are LL below 5, L below 10, H above 60 and HH above 80. Bit -1 is given for a
            ' whole-register channel.
            Dim a = .Channels.NewChannelsRow()
            a.Name = "Temperatura" : a.SlaveNumber = 1 : a.Address = 0 : a.Bit = -1
            a.IDRegisterType = Modbus.TipoVariabiliModbus.modbusOutputRegister : a.IDDataType = Modbus.TipoDiDati.INT
            a.ISIng = 0 : a.FSIng = 1000 : a.ISTec = 0 : a.FSTec = 100
            a.AlarmEnabled = True : a.LowLow = 5 : a.Low = 10 : a.High = 60 : a.HighHigh = 80
            .Channels.AddChannelsRow(a)
            ' The coil also sits at address 0. The tests write it with WriteSingleCoil and the
            ' register with WriteSingleRegister, so the two values stay apart.
            Dim d = .Channels.NewChannelsRow()
            d.Name = "Pompa" : d.SlaveNumber = 1 : d.Address = 0 : d.Bit = -1
            d.IDRegisterType = Modbus.TipoVariabiliModbus.modbusOutputCoil : d.IDDataType = Modbus.TipoDiDati.BOOL
            .Channels.AddChannelsRow(d)
            ' The formula channel has no slave or address; its value is computed from Temperatura,
            ' so it reads 100 when Temperatura reads 50.
            Dim f = .Channels.NewChannelsRow()
            f.Name = "Doppio" : f.ISFormula = True : f.Formula = "Temperatura*2" : f.IDDataType = Modbus.TipoDiDati.REAL
            .Channels.AddChannelsRow(f)
        End With
        Return dr
    End Function

    <Fact>
    Public Sub ConnectsReadsRecordsAnAlarmAndANoteAndStops()
        Using slave As New EngineSlave
            ' The register and coil are set before Connetti, so the values the test waits for are
            ' there from the first poll.
            slave.Master.WriteSingleRegister(1, 0, 500US)
            slave.Master.WriteSingleCoil(1, 0, True)
            ' Nothing is passed for the window, so the project runs without the main form.
            Dim prj As New Project(NuovoProgetto(slave.Port), Nothing)
            Dim temp As Channel = prj.Canali.GetChannelFromName("Temperatura")
            prj.Connetti()
            Try
                Assert.Equal(StatoEnum.Connesso, prj.Stato)
                ' Reads arrive on the engine's own schedule, so each check is retried through
                ' Ui.Pump rather than asserted once. Raw 500 scaled by 100/1000 gives 50.0.
                Assert.True(Ui.Pump(Function() temp.Valido AndAlso temp.ScaledValue = 50.0, 5))
                Assert.True(Ui.Pump(Function() CBool(prj.Canali.GetChannelFromName("Pompa").Value), 5))
                ' Doppio is 2 × 50 = 100.
                Assert.True(Ui.Pump(Function() prj.Canali.GetChannelFromName("Doppio").ScaledValue = 100.0, 5))
                ' The graph page plots TimePoints against each channel's DataPoints.
                Assert.True(Ui.Pump(Function() prj.TimePoints.Count > 0 AndAlso temp.DataPoints.Count = prj.TimePoints.Count AndAlso temp.DataPoints.Last() = 50.0F, 5))

                prj.StartRecording()
                Assert.True(prj.Recording)
                slave.Master.WriteSingleRegister(1, 0, 700US)
                ' Raw 700 gives 70. That is above High 60 but not above HighHigh 80, so the band
                ' is H, not HH.
                Assert.True(Ui.Pump(Function() temp.AlarmType = AlarmTypes.H, 5))
                prj.AddNota(DateTime.Now, "Nota di prova", "N1")
                Threading.Thread.Sleep(3500)
                prj.StopRecording()
            Finally
                ' Disconnetti runs even when an assert fails, so the connection closes before
                ' Using disposes the slave.
                prj.Disconnetti()
            End Try
            Assert.Equal(StatoEnum.Disconnesso, prj.Stato)

            ' The database is read only after recording has stopped and the project has
            ' disconnected.
            Using conn As New SQLiteConnection(FunzioniDB.GetConnectionString(prj.NomeFileDB))
                conn.Open()
                Dim canali As DataTable = FunzioniDB.Fill(conn, "SELECT * FROM [Channels]")
                Assert.Equal(3, canali.Rows.Count)
                ' SamplingTime comes from TempoCampionamento = 1.
                Assert.Equal(1, DirectCast(canali.Rows(0)("SamplingTime"), Integer))
                ' Rows follow the order the channels were added, so row 1 is Pompa, the coil.
                Assert.True(DirectCast(canali.Rows(1)("IsDigital"), Boolean))
                Dim dati As DataTable = FunzioniDB.Fill(conn, "SELECT * FROM [DataTable1] ORDER BY [TimeStamp]")
                Assert.True(dati.Rows.Count >= 2)
                ' The last saved row holds the scaled 70, not the raw 700.
                Assert.Equal(70.0, CDbl(dati.Rows(dati.Rows.Count - 1)("Temperatura")))
                Dim allarmi As DataTable = FunzioniDB.Fill(conn, "SELECT * FROM [Alarm]")
                Assert.Equal("Temperatura", allarmi.Rows(0)("Channel").ToString)
                Assert.Equal("H ON", allarmi.Rows(0)("Event").ToString)
                Dim n As DataTable = FunzioniDB.Fill(conn, "SELECT * FROM [Notes]")
                Assert.Equal("Nota di prova", n.Rows(0)("Description").ToString)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub SchedulerConnectsAndRecordsWhileTheDigitalInputIsOn()
        ' Settings go to a new temp folder, so Init does not read or write the user's own DR.ini.
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(Path.GetTempPath(), "DR.Tests", System.Guid.NewGuid.ToString("N")))
        modMainDR.Init()
        ' The scheduler's ticks reach the main window's thread, which starts the licence timer.
        Dim f As frmMain = modMainDR.FormMain
        ' Reading Handle makes WinForms create the window's handle now.
        Assert.NotEqual(IntPtr.Zero, f.Handle)
        Using slave As New EngineSlave
            Dim dr As DataRecorder = NuovoProgetto(slave.Port)
            ' The scheduler records while the digital channel Pompa is on, and reconnects whenever
            ' the project is disconnected.
            dr.IsScheduler = True
            dr.RecDIAbilitato = True
            dr.RecDIChannel = "Pompa"
            dr.ConnettiSeDisconnesso = True
            Dim prj As New Project(dr, f)
            Try
                prj.SchedulerStarted = True
                ' No Connetti is called: ConnettiSeDisconnesso makes the scheduler connect. The
                ' coil has not been written yet, so it does not record.
                Assert.True(Ui.Pump(Function() prj.Stato = StatoEnum.Connesso, 5))
                Assert.False(prj.Recording)
                ' Switching the coil on starts recording, and switching it off stops it, each
                ' within 5 s.
                slave.Master.WriteSingleCoil(1, 0, True)
                Assert.True(Ui.Pump(Function() prj.Recording, 5))
                slave.Master.WriteSingleCoil(1, 0, False)
                Assert.True(Ui.Pump(Function() Not prj.Recording, 5))
            Finally
                ' The scheduler is turned off before Disconnetti; with ConnettiSeDisconnesso set,
                ' it would otherwise connect again.
                prj.SchedulerStarted = False
                prj.Disconnetti()
                f.Dispose()
            End Try
        End Using
    End Sub

End Class
