' Binds the trend control to a SQLite data file and exposes its appearance, settings and report
' properties. It also prints chart and table reports, exports a chart image, and drives a movable
' time cursor on the X axis. Assigning File closes any earlier connection, unbinds the pens and
' runs the one-time init. It then opens the database, loads channels, takes the time range from
' the first and last records, and rebinds pens by position from mSetting, which the Setting setter
' stores. SetReport must be assigned before StampaReport or GetChartImage, because both read
' mReportSettings and the pen count it produces. When the cursor moves, markerMoved reads each
' checked pen's value at the next data point, labels it on the chart and refreshes the pen grid.
#Region "Imports"

Imports System.ComponentModel
Imports System.Data.SQLite
Imports System.IO
Imports C1.C1Report
Imports C1.Win.C1Chart
Imports C1.Win.C1FlexGrid
Imports Marcom.Extensions

#End Region ' Imports

Partial Public Class TrendControl
    Inherits UserControl

#Region "Proprietà"

    ''' <summary>
    ''' Gets or sets the data file full path bound to this control.
    ''' </summary>
    ''' <value>
    ''' the Sqlite database file path
    ''' </value>
    ''' <remarks>
    ''' the File property MUST be set before the others properties
    ''' </remarks>
    <EditorBrowsable(EditorBrowsableState.Never), Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property File As String
        Get
            ' Holds String.Empty after a failed open, because the setter clears mFile in that
            ' case.
            File = mFile
        End Get
        Set(value As String)
            Dim lastData As Date
            Dim firstData As Date
            ' Stays False unless the file's last record is recent enough; it alone decides whether
            ' btnEsporta2 is enabled at the end.
            Dim fileVivo As Boolean = False

            ' A null, empty or missing path skips the whole load, but the button updates below
            ' still run: btnEsporta1 follows the current btnRipristina state and btnEsporta2 is
            ' disabled.
            If (Not String.IsNullOrEmpty(value)) AndAlso
                IO.File.Exists(value) Then
                mFile = value
                btnRipristina.Enabled = False
                ' Switching from a previously loaded file closes its connection, drops the cached
                ' data, and unchecks and unbinds every pen so none keeps a channel from the old
                ' file.
                If Not (mConn Is Nothing) Then
                    mConn.Close()
                    mDati = New DataTable
                    mConn = Nothing
                    For Each currPenna As Penna In mPenne
                        currPenna.Checked = False
                        currPenna.SetCanale(Nothing)
                    Next
                End If
                ' init does its wiring only on the first call for this control, so reloading a
                ' file does not add handlers twice.
                init()
                ' On failure the connection is dropped, the buttons disabled and mFile cleared;
                ' Exit Property also skips setChkVisible and the final button updates.
                If Not openDB() Then
                    If Not (mConn Is Nothing) Then
                        mConn.Close()
                        mConn = Nothing
                    End If

                    btnRipristina.Enabled = False
                    btnEsporta1.Enabled = False
                    btnEsporta2.Enabled = False
                    mFile = String.Empty
                    Exit Property
                End If
                ' The channel list loaded depends on whether analog values are selected.
                getChannels(rbAnalog.Checked)
                ' The time range is taken from the first table in mDataTableNames only.
                firstData = GetFirstDate(mConn, mDataTableNames(0))
                fileVivo = False
                ' An empty table gets a five-second window starting now, so the chart still has a
                ' valid range.
                If firstData = Date.MinValue Then 'no dates MinValue = 01/01/0001
                    firstData = Date.Now
                    lastData = Date.Now.AddSeconds(5)
                Else
                    lastData = GetLastDate(mConn, mDataTableNames(0))
                    ' For example, with mSampling = 10 a last record 15 seconds old is live (newer
                    ' than now minus 20 s), while one 25 seconds old is not.
                    If lastData > Now.AddSeconds(-2 * mSampling) Then   'last record within two sampling periods
                        fileVivo = True
                    End If
                End If

                ' Both the outer bounds and the displayed window start out as the full recorded
                ' range.
                mMinDate = firstData
                mMaxDate = lastData
                mDataStart = firstData
                mDataEnd = lastData

                ' Ensures at least one pen exists before the range is applied and the saved
                ' configuration is restored.
                If mPenne.Count = 0 Then
                    aggiungiPenna()
                End If
                setMinMaxDate(mMinDate, mMaxDate)

                ' Restores the previous configuration by position: pen i takes the channel named
                ' in mSetting.Pens(i). A name with no matching channel gives Nothing, which leaves
                ' the pen unbound, as are the pens added after the configuration.
                If mSetting IsNot Nothing Then  'caricamento della precedente configurazione
                    For i As Integer = 0 To Math.Min(mPenne.Count, mSetting.Pens.Count) - 1
                        mPenne(i).SetCanale(getChannelFromName(mSetting.Pens(i).CanaleSelezionato))
                    Next
                End If
                ' Restore is enabled only after a successful load; the export buttons below copy
                ' this state.
                btnRipristina.Enabled = True
            End If
            setChkVisible()
            btnEsporta1.Enabled = btnRipristina.Enabled
            btnEsporta2.Enabled = fileVivo
        End Set
    End Property

    ''' <summary>
    ''' Setting the back color also propagates it to the legend panel and to the borders of every
    ''' group box.
    ''' </summary>
    Public Overrides Property BackColor As Color
        Get
            BackColor = MyBase.BackColor
        End Get

        Set(value As Color)
            MyBase.BackColor = value
            pnlLegenda.BackColor = value

            ' Reads the color back from Me.BackColor after assigning it, and derives a slightly
            ' darker shade for the group box borders.
            Dim darkColor As Color = ControlPaint.Dark(Me.BackColor, 0.05)

            gbPenne.BorderColor = darkColor
            gbMaxMinIst.BorderColor = darkColor
            gbOrientamento.BorderColor = darkColor
            gbSelezGrafico.BorderColor = darkColor
            gbTipoCanali.BorderColor = darkColor
            gbAvantiIndietro.BorderColor = darkColor
            gbDataFinale.BorderColor = darkColor
            gbDataIniziale.BorderColor = darkColor
            gbIntervallo.BorderColor = darkColor
            gbIstAvantiIndietro.BorderColor = darkColor
            gbDataOra.BorderColor = darkColor
            gbScale.BorderColor = darkColor
        End Set
    End Property

    ' Chart Backgorund color
    Public Property ChartBackColor As Color
        Get
            ChartBackColor = Chart.ChartArea.Style.BackColor
        End Get

        Set(value As Color)
            Chart.ChartArea.Style.BackColor = value
        End Set
    End Property

    ' Chart text color ( scale number, x/y axis numbers and captions )
    Public Property ChartForeColor As Color
        Get
            ChartForeColor = Chart.ChartArea.AxisX.ForeColor
        End Get

        Set(value As Color)
            ' The getter reads only the X axis, while the setter also colors the first X-axis
            ' value label when one exists, such as the cursor marker created by
            ' addChartAxisMarker.
            With Chart.ChartArea
                .AxisX.ForeColor = value
                .AxisY.ForeColor = value
                If .AxisX.ValueLabels.Count > 0 Then
                    .AxisX.ValueLabels(0).Color = value
                End If
            End With
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the <see cref="Setting"/> 
    ''' </summary>
    ''' <value>
    ''' The Trend <see cref="TrendSettings"/>
    ''' </value>
    <EditorBrowsable(EditorBrowsableState.Never), Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property Setting As TrendSettings
        Get
            ' Each read builds a new TrendSettings from the current control states and pen
            ' settings, so changing the returned object has no effect until it is assigned back.
            Dim sett As New TrendSettings
            Setting = sett ' Pre-assegnazione per gestire il return alla fine dell'iter
            With sett
                .Name = txtNome.Text
                .AggiornamentoAutomatico = chkAggiornamentoAuto.Checked
                .OrientamentoOrizzontale = rbOrizzontale.Checked
                .LineaContinua = rbLineaCont.Checked
                ' Stores the combo's selected index cast to the enum, so the enum order must match
                ' the order of the items in the normalization combo.
                .Normalizzazione = CType(cmbNormalizzazione.SelectedIndex, TipoNormalizzazione)
                .ValoriAnalogici = rbAnalog.Checked
                .ShowGraphLabel = chkShowGraphLabel.Checked
                .Pens.Clear()
                For i As Integer = 0 To mPenne.Count - 1
                    .Pens.Add(mPenne(i).Setting)
                Next
            End With
        End Get
        Set(ByVal value As TrendSettings)
            ' Nothing is ignored and the previously stored mSetting is kept.
            If value Is Nothing Then Exit Property
            ' Kept so that a later File assignment can rebind the pens to channels by name.
            mSetting = value

            ' mUpdateCtl stays True only while the controls are being set, and is cleared before
            ' the single redraw at the end.
            mUpdateCtl = True
            With value
                txtNome.Text = .Name
                chkAggiornamentoAuto.Checked = .AggiornamentoAutomatico
                rbOrizzontale.Checked = .OrientamentoOrizzontale

                ' The displayed window is taken from the date pickers that belong to the chosen
                ' graph type.
                If .LineaContinua Then
                    rbLineaCont.Checked = True
                    mDataStart = dtpDateStart.Value
                    mDataEnd = dtpDateEnd.Value
                Else
                    rbIstogramma.Checked = True
                    mDataStart = dtpIstDateStart.Value
                    mDataEnd = IstDataFine
                End If

                cmbNormalizzazione.SelectedIndex = .Normalizzazione
                rbAnalog.Checked = .ValoriAnalogici
                chkShowGraphLabel.Checked = .ShowGraphLabel
                ' Resizes the pen list to the saved count. For example, 2 pens and 4 saved add two
                ' pens, while 5 pens and 3 saved remove the last two.
                For i As Integer = mPenne.Count To .Pens.Count - 1
                    aggiungiPenna()
                Next
                For i As Integer = .Pens.Count To mPenne.Count - 1
                    mPenne.RemoveAt(mPenne.Count - 1)
                Next
                ' Each pen then takes its saved setting, its series is labeled with the channel
                ' name, and it gets the tooltip template built in init.
                For i As Integer = 0 To mPenne.Count - 1
                    mPenne(i).Setting = .Pens(i)
                    mPenne(i).Serie.Label = mPenne(i).Canale
                    mPenne(i).Serie.TooltipText = dataSeriesTooltipText
                Next
            End With
            mUpdateCtl = False
            aggiornaGraficoTot(rbLineaCont.Checked)
        End Set
    End Property


#End Region ' Proprietà

    ''' <summary>
    ''' The runtime setup below is skipped in the designer; only the series list is cached and
    ''' cleared in both cases.
    ''' </summary>
    Public Sub New()

        ' Chiamata richiesta da Progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        If Not Me.DesignMode Then
            Chart.Dock = DockStyle.Fill
            pnlExt.Dock = DockStyle.Fill

            SetDataSourceCombo(cmbScalaTemp, Config.Tabelle.Scale)
            ' The initial scale is chosen before the change handler is attached, so this
            ' assignment does not raise it.
            cmbScalaTemp.SelectedValue = 1
            SetDataSourceCombo(cmbFrequenza, Config.Tabelle.FrequenzeGiornaliere)
            AddHandler cmbScalaTemp.SelectedValueChanged, AddressOf cmbScalaTemp_SelectedValueChanged

            SetDataSourceCombo(cmbIntervallo, Config.Tabelle.Intervalli)
            AddHandler cmbIntervallo.SelectedValueChanged, AddressOf cmbIntervallo_SelectedValueChanged

            ' The time pickers are aligned with their date pickers, so start and end begin
            ' consistent.
            SetDateTimePikerValue(dtpDateStart, Now)
            SetDateTimePikerValue(dtpTimeStart, dtpDateStart.Value)
            SetDateTimePikerValue(dtpTimeEnd, dtpDateEnd.Value)
        End If

        ' Caches the first chart group's series list and empties it, so series only come from pens
        ' added later.
        mSeriesList = Me.Chart.ChartGroups(0).ChartData.SeriesList

        mSeriesList.Clear()

    End Sub

    Protected Overrides Sub Dispose(disposing As Boolean)
        ' The database connection is not closed here but in the Disposed handler.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If

        MyBase.Dispose(disposing)
    End Sub

#Region "Metodi Pubblici"

    ''' <summary>
    ''' Update data recorded so far and refresh graph
    ''' </summary>
    ''' <param name="isUpdateDataFinale">
    ''' True sets the last data ad final graph date
    ''' </param>
    Public Sub AggiornaDati(Optional isUpdateDataFinale As Boolean = False)
        ' Date.MaxValue from GetLastDate is treated as no data and replaced by a moment five
        ' seconds ahead.
        Dim tmpData As Date = GetLastDate(mConn, mDataTableNames(0))
        If tmpData = Date.MaxValue Then
            tmpData = Date.Now.AddSeconds(5)
        End If

        ' If the end picker still shows the old maximum, the window follows the new data;
        ' otherwise it only follows when the caller passes True.
        Dim IsUpdate As Boolean = If(dtpDateEnd.Value = mMaxDate, True, isUpdateDataFinale)
        ' When no newer record has arrived nothing is redrawn.
        If tmpData <> mMaxDate Then
            mMaxDate = tmpData
            setMaxDate(mMinDate, mMaxDate, IsUpdate)
        End If
    End Sub

    <EditorBrowsable(EditorBrowsableState.Never), Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property SetReport As ReportSettings
        Get
            Return mReportSettings
        End Get

        Set(value As ReportSettings)
            ' Counts the leading non-blank pen names and stops at the first blank one; for
            ' example, {"A","B","","C"} gives 2. The pen list is then resized to that count.
            ' Nothing sets the count to 0 but leaves the pens unchanged.
            mReportSettings = value

            mNumeroPenne = 0
            If Not (mReportSettings Is Nothing) Then
                For Each nomePenna As String In mReportSettings.ListaPenne
                    If nomePenna.IsNotEmptyOrWhiteSpace Then
                        mNumeroPenne += 1
                    Else
                        Exit For
                    End If
                Next
                For i As Integer = mPenne.Count To mNumeroPenne - 1
                    aggiungiPenna()
                Next
                For i As Integer = mNumeroPenne To mPenne.Count - 1
                    mPenne.RemoveAt(mPenne.Count - 1)
                Next
            End If
        End Set
    End Property

    ''' <summary>
    ''' Start report printout
    ''' </summary>
    ''' <returns>
    ''' Empty string or list of errors found
    ''' </returns>
    <EditorBrowsable(EditorBrowsableState.Never), Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Function StampaReport() As String
        ' A non-empty list of problems is returned without printing anything.
        Dim risultato As String = checkImpostazioni(mReportSettings)

        If risultato.Length > 0 Then
            Return risultato
        End If

        ' A new report is created on each call and disposed before returning.
        mReport = New C1Report
        Dim setupDialog As New PageSetupDialog
        ' The dialog is never shown here; it only carries the printer's page settings.
        setupDialog.PrinterSettings = mReportSettings.SettingsStampante
        setupDialog.PageSettings = mReportSettings.SettingsStampante.DefaultPageSettings
        ' Chart printing uses the report's date window and a landscape page; the printable area is
        ' offset and shrunk to form the print rectangle.
        If mReportSettings.StampaElementi.HasFlag(ReportSettings.Elementi.Grafico) Then
            mDataStart = mReportSettings.DataIniziale
            mDataEnd = mReportSettings.DataFinale
            setupDialog.PageSettings.Landscape = True
            Dim rect As New Rectangle(CInt(setupDialog.PageSettings.PrintableArea.Left) + MAX_NUMERO_PENNE,
                                      CInt(setupDialog.PageSettings.PrintableArea.Top) + MAX_NUMERO_PENNE,
                                      CInt(setupDialog.PageSettings.PrintableArea.Height) - 40,
                                      CInt(setupDialog.PageSettings.PrintableArea.Width) - 60)

            ' The file name appears in the chart footer only while printing and is hidden again
            ' afterwards.
            Chart.Footer.Text = Path.GetFileName(mFile)
            Chart.Footer.Visible = True
            Select Case mReportSettings.Grafico
                Case ReportSettings.TipoGrafico.LineaContinua
                    ' Checking the radio button selects the graph type before printing, and
                    ' PrintDialogUsage = False prints without showing a dialog.
                    rbLineaCont.Checked = True
                    Chart.PrintDialogUsage = False
                    Chart.PrintChart(PrintScaleEnum.PixelsToTwips, rect, setupDialog.PageSettings)
                Case ReportSettings.TipoGrafico.Istogramma
                    rbIstogramma.Checked = True
                    Chart.PrintDialogUsage = False
                    Chart.PrintChart(PrintScaleEnum.PixelsToTwips, rect, setupDialog.PageSettings)
            End Select
            Chart.Footer.Visible = False
        End If

        If risultato.Length > 0 Then
            Return risultato
        End If

        ' Table pages are printed in portrait.
        setupDialog.PageSettings.Landscape = False

        If mReportSettings.StampaElementi.HasFlag(ReportSettings.Elementi.Tabella) Then
            Dim rptData As New DataTable
            Dim selectedPen As New List(Of String)
            Dim startPen As Integer
            Dim endPen As Integer
            ' Splits the pens into chunks of MAX_NUMERO_COLONNE_PER_REPORT, printing each as a
            ' separate report. For example, with a limit of 4 and 9 pens, j runs 0 to 2, giving
            ' pens 0-3, 4-7 and 8. With exactly 8 pens, j = 2 gives a start of 8 past an end of 7,
            ' so the loop exits.
            If mNumeroPenne > MAX_NUMERO_COLONNE_PER_REPORT Then
                Dim numRpt As Integer = Math.Floor(mNumeroPenne / MAX_NUMERO_COLONNE_PER_REPORT)
                For j As Integer = 0 To numRpt
                    startPen = j * MAX_NUMERO_COLONNE_PER_REPORT
                    endPen = (j + 1) * MAX_NUMERO_COLONNE_PER_REPORT - 1
                    If endPen > mReportSettings.ListaPenne.Count - 1 Then
                        endPen = mReportSettings.ListaPenne.Count - 1
                    End If
                    If startPen > endPen Then
                        Exit For
                    End If

                    selectedPen.Clear()
                    For i As Integer = startPen To endPen
                        selectedPen.Add(mReportSettings.ListaPenne(i))
                    Next

                    ' Each chunk gets its own query and its own layout, because generaReport sizes
                    ' the columns to the table it receives.
                    rptData = getDati(mReportSettings.DataIniziale, mReportSettings.DataFinale, selectedPen)

                    generaReport(rptData)

                    With mReport
                        ' Each chunk gets a distinct report name, Table0, Table1 and so on.
                        .ReportName = "Table" & j
                        .Document.PrinterSettings = mReportSettings.SettingsStampante
                        .DataSource.Recordset = rptData
                        .Document.Print()
                    End With
                Next
            Else
                ' Below the limit, every entry of ListaPenne is used, including any that follow a
                ' blank name.
                selectedPen.Clear()
                For i As Integer = 0 To mReportSettings.ListaPenne.Count - 1
                    selectedPen.Add(mReportSettings.ListaPenne(i))
                Next
                rptData = getDati(mReportSettings.DataIniziale, mReportSettings.DataFinale, selectedPen)

                generaReport(rptData)

                With mReport
                    .ReportName = "Table"
                    .Document.PrinterSettings = mReportSettings.SettingsStampante
                    .DataSource.Recordset = rptData
                    .Document.Print()
                End With
            End If
        End If
        ' Reached on every path that passed validation, whether or not anything was printed.
        mReport.Dispose()

        Return risultato
    End Function

    ''' <summary>
    ''' Return image of the graph
    ''' </summary>
    ''' <returns>
    ''' chart histogram image
    ''' </returns>
    Public Function GetChartImage() As Image
        ' Every series is hidden before the pens are rebound from the report settings.
        Dim serie As ChartDataSeriesCollection = Chart.ChartGroups(0).ChartData.SeriesList
        For i As Integer = 0 To serie.Count - 1
            serie(i).Display = SeriesDisplayEnum.NotShown
        Next

        ' mReportSettings must already be set through SetReport, since the window and the pen
        ' names come from it.
        mDataStart = mReportSettings.DataIniziale
        mDataEnd = mReportSettings.DataFinale

        ' Pen i takes the channel named in entry i and series i takes the matching color; the loop
        ' stops at the last pen, so surplus names are ignored.
        For i As Integer = 0 To mReportSettings.ListaPenne.Count - 1
            Dim nome As String = mReportSettings.ListaPenne(i)
            mPenne(i).SetCanale(getChannelFromName(nome))
            serie(i).LineStyle.Color = mReportSettings.ListaColorePenne(i)
            If i = mPenne.Count - 1 Then
                Exit For
            End If
        Next

        ' Pens beyond the number of report names are unbound.
        For i As Integer = mReportSettings.ListaPenne.Count To mPenne.Count - 1
            mPenne(i).SetCanale(Nothing)
        Next

        Select Case mReportSettings.Grafico
            Case ReportSettings.TipoGrafico.LineaContinua
                rbLineaCont.Checked = True
            Case ReportSettings.TipoGrafico.Istogramma
                rbIstogramma.Checked = True
        End Select

        ' The legend, white background and borderless style remain on the chart after the PNG is
        ' taken.
        With Chart
            .Legend.Visible = True
            .BackColor = Color.White
            .Style.Border.BorderStyle = C1.Win.C1Chart.BorderStyleEnum.None

            GetChartImage = .GetImage(Imaging.ImageFormat.Png)
        End With

    End Function

#End Region

#Region "Metodi Privati"

    ''' <summary>
    ''' Returns an empty string when nothing is wrong. A missing printer returns only that message
    ''' at once; otherwise one line is added per problem found, and only the first pen entry is
    ''' checked for Nothing.
    ''' </summary>
    Private Function checkImpostazioni(report As ReportSettings) As String
        Dim Problemi As String = String.Empty

        If Printing.PrinterSettings.InstalledPrinters.Count = 0 Then   ' non esiste nessuna stampante installata
            Problemi &= TestiLoc.ErroreStampante
            Return Problemi
        End If
        With report
            If .ListaPenne.Count = 0 OrElse .ListaPenne(0) Is Nothing Then
                Problemi &= TestiLoc.ErrorePenne & vbCrLf
            End If
            If .DataIniziale > .DataFinale Then
                Problemi &= TestiLoc.ErroreData & vbCrLf
            End If
            If .StampaElementi = ReportSettings.Elementi.Niente Then
                Problemi &= TestiLoc.ErroreElementi & vbCrLf
            End If
            If Not .SettingsStampante.IsValid Then
                Problemi &= TestiLoc.ErroreSettingsStampante
            End If
        End With

        Return Problemi
    End Function

    ''' <summary>
    ''' Create and fill report object for table printout
    ''' </summary>
    ''' <param name="dt">
    ''' datatable to print
    ''' </param>
    Private Sub generaReport(dt As DataTable)
        ' Rebuilds the whole layout on each call: it clears the report, then sets A4 portrait with
        ' fixed margins.
        Dim A4Width As Integer = 9072       '16cm in twips
        Dim colWidth As Integer
        With mReport
            .Clear()
            .Layout.Orientation = OrientationEnum.Portrait
            .Layout.PaperSize = Printing.PaperKind.A4

            .Layout.MarginTop = 400
            .Layout.MarginBottom = 600
        End With

        ' Splits the width equally among the columns; for example, 3 columns give 3024 twips each.
        colWidth = A4Width / dt.Columns.Count

        With mReport.Sections(SectionTypeEnum.Header)
            Dim numCaptions As Integer = 1
            Dim tmpCaptions As String = mReportSettings.NomeAzienda
            ' Counts the caption lines of the company name: one, plus one per CRLF. For example,
            ' "Name" & vbCrLf & "City" gives 2, so the text area is 1200 twips high.
            Dim res As Integer = tmpCaptions.IndexOf(vbCrLf)
            While res <> -1
                If (res + 1) < tmpCaptions.Length Then
                    tmpCaptions = tmpCaptions.Substring(res + 1)
                    numCaptions += 1
                Else
                    Exit While
                End If
                res = tmpCaptions.IndexOf(vbCrLf)
            End While
            Dim logoWidth As Integer = 0
            ' The header height is the larger of 600 per caption line and the logo's pixel height
            ' multiplied by MAX_NUMERO_PENNE.
            Dim CaptionsHeight As Integer = 600 * numCaptions
            If mReportSettings.LogoAzienda IsNot Nothing Then
                logoWidth = mReportSettings.LogoAzienda.Width * MAX_NUMERO_PENNE
                If mReportSettings.LogoAzienda.Height * MAX_NUMERO_PENNE > CaptionsHeight Then
                    CaptionsHeight = mReportSettings.LogoAzienda.Height * MAX_NUMERO_PENNE
                End If
            End If
            .Height = CaptionsHeight
            .Visible = True

            ' The logo sits at the left, and the company name starts 150 twips to the right of it,
            ' filling the remaining width.
            Dim fld As C1.C1Report.Field = .Fields.Add("FldLogo", "", 100, 0, logoWidth, CaptionsHeight)
            fld.Picture = mReportSettings.LogoAzienda
            fld = .Fields.Add("FldNomeAzienda", mReportSettings.NomeAzienda, logoWidth + 150, 0, A4Width - logoWidth, CaptionsHeight)
            fld.Font.Size = 18
        End With

        With mReport.Sections(SectionTypeEnum.PageHeader)
            Dim fld As C1.C1Report.Field
            .Visible = True

            For Each column As DataColumn In dt.Columns
                ' Column headers are placed side by side at x = colWidth × index; for example,
                ' with 3 columns of 3024 they start at 0, 3024 and 6048.
                fld = .Fields.Add("Lbl" & column.ColumnName, column.ColumnName, colWidth * dt.Columns.IndexOf(column), 900, colWidth - MAX_NUMERO_PENNE, 300)
                fld.BorderStyle = C1.C1Report.BorderStyleEnum.Solid
                fld.BorderColor = Color.Black
                fld.ForeColor = Color.Black
                fld.BackColor = Color.Yellow
                fld.Font.Name = "Arial Narrow"
                fld.Font.Size = 10
                fld.MarginLeft = 150
            Next
        End With

        With mReport.Sections(SectionTypeEnum.Detail)
            .Visible = True
            For Each column As DataColumn In dt.Columns
                ' Calculated makes the column name act as an expression, so each detail row prints
                ' that column's value.
                Dim lbl As C1.C1Report.Field = .Fields.Add("Lbl" & column.ColumnName, column.ColumnName, colWidth * dt.Columns.IndexOf(column), 100, colWidth - 100, 300)
                lbl.Align = FieldAlignEnum.JustMiddle
                lbl.Calculated = True
                lbl.ForeColor = Color.Black
                lbl.Font.Name = "Arial Narrow"
                lbl.Font.Size = 10
                lbl.MarginLeft = 150
            Next
        End With

        With mReport.Sections(SectionTypeEnum.PageFooter)
            Dim fld As C1.C1Report.Field
            .Visible = True
            ' "Page" and "Now" are calculated, so they print the page number and the current time;
            ' the file name is plain text.
            fld = .Fields.Add("FldNumeroPagina", "Page", A4Width, 20, 300, 300)
            fld.Calculated = True
            fld = .Fields.Add("FldOra", "Now", 0, 20, 2000, 300)
            fld.Calculated = True
            fld = .Fields.Add("FldFile", Path.GetFileName(mFile), 2000, 20, 6000, 300)
        End With
    End Sub

    ''' <summary>
    ''' Return the list of the selected channel
    ''' </summary>
    ''' <returns>
    ''' the channels list selected
    ''' </returns>
    <EditorBrowsable(EditorBrowsableState.Never), Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property PenneSelezionate As List(Of String)
        Get
            ' Builds a new list on each read, with the channel names of the checked pens in pen
            ' order.
            PenneSelezionate = New List(Of String)
            For Each currPenna As Penna In mPenne
                If currPenna.Checked Then
                    PenneSelezionate.Add(currPenna.Canale)
                End If
            Next
        End Get
    End Property

#End Region

#Region "PopupMenu"

    ''' <summary>
    ''' These popup menu entries pass straight through to the chart's own setup and print dialogs.
    ''' </summary>
    Public Sub PageSetup()
        Chart.PageSetup()
    End Sub

    Public Sub PrinterSetup()
        Chart.PrintSetup()
    End Sub

    Public Sub Print(tipo As C1.Win.C1Chart.PrintScaleEnum)
        Chart.PrintChart(tipo)
    End Sub

    Public Sub Print()
        Chart.PrintChart()
    End Sub

#End Region

#Region "Metodi Comuni.... "

    ''' <summary>
    ''' Inizializzazione della configurazione interna alla app
    ''' Inizializzazione del grafico, handle e posizionamento degli elementi visuali
    ''' </summary>
    Private Sub init()
        ' A Static local keeps its value between calls, so this block runs once for the control.
        Static appena_caricato As Boolean = True

        If appena_caricato Then
            AddHandler rbLineaCont.CheckedChanged, AddressOf rbLineaCont_CheckedChanged
            Chart.ToolTip.Enabled = True
            ' The chart fills the {#TEXT}, {#XVAL} and {#YVAL} placeholders with the series label
            ' and the point's X and Y values.
            dataSeriesTooltipText = "{#TEXT}" & vbCrLf & TestiLoc.Tempo & " = {#XVAL}" & vbCrLf & TestiLoc.Valore & " = {#YVAL}"

            Chart.ChartArea.AxisX.TooltipText = TestiLoc.Tempo
            Chart.ChartArea.AxisY.TooltipText = TestiLoc.Valori

            Chart.ToolTip.SelectAction = SelectActionEnum.Click
            Chart.ToolTip.PlotElement = C1.Win.C1Chart.PlotElementEnum.Series

            ' Creates the movable cursor on the X axis and places it at the start date.
            mValueLabel = addChartAxisMarker(Chart.ChartArea.AxisX, True)

            mValueLabel.DateTimeValue = dtpDateStart.Value

            ' Binds the pen grid to the pen list, which markerMoved refreshes through
            ' ResetBindings.
            bsPenne.DataSource = mPenne
            chkVisible.Enabled = True
            btnAddPen.Enabled = True
            btnAddAll.Enabled = True
            appena_caricato = False
        End If
    End Sub

    ''' <summary>
    ''' Returns the first channel with that name, or Nothing when none matches.
    ''' </summary>
    Friend Function getChannelFromName(nome As String) As Channel
        Return mChannels.Find(Function(c As Channel) c.Name = nome)
    End Function

    ''' <summary>
    ''' Looks a pen up by its channel name and returns the first match or Nothing.
    ''' </summary>
    Private Function getPennaFromName(nome As String) As Penna
        Return mPenne.Find(Function(p As Penna) p.Canale = nome)
    End Function

    ''' <summary>
    ''' Closes the database connection when the control is disposed.
    ''' </summary>
    Private Sub TrendControl_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        If Not (mConn Is Nothing) Then
            mConn.Close()
            mConn = Nothing
        End If
    End Sub

#End Region

#Region "Events"

    ''' <summary>
    ''' The normalization combo is filled here rather than in the constructor, and is skipped in the
    ''' designer.
    ''' </summary>
    Private Sub TrendControl_Load(sender As Object, e As EventArgs) Handles Me.Load
        If Me.DesignMode Then
            Return
        End If

        SetDataSourceCombo(cmbNormalizzazione, Config.Tabelle.TipiNormalizzazione)
        cmbNormalizzazione.SelectedIndex = 0
        setColumnNames()
    End Sub

#End Region ' Events

    ''' <summary>
    ''' Captions are set by fixed column index, so these indices must match the grid's column
    ''' layout; columns 0, 1 and 4 keep their own captions.
    ''' </summary>
    Private Sub setColumnNames()
        With grdPenne
            .Cols(2).Caption = TestiLoc.GridPenneColumnsColore
            .Cols(3).Caption = TestiLoc.Canale
            .Cols(5).Caption = TestiLoc.GridPenneColumnsValoreZero
            .Cols(6).Caption = TestiLoc.GridPenneColumnsUdM
            .Cols(7).Caption = Marcom.Testi.TestiComuni.Descrizione
            .Cols(8).Caption = TestiLoc.GridPenneColumnsCursorValue
            .Cols(9).Caption = TestiLoc.GridPenneColumnsAverage
            .Cols(10).Caption = TestiLoc.GridPenneColumnsMax
            .Cols(11).Caption = TestiLoc.GridPenneColumnsMin
        End With
    End Sub

    ''' <summary>
    ''' Turns the axis to value labels and blanks the major gridlines, so the marker's own grid line
    ''' is the only vertical line. An X marker starts at the midpoint (max+min)/2; otherwise it
    ''' starts at half the span (max−min)/2. For example, an axis from 10 to 30 gives 20 for X and
    ''' 10 otherwise.
    ''' </summary>
    Private Function addChartAxisMarker(ax As C1.Win.C1Chart.Axis, isAxisX As Boolean) As C1.Win.C1Chart.ValueLabel
        ax.AnnoMethod = C1.Win.C1Chart.AnnotationMethodEnum.ValueLabels
        ax.GridMajor.Pattern = C1.Win.C1Chart.LinePatternEnum.Blank
        ax.OnTop = True
        Dim m As C1.Win.C1Chart.ValueLabel = ax.ValueLabels.AddNewLabel
        With m
            .Appearance = ValueLabelAppearanceEnum.Arrow
            .GridLine = True
            .Moveable = True
            .MarkerSize = MAX_NUMERO_PENNE
            .Color = Chart.ChartArea.AxisX.ForeColor
        End With

        If Not isAxisX Then
            m.NumericValue = (ax.Max - ax.Min) / 2
        Else
            m.NumericValue = (ax.Max + ax.Min) / 2
        End If

        ' Every move of the marker calls markerMoved.
        AddHandler m.ValueChanged, AddressOf markerMoved

        Return m
    End Function

    ''' <summary>
    ''' Rebuilds all chart labels on each cursor move: for each checked pen with a real value at the
    ''' next data point, it stores CursorValue and adds a label attached to that point.
    ''' </summary>
    Private Sub markerMoved(sender As Object, e As EventArgs)
        If mValueLabel Is Nothing Then
            Exit Sub
        End If

        With Chart.ChartLabels
            .LabelsCollection.Clear()
            lblTime.Text = mValueLabel.DateTimeValue.ToString

            ' The chart's hole value marks missing points, and those get no label.
            Dim hole As Double = Chart.ChartGroups(0).ChartData.Hole
            With Chart.ChartLabels.AutoArrangement
                .Options = AutoLabelArrangementOptions.Marker
                .Method = AutoLabelArrangementMethodEnum.SlideUp
                .Offset = 80
            End With

            For i As Integer = 0 To mPenne.Count - 1
                Dim currPenna As Penna = mPenne(i)
                ' The index comes from the X values of the first series, and is -1 when the cursor
                ' is at or after the last point or there is no data.
                Dim index As Integer = getNextPointIndex(mValueLabel.DateTimeValue)
                If index <> -1 AndAlso
                    currPenna.Checked Then
                    If currPenna.ValoriReali IsNot Nothing AndAlso
                     (currPenna.ValoriReali.Length > index) AndAlso
                     Not currPenna.ValoriReali(index) = hole Then
                        currPenna.CursorValue = currPenna.ValoriReali(index)

                        Dim lb As C1.Win.C1Chart.Label = .LabelsCollection.AddNewLabel()
                        lb.Text = mPenne(i).Canale & ": " & currPenna.CursorValue
                        lb.Style.Font = New Font(lb.Style.Font.FontFamily, 10)

                        ' The label is attached to series i and assumes the chart series follow
                        ' the same order as the pens.
                        lb.AttachMethod = AttachMethodEnum.DataIndex
                        With lb.AttachMethodData
                            .GroupIndex = 0
                            .SeriesIndex = i
                            .PointIndex = index
                        End With
                        lb.Compass = LabelCompassEnum.North
                        lb.Connected = True
                        lb.Style.ForeColor = currPenna.Serie.SymbolStyle.Color
                        lb.Style.BackColor = Color.White
                        lb.Style.Border.BorderStyle = C1.Win.C1Chart.BorderStyleEnum.RoundedEdge
                        ' Labels are created even when hidden, so toggling the checkbox only has
                        ' to change their visibility.
                        lb.Visible = chkShowGraphLabel.Checked
                    End If
                End If
            Next

            For Each lb As C1.Win.C1Chart.Label In .LabelsCollection
                lb.Compass = LabelCompassEnum.North
            Next

        End With

        ' Refreshes the grid so the new cursor values appear; False means the list's schema has
        ' not changed.
        bsPenne.ResetBindings(False)
    End Sub

    ''' <summary>
    ''' A linear scan for the first X value strictly after x. For example, with points at 10:00,
    ''' 10:01 and 10:02, 10:00:30 gives 1 and exactly 10:01 gives 2.
    ''' </summary>
    Private Function getNextPointIndex(x As DateTime) As Integer
        Dim datax() As DateTime = DirectCast(Chart.ChartGroups(0).ChartData(0).X.CopyDataOut(GetType(DateTime)), DateTime())

        If datax IsNot Nothing AndAlso
           datax.Length > 0 Then
            Dim res As Integer = -1
            For i As Integer = 0 To datax.Length - 1
                If datax(i) > x Then
                    res = i
                    Exit For
                End If
            Next
            Return res
        Else
            Return -1
        End If
    End Function


End Class
