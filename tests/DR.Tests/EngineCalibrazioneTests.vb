Imports System.IO
Imports System.Reflection
Imports Xunit
Imports EVLETIX
Imports EVLETIX.DataRec

''' <summary>
''' A calibration run on live values through frmCalibration: each point stores the average of the
''' channel's readings against the reference typed in, and OK writes the fitted M and Q.
''' </summary>
Public Class EngineCalibrazioneTests

    Private Shared Function membro(ByVal o As Object, ByVal nome As String) As Object
        Return o.GetType().GetProperty(nome, BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(o)
    End Function

    ''' <summary>Raw register values (tenths of the scaled value) and the references typed for them.</summary>
    Private Shared Function calibra(ByVal grezzi() As UShort, ByVal riferimenti() As Integer) As DataRecDS.ChannelsRow
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(Path.GetTempPath(), "DR.Tests", System.Guid.NewGuid.ToString("N")))
        modMainDR.Init()
        Using slave As New EngineSlave
            Dim dr As DataRecorder = EngineProjectTests.NuovoProgetto(slave.Port)
            dr.DurataCalibrazione = 1
            Dim cal As DataRecDS.CalibRow = dr.Tabelle.Calib.AddCalibRow("Cal", grezzi.Length)
            Dim cc As DataRecDS.ChannelCalibRow = dr.Tabelle.ChannelCalib.NewChannelCalibRow()
            cc.ChannelsRow = dr.Tabelle.Channels.FindChannelByName("Temperatura")
            cc.CalibRow = cal
            cc.Ordine = 0
            dr.Tabelle.ChannelCalib.AddChannelCalibRow(cc)
            Dim prj As New Project(dr, Nothing)
            Dim temp As Channel = prj.Canali.GetChannelFromName("Temperatura")
            prj.Connetti()
            Dim f As Form = CType(Activator.CreateInstance(GetType(Project).Assembly.GetType("EVLETIX.frmCalibration"), prj, cal), Form)
            Try
                f.Show()
                Dim top As ctlCalibTop = CType(membro(f, "ctlCalibTop"), ctlCalibTop)
                Dim bottom As ctlCalibBottom = CType(membro(f, "ctlCalibBottom"), ctlCalibBottom)
                For i As Integer = 0 To grezzi.Length - 1
                    slave.Master.WriteSingleRegister(1, 0, grezzi(i))
                    Assert.True(Ui.Pump(Function() temp.Valido AndAlso temp.RowValue = grezzi(i) / 10.0, 5))
                    ' one more tick of the form's 1 s timer, so the one-sample average holds the new reading
                    Dim t As DateTime = DateTime.Now.AddSeconds(1.5)
                    Assert.True(Ui.Pump(Function() DateTime.Now > t, 3))
                    CType(membro(top.CtlCalibIntestazioni(i), "txtValore"), TextBox).Text = riferimenti(i).ToString
                    Assert.True(Ui.Pump(Function() bottom.Buttons(i).Enabled, 5))
                    bottom.Buttons(i).PerformClick()
                Next
                Dim ok As Button = CType(membro(f, "cmdOK"), Button)
                Assert.True(Ui.Pump(Function() ok.Enabled, 3))
                ok.PerformClick()
            Finally
                f.Dispose()
                prj.Disconnetti()
                ' OK segna modificato il progetto della finestra principale: chiusa senza la domanda.
                modMainDR.FormMain.Modificato = False
                modMainDR.FormMain.Dispose()
            End Try
            Return temp.ChannelRow
        End Using
    End Function

    <Fact>
    Public Sub TwoPointsGiveTheLineThroughBoth()
        Dim r As DataRecDS.ChannelsRow = calibra({200US, 800US}, {21, 82})
        Assert.Equal(61.0 / 60.0, r.CalibM, 6)
        Assert.Equal(21.0 - 20.0 * 61.0 / 60.0, r.CalibQ, 6)
        Assert.False(r.IsDataCalibrazioneNull)
    End Sub

    <Fact>
    Public Sub FivePointsFitAfterTheLastPoint()
        Dim r As DataRecDS.ChannelsRow = calibra({100US, 200US, 300US, 400US, 500US}, {12, 22, 32, 42, 52})
        Assert.Equal(1.0, r.CalibM, 6)
        Assert.Equal(2.0, r.CalibQ, 6)
    End Sub

End Class
