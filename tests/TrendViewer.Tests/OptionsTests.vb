Imports System.IO
Imports Xunit

''' <summary>
''' Tools > Options, the settings kept in TrendViewer.ini between starts, auto-update, report
''' settings and a recording that cannot be opened.
''' </summary>
Public Class OptionsTests

    Private Shared Sub Options(action As Action(Of EVLETIX.frmOpzioni))
        ' The dialog is modal, so the handler is set up before the menu click and runs the action
        ' on the open dialog. OK is then pressed, so every change the action made is applied.
        Ui.Modal(Sub(d)
                     action(CType(d, EVLETIX.frmOpzioni))
                     CType(d, EVLETIX.frmOpzioni).btnOK.PerformClick()
                 End Sub)
        TV.Main().msStrumentiOpzioni.PerformClick()
    End Sub

    Private Shared Sub Restart()
        TV.Quit()
        TV.Main()
    End Sub

    ''' <summary>
    ''' Index 1 of the language list is expected to become the "en" culture after the restart. The
    ''' 30-second interval must apply at once and also survive the restart, along with the bounds
    ''' set just before it.
    ''' </summary>
    <Fact>
    Public Sub OptionsAreAppliedAndRestoredAtTheNextStart()
        Options(Sub(o)
                    o.cmbLingua.SelectedIndex = 1
                    o.txtAutoUpdate.Value = 30
                End Sub)
        Assert.Equal(30, EVLETIX.modMain.Setting.AutoUpdateSeconds)
        TV.Main().SetBounds(10, 20, 900, 700)
        Restart()
        Assert.Equal("en", Threading.Thread.CurrentThread.CurrentUICulture.Name)
        Assert.Equal(30, EVLETIX.modMain.Setting.AutoUpdateSeconds)
        Assert.Equal(New Rectangle(10, 20, 900, 700), TV.Main().Bounds)

        ' A language the dialog does not list (saved by another version) runs and shows as Italian.
        Dim ini As New Landador.Configurazione.INI
        ini.Sezione = "Settings"
        ini.ScriviChiave("Language", "German")
        ini.SaveFile(EVLETIX.modMain.FileLingua)
        Restart()
        Assert.Equal("it", Threading.Thread.CurrentThread.CurrentUICulture.Name)
        Dim shown As Integer = -1
        ' This action only reads the index; Options still presses OK afterwards.
        Options(Sub(o) shown = o.cmbLingua.SelectedIndex)
        Assert.Equal(0, shown)
        Restart()
    End Sub

    ''' <summary>
    ''' The first menu click turns auto-update on, as asserted, and the same item is clicked again
    ''' once the wait is over.
    ''' </summary>
    <Fact>
    Public Sub AutoUpdateRereadsTheFileEveryInterval()
        Dim f = TV.Main()
        Dim db = TV.MakeDb("auto")
        TV.Open(f, db)
        f.msStrumentiAutoUpdate.PerformClick()
        Assert.True(EVLETIX.modMain.Setting.AutoUpdate)
        ' The interval is set on the setting itself, to 5 seconds, to keep the wait short.
        EVLETIX.modMain.Setting.AutoUpdateSeconds = 5
        Using c As New System.Data.SQLite.SQLiteConnection("data source=" & db)
            c.Open()
            TV.AddRows(c, TV.T0, 360, 1)
        End Using
        Dim t = Date.Now
        ' DoEvents lets the forms timer tick on this thread while the loop polls. The loop gives
        ' up after 15 seconds, and the assertions that follow then fail.
        While f.TC.MaxDate < TV.T0.AddSeconds(3600) AndAlso (Date.Now - t).TotalSeconds < 15
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        End While
        f.msStrumentiAutoUpdate.PerformClick()
        Assert.Equal(TV.T0.AddSeconds(3600), f.TC.MaxDate)
        ' The timer ticks once a second and updates after more than AutoUpdateSeconds ticks.
        Assert.InRange((Date.Now - t).TotalSeconds, 5, 12)
    End Sub

    ''' <summary>
    ''' Saving a layout to report.ini also writes report.Report.ini beside it. After a restart,
    ''' loading the layout from the recent-configurations menu must bring back the company name and
    ''' the chosen elements. Only the table box is set here, yet all three are expected True.
    ''' </summary>
    <Fact>
    Public Sub ReportSettingsAreKeptWithTheLayout()
        Dim f = TV.Main()
        TV.Open(f, TV.MakeDb("report"))
        f.TabControl.SelectedIndex = 0
        Ui.Modal(Sub(d)
                     Dim r = CType(d, EVLETIX.frmReportSettings)
                     r.txtNomeAzienda.Text = "ACME"
                     r.chkTabella.Checked = True
                     r.btnOK.PerformClick()
                 End Sub)
        f.msStampaReportImpostazioni.PerformClick()
        Dim ini = Path.Combine(TV.Dir, "report.ini")
        ' salvaImpostazioni is private, so it is called through reflection with the target file as
        ' its one argument.
        f.GetType().GetMethod("salvaImpostazioni", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {ini})
        Assert.True(File.Exists(Path.Combine(TV.Dir, "report.Report.ini")))

        Restart()
        f = TV.Main()
        f.FileConfigRecenti = New List(Of String) From {ini}
        f.msFileConfigurazioniRecenti.DropDownItems(0).PerformClick()
        Dim nome As String = Nothing, elementi As String = Nothing
        Ui.Modal(Sub(d)
                     Dim r = CType(d, EVLETIX.frmReportSettings)
                     nome = r.txtNomeAzienda.Text
                     elementi = r.chkGrafico.Checked & r.chkTabella.Checked & r.chkAllarmi.Checked
                     ' Cancel closes the dialog without changing the settings just read.
                     r.btnAnnulla.PerformClick()
                 End Sub)
        f.msStampaReportImpostazioni.PerformClick()
        Assert.Equal("ACME", nome)
        Assert.Equal("TrueTrueTrue", elementi)
    End Sub

    <Fact>
    Public Sub ARecordingThatCannotBeReadIsLoggedAsAnError()
        Dim f = TV.Main()
        Dim bad = Path.Combine(TV.Dir, "bad.sqlite")
        ' The file exists but holds plain text, not a database, so opening it must select the log
        ' tab, write MDBErrore to the log file and leave the report menu disabled.
        File.WriteAllText(bad, "not a database")
        TV.Open(f, bad)
        Assert.Same(f.tpLog, f.TabControl.SelectedTab)
        Assert.Contains(EVLETIX.TestiLoc.MDBErrore, File.ReadAllText(EVLETIX.modMain.FileLog))
        Assert.False(f.msStampaReport.Enabled)
    End Sub

End Class
