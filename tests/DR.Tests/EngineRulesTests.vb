Imports Xunit
Imports EVLETIX
Imports EVLETIX.DataRec

''' <summary>
''' Rules the recorder's jobs rest on: scaling and calibration, alarms and their delayed outputs,
''' the sampling and saving ticks.
''' </summary>
Public Class EngineRulesTests

    ''' <summary>
    ''' The project is never connected in these tests, so the port is only filled in; values reach
    ''' the channels through leggi.
    ''' </summary>
    Private Shared Function progetto() As Project
        Return New Project(EngineProjectTests.NuovoProgetto(5020), Nothing)
    End Function

    ''' <summary>
    ''' leggi stands in for a device read: it sets the value, stamps it now and marks it valid, and
    ''' that is what the getters and alarm checks work from.
    ''' </summary>
    Private Shared Sub leggi(ByVal c As Channel, ByVal valore As Object)
        c.Value = valore
        c.TimeStamp = DateTime.Now
        c.Valido = True
    End Sub

    <Fact>
    Public Sub ScalingMapsTheEngineeringRangeAndCalibrationCorrectsIt()
        Dim c As Channel = progetto().Canali.GetChannelFromName("Temperatura")
        ' Raw 250 gives 25.0. With M = 2 and Q = 1 the scaled value becomes 2 × 25 + 1 = 51, while
        ' RowValue keeps the uncalibrated 25.
        leggi(c, CShort(250))
        Assert.Equal(25.0, c.ScaledValue, 6)
        c.ChannelRow.CalibM = 2
        c.ChannelRow.CalibQ = 1
        Assert.Equal(51.0, c.ScaledValue, 6)
        Assert.Equal(25.0, c.RowValue, 6)
    End Sub

    <Fact>
    Public Sub AnalogAlarmsReportEachBandChangeOnce()
        Dim c As Channel = progetto().Canali.GetChannelFromName("Temperatura")
        Dim eventi As New List(Of String)
        ' Scaled: 50 is no alarm, 70 is H ON, and 70 again gives no event. 90 is HH ON, 70 is HH
        ' OFF and 50 is H OFF. 8 is below Low, giving L ON, and 2 is below LowLow, giving LL ON.
        For Each v As Short In {500, 700, 700, 900, 700, 500, 80, 20}
            leggi(c, v)
            ' Split on quotes, piece 5 is the third quoted value in the INSERT, which is the event
            ' text.
            If c.AlarmWrite Then eventi.Add(c.AlarmQuery.Split("'"c)(5))
        Next
        Assert.Equal({"H ON", "HH ON", "HH OFF", "H OFF", "L ON", "LL ON"}, eventi)
        Assert.Contains("INSERT INTO [Alarm] VALUES ('", c.AlarmQuery)
    End Sub

    <Fact>
    Public Sub AlarmOutputSwitchesAfterItsDelay()
        Dim prj As Project = progetto()
        Dim c As Channel = prj.Canali.GetChannelFromName("Temperatura")
        Dim pompa As Channel = prj.Canali.GetChannelFromName("Pompa")
        With c.ChannelRow
            .OutputEnable = True : .OutputChannel = "Pompa" : .OutputDelay = 1 : .OutputAlarmType = AlarmTypes.H
        End With
        leggi(pompa, False)
        leggi(c, CShort(700))
        ' The alarm sets the value the output should take at once. Scrivi turns true only after
        ' OutputDelay of 1 s, which Pump allows 3 s for.
        Assert.True(c.AlarmWrite)
        Assert.Equal(True, pompa.ValoreDaScrivere)
        Assert.False(pompa.Scrivi)
        Assert.True(Ui.Pump(Function() pompa.Scrivi, 3))
    End Sub

    <Fact>
    Public Sub FirstTickOnlyStartsThenEverySampleAndEveryOtherOneSaves()
        ' Per the test name, the first tick only starts the timer. Every later tick samples, and
        ' every second one also saves, giving Saving on ticks 3 and 5 of the first five.
        Dim t As New SamplingTimer(1, 2)
        Dim ticks As New List(Of SampleEventArgs)
        AddHandler t.Sample, Sub(s, e)
                                 SyncLock ticks
                                     ticks.Add(e)
                                 End SyncLock
                             End Sub
        t.Start()
        Assert.True(Ui.Pump(Function() ticks.Count >= 5, 10))
        t.Stop()
        Assert.Equal({False, True, True, True, True}, ticks.Take(5).Select(Function(e) e.Sampling))
        Assert.Equal({False, False, True, False, True}, ticks.Take(5).Select(Function(e) e.Saving))
    End Sub

End Class
