Imports Xunit

''' <summary>
''' The TrendViewer's start path: modMain.Init builds the main form and the log; a recording
''' opened from it fills the trend tab, the alarms tab and the notes tab.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub StartShowsTheMainWindowAndListsTheChannelsOfARecording()
        Dim f = TV.Main()
        Assert.True(f.Visible)
        ' The first trend tab, then alarms, notes and log (other tests may have added trend tabs).
        Dim tabs = f.TabControl.TabPages.Cast(Of TabPage).Select(Function(p) p.Name).ToArray
        Assert.Equal({"tpTrend", "tpAlarm", "tpNote", "tpLog"}, tabs.Take(1).Concat(tabs.Skip(tabs.Length - 3)).ToArray)
        Assert.True(f.ms.Items.Count >= 5)
        Assert.True(f.ts.Items.Count >= 5)

        Dim db = TV.MakeDb("start")
        TV.Open(f, db)

        Assert.Equal("Z-NET4 Trend Viewer - " & db, f.Text)
        ' The trend tab lists the analog channels by name (a space becomes "_"), the alarms tab
        ' every channel.
        Assert.Equal({"Flow_rate", "P1", "T1"}, f.TC.bsChannels.Cast(Of EVLETIX.Channel).Select(Function(c) c.Name).ToArray)
        Assert.Equal(4, f.AC.ListaCanali.Items.Count)
        Assert.Equal(TV.T0, f.TC.MinDate)
        Assert.Equal(TV.T0.AddSeconds(3590), f.TC.MaxDate)
    End Sub

End Class
