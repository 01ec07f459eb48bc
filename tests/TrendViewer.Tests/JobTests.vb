Imports System.IO
Imports Xunit

''' <summary>
''' One test a job of the TrendViewer's menus, toolbar and tabs, each on a recording made here.
''' </summary>
Public Class JobTests

    Private Shared Function Opened(nome As String, Optional rows As Integer = 360) As (f As EVLETIX.Finestre.frmMain, db As String)
        Dim f = TV.Main()
        Dim db = TV.MakeDb(nome, rows)
        TV.Open(f, db)
        f.TabControl.SelectedIndex = 0
        Return (f, db)
    End Function

    ''' <summary>Gives the first pen of the tab a channel, as choosing it in the grid does.</summary>
    Private Shared Sub ChooseChannel(tc As EVLETIX.TrendControl, row As Integer, canale As String)
        tc.grdPenne.Row = row
        tc.cmbCanale.SelectedIndex = -1
        tc.cmbCanale.SelectedIndex = tc.cmbCanale.FindStringExact(canale)
    End Sub

    Private Shared Function SerieY(tc As EVLETIX.TrendControl, i As Integer) As Double()
        Return CType(tc.Chart.ChartGroups(0).ChartData.SeriesList(i).Y.CopyDataOut(GetType(Double)), Double())
    End Function

    <Fact>
    Public Sub UpdateReadsTheRowsAddedSinceTheFileWasOpened()
        ' Update reads every trend tab: start from the program as a user starts it, with no layout
        ' loaded by an earlier test (a layout pen with no channel is checked when a file is reopened).
        If EVLETIX.modMain.FormMain IsNot Nothing Then TV.Quit()
        Dim o = Opened("update")
        Using c As New System.Data.SQLite.SQLiteConnection("data source=" & o.db)
            c.Open()
            TV.AddRows(c, TV.T0, 360, 6)
        End Using
        o.f.tbAggiorna.PerformClick()
        Assert.Equal(TV.T0.AddSeconds(3650), o.f.TC.MaxDate)
        ' The end picker sat at the last record, so the window slides to the new one.
        Assert.Equal(TV.T0.AddSeconds(3650), o.f.TC.DateEnd)
    End Sub

    <Fact>
    Public Sub APenPlotsTheRowsOfItsChannelAndNormalisesThem()
        Dim f = Opened("pen").f
        Dim tc = TV.NewTab(f)
        ChooseChannel(tc, 1, "T1")
        Dim y = SerieY(tc, 0)
        Assert.Equal(360, y.Length)
        For i = 0 To 359
            Assert.Equal(20 + i / 10, y(i), 6)
        Next
        ' Max-min normalisation maps the shown range onto 0..100.
        tc.cmbNormalizzazione.SelectedIndex = 1
        y = SerieY(tc, 0)
        Assert.Equal(0, y.Min, 6)
        Assert.Equal(100, y.Max, 6)
        ' The grid shows the statistics of the window.
        Dim p = CType(tc.grdPenne.Rows(1).DataSource, EVLETIX.Penna)
        Assert.Equal(55.9, p.Max, 6)
        Assert.Equal(20, p.Min, 6)
        ' A flat signal has no span: it is drawn at 0. It comes from a second recording with the
        ' same channels and times, which is read in place of the first one's rows.
        Dim flat = TV.MakeDb("flat")
        Using c As New System.Data.SQLite.SQLiteConnection("data source=" & flat)
            c.Open()
            TV.Exec(c, "UPDATE [DataTable1] SET [T1] = 20")
        End Using
        TV.Open(f, flat)
        ChooseChannel(tc, 1, "T1")
        y = SerieY(tc, 0)
        Assert.Equal(360, y.Length)
        Assert.Equal({0.0}, y.Distinct())
    End Sub

    <Fact>
    Public Sub EditAddsAndRemovesATrendTab()
        Dim f = Opened("tabs").f
        TV.RemoveAddedTabs(f)
        f.msModificaAggiungiTrendViewer.PerformClick()
        Assert.Equal(5, f.TabControl.TabPages.Count)
        Dim tc = CType(f.TabControl.SelectedTab.Controls(0), EVLETIX.TrendControl)
        Assert.Equal(TV.T0, tc.MinDate)
        f.msModificaRimuoviTrendViewer.PerformClick()
        Assert.Equal(4, f.TabControl.TabPages.Count)
    End Sub

    <Fact>
    Public Sub ALayoutSavedIsReadBackWithItsPens()
        Dim o = Opened("layout")
        ChooseChannel(o.f.TC, 1, "P1")
        o.f.TC.txtNome.Text = "Pressione"
        Dim ini = Path.Combine(TV.Dir, "layout.ini")
        o.f.GetType().GetMethod("salvaImpostazioni", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(o.f, {ini})
        ChooseChannel(o.f.TC, 1, "T1")
        o.f.TC.txtNome.Text = "x"
        o.f.FileConfigRecenti = New List(Of String) From {ini}
        o.f.msFileConfigurazioniRecenti.DropDownItems(0).PerformClick()
        Assert.Equal("Pressione", o.f.TC.txtNome.Text)
        Assert.Equal("P1", o.f.TC.PenneSelezionate.Single)
        ' With a pen more than the layout holds, the recording opens again and the layout's pen is restored.
        o.f.TC.btnAddPen.PerformClick()
        TV.Open(o.f, o.db)
        Assert.True(o.f.TC.btnRipristina.Enabled)
        Assert.Equal("P1", CType(o.f.TC.grdPenne.Rows(1).DataSource, EVLETIX.Penna).Canale)
    End Sub

    <Fact>
    Public Sub CsvHoldsTheRowsOfTheChosenRange()
        Dim o = Opened("csv")
        ' File > CSV with no dates chosen: every row of every data table.
        Ui.Modal(Sub(d)
                     Ui.Modal(Sub(m) m.Close())
                     CType(d, EVLETIX.frmEsportaDate).btnOK.PerformClick()
                 End Sub)
        o.f.tbCSV.PerformClick()
        Dim lines = File.ReadAllLines(TV.Dir & "\csv1.csv")
        Assert.Equal("TimeStamp;T1;P1;D1;Flow_rate", lines(0))
        Assert.Equal(361, lines.Length)
        ' Between two dates (both included).
        Dim msg As String = Nothing
        Ui.Modal(Sub(d)
                     msg = Ui.Texts(d)
                     d.Close()
                 End Sub)
        o.f.TC.ExportToCSV(True, TV.T0.AddMinutes(10), TV.T0.AddMinutes(20))
        Assert.Contains(TV.Dir & "\csv2.csv", msg)
        Assert.Equal(62, File.ReadAllLines(TV.Dir & "\csv2.csv").Length)
    End Sub

    <Fact>
    Public Sub ReportPrintWithoutAPrinterGivesTheProgramsMessage()
        Dim o = Opened("print")
        Dim msg As String = Nothing
        Ui.Modal(Sub(d)
                     msg = Ui.Texts(d)
                     d.Close()
                 End Sub)
        o.f.msStampaReportStampa.PerformClick()
        Assert.Contains(EVLETIX.TestiLoc.ErroreStampante, msg)
        ' Without a logo, the table's header is as tall as the one line of the company name.
        o.f.TC.SetReport = New EVLETIX.ReportSettings(Nothing, "Evletix", New List(Of String) From {"T1"}, TV.T0, TV.T0, 0, 0, Nothing)
        Dim report As New C1.C1Report.C1Report
        Dim flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        GetType(EVLETIX.TrendControl).GetField("mReport", flags).SetValue(o.f.TC, report)
        Dim dt As New DataTable
        dt.Columns.Add("T1")
        GetType(EVLETIX.TrendControl).GetMethod("generaReport", flags).Invoke(o.f.TC, {dt})
        Assert.Equal(600, report.Sections(C1.C1Report.SectionTypeEnum.Header).Height)
    End Sub

    <Fact>
    Public Sub AlarmsTabListsTheAlarmsOfTheChosenChannels()
        Dim f = Opened("alarms").f
        Dim ac = f.AC
        f.TabControl.SelectedTab = f.tpAlarm
        ac.ListaCanali.SetSelected(ac.ListaCanali.Items.IndexOf("T1"), True)
        ac.btnAggiornaLista.PerformClick()
        Dim t = CType(ac.FlexGrid.DataSource, DataTable)
        Assert.Equal({"HI", "OK"}, t.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Event"))).ToArray)

        ' The pickers show the day only, while their value carries a time (the current one at first):
        ' a day's bounds take all of it, and no more.
        ac.cbDataStart.Checked = True
        ac.cbDataEnd.Checked = True
        ac.DateStart.Value = TV.T0.AddHours(4)
        ac.DateEnd.Value = TV.T0.AddHours(4)
        ac.btnAggiornaLista.PerformClick()
        Assert.Equal(2, CType(ac.FlexGrid.DataSource, DataTable).Rows.Count)
        ac.DateStart.Value = TV.T0.AddDays(-1)
        ac.DateEnd.Value = TV.T0.AddDays(-1).AddHours(4)
        ac.btnAggiornaLista.PerformClick()
        Assert.Equal(0, CType(ac.FlexGrid.DataSource, DataTable).Rows.Count)
    End Sub

    <Fact>
    Public Sub NotesAreWrittenReadBackModifiedAndDeleted()
        Dim o = Opened("notes")
        Dim n = o.f.Note
        o.f.TabControl.SelectedTab = o.f.tpNote
        Ui.Modal(Sub(d)
                     CType(d, EVLETIX.frmNote).txtDescription.Text = "Avvio 'forno'"
                     CType(d, EVLETIX.frmNote).btnOK.PerformClick()
                 End Sub)
        n.btnAdd.PerformClick()
        Assert.Equal("Avvio 'forno'", TV.Query(o.db, "SELECT [Description] FROM [Notes]").Rows(0)(0))
        Assert.Equal("Avvio 'forno'", CType(n.mDsDR.Notes.Rows(0), EVLETIX.dsDR.NotesRow).Description)

        n.grd.Select(1, 1)
        Ui.Modal(Sub(d)
                     CType(d, EVLETIX.frmNote).txtCode.Text = "C7"
                     CType(d, EVLETIX.frmNote).btnOK.PerformClick()
                 End Sub)
        n.btnModify.PerformClick()
        Assert.Equal("C7", TV.Query(o.db, "SELECT [Code] FROM [Notes]").Rows(0)(0))

        n.grd.Select(1, 1)
        n.btnDelete.PerformClick()
        Assert.Equal(0, TV.Query(o.db, "SELECT * FROM [Notes]").Rows.Count)
    End Sub

End Class
