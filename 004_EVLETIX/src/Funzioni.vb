' Helpers for SQLite trend databases that build SQL text by concatenation and write timestamps as
' quoted zero-padded "year-month-day hour:minute:second" strings, so BETWEEN and ORDER BY compare
' that text. Reads go through Fill, which reuses one module-level data adapter across calls. Note
' writes go through EseguiComando, which opens the connection if needed and leaves it open. Two
' statistics routines compute max, mean, min and standard deviation of one channel column, and two
' DateTimePicker helpers keep values and limits inside the control's allowed range.
Imports System.Data.SQLite.SQLiteConnection
Imports System.IO
Imports System.Reflection
Imports System.Threading.Thread

Friend Module Funzioni
    Public Const DbExt As String = ".sqlite"
    ''' <summary>
    ''' Shared by every Fill call: it remembers the connection of the last adapter so a later call
    ''' with the same or a Nothing connection reuses it.
    ''' </summary>
    Private mDataAdapter As SQLite.SQLiteDataAdapter

#Region "Funzioni di utilità generale"
    ''' <summary>
    ''' Uses column 0 as the value and column 1 as the displayed text, so dt needs at least two
    ''' columns.
    ''' </summary>
    Friend Sub SetDataSourceCombo(cb As ComboBox, dt As DataTable)
        cb.DataSource = dt
        cb.ValueMember = dt.Columns(0).ToString
        cb.DisplayMember = dt.Columns(1).ToString
    End Sub

    Friend Function GetResourceStream(nome As String) As Stream
        Dim _Myasm As Assembly
        Dim _MyNamespace As String
        Dim _MyStream As Stream

        _Myasm = Assembly.GetExecutingAssembly
        _MyNamespace = GetType(Funzioni).Namespace

        ' The resource name is the module's namespace, a dot and nome. GetManifestResourceStream
        ' returns Nothing when no such resource is embedded.
        _MyStream = _Myasm.GetManifestResourceStream(_MyNamespace & "." & nome)
        Return _MyStream
    End Function

    ''' <summary>
    ''' Returns an empty table with no columns when conn is Nothing. Otherwise each pen name is
    ''' bracketed and appended after TimeStamp, so canali {"T1","P 2"} gives "SELECT [TimeStamp],
    ''' [T1], [P 2] FROM [table] …". An empty list selects TimeStamp alone.
    ''' </summary>
    Public Function queryChannels(conn As SQLite.SQLiteConnection, datatable As String, dataStart As DateTime, dataEnd As DateTime, canali As List(Of String)) As DataTable
        Dim mQuery As String
        If conn Is Nothing Then Return New DataTable
        Dim _DataStart As String = DbStrDate(dataStart)
        Dim _DataEnd As String = DbStrDate(dataEnd)

        Dim pString As String = String.Empty
        For Each pen As String In canali
            pString &= ", [" & pen & "]"
        Next

        ' BETWEEN includes both ends, and both bounds are quoted strings from DbStrDate.
        mQuery = "SELECT [TimeStamp]" & pString & " FROM [" & datatable & "] WHERE ([TimeStamp] BETWEEN " & _DataStart & " AND " & _DataEnd & ") ORDER BY [TimeStamp]"

        Return Fill(conn, mQuery)
    End Function

    ''' <summary>
    ''' Reloads all notes into dt. Any exception from the adapter is caught and ignored, leaving
    ''' whatever rows were loaded.
    ''' </summary>
    Public Sub GetNotes(conn As SQLite.SQLiteConnection, dt As dsDR.NotesDataTable)
        If dt Is Nothing Then dt = New dsDR.NotesDataTable
        dt.Clear()
        Dim _Query As String = "SELECT [ID], [TimeStamp], [Description], [Code] FROM [Notes]"
        Dim DA As New SQLite.SQLiteDataAdapter(_Query, conn)
        Try
            DA.Fill(dt)
        Catch ex As Exception

        End Try
        ' Marks the loaded rows Unchanged so they do not show as pending inserts.
        dt.AcceptChanges()
    End Sub

    Public Sub AddNota(conn As SQLite.SQLiteConnection, timestamp As DateTime, nota As String, code As String)
        Dim _p As String = "'"
        ' Single quotes inside the text are doubled so they are stored literally: nota "l'allarme"
        ' becomes 'l''allarme'.
        Dim _Query As String = "INSERT INTO [Notes] ([TimeStamp], [Description], [Code]) VALUES (" & _p & GetFormattedDate(timestamp) & _p & ", " & _p & Replace(nota, _p, _p & _p) & _p & ", "
        ' A Nothing or empty code is stored as an empty string, never as NULL.
        If String.IsNullOrEmpty(code) Then
            _Query &= _p & _p
        Else
            _Query &= _p & Replace(code, _p, _p & _p) & _p
        End If
        _Query &= ")"
        EseguiComando(conn, _Query)
    End Sub

    ''' <summary>
    ''' ID is numeric, so it is concatenated without quotes.
    ''' </summary>
    Public Sub DeleteNota(conn As SQLite.SQLiteConnection, ID As Long)
        Dim _Query As String = "DELETE FROM [Notes] WHERE (ID = " & ID & ")"
        EseguiComando(conn, _Query)
    End Sub

    Public Sub UpdateNota(conn As SQLite.SQLiteConnection, ID As Long, timestamp As DateTime, nota As String, code As String)
        Dim _p As String = "'"
        ' Uses the same quoting rules as AddNota. An ID that matches no row updates nothing, and
        ' the affected-row count is ignored.
        Dim _Query As String = "UPDATE [Notes] SET [TimeStamp] = " & _p & GetFormattedDate(timestamp) & _p & ", [Description] = " & _p & Replace(nota, _p, _p & _p) & _p & ", [Code] = "
        If String.IsNullOrEmpty(code) Then
            _Query &= _p & _p
        Else
            _Query &= _p & Replace(code, _p, _p & _p) & _p
        End If

        _Query &= " WHERE ([ID] = " & ID & ")"
        EseguiComando(conn, _Query)
    End Sub

    ''' <summary>
    ''' Same range filter as queryChannels but returns every column of the table.
    ''' </summary>
    Public Function queryAnalog(conn As SQLite.SQLiteConnection, datatable As String, dataStart As DateTime, dataEnd As DateTime) As DataTable
        Dim mQuery As String
        If conn Is Nothing Then Return New DataTable
        Dim _DataStart As String = DbStrDate(dataStart)
        Dim _DataEnd As String = DbStrDate(dataEnd)

        mQuery = "SELECT * FROM [" & datatable & "] WHERE ([TimeStamp] BETWEEN " & _DataStart & " AND " & _DataEnd & ") ORDER BY [TimeStamp]"

        Return Fill(conn, mQuery)
    End Function

    ''' <summary>
    ''' An empty table returns Date.MinValue here and Date.MaxValue in GetLastDate, so the two
    ''' sentinels sit at opposite extremes. CDate converts whatever type the stored TimeStamp comes
    ''' back as.
    ''' </summary>
    Public Function GetFirstDate(conn As SQLite.SQLiteConnection, datatable As String) As DateTime
        Dim _Query As String = "SELECT [TimeStamp] FROM [" & datatable & "] ORDER BY [TimeStamp] LIMIT 1"
        Dim dt As DataTable = Fill(conn, _Query)
        If dt.Rows.Count > 0 Then
            Return CDate(dt.Rows(0).ItemArray(0))
        Else
            Return Date.MinValue
        End If
    End Function

    Public Function GetLastDate(conn As SQLite.SQLiteConnection, datatable As String) As DateTime
        Dim _Query As String = "SELECT [TimeStamp] FROM [" & datatable & "] ORDER BY [TimeStamp] DESC LIMIT 1"
        Dim dt As DataTable = Fill(conn, _Query)
        If dt.Rows.Count > 0 Then
            Return CDate(dt.Rows(0).ItemArray(0))
        Else
            Return Date.MaxValue
        End If
    End Function

    ''' <summary>
    ''' Builds a new adapter when conn is given and differs from the cached adapter's connection.
    ''' Otherwise it only swaps the select command onto the cached connection, so a Nothing conn
    ''' runs on the previous call's connection. A Nothing conn before any adapter exists throws
    ''' NullReferenceException.
    ''' </summary>
    Friend Function Fill(conn As SQLite.SQLiteConnection, strQuery As String) As DataTable

        Dim dt As New DataTable
        If (conn IsNot Nothing) AndAlso Not (mDataAdapter IsNot Nothing AndAlso conn Is mDataAdapter.SelectCommand.Connection) Then
            mDataAdapter = New SQLite.SQLiteDataAdapter(strQuery, conn)
        Else
            mDataAdapter.SelectCommand = New SQLite.SQLiteCommand(strQuery, mDataAdapter.SelectCommand.Connection)
        End If
        ' DbDataAdapter.Fill opens a closed connection for the read and closes it again
        ' afterwards.
        mDataAdapter.Fill(dt)
        Return dt
    End Function

    ''' <summary>
    ''' Opens the connection if needed and leaves it open. The table names come from the TABLE_NAME
    ''' column of the "Tables" schema.
    ''' </summary>
    Public Function GetTables(conn As SQLite.SQLiteConnection) As List(Of String)
        Dim lst As New List(Of String)
        If Not conn.State = ConnectionState.Open Then
            conn.Open()
        End If
        Dim dt As DataTable = conn.GetSchema("Tables")
        For i As Integer = 0 To dt.Rows.Count - 1
            lst.Add(dt.Rows(i)("TABLE_NAME").ToString)
        Next

        Return lst
    End Function

    '-----------------------------------------------------------------------------
    ' Conversione data per query: data --> stringa tra apici
    '-----------------------------------------------------------------------------
    Public Function DbStrDate(data As DateTime) As String

        Return "'" & GetFormattedDate(data) & "'"

    End Function

    '-----------------------------------------------------------------------------
    ' Conversione data per database: data --> stringa
    '-----------------------------------------------------------------------------
    Public Function GetFormattedDate(d As DateTime) As String
        ' Each part is padded to at least two digits: month 3 gives "03" and hour 9 gives "09".
        ' The year keeps its own digits, and fractions of a second are dropped.
        Return String.Format("{0:00}", d.Year) & "-" & String.Format("{0:00}", d.Month) & "-" & String.Format("{0:00}", d.Day) &
                  " " & String.Format("{0:00}", d.Hour) & ":" & String.Format("{0:00}", d.Minute) & ":" & String.Format("{0:00}", d.Second)
    End Function

    '-----------------------------------------------------------------------------
    ' Esegue il comando sulla connessione nella stringa passata come parametro
    '-----------------------------------------------------------------------------
    Public Sub EseguiComando(c As SQLite.SQLiteConnection, ByVal query As String)
        ' Opens the connection when it is not open and leaves it open. Errors from ExecuteNonQuery
        ' propagate to the caller.
        Dim cmd As New SQLite.SQLiteCommand
        With cmd
            .CommandText = query
            .Connection = c
            If Not c.State = ConnectionState.Open Then
                c.Open()
            End If

            .ExecuteNonQuery()
        End With
    End Sub

    Public Function GetConnectionString(ByVal file As String) As String
        ' Synchronous=Off tells SQLite not to wait for disk flushes on writes.
        Return "data source=" & file & ";Synchronous=Off"
    End Function

    'Calcolo dei valori minimo, massimo e medio (con dev std)
    Friend Function ValoriCalcolati(ByVal canale As String, ByVal dati As DataTable) As Double()

        ' Five slots, indices 0 to 4. With a Nothing or empty table all five stay 0.
        Dim myArray(4) As Double

        If dati IsNot Nothing AndAlso dati.Rows.Count > 0 Then
            ' The column is looked up with spaces turned to underscores, so channel "Temp 1" reads
            ' column "Temp_1".
            canale = canale.Replace(" "c, "_"c)

            'inizializzo
            Dim massimo As Double = Double.NegativeInfinity
            Dim minimo As Double = Double.PositiveInfinity
            Dim media As Double = 0
            Dim count As Integer = 0

            'resetto varianza
            Dim varianza As Double = 0

            'scorro due volte tabella
            For Each _r As DataRow In dati.Rows
                If Not _r(canale) Is DBNull.Value Then
                    Dim valore As Double = CDbl(_r(canale))
                    If valore > massimo Then massimo = valore
                    If valore < minimo Then minimo = valore
                    media += valore
                    count += 1
                End If
            Next

            ' If every value is DBNull, count is 0 and 0/0 gives NaN, which skips the deviation
            ' pass. The result is then max −∞, mean NaN, min +∞ and deviation 0.
            media /= count

            If Not Double.IsNaN(media) Then
                For Each _r As DataRow In dati.Rows
                    If Not _r(canale) Is DBNull.Value Then
                        varianza += (media - CDbl(_r(canale))) ^ 2
                    End If
                Next

                ' Divides by count, not count−1, giving the population deviation: values 2 and 4
                ' give mean 3, variance (1+1)/2 = 1 and deviation 1.
                varianza /= count
                varianza = Math.Sqrt(varianza)
            End If

            ' Result order is max, mean, min, standard deviation, then a fixed 0.
            myArray(0) = massimo
            myArray(1) = media
            myArray(2) = minimo
            myArray(3) = varianza
            myArray(4) = 0
        End If
        Return myArray
    End Function

    'per cursore form
    Friend Function Calcoli2(ByVal canale As String, ByVal tDati As DataTable) As String()
        ' Same calculation as ValoriCalcolati, but returns text with at most six decimals. The "#"
        ' pattern drops leading zeros, so 0.5 shows as ".5" and 0 as an empty string.
        Dim myArray(4) As String

        If tDati IsNot Nothing AndAlso tDati.Rows.Count > 0 Then
            canale = canale.Replace(" "c, "_"c)

            'inizializzo
            Dim massimo As Double = Double.NegativeInfinity
            Dim minimo As Double = Double.PositiveInfinity
            Dim media As Double = 0
            Dim count As Integer = 0

            'resetto varianza
            Dim varianza As Double = 0

            'scorro due volte tabella
            For Each r As DataRow In tDati.Rows
                If Not r(canale) Is DBNull.Value Then
                    If CDbl(r(canale)) > massimo Then massimo = CDbl(r(canale))
                    If CDbl(r(canale)) < minimo Then minimo = CDbl(r(canale))
                    media += CDbl(r(canale))
                    count += 1
                End If
            Next

            media /= count

            If Not Double.IsNaN(media) Then
                For Each r As DataRow In tDati.Rows
                    If Not r(canale) Is DBNull.Value Then
                        varianza += (media - CDbl(r(canale))) ^ 2
                    End If
                Next

                varianza /= count
                varianza = Math.Sqrt(varianza)
            End If

            myArray(0) = String.Format("{0:#.######}", massimo)
            myArray(1) = String.Format("{0:#.######}", media)
            myArray(2) = String.Format("{0:#.######}", minimo)
            myArray(3) = String.Format("{0:#.######}", varianza)
            myArray(4) = 0.ToString
        Else
            ' A Nothing or empty table gives NaN text in all five slots, whereas ValoriCalcolati
            ' returns zeros.
            myArray(0) = Double.NaN.ToString
            myArray(1) = Double.NaN.ToString
            myArray(2) = Double.NaN.ToString
            myArray(3) = Double.NaN.ToString
            myArray(4) = Double.NaN.ToString
        End If

        Return myArray
    End Function

#End Region

    ''' <summary>
    ''' Clamps d into MinDate to MaxDate, because assigning a value outside that range throws.
    ''' </summary>
    Public Sub SetDateTimePikerValue(c As DateTimePicker, d As Date)
        'controlla che la data sia compresa tra minDatae maxDate del controllo
        If d < c.MinDate Then
            'setta valore minimo
            c.Value = c.MinDate
        ElseIf d > c.MaxDate Then
            'setta valore max
            c.Value = c.MaxDate
        Else
            c.Value = d
        End If
    End Sub

    ''' <summary>
    ''' DateTimePicker throws if MinDate would exceed MaxDate, so the setting order depends on the
    ''' current limits. When min is below the current MaxDate, min is set first. Otherwise max is
    ''' raised first: with current MaxDate at 10 and a new range of 20 to 30, setting min=20 first
    ''' would fail.
    ''' </summary>
    Public Sub SetDateTimePikerMinMax(c As DateTimePicker, min As Date, max As Date)
        'controlla che il setting in ingresso sia valido
        If min < c.MaxDate Then
            'se min è < di MaxDate
            c.MinDate = min
            c.MaxDate = max
        Else
            c.MaxDate = max
            c.MinDate = min
        End If
    End Sub

End Module
