Imports System.IO
Imports Xunit

''' <summary>
''' The jobs of a trend tab: view options, time navigation, cursor and the tab's exports.
''' </summary>
Public Class TrendTabTests

    ''' <summary>
    ''' Each test builds a fresh recording with TV.MakeDb, opens it in the shared main window and
    ''' works on a newly added trend tab. Tab chains those steps, Pen assigns a channel to a pen row
    ''' of the tab's grid, and Y reads back the values the chart drew. All tests share one main
    ''' form, so every tab comes from TV.NewTab, which first removes tabs left by earlier tests.
    ''' Expected numbers follow from MakeDb's data: 360 rows 10 s apart, T1 = 20 + i/10, P1 = 5 + (i
    ''' Mod 7), D1 switching every 30 rows.
    ''' </summary>
    Private Shared Function Tab(nome As String, Optional start As Date = Nothing) As EVLETIX.TrendControl
        Dim f = TV.Main()
        TV.Open(f, TV.MakeDb(nome, start:=start))
        Return TV.NewTab(f)
    End Function

    Private Shared Sub Pen(tc As EVLETIX.TrendControl, row As Integer, canale As String)
        ' A pen row is added only when the grid is too short, so an existing row at that index is
        ' reused.
        If tc.grdPenne.Rows.Count <= row Then tc.btnAddPen.PerformClick()
        tc.grdPenne.Row = row
        ' Clearing the selection first makes the next assignment a real change, so the channel is
        ' applied even when the combo already showed it.
        tc.cmbCanale.SelectedIndex = -1
        tc.cmbCanale.SelectedIndex = tc.cmbCanale.FindStringExact(canale)
    End Sub

    Private Shared Function Y(tc As EVLETIX.TrendControl, i As Integer) As Double()
        ' Values of series i in the first chart group, copied out as Double so they can be
        ' compared with Assert.Equal.
        Return CType(tc.Chart.ChartGroups(0).ChartData.SeriesList(i).Y.CopyDataOut(GetType(Double)), Double())
    End Function

    <Fact>
    Public Sub HistogramShowsTheHourlyMaximumOrMinimum()
        Dim tc = Tab("histogram")
        Pen(tc, 1, "T1")
        tc.rbIstogramma.Checked = True
        Assert.Equal(C1.Win.C1Chart.Chart2DTypeEnum.Bar, tc.Chart.ChartGroups(0).ChartType)
        ' The recording spans T0 to T0 + 3590 s, one hour, so there is one bar: T1's maximum is 20
        ' + 359/10 = 55.9 and its minimum, at row 0, is 20.0.
        Assert.Equal({55.9}, Y(tc, 0))
        tc.rbMin.Checked = True
        Assert.Equal({20.0}, Y(tc, 0))
    End Sub

    <Fact>
    Public Sub DigitalChannelsAreDrawnAsStepsInLanes()
        Dim tc = Tab("digital")
        tc.rbDigital.Checked = True
        ' D1 is the only channel MakeDb marks as digital, so the digital view lists just it.
        Assert.Equal({"D1"}, tc.bsChannels.Cast(Of EVLETIX.Channel).Select(Function(c) c.Name).ToArray)
        Pen(tc, 1, "D1")
        Assert.Equal(C1.Win.C1Chart.Chart2DTypeEnum.Step, tc.Chart.ChartGroups(0).ChartType)
        Dim v = Y(tc, 0)
        ' Rows 0-29 are OFF, 30-59 ON...: drawn at 0.2 (OFF) and 1.2 (ON) in the first lane.
        Assert.Equal(0.2, v(0), 6)
        Assert.Equal(1.2, v(30), 6)
    End Sub

    <Fact>
    Public Sub APenIsDeletedWithItsSeries()
        Dim tc = Tab("delete")
        Pen(tc, 1, "T1")
        Pen(tc, 2, "P1")
        tc.grdPenne.Row = 1
        tc.miCancella.PerformClick()
        Assert.Equal({"P1"}, tc.PenneSelezionate.ToArray)
        Assert.Equal(1, tc.Chart.ChartGroups(0).ChartData.SeriesList.Count)
        ' The remaining series is P1, whose row 0 value is 5 + (0 Mod 7) = 5.
        Assert.Equal(5, Y(tc, 0)(0), 6)
    End Sub

    <Fact>
    Public Sub AFixedSpanMovesForwardBackAndIsRestored()
        Dim tc = Tab("span")
        Pen(tc, 1, "T1")
        tc.cmbIntervallo.SelectedValue = 600
        Assert.Equal(TV.T0, tc.DateStart)
        Assert.Equal(TV.T0.AddMinutes(10), tc.DateEnd)
        ' A 600 s window at 10 s steps, with both ends included, covers rows 0 to 60: 61 points.
        Assert.Equal(61, Y(tc, 0).Length)
        tc.btnAvanti.PerformClick()
        ' Forward moves a quarter of the 600 s span (150 s), fast forward half of it (300 s), and
        ' back a quarter again.
        Assert.Equal(TV.T0.AddSeconds(150), tc.DateStart)
        tc.btnAvantiVeloce.PerformClick()
        Assert.Equal(TV.T0.AddSeconds(450), tc.DateStart)
        tc.btnIndietro.PerformClick()
        Assert.Equal(TV.T0.AddSeconds(300), tc.DateStart)
        ' Restore goes back to the first record; the fixed span is kept, the free one shows all.
        tc.btnRipristina.PerformClick()
        Assert.Equal(TV.T0, tc.DateStart)
        Assert.Equal(TV.T0.AddMinutes(10), tc.DateEnd)
        tc.cmbIntervallo.SelectedIndex = 0
        tc.btnRipristina.PerformClick()
        Assert.Equal(TV.T0.AddSeconds(3590), tc.DateEnd)
    End Sub

    <Fact>
    Public Sub TheCursorShowsTheValueOfEachPenAndBoundsTheWindow()
        Dim tc = Tab("cursor")
        Pen(tc, 1, "T1")
        Dim p = CType(tc.grdPenne.Rows(1).DataSource, EVLETIX.Penna)
        Dim marker = tc.Chart.ChartArea.AxisX.ValueLabels(0)
        marker.DateTimeValue = TV.T0.AddSeconds(1000)
        ' The value shown is the first point after the cursor: row 101.
        Assert.Equal(30.1, p.CursorValue, 6)
        tc.btnOraDx.PerformClick()
        ' The first step right stays at row 101; the second reaches row 102, whose value is 20 +
        ' 102/10 = 30.2.
        Assert.Equal(30.1, p.CursorValue, 6)
        tc.btnOraDx.PerformClick()
        Assert.Equal(30.2, p.CursorValue, 6)
        tc.btnToDataIniziale.PerformClick()
        ' The new start is T0 + 1010 s, the timestamp of row 101.
        Assert.Equal(TV.T0.AddSeconds(1010), tc.DateStart)
    End Sub

    <Fact>
    Public Sub ADragAsTallAsTheChartsOffsetOnScreenZooms()
        Dim tc = Tab("zoom")
        Pen(tc, 1, "T1")
        ' Placing the form at x = 100 pushes the chart's horizontal screen offset past 50 px.
        tc.FindForm().Location = New Point(100, 0)
        Application.DoEvents()
        ' The drag is as wide and tall as the chart's offset on the screen (over 50 px each way).
        Dim o = tc.Chart.PointToScreen(Point.Empty)
        Assert.True(o.X > 50 AndAlso o.Y > 50)
        Dim start = tc.Chart.PointToScreen(tc.Chart.ChartArea.PlotArea.Location + New Size(100, 10))
        ' OnMouseDown and OnMouseUp are protected members of Control, so they are found by
        ' reflection and invoked directly; the event args carry no position, which the test
        ' supplies through Cursor.Position.
        Dim mouse = GetType(Control).GetMethods(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Cursor.Position = start
        mouse.Single(Function(m) m.Name = "OnMouseDown").Invoke(tc.Chart, {New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
        Cursor.Position = start + New Size(o)
        mouse.Single(Function(m) m.Name = "OnMouseUp").Invoke(tc.Chart, {New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
        Assert.True(tc.DateStart > TV.T0)
        Assert.True(tc.DateEnd < TV.T0.AddSeconds(3590))
    End Sub

    <Fact>
    Public Sub PenStatisticsStayAfterAddAll()
        Dim tc = Tab("addall")
        tc.btnAddAll.PerformClick()
        Pen(tc, 3, "T1")
        ' The second Add all must keep row 3's channel and its statistics over the whole
        ' recording: maximum 55.9, minimum 20.
        tc.btnAddAll.PerformClick()
        Dim p = CType(tc.grdPenne.Rows(3).DataSource, EVLETIX.Penna)
        Assert.Equal("T1", p.Canale)
        Assert.Equal(55.9, p.Max, 6)
        Assert.Equal(20, p.Min, 6)
    End Sub

    <Fact>
    Public Sub TheTabExportsTheLoadedRowsOfItsCheckedPens()
        Dim tc = Tab("loaded")
        Pen(tc, 1, "T1")
        Ui.Modal(Sub(d) d.Close())
        tc.btnEsporta1.PerformClick()
        Dim lines = File.ReadAllLines(TV.Dir & "\loaded_1_1.csv")
        Assert.Equal("TimeStamp;T1", lines(0))
        ' The file has a header plus 360 rows; the last, row 359, has T1 = 55.9, and commas are
        ' replaced so the check passes with either decimal separator.
        Assert.Equal(361, lines.Length)
        Assert.EndsWith(";55.9", lines(360).Replace(",", "."))
    End Sub

    <Fact>
    Public Sub ExportAroundNowWritesTheSamplesBeforeNowOfALiveFile()
        Dim now = Date.Now
        ' Starting 3590 s before the current second puts the last row (i = 359) at now, so the
        ' file is recent enough to count as live.
        Dim tc = Tab("live", New Date(now.Year, now.Month, now.Day, now.Hour, now.Minute, now.Second).AddSeconds(-3590))
        Pen(tc, 1, "T1")
        Assert.True(tc.btnEsporta2.Enabled)
        tc.btnEsporta2.PerformClick()
        Dim frm = Application.OpenForms.OfType(Of EVLETIX.frmEsporta).Single
        ' Three samples before now and none after.
        frm.txtNumeroCampioniPrima.Value = 3
        frm.txtNumeroCampioniDopo.Value = 0
        Ui.Modal(Sub(d) d.Close())
        frm.btnOK.PerformClick()
        Dim lines = File.ReadAllLines(TV.Dir & "\live_2_1.csv")
        Assert.Equal("TimeStamp;T1", lines(0))
        ' Samples strictly inside the last 3 sampling periods (30 s) before OK: at most three rows.
        Assert.InRange(lines.Length - 1, 1, 3)
    End Sub

End Class
