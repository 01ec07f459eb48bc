' Builds and feeds a trend chart from a SQLite file whose channels are spread over several data
' tables whose names share a common prefix. openDB must run first: it records the data table
' names, builds the channel list with each channel's table, and sets mSampling. A redraw runs
' aggiornaGraficoTot, which calls fillDati to load or extend the cached mDati table, then
' generaTempi and generaDati to reduce its rows to fixed time buckets, then aggiornaGrafico for
' each pen. generaTempi and generaDati walk mDati in row order and use the same bucket width, so
' one series' X times line up with every pen's Y values. ExportToCSV reads the same tables on its
' own connection and writes them side by side as semicolon-separated text.
Imports System.Data.SQLite

Imports EVLETIX.Funzioni

Imports System.Text
Imports System.ComponentModel

Imports EVLETIX.TrendViewer
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Collections.Generic
Imports Marcom.Extensions

Partial Public Class TrendControl
    Inherits UserControl

#Region "Private Members"

    Private Function openDB() As Boolean
        ' mConn stays open after this call; fillDati and getDati query through it later.
        mConn = New SQLiteConnection(Funzioni.GetConnectionString(mFile))
        mConn.Open()

        Dim schema = mConn.GetSchema("Columns")
        ' Maps every non-timestamp column of the data tables to the table holding it, so each
        ' channel knows which table to query.
        Dim channelToDataTables = From row In schema
                                  Where row("TABLE_NAME").ToString.StartsWith(DATA_TABLE_NAME) AndAlso row("COLUMN_NAME").ToString.ToLower <> "timestamp"
                                  Select New With {.TABLE_NAME = row("TABLE_NAME").ToString, .COLUMN_NAME = row("COLUMN_NAME").ToString}

        Dim channelToDataTable As New Dictionary(Of String, String)
        For Each elem In channelToDataTables
            ' Dictionary.Add throws if the same column name appears in two data tables.
            channelToDataTable.Add(elem.COLUMN_NAME, elem.TABLE_NAME)
        Next
        '
        ' Ottiene i nomi delle tabelle che contengono dati
        '
        mDataTableNames.Clear()
        For Each s As String In GetTables(mConn)
            If s.StartsWith(DATA_TABLE_NAME) Then
                mDataTableNames.Add(s)
            End If
        Next
        ' Sorted so mDataTableNames(0) is the same table every time; getDati and ExportToCSV use
        ' that first table to carry the timestamp column.
        mDataTableNames.Sort()
        '
        ' Legge i canali
        '
        Dim SQLstring As String = "SELECT * FROM [Channels]"
        Dim da As New SQLiteDataAdapter(SQLstring, mConn)
        Dim table As New DataTable
        da.Fill(table)

        ' The global sampling time comes from the first channel row, so a Channels table with no
        ' rows throws here.
        mSampling = CInt(table.Rows(0).Item("SamplingTime"))

        Dim table_name As String = String.Empty
        mAllChannels.Clear()
        mOnlyAnalog = True
        mOnlyDigital = True
        For i = 0 To table.Rows.Count - 1
            Dim row = table.Rows(i)
            ' Spaces become underscores so the name matches the column names found in the schema.
            Dim name As String = row("Name").ToString.Replace(" ", "_")
            Dim is_digital As Boolean = DirectCast(row("IsDigital"), Boolean)
            If channelToDataTable.ContainsKey(name) Then
                table_name = channelToDataTable(name)
            Else
                ' A channel with no matching column gets an empty table name;
                ' getCanaliPerDataTable will then never assign it to any table.
                table_name = String.Empty
            End If
            Dim c As New Channel
            With c
                .Name = name
                .Description = row("Description").ToString
                .IsDigital = is_digital
                .UdM = row("UdM").ToString
                .BeginningScale = DirectCast(row.Item("BeginningScale"), Double)
                .EndScale = DirectCast(row.Item("EndScale"), Double)
                .SamplingTime = DirectCast(row.Item("SamplingTime"), Integer)
                .Table = table_name
            End With
            mAllChannels.Add(c)
            ' These flags start True and each channel clears the opposite one; they stay True only
            ' if every channel is of that kind.
            If is_digital Then
                mOnlyAnalog = False
            Else
                mOnlyDigital = False
            End If
        Next

        If mShowMinMax Then
            ' The For bound is evaluated once, so the _Min/_Max channels appended inside the loop
            ' are not visited again.
            For i As Integer = 0 To mAllChannels.Count - 1
                Dim c = mAllChannels(i)
                ' Only analog base channels get companions; a channel already named with _Min or
                ' _Max is skipped so no _Min_Min is made.
                If c.IsDigital = False AndAlso Not c.Name.EndsWith("_Min") AndAlso Not c.Name.EndsWith("_Max") Then
                    Dim temp As String = c.Name & "_Min"
                    ' A companion is added only when the file does not already list a channel with
                    ' that name.
                    Dim Channel = getChannelTableFromName(temp)
                    If (Channel Is Nothing) Then
                        Channel = mAllChannels(i)
                        ' The companion copies the base channel's table, so a query for "T1_Min"
                        ' is sent to the same table as "T1".
                        mAllChannels.Add(New Channel With {
                                         .Name = temp,
                                         .Description = Channel.Description,
                                         .IsDigital = Channel.IsDigital,
                                         .UdM = Channel.UdM,
                                         .BeginningScale = Channel.BeginningScale,
                                         .EndScale = Channel.EndScale,
                                         .SamplingTime = Channel.SamplingTime,
                                         .Table = Channel.Table})
                    End If


                    temp = c.Name & "_Max"
                    Channel = getChannelTableFromName(temp)
                    If (Channel Is Nothing) Then
                        Channel = mAllChannels(i)
                        mAllChannels.Add(New Channel With {
                                         .Name = temp,
                                         .Description = Channel.Description,
                                         .IsDigital = Channel.IsDigital,
                                         .UdM = Channel.UdM,
                                         .BeginningScale = Channel.BeginningScale,
                                         .EndScale = Channel.EndScale,
                                         .SamplingTime = Channel.SamplingTime,
                                         .Table = Channel.Table})
                    End If


                End If
            Next
        End If


        ' With only one kind of channel, the other radio button is disabled so the user cannot
        ' switch to an empty list.
        If mOnlyAnalog Then
            rbAnalog.Checked = True
            rbDigital.Enabled = False
        End If
        If mOnlyDigital Then
            rbDigital.Checked = True
            rbAnalog.Enabled = False
        End If

        table.Dispose()
        da.Dispose()
        Return True
    End Function

    Private Sub getChannels(ByVal isAnalog As Boolean)
        mChannels.Clear()
        ' A channel is kept when IsDigital differs from isAnalog: isAnalog True keeps analog
        ' channels, False keeps digital ones.
        mChannels = (From Channel In mAllChannels
            Where Channel.IsDigital <> isAnalog
            Order By Channel.Name Ascending).ToList

        '
        ' Initialise the comboboxes
        '
        bsChannels.DataSource = mChannels
        ' Column 3 of the pen grid edits its value with the channel combo bound to the filtered
        ' list.
        grdPenne.Cols(3).Editor = cmbCanale
    End Sub

    ''' <summary>
    ''' Linear search over all channels; returns the first exact, case-sensitive name match, or
    ''' Nothing.
    ''' </summary>
    Private Function getChannelTableFromName(ByVal name As String) As Channel
        For Each t As Channel In mAllChannels
            If t.Name = name Then
                Return t
            End If
        Next
        Return Nothing
    End Function

#Region "export csv"

    ''' <summary>
    ''' Export opens its own connection so it does not share mConn with the chart.
    ''' </summary>
    Public Sub ExportToCSV(selezionaDate As Boolean, ByVal dataIniziale As DateTime, ByVal dataFinale As DateTime)

        Dim conn As New SQLiteConnection(Funzioni.GetConnectionString(mFile))
        Try

            Dim tables As New List(Of DataTable)
            Dim table As DataTable
            Dim WHEREstring As String = String.Empty
            If selezionaDate Then
                ' The date filter and the ORDER BY are added only when a range is chosen; without
                ' it, rows come in whatever order the query returns them.
                WHEREstring = " WHERE ([TimeStamp] BETWEEN " + DbStrDate(dataIniziale) + " AND " + DbStrDate(dataFinale) + ") ORDER BY [TimeStamp]"
            End If
            If (conn IsNot Nothing) Then
                conn.Open()
                Dim has_old_data_table = mDataTableNames.Contains(DATA_TABLE_NAME)
                Dim SQLstring As String = "SELECT * FROM "
                Dim da As SQLiteDataAdapter
                '========== inizio export csv =============
                Dim TableStr As New StringBuilder

                Dim i As Integer
                For i = 0 To mDataTableNames.Count - 1
                    table = New DataTable
                    ' mDataTableNames must be filled by openDB before export; an empty list makes
                    ' tables(0) fail below.
                    da = New SQLiteDataAdapter(SQLstring + mDataTableNames(i) + WHEREstring, conn)
                    da.Fill(table)
                    tables.Add(table)
                    da.Dispose()
                    ' Only the first table contributes column 0 (the timestamp); for the other
                    ' tables the loop starts at 1, so the timestamp appears once in the header.
                    If i = 0 Then
                        Dim j As Integer = 0   'altrimenti la prima colonna è il timestamp e si ripete piu volte
                        TableStr.Append(table.Columns(j).ToString)
                    End If
                    Dim k As Integer
                    For k = 1 To table.Columns.Count - 1
                        TableStr.Append(";" & table.Columns(k).ToString)
                    Next
                Next
                TableStr.Append(vbNewLine)

                Dim idx As Integer
                Dim j1 As Integer
                ' Rows are joined by position: row idx of each table is appended to row idx of the
                ' first, which relies on every table having at least as many rows, in the same
                ' time order, as the first.
                For idx = 0 To (tables(0).Rows.Count - 1)
                    For i = 0 To (mDataTableNames.Count - 1)
                        If i = 0 Then
                            TableStr.Append(tables(i).Rows(idx)(0).ToString)
                        End If

                        For j1 = 1 To (tables(i).Columns.Count - 1)
                            TableStr.Append(";" & tables(i).Rows(idx)(j1).ToString)
                        Next
                    Next
                    TableStr.Append(vbNewLine)
                Next

                For i = 0 To (mDataTableNames.Count - 1)
                    tables(i).Dispose()
                Next
                tables.Clear()

                ' The CSV goes next to the data file with a numeric suffix; e.g. for data.db it
                ' tries data1.csv, then data2.csv, and so on, until it finds a name that does not
                ' exist.
                Dim newpath As String = System.IO.Path.GetDirectoryName(File)
                Dim filecsv As String = newpath + "\" + System.IO.Path.GetFileNameWithoutExtension(File)
                Dim filecsv1 As String
                Dim k1 As Integer = 1
                Do
                    filecsv1 = filecsv + k1.ToString + ".csv"
                    If Not IO.File.Exists(filecsv1) Then
                        filecsv = filecsv1
                        Exit Do
                    End If
                    k1 = k1 + 1
                Loop
                ' The file is written in one go from the StringBuilder, so all rows are kept in
                ' memory first.
                Dim sw As New IO.StreamWriter(filecsv)
                sw.Write(TableStr.ToString())

                sw.Close()
                modMain.Logger.WriteInfo(TestiLoc.CSVGenerato.FormatWith(filecsv))
                MsgBox(TestiLoc.CSVGenerato.FormatWith(filecsv), MsgBoxStyle.Information)
            Else
                modMain.Logger.WriteError(TestiLoc.CSVErrore)
                MsgBox(TestiLoc.CSVErrore, MsgBoxStyle.Critical)
            End If
        Finally
            ' The Finally disposes the connection even if a query or the file write throws.
            conn.Dispose()
        End Try
    End Sub

#End Region


    ''' <summary>
    ''' Returns the selected channels stored in the given table, in selection order; a name selected
    ''' twice is returned twice.
    ''' </summary>
    Private Function getCanaliPerDataTable(ByVal canaliSelezionati As List(Of String),
                                          ByVal datatable As String) As List(Of String)
        Dim CanaliPerTabella As New List(Of String)
        For Each s In canaliSelezionati
            For Each canale In mAllChannels
                If canale.Name = s AndAlso canale.Table = datatable Then
                    CanaliPerTabella.Add(s)
                End If
            Next
        Next
        Return CanaliPerTabella
    End Function

    ''' <summary>
    ''' Keeps mDati as a cache: if only the end moves later, or only the start moves earlier, it
    ''' fetches just the new slice and merges it; any other change reloads everything.
    ''' </summary>
    Private Sub fillDati(ByVal dataStart As Date, ByVal dataEnd As DateTime,
                         ByVal canaliSelezionati As List(Of String))
        ' Without an open file or any data tables, mDati becomes an empty table so later
        ' Rows.Count checks see zero.
        If (mConn Is Nothing OrElse mDataTableNames.Count = 0) Then
            mDati = New DataTable
            Exit Sub
        End If

        Static canaliPrecedenti As New List(Of String)
        ' These Static locals keep the last loaded channels and range per control instance between
        ' calls.
        Static startPrecedente As Date
        Static endPrecedente As DateTime

        Dim daPrendere As Boolean = False
        Dim datePrec As Boolean

        ' The cache is valid only for the same channels in the same order, and while mDati holds
        ' them: a table emptied by opening a file has no columns. Any change forces a full reload.
        If (canaliPrecedenti.Count = 0 OrElse canaliPrecedenti.Count <> canaliSelezionati.Count OrElse mDati.Columns.Count = 0) Then
            daPrendere = True
        Else
            ' verifica quali canali sono da prendere
            For i As Integer = 0 To canaliSelezionati.Count - 1
                If (canaliPrecedenti(i) <> canaliSelezionati(i)) Then
                    daPrendere = True
                    Exit For
                End If
            Next

            If (daPrendere = False) Then
                ' verifica quali date sono da prendere
                If startPrecedente = dataStart AndAlso endPrecedente = dataEnd Then
                    ' Same channels and same range: mDati and the pens' Max/Average/Min are left
                    ' unchanged.
                    Exit Sub
                ElseIf (startPrecedente = dataStart AndAlso
                        dataEnd > endPrecedente) Then
                    datePrec = False
                ElseIf (dataStart < startPrecedente AndAlso endPrecedente = dataEnd) Then
                    datePrec = True
                Else
                    daPrendere = True
                End If
            End If
        End If

        If (daPrendere) Then
            If (mDati IsNot Nothing) Then
                mDati.Dispose()
            End If
            ' The old table is disposed before being replaced, so nothing else may keep a
            ' reference to mDati.
            mDati = Me.getDati(dataStart, dataEnd, canaliSelezionati)
        Else
            Dim DataTAppoggio As DataTable
            ' le date di quella prima
            If (datePrec) Then
                ' The earlier slice is the base and the cached rows are merged into it, which
                ' keeps earlier rows ahead of later ones as generaDati's scan needs; the shared
                ' boundary timestamp is matched by the primary key rather than duplicated.
                DataTAppoggio = Me.getDati(dataStart, startPrecedente, canaliSelezionati)
                DataTAppoggio.Merge(mDati)
                mDati.Dispose()
                mDati = DataTAppoggio
            Else
                DataTAppoggio = Me.getDati(endPrecedente, dataEnd, canaliSelezionati)
                ' The appended slice starts at the old end, and the timestamp primary key merges
                ' that boundary row into the existing one.
                mDati.Merge(DataTAppoggio)
                DataTAppoggio.Dispose()
            End If
        End If

        ' Calcola i valori mnemo
        Dim penna As Penna
        For Each s In canaliSelezionati
            ' Selected names with no pen are skipped; for the others ValoriCalcolati's array gives
            ' Max at index 0, Average at 1 and Min at 2.
            penna = getPennaFromName(s)
            If (penna Is Nothing) Then
                Continue For
            Else
                Dim valori As Double() = ValoriCalcolati(s, mDati)
                With penna
                    .Max = valori(0)
                    .Average = valori(1)
                    .Min = valori(2)
                End With
            End If
        Next

        ' aggiorna le date
        canaliPrecedenti.Clear()
        ' The cache keys are updated only after loading succeeds, so an exception above leaves the
        ' previous keys in place.
        canaliPrecedenti.AddRange(canaliSelezionati)
        startPrecedente = dataStart
        endPrecedente = dataEnd
    End Sub

    ''' <summary>
    ''' Joins the requested channels from every data table into one table keyed by timestamp, one
    ''' row per instant.
    ''' </summary>
    Private Function getDati(ByVal dataStart As DateTime,
                             ByVal dataEnd As DateTime,
                             ByVal canaliSelezionati As List(Of String)) As DataTable
        Dim tmpstart As Date = Now

        ' legge la prima tabella
        Dim CanaliPerTabella As List(Of String)
        ' The first table is always queried, even with no requested channel in it, so the result
        ' always has the timestamp column and rows to merge into.
        CanaliPerTabella = Me.getCanaliPerDataTable(canaliSelezionati, mDataTableNames(0))
        Dim result As DataTable = queryChannels(mConn, mDataTableNames(0), dataStart, dataEnd, CanaliPerTabella)
        ' Column 0 is the timestamp; making it the key lets Merge join other tables' rows with the
        ' same instant into one row instead of adding new rows.
        result.PrimaryKey = {result.Columns(0)}

        ' le rimanenti
        Dim _data As DataTable
        For j As Integer = 1 To mDataTableNames.Count - 1
            CanaliPerTabella = Me.getCanaliPerDataTable(canaliSelezionati, mDataTableNames(j))
            ' se nella tabella non è presente alcun canale richiesto, non la leggiamo nemmeno
            If CanaliPerTabella.Count > 0 Then
                _data = queryChannels(mConn, mDataTableNames(j), dataStart, dataEnd, CanaliPerTabella)
                _data.PrimaryKey = {_data.Columns(0)}
                result.Merge(_data)
                _data.Dispose()
            End If
        Next
        ' Logs the requested range and the query time in milliseconds when a logger exists.
        If Logger IsNot Nothing Then Logger.WriteTrace _
            ("Richiesta dati: " & dataStart.ToString & " - " & dataEnd.ToString &
             " - ms: " & (Now - tmpstart).TotalMilliseconds)
        Return result
    End Function

    Private Property dataSeriesTooltipText As String
        Get
            Return mDataSeriesTooltipText
        End Get
        Set(ByVal value As String)
            ' Pushes the text to every series of the first chart group, only when the value
            ' actually changes.
            If mDataSeriesTooltipText <> value Then
                mDataSeriesTooltipText = value
                For Each s As C1.Win.C1Chart.ChartDataSeries In Chart.ChartGroups(0).ChartData.SeriesList
                    s.TooltipText = mDataSeriesTooltipText
                Next s
            End If
        End Set
    End Property

    ''' <summary>
    ''' Acts only in continuous-line mode with auto refresh on; after redrawing it brings the value
    ''' marker back into view.
    ''' </summary>
    Private Sub timeSelectUpdate(ByVal markerAlCentro As Boolean)
        If rbLineaCont.Checked AndAlso chkAggiornamentoAuto.Checked Then
            aggiornaGraficoTot(True)
            Chart.ChartLabels.LabelsCollection.Clear()

            If mValueLabel IsNot Nothing Then
                ' The axis limits are OLE Automation dates, hence FromOADate; the marker moves to
                ' the middle when asked or when it falls outside the new axis range.
                If markerAlCentro OrElse mValueLabel.DateTimeValue < Date.FromOADate(Chart.ChartArea.AxisX.Min) OrElse mValueLabel.DateTimeValue > Date.FromOADate(Chart.ChartArea.AxisX.Max) Then
                    ' E.g. axis 45000.0 to 45001.0 gives 45000.5, noon of the first day.
                    mValueLabel.DateTimeValue = Date.FromOADate((Chart.ChartArea.AxisX.Max + Chart.ChartArea.AxisX.Min) / 2)
                    lblTime.Text = mValueLabel.DateTimeValue.ToString
                End If
            End If
        End If
    End Sub

    Private Sub istogrammaUpdate()
        If rbIstogramma.Checked Then
            mDataStart = dtpIstDateStart.Value
            ' In histogram mode the range comes from the start picker and IstDataFine, then the
            ' chart redraws only if auto refresh is on.
            mDataEnd = IstDataFine
            If (chkAggiornamentoAuto.Checked) Then
                aggiornaGraficoTot(False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Order matters: the data must be loaded before times are generated, the X times set on every
    ''' series before the pens fill Y, and the marker updated last.
    ''' </summary>
    Private Sub aggiornaGraficoTot(ByVal lineaContinua As Boolean)
        If Me.DesignMode Then
            Exit Sub
        End If
        If (mSeriesList Is Nothing) Then
            Exit Sub
        End If

        bsPenne.ResetBindings(False)
        ' PenneSelezionate decides which channels get loaded into mDati.
        fillDati(mDataStart, mDataEnd, PenneSelezionate)

        Dim Times() As DateTime
        If lineaContinua Then
            Times = Me.generaTempi(mSampling)
        Else
            ' The frequency combo holds hours; e.g. 24 gives buckets of 86400 seconds.
            Dim frequenza As Integer = CInt(cmbFrequenza.SelectedValue) * 3600
            Times = Me.generaTempi(frequenza)
        End If

        Chart.ChartArea.AxisX.SetMinMax(mDataStart, mDataEnd)

        Dim series As C1.Win.C1Chart.ChartDataSeries
        For Each series In mSeriesList
            ' Every series gets the same X array, so each pen's Y values must have the same count,
            ' which generaDati's matching bucket logic provides.
            series.X.CopyDataIn(Times)
        Next

        For i = 0 To mPenne.Count - 1
            aggiornaGrafico(i)
        Next

        markerMoved(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Reduces one pen's column of mDati to one value per time bucket: the average in line mode,
    ''' the maximum or minimum in histogram mode; an empty bucket yields the chart's Hole value in
    ''' line mode.
    ''' </summary>
    Private Function generaDati(ByVal penna As Penna, ByVal samplingTime As Integer) As Double()
        ' Returns a one-element array, not an empty one, when there is no sampling, no data, the
        ' pen is off or has no channel.
        If (samplingTime <> 0 AndAlso mDati.Rows.Count > 0 AndAlso
            penna.Checked AndAlso
            Not String.IsNullOrEmpty(penna.Canale)) Then

            Dim Values As New List(Of Double)
            Dim nomeCol As String = penna.Canale.Replace(" "c, "_"c)
            Dim secondiTot As Double = mDataEnd.Subtract(mDataStart).TotalSeconds
            Dim hole As Double = Chart.ChartGroups(0).ChartData.Hole

            ' ridefinisce il tempo di acquisizione tendendo in considerazione il grafico
            Dim NumeroDiValori As Double = Math.Round(secondiTot / samplingTime)
            If NumeroDiValori > NUM_CAMPIONI_MAX Then
                NumeroDiValori = NUM_CAMPIONI_MAX
            End If
            Dim sampling As Double = secondiTot / NumeroDiValori
            ' The bucket never gets shorter than the sampling time; e.g. a 4-second range at 10 s
            ' rounds to 0 buckets, 4/0 is +Infinity, and the width falls back to 10 s; an empty
            ' range gives 0/0, NaN.
            If sampling < samplingTime OrElse Double.IsNaN(sampling) OrElse Double.IsNegativeInfinity(sampling) OrElse Double.IsPositiveInfinity(sampling) Then
                sampling = samplingTime
            End If
            Dim timeSoglia As DateTime = mDataStart.AddSeconds(sampling)
            Dim idx As Integer = 0

            If rbIstogramma.Checked Then
                ' conta delle giornate è molto piu veloce della media, e riduce i dati


                While (timeSoglia <= mDataEnd AndAlso
                       idx < mDati.Rows.Count)

                    ' Start at the opposite infinities so the first non-null value always replaces
                    ' them; a bucket with only nulls keeps these infinities.
                    Dim massimoSoglia As Double = Double.NegativeInfinity
                    Dim minimoSoglia As Double = Double.PositiveInfinity

                    With mDati
                        ' Each bucket that passes with no rows adds a Hole value, keeping the
                        ' count in step with generaTempi.
                        While CDate(.Rows(idx).Item(0)) > timeSoglia
                            Values.Add(hole)
                            timeSoglia = timeSoglia.AddSeconds(sampling)
                        End While

                        ' Consumes every row up to and including the bucket end, so each row
                        ' belongs to exactly one bucket (previous end, current end].
                        While idx < .Rows.Count AndAlso
                            CDate(.Rows(idx).Item(0)) <= timeSoglia

                            If .Rows(idx).Item(nomeCol) IsNot DBNull.Value Then
                                If (massimoSoglia < CDbl(.Rows(idx).Item(nomeCol))) Then massimoSoglia = .Rows(idx).Item(nomeCol)
                                If (minimoSoglia > CDbl(.Rows(idx).Item(nomeCol))) Then minimoSoglia = .Rows(idx).Item(nomeCol)
                            End If
                            idx = idx + 1
                        End While

                        If rbMax.Checked Then
                            Values.Add(massimoSoglia)
                        Else
                            Values.Add(minimoSoglia)
                        End If
                        timeSoglia = timeSoglia.AddSeconds(sampling)
                    End With
                End While
            Else

                ' A row exactly at mDataStart gets its own point, matching the mDataStart time
                ' that generaTempi adds first in that case.
                If CDate(mDati.Rows(0).Item(0)) = timeSoglia.AddSeconds(-sampling) Then
                    Dim cellValue = mDati.Rows(0).Item(nomeCol)
                    If cellValue Is DBNull.Value Then
                        Values.Add(hole)
                    Else
                        Values.Add(cellValue)
                    End If
                    idx = idx + 1
                End If

                While timeSoglia <= mDataEnd AndAlso
                      idx < mDati.Rows.Count

                    Dim divisore As Integer = 0
                    Dim total As Double = 0

                    With mDati
                        While CDate(.Rows(idx).Item(0)) > timeSoglia
                            'controllo se entro in fase di errore(la data del database è sbagliata, aggiunge un secondo )
                            If (erroreTempi(.Rows(idx).Item(0), timeSoglia)) Then
                                Exit While
                            End If
                            Values.Add(hole)
                            timeSoglia = timeSoglia.AddSeconds(sampling)
                        End While

                        While idx < .Rows.Count AndAlso
                            CDate(.Rows(idx).Item(0)) <= timeSoglia

                            If .Rows(idx).Item(nomeCol) IsNot DBNull.Value Then
                                total = total + CDbl(.Rows(idx).Item(nomeCol))
                                divisore = divisore + 1
                            End If
                            idx = idx + 1
                        End While
                    End With

                    ' A bucket with no rows or only nulls gives Hole instead of dividing by zero.
                    If Not divisore = 0 Then
                        total = total / divisore
                    Else
                        total = hole
                    End If
                    Values.Add(total)
                    timeSoglia = timeSoglia.AddSeconds(sampling)
                End While
            End If

            For ValIdx = 0 To Values.Count - 1
                ' In digital mode averaged values snap to 0 or 1 at the 0.5 threshold; e.g. 0.4
                ' gives 0 and 0.7 gives 1, and Hole is kept.
                If Values(ValIdx) <> hole Then
                    If rbDigital.Checked Then
                        If Values(ValIdx) < 0.5 Then
                            Values(ValIdx) = 0
                        Else
                            Values(ValIdx) = 1
                        End If
                    End If
                End If
            Next


            Return Values.ToArray
        Else
            Return New Double(0) {}
        End If
    End Function

    ' condizione che serve per controllare l'errore in fase di visualizzazione dei dati nel grafico
    Private Function erroreTempi(ByVal DataIndex As DateTime, ByVal DataCursor As DateTime) As Boolean
        If DataCursor.AddSeconds(1) = DataIndex OrElse DataCursor.AddSeconds(-1) = DataIndex Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Builds the X times for the buckets with the same width rule and the same walk over mDati as
    ''' generaDati, so both arrays have matching lengths.
    ''' </summary>
    Private Function generaTempi(ByVal samplingTime As Integer) As DateTime()
        If (samplingTime <> 0 AndAlso mDati.Rows.Count > 0) Then
            Dim Times As New List(Of DateTime)
            Dim secondiTot As Double = mDataEnd.Subtract(mDataStart).TotalSeconds


            ' ridefinisce il tempo di acquisizione tendendo in considerazione il grafico
            Dim NumeroDiValori As Double = Math.Round(secondiTot / samplingTime)
            ' Here zero buckets become one, so the width is the whole range, then raised to at
            ' least the sampling time.
            If NumeroDiValori = 0 Then
                NumeroDiValori = 1
            End If
            ' Caps the bucket count at NUM_CAMPIONI_MAX, which widens each bucket; e.g. below the
            ' cap, one hour at 10 s gives 360 buckets of 10 s.
            If (NumeroDiValori > NUM_CAMPIONI_MAX) Then
                NumeroDiValori = NUM_CAMPIONI_MAX
            End If
            Dim sampling As Double = secondiTot / NumeroDiValori
            If (sampling < samplingTime) Then
                sampling = samplingTime
            End If


            Dim timeSoglia As DateTime = mDataStart
            Dim idx As Integer = 0

            ' mDataStart becomes the first time only when a row sits exactly on it.
            If CDate(mDati.Rows(0).Item(0)) = timeSoglia Then
                Times.Add(timeSoglia)
                idx = idx + 1
            End If
            timeSoglia = timeSoglia.AddSeconds(sampling)

            While timeSoglia <= mDataEnd AndAlso
                  idx < mDati.Rows.Count

                With mDati
                    ' Empty buckets still get a time so gaps appear as Hole points at the right
                    ' position.
                    While CDate(.Rows(idx).Item(0)) > timeSoglia
                        Times.Add(timeSoglia)
                        timeSoglia = timeSoglia.AddSeconds(sampling)
                    End While

                    While idx < .Rows.Count AndAlso
                        CDate(.Rows(idx).Item(0)) <= timeSoglia

                        idx = idx + 1
                    End While
                End With

                ' Each bucket is labelled with its end time.
                Times.Add(timeSoglia)
                timeSoglia = timeSoglia.AddSeconds(sampling)
            End While

            Return Times.ToArray
        Else
            Return New DateTime(0) {}
        End If
    End Function

    ''' <summary>
    ''' Sets the axis and chart type for the current mode, computes the pen's real values,
    ''' normalises them, and sends them to the chart.
    ''' </summary>
    Private Sub aggiornaGrafico(ByVal index As Integer)
        Dim penna As Penna = mPenne(index)
        ' Aggiorna le penne
        With penna
            If rbLineaCont.Checked Then
                With Chart.ChartArea.AxisY
                    .AutoMin = True
                    .AutoMax = True
                    .AnnoMethod = C1.Win.C1Chart.AnnotationMethodEnum.Values
                End With
                Chart.ChartGroups(0).ChartType = C1.Win.C1Chart.Chart2DTypeEnum.XYPlot

                .Serie.LineStyle.Color = .Colore
                .Serie.SymbolStyle.Color = .Colore
                ' Real values use the file's sampling time, so the bucket widths match the X times
                ' from generaTempi(mSampling).
                .ValoriReali = Me.generaDati(penna, mSampling)

                ' affinche sia corretto l'allineamento degli assi,
                'il LastDimension della serie degli assi del grafico devono essere uguali

                If rbAnalog.Checked Then
                    ' Index 0 shows raw values with automatic scale; 1 and 2 scale to 0-100, and 3
                    ' to -100..100; the axis limits are set only while mZoom is not positive, so a
                    ' zoomed view is not reset.
                    Select Case cmbNormalizzazione.SelectedIndex
                        Case 0
                            .ValoriNormalizzati = .ValoriReali
                            If (mZoom <= 0) Then
                                Chart.ChartArea.AxisY.AutoMax = True
                                Chart.ChartArea.AxisY.AutoMin = True
                            End If
                        Case 1
                            .ValoriNormalizzati = Me.normalizzazione(penna, TipoNormalizzazione.MaxMin)
                            If (mZoom <= 0) Then
                                Chart.ChartArea.AxisY.Max = 100
                                Chart.ChartArea.AxisY.Min = 0
                            End If
                        Case 2
                            .ValoriNormalizzati = Me.normalizzazione(penna, TipoNormalizzazione.FondoScala)
                            If (mZoom <= 0) Then
                                Chart.ChartArea.AxisY.Max = 100
                                Chart.ChartArea.AxisY.Min = 0
                            End If
                        Case 3
                            .ValoriNormalizzati = Me.normalizzazione(penna, TipoNormalizzazione.ZeroCentrale)
                            If (mZoom <= 0) Then
                                Chart.ChartArea.AxisY.Max = 100
                                Chart.ChartArea.AxisY.Min = -100
                            End If
                    End Select
                Else
                    ' Digital mode stacks every checked pen on its own band 1.2 units tall, so the
                    ' count of checked pens sets the axis height.
                    Dim nPenne As Integer
                    For Each po As Penna In mPenne
                        If po.Checked Then
                            nPenne += 1
                        End If
                    Next
                    With Chart.ChartArea.AxisY
                        .Min = 0
                        ' E.g. three checked pens give a maximum of 3.6 plus DigOffset.
                        .Max = 1.2! * nPenne + DigOffset
                        .AnnoMethod = C1.Win.C1Chart.AnnotationMethodEnum.ValueLabels
                        .ValueLabels.Clear()
                        For i As Integer = 0 To nPenne - 1
                            .ValueLabels.Add(DigOffset + (i * 1.2!), "OFF")
                            .ValueLabels.Add(1.2! + (i * 1.2!), "ON")
                        Next
                    End With

                    ' In digital mode every pen is redrawn on each call, not just the one at
                    ' index.
                    Dim cont As Integer = 0
                    For i As Integer = 0 To nPenne - 1
                        mSeriesList(i).Y.Clear()
                    Next

                    For Each item In mPenne
                        If item.Checked Then
                            If item.ValoriReali IsNot Nothing Then
                                ' The n-th checked pen (from 0) is shifted by DigOffset + n*1.2;
                                ' e.g. the third gets DigOffset + 2.4, so its 0/1 trace sits in
                                ' its own band.
                                item.ValoriNormalizzati = Me.offsetDigitale(item.ValoriReali, DigOffset + (cont * 1.2!))
                            End If
                            cont += 1
                        End If
                        ' X times are taken from series 0, which aggiornaGraficoTot filled, so
                        ' every digital pen uses the same times.
                        Dim times() As Date = mSeriesList(0).X.CopyDataOut
                        item.Serie.LineStyle.Color = item.Colore
                        item.Serie.SymbolStyle.Color = item.Colore
                        item.Serie.X.CopyDataIn(times)

                        ' aggiunto per togliere l'errore null reference in caso di digitale
                        If item.ValoriReali IsNot Nothing Then
                            item.Serie.Y.CopyDataIn(item.ValoriNormalizzati)
                        End If

                    Next
                    ' Step type draws digital values as flat levels with vertical edges.
                    Chart.ChartGroups(0).ChartType = C1.Win.C1Chart.Chart2DTypeEnum.Step
                End If
            Else    ' istogramma
                Dim frequenza As Integer = CInt(cmbFrequenza.SelectedValue) * 3600
                Chart.ChartArea.AxisY.AutoMax = True
                Chart.ChartArea.AxisY.AutoMin = True
                ' Histogram buckets use the frequency combo's width, as aggiornaGraficoTot does
                ' for the X times.
                .ValoriReali = Me.generaDati(penna, frequenza)
                .ValoriNormalizzati = .ValoriReali
            End If
        End With
        ' Disegna il grafico
        Me.valueToChart(index, penna.ValoriNormalizzati)
    End Sub

    ''' <summary>
    ''' Returns a new array; Hole entries are copied unchanged so gaps stay gaps after the shift.
    ''' </summary>
    Private Function offsetDigitale(ByVal v As Double(), ByVal offset As Single) As Double()
        Dim Res(v.Length - 1) As Double
        For i As Integer = 0 To v.Length - 1
            If v(i) <> Chart.ChartGroups(0).ChartData.Hole Then
                Res(i) = v(i) + offset
            Else
                Res(i) = v(i)
            End If
        Next
        Return Res
    End Function

#End Region
End Class
