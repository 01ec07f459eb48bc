Imports System.Data.SQLite
Imports System.IO

''' <summary>
''' Test helpers for the TrendViewer: a recording database made here, and the program started
''' once through modMain.Init.
''' </summary>
Module TV

    Public ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), "tvtests" & Process.GetCurrentProcess().Id)
    Public ReadOnly T0 As New Date(2026, 3, 5, 8, 0, 0)

    ''' <summary>
    ''' A recording as the DataRecorder writes it: four channels (one digital, one with a space in
    ''' its name) in two data tables, rows every 10 s from T0 (T1 = 20 + i/10), and four alarms.
    ''' </summary>
    Public Function MakeDb(nome As String, Optional rows As Integer = 360, Optional start As Date = Nothing) As String
        If start = Nothing Then start = T0
        Directory.CreateDirectory(Dir)
        Dim file = Path.Combine(Dir, nome & ".sqlite")
        If IO.File.Exists(file) Then IO.File.Delete(file)
        Using c As New SQLiteConnection("data source=" & file)
            c.Open()
            Exec(c, "CREATE TABLE [Channels] ([Name] TEXT, [Description] TEXT, [IsDigital] BOOLEAN, [UdM] TEXT, [BeginningScale] DOUBLE, [EndScale] DOUBLE, [SamplingTime] INT)")
            For Each ch In {({"T1", "Forno", False, "°C", 0.0, 100.0}), ({"P1", "Pressione", False, "bar", 0.0, 10.0}),
                            ({"D1", "Pompa", True, "", 0.0, 1.0}), ({"Flow rate", "Portata", False, "l/min", 0.0, 50.0})}
                Exec(c, "INSERT INTO [Channels] VALUES (@n, @d, @dig, @u, @b, @e, 10)", ch)
            Next
            Exec(c, "CREATE TABLE [DataTable1] ([TimeStamp] DATETIME, [T1] DOUBLE, [P1] DOUBLE)")
            Exec(c, "CREATE TABLE [DataTable2] ([TimeStamp] DATETIME, [D1] DOUBLE, [Flow_rate] DOUBLE)")
            AddRows(c, start, 0, rows)
            Exec(c, "CREATE TABLE [Alarm] ([TimeStamp] DATETIME, [Channel] TEXT, [Event] TEXT)")
            Dim alarms = {({"T1", "HI"}), ({"P1", "LO"}), ({"T1", "OK"}), ({"Flow rate", "HI"})}
            For k = 0 To alarms.Length - 1
                Exec(c, "INSERT INTO [Alarm] VALUES (@t, @c, @e)", {Stamp(start.AddMinutes(5 + 10 * k)), alarms(k)(0), alarms(k)(1)})
            Next
        End Using
        Return file
    End Function

    Public Sub AddRows(c As SQLiteConnection, start As Date, from As Integer, count As Integer)
        For i = from To from + count - 1
            Dim t = Stamp(start.AddSeconds(10 * i))
            Exec(c, "INSERT INTO [DataTable1] VALUES (@t, @a, @b)", {t, 20 + i / 10, 5 + (i Mod 7)})
            Exec(c, "INSERT INTO [DataTable2] VALUES (@t, @a, @b)", {t, (i \ 30) Mod 2, 25 + (i Mod 10)})
        Next
    End Sub

    Public Function Stamp(d As Date) As String
        Return d.ToString("yyyy-MM-dd HH:mm:ss")
    End Function

    Public Sub Exec(c As SQLiteConnection, sql As String, Optional values As Object() = Nothing)
        Using cmd As New SQLiteCommand(sql, c)
            If values IsNot Nothing Then
                Dim names = System.Text.RegularExpressions.Regex.Matches(sql, "@\w+")
                For i = 0 To values.Length - 1
                    cmd.Parameters.AddRange({New SQLiteParameter(names(i).Value, values(i))})
                Next
            End If
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Public Function Query(file As String, sql As String) As DataTable
        Dim t As New DataTable
        Using c As New SQLiteConnection("data source=" & file)
            c.Open()
            Using da As New SQLiteDataAdapter(sql, c)
                da.Fill(t)
            End Using
        End Using
        Return t
    End Function

    ''' <summary>
    ''' Starts the program as My.MyApp does (modMain.Init, then the main form shown), again after
    ''' a test closed it, with its settings folder under the test folder.
    ''' </summary>
    Public Function Main() As EVLETIX.Finestre.frmMain
        If EVLETIX.modMain.FormMain Is Nothing OrElse EVLETIX.modMain.FormMain.IsDisposed Then
            Directory.CreateDirectory(Dir)
            Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(Dir, "config"))
            EVLETIX.modMain.Init()
            EVLETIX.modMain.FormMain.Show()
            Application.DoEvents()
        End If
        Return EVLETIX.modMain.FormMain
    End Function

    ''' <summary>
    ''' Opens a recording through File > Recent files.
    ''' </summary>
    Public Sub Open(f As EVLETIX.Finestre.frmMain, file As String)
        f.FileRecenti = New List(Of String) From {file}
        f.msFileRecenti.DropDownItems(0).PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Removes the trend tabs added before (Edit > Remove), so only the first one is left.
    ''' </summary>
    Public Sub RemoveAddedTabs(f As EVLETIX.Finestre.frmMain)
        While f.TabControl.TabPages.Count > 4
            f.TabControl.SelectedIndex = 1
            f.msModificaRimuoviTrendViewer.PerformClick()
        End While
    End Sub

    ''' <summary>
    ''' A fresh trend tab from Edit > Add (the tabs added before are removed with Edit > Remove).
    ''' </summary>
    Public Function NewTab(f As EVLETIX.Finestre.frmMain) As EVLETIX.TrendControl
        RemoveAddedTabs(f)
        f.TabControl.SelectedIndex = 0
        f.msModificaAggiungiTrendViewer.PerformClick()
        Application.DoEvents()
        Return CType(f.TabControl.SelectedTab.Controls(0), EVLETIX.TrendControl)
    End Function

    ''' <summary>
    ''' Closes the program as a user does (its window, then My.MyApp's shutdown of the log).
    ''' </summary>
    Public Sub Quit()
        EVLETIX.modMain.FormMain.Close()
        EVLETIX.modMain.Logger.Dispose()
    End Sub

End Module
