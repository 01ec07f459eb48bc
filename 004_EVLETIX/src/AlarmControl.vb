' Hosts a Windows Forms control that reads alarm records from a SQLite file, filters them by date
' range and selected channels, and shows them in a C1FlexGrid. Assigning File opens the connection
' and fills the channel list. The refresh buttons then re-run the channel and alarm queries
' against that shared connection. The checkbox states and the three column widths round-trip
' through the Setting property, and the local width fields reapply them after each rebind.
' StampaReport checks mReportSettings, queries alarms in the report's date range, builds a
' C1Report layout in code and prints it, returning any error text.
Imports System.ComponentModel
Imports System.Data.SQLite
Imports System.Drawing.Design
Imports System.IO

Public Class AlarmControl

#Region "costruttore"
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

    End Sub
#End Region

#Region "Property"
    ''' <summary>
    ''' Path of the SQLite file; the connection below is rebuilt only when a new path points to an
    ''' existing file.
    ''' </summary>
    Private mFile As String
    Private mConn As SQLiteConnection
    ''' <summary>
    ''' Widths reapplied to grid columns 0–2 on every refill, because rebinding the DataSource
    ''' rebuilds the columns; they stay 0 until Setting is assigned or a column is resized.
    ''' </summary>
    Private col0width As Integer
    Private col1width As Integer
    Private col2width As Integer
    Private mReportSettings As ReportSettings

    ''' <summary>
    ''' The getter returns the picker value as is, while the setter keeps only the date part, so any
    ''' time of day passed in is dropped.
    ''' </summary>
    Public Property DataEnd As DateTime
        Get
            Return DateEnd.Value
        End Get
        Set(ByVal value As DateTime)
            DateEnd.Value = value.Date
        End Set
    End Property

    Public Property DataStart As DateTime
        Get
            Return DateStart.Value
        End Get
        Set(ByVal value As DateTime)
            DateStart.Value = value.Date
        End Set
    End Property


    <Editor(GetType(Windows.Forms.Design.FileNameEditor), GetType(Drawing.Design.UITypeEditor))>
    Public Property File As String
        Get
            Return mFile
        End Get
        Set(ByVal value As String)
            mFile = value
            ' Null, empty or nonexistent paths are stored but leave the current connection and
            ' channel list untouched.
            If mFile IsNot Nothing AndAlso mFile.Length > 0 AndAlso IO.File.Exists(mFile) Then
                If mConn IsNot Nothing Then
                    mConn.Close()
                End If
                ' The connection is created closed; the data adapters used below open it for each
                ' Fill and close it again.
                mConn = New SQLiteConnection(GetConnectionString(mFile))
                riempiListaCanali()
            End If
        End Set
    End Property
#End Region

#Region "Lista Canali"
    Private Sub btnAggiornaCanali_Click(sender As Object, e As EventArgs) Handles btnAggiornaCanali.Click
        riempiListaCanali()
    End Sub

    ''' <summary>
    ''' Lists the first column of every Channels row, sorted by Name, replacing the previous items;
    ''' does nothing before a file has been set.
    ''' </summary>
    Private Sub riempiListaCanali()
        If mConn IsNot Nothing Then
            Dim da As New System.Data.SQLite.SQLiteDataAdapter("SELECT * FROM [Channels] ORDER BY [Name]", mConn)
            Dim dt As New DataTable
            da.Fill(dt)
            ListaCanali.Items.Clear()
            For Each rw As DataRow In dt.Rows
                ListaCanali.Items.Add(rw(0))
            Next
        End If
    End Sub
#End Region

#Region "Lista Allarmi"
    Private Sub btnAggiornaLista_Click(sender As Object, e As EventArgs) Handles btnAggiornaLista.Click
        riempiListaAllarmi()
    End Sub

    ''' <summary>
    ''' Clears the grid before checking the channel selection, so with no channels selected the grid
    ''' is left empty and no query runs.
    ''' </summary>
    Private Sub riempiListaAllarmi()
        If mConn IsNot Nothing Then
            FlexGrid.Clear()
            ' An unchecked bound falls back to the picker's minimum or maximum date, so that side
            ' of the range is effectively open.
            Dim st As String = DbStrDate(DateStart.MinDate.Date)
            If cbDataStart.Checked Then
                st = DbStrDate(DateStart.Value.Date)
            End If
            Dim en As String = DbStrDate(DateEnd.MaxDate.Date)
            If cbDataEnd.Checked Then
                ' Adding 24 hours makes the end date inclusive: an end of 10 March gives a bound
                ' of 11 March 00:00, and because BETWEEN is inclusive a record stamped exactly at
                ' that midnight is also returned.
                en = DbStrDate(DateEnd.Value.Date.AddHours(24))
            End If

            ' The date bounds are embedded as literal text from DbStrDate; only the channel names
            ' go in as parameters.
            Dim strQuery = "SELECT * FROM [Alarm] WHERE (([TimeStamp] BETWEEN " + st + " AND " + en + ")"
            Dim parametri As New List(Of SQLiteParameter)
            With ListaCanali
                If .SelectedItems.Count > 0 Then
                    strQuery += " AND ("
                    strQuery += "Channel=@ch0"
                    parametri.Add(New SQLiteParameter("@ch0", .SelectedItems(0).ToString))
                    ' With channels A and B selected the final text ends "AND (Channel=@ch0 OR
                    ' Channel=@ch1))", and the last "))" closes both the OR group and the outer
                    ' condition.
                    For ind As Integer = 1 To .SelectedItems.Count - 1
                        strQuery += " OR Channel=@ch" & ind
                        parametri.Add(New SQLiteParameter("@ch" & ind, .SelectedItems(ind).ToString))
                    Next
                Else
                    Exit Sub
                End If
            End With
            strQuery += "))"

            Dim da As New System.Data.SQLite.SQLiteDataAdapter(strQuery, mConn)
            da.SelectCommand.Parameters.AddRange(parametri.ToArray())
            Dim t As New DataTable()
            da.Fill(t)
            FlexGrid.DataSource = t
            'formattazione colonne
            With FlexGrid
                ' Formatting assumes the Alarm table yields at least three columns, with the one
                ' shown as date and time first.
                .Cols(0).Format = "G"
                .Cols(0).Width = col0width
                .Cols(0).Caption = TestiLoc.DataOra
                .Cols(0).StyleFixedDisplay.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                .Cols(1).Width = col1width
                .Cols(1).Caption = TestiLoc.Canale
                .Cols(1).StyleFixedDisplay.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                .Cols(2).Width = col2width
                .Cols(2).Caption = TestiLoc.Evento
                .Cols(2).StyleFixedDisplay.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            End With
        End If
    End Sub

    Public Property Setting As AlarmsSettings
        Get
            ' Widths are read from the live grid columns, not from the cached fields.
            Dim s As New AlarmsSettings()
            With s
                .cbStartChecked = cbDataStart.Checked
                .cbEndChecked = cbDataEnd.Checked
                .Colonna0Width = FlexGrid.Cols(0).Width
                .Colonna1Width = FlexGrid.Cols(1).Width
                .Colonna2Width = FlexGrid.Cols(2).Width
            End With
            Return s
        End Get
        Set(ByVal value As AlarmsSettings)
            ' A null value is ignored; otherwise the widths go to both the grid and the cached
            ' fields so the next refill keeps them.
            If value IsNot Nothing Then
                With value
                    cbDataStart.Checked = .cbStartChecked
                    cbDataEnd.Checked = .cbEndChecked
                    FlexGrid.Cols(0).Width = .Colonna0Width
                    col0width = .Colonna0Width
                    FlexGrid.Cols(1).Width = .Colonna1Width
                    col1width = .Colonna1Width
                    FlexGrid.Cols(2).Width = .Colonna2Width
                    col2width = .Colonna2Width
                End With
            End If
        End Set
    End Property

    ''' <summary>
    ''' Caches all three widths whatever column was resized, so a later refill restores the user's
    ''' layout.
    ''' </summary>
    Private Sub FlexGrid_AfterResizeColumn(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles FlexGrid.AfterResizeColumn
        col0width = FlexGrid.Cols(0).Width
        col1width = FlexGrid.Cols(1).Width
        col2width = FlexGrid.Cols(2).Width
    End Sub
#End Region

#Region "Report"
    Private mNumeroPenne As Integer
    Private mReport As C1.C1Report.C1Report
    Private Const MAX_NUMERO_COLONNE_PER_REPORT As Integer = 4

    Public Property SetReport() As ReportSettings
        Get
            Return mReportSettings
        End Get
        Set(ByVal value As ReportSettings)
            mReportSettings = value
        End Set
    End Property

    ''' <summary>
    ''' Returns an empty string when the settings can be printed. With no installed printer it
    ''' returns only that message; otherwise it collects every failed check, each followed by a line
    ''' break except the last.
    ''' </summary>
    Private Function checkImpostazioni(ByVal _report As ReportSettings) As String
        Dim ritString As String = String.Empty
        If System.Drawing.Printing.PrinterSettings.InstalledPrinters.Count = 0 Then
            ritString += TestiLoc.ErroreStampante
            Return ritString
        End If
        With _report
            'Controllo date
            If .DataIniziale > .DataFinale Then
                ritString += TestiLoc.ErroreData & vbCrLf
            End If

            If .StampaElementi = ReportSettings.Elementi.Niente Then
                ritString += TestiLoc.ErroreElementi & vbCrLf
            End If

            If .SettingsStampante.IsValid = False Then
                ritString += TestiLoc.ErroreSettingsStampante
            End If
        End With

        Return ritString
    End Function

    ''' <summary>
    ''' Returns the validation or query error text, or an empty string after the document has been
    ''' sent to the printer.
    ''' </summary>
    Public Function StampaReport() As String
        Dim stErrore = checkImpostazioni(mReportSettings)
        If stErrore.Length > 0 Then
            Return stErrore
        End If
        ' The report is created before the Try so that Finally can always dispose it.
        mReport = New C1.C1Report.C1Report
        Dim dlg As New PageSetupDialog()
        Try
            dlg.PrinterSettings = mReportSettings.SettingsStampante
            dlg.PageSettings = mReportSettings.SettingsStampante.DefaultPageSettings
            dlg.PageSettings.Landscape = False

            Dim str As String = String.Empty
            Dim dt As New DataTable
            ' The query covers every channel; the range bounds are the report settings' dates as
            ' given, with no extra day added as in the grid query.
            str = buildQuery(0, mReportSettings.ListaPenne.Count - 1)
            If str.Length > 0 Then
                dt = Fill(mConn, str)
                generaReport(dt)
                mReport.Document.PrinterSettings = mReportSettings.SettingsStampante
                mReport.DataSource.Recordset = dt
                mReport.Document.Print()
            Else
                stErrore += TestiLoc.ErroreStringaQuery & vbCrLf
            End If

        Finally
            dlg.Dispose()
            mReport.Dispose()
        End Try
        Return stErrore
    End Function

    Private Function buildQuery(startIndex As Integer, endIndex As Integer) As String
        Return "SELECT [TimeStamp], Channel, Event FROM Alarm WHERE ([TimeStamp] BETWEEN " + DbStrDate(mReportSettings.DataIniziale) + " AND " + DbStrDate(mReportSettings.DataFinale) + ")"
    End Function

    ''' <summary>
    ''' Positions are in the report's layout units. The header cells start at 0, 1814 and 3628 and
    ''' are 1800 wide, leaving 14-unit gaps. The event cell is 5443 wide and ends at 9071, just left
    ''' of the page number at 9072.
    ''' </summary>
    Private Sub generaReport(ByVal dt As DataTable)
        mReport.Clear()
        mReport.Layout.Orientation = C1.C1Report.OrientationEnum.Portrait
        mReport.Layout.PaperSize = Drawing.Printing.PaperKind.A4
        mReport.Layout.MarginTop = 400
        mReport.Layout.MarginBottom = 600
        With mReport.Sections(C1.C1Report.SectionTypeEnum.PageHeader)
            .Visible = True
            ' Header fields are not calculated, so their text prints literally as column captions.
            Dim fld As C1.C1Report.Field = .Fields.Add("LblTimeStamp", "TimeStamp", 0, 900, 1800, 300)
            fld.BorderStyle = C1.C1Report.BorderStyleEnum.Solid
            fld.BorderColor = System.Drawing.Color.Black
            fld.ForeColor = Drawing.Color.Black
            fld.BackColor = Drawing.Color.Orange
            fld.Font.Name = "Arial Narrow"
            fld.Font.Size = 10
            fld.MarginLeft = 150
            fld = .Fields.Add("LblChannel", "Channel", 1814, 900, 1800, 300)
            fld.BorderStyle = C1.C1Report.BorderStyleEnum.Solid
            fld.BorderColor = System.Drawing.Color.Black
            fld.ForeColor = Drawing.Color.Black
            fld.BackColor = Drawing.Color.Orange
            fld.Font.Name = "Arial Narrow"
            fld.Font.Size = 10
            fld.MarginLeft = 150
            fld = .Fields.Add("LblEvent", "Event", 3628, 900, 5443, 300)
            fld.BorderStyle = C1.C1Report.BorderStyleEnum.Solid
            fld.BorderColor = System.Drawing.Color.Black
            fld.ForeColor = Drawing.Color.Black
            fld.BackColor = Drawing.Color.Orange
            fld.Font.Name = "Arial Narrow"
            fld.Font.Size = 10
            fld.MarginLeft = 150
        End With

        With mReport.Sections(C1.C1Report.SectionTypeEnum.Detail)
            .Visible = True
            Dim fld As C1.C1Report.Field = .Fields.Add("LblTimeStamp", "TimeStamp", 0, 100, 1720, 300)
            ' Calculated fields evaluate their text as an expression, so "TimeStamp" prints each
            ' row's value from the bound DataTable instead of the word itself.
            fld.Calculated = True
            fld.ForeColor = Drawing.Color.Black
            fld.Font.Name = "Arial Narrow"
            fld.Font.Size = 10
            fld.MarginLeft = 150
            fld = .Fields.Add("LblChannel", "Channel", 1814, 100, 1720, 300)
            fld.Calculated = True
            fld.ForeColor = Drawing.Color.Black
            fld.Font.Name = "Arial Narrow"
            fld.Font.Size = 10
            fld.MarginLeft = 150
            fld = .Fields.Add("LblEvent", "Event", 3628, 100, 5363, 300)
            fld.Calculated = True
            fld.ForeColor = Drawing.Color.Black
            fld.Font.Name = "Arial Narrow"
            fld.Font.Size = 10
            fld.MarginLeft = 150
        End With

        With mReport.Sections(C1.C1Report.SectionTypeEnum.PageFooter)
            .Visible = True
            ' "Page" and "Now" are evaluated as expressions because they are calculated; the
            ' file-name field below is not calculated, so it prints the bare name of mFile
            ' literally.
            Dim fld As C1.C1Report.Field = .Fields.Add("FldNumeroPagina", "Page", 9072, 20, 300, 300)
            fld.Calculated = True
            fld = .Fields.Add("FldOra", "Now", 0, 20, 2000, 300)
            fld.Calculated = True
            fld = .Fields.Add("FldFile", IO.Path.GetFileName(mFile), 2000, 20, 6000, 300)

        End With
    End Sub
#End Region

End Class
