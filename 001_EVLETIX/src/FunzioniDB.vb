Imports Landador.Utils
Imports EVLETIX.DataRec
Imports System.Data.SQLite

Public Class FunzioniDB


    Public Const DbExt As String = ".sqlite" 'estensione inclusa il punto

    ''' <summary>
    ''' Opens the connection if it is closed and leaves it open, so the caller still owns closing
    ''' it.
    ''' </summary>
    Public Shared Function GetTables(ByVal conn As SQLiteConnection) As List(Of String)

        Dim tableNames As New List(Of String)
        'GetSchema non funziona se la connessione non è aperta
        If conn.State <> ConnectionState.Open Then
            conn.Open()
        End If
        Dim dt As DataTable = conn.GetSchema("Tables")
        For cont As Integer = 0 To dt.Rows.Count - 1
            tableNames.Add(dt.Rows(cont)("TABLE_NAME").ToString())
        Next
        Return tableNames
    End Function

    ''' <summary>
    ''' Restituisce la stringa di connessione al DB SQLite
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetConnectionString(ByVal file As String) As String

        ' Synchronous=Off lets SQLite skip waiting for writes to reach the disk, so a crash or
        ' power loss can drop recent commits. The path must not contain a semicolon, because that
        ' would end the data source value.
        Return "data source=" & file & ";Synchronous=Off"
    End Function

    ''' <summary>
    ''' The connection must already be open. The affected row count is discarded.
    ''' </summary>
    Public Shared Sub EseguiComando(ByVal c As SQLiteConnection, ByVal query As String)
        Using sqCmd As New SQLiteCommand

            With sqCmd
                .CommandText = query
                .Connection = c
                .ExecuteNonQuery()
            End With
        End Using
    End Sub

    ''' <summary>
    ''' Esegue una istruzione Sql
    ''' </summary>
    ''' <param name="conn"></param>
    ''' <param name="strQuery"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function Fill(ByVal conn As SQLiteConnection, ByVal strQuery As String) As DataTable

        ' The adapter opens a closed connection for the query and closes it again.
        Dim ds As New DataTable

        'creazione adattatore dati per esecuzione query
        Using da As SQLiteDataAdapter = New SQLiteDataAdapter(strQuery, conn)
            da.Fill(ds)
        End Using
        Return ds
    End Function


    ''' <summary>
    ''' Restituisce un formato data per inserimento nel DB, ad esempio "2014-12-26 01:03:00"
    ''' </summary>
    ''' <param name="d"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetFormattedDate(ByVal d As Date) As String

        ' The "00" format pads to at least two digits, so month 3 gives "03" and hour 7 gives
        ' "07". The year is not padded to four digits, and milliseconds are dropped. The fixed
        ' field order makes the strings sort in time order.
        Return String.Format("{0:00}", d.Year) & "-" & String.Format("{0:00}", d.Month) & "-" _
            & String.Format("{0:00}", d.Day) & " " & String.Format("{0:00}", d.Hour) _
            & ":" & String.Format("{0:00}", d.Minute) & ":" & String.Format("{0:00}", d.Second)

    End Function

    ''' <summary>
    ''' Rows with the same Name as canale are skipped, so only rows with another Name can count as
    ''' duplicates. Returns on the first match.
    ''' </summary>
    Public Shared Function IsTagDuplicate(ByVal canale As DataRecDS.ChannelsRow, ByVal canali As DataRecDS.ChannelsDataTable) As Boolean
        Dim cont As Integer
        Dim c As DataRecDS.ChannelsRow

        'ho già aggiunto e modificato, ora controllo che non ci siano duplicati di tag
        For cont = 0 To canali.Count - 1
            c = canali.Item(cont)
            If c.Name = canale.Name Then Continue For 'mi salto se è lo stesso

            If c.TagOrName = canale.TagOrName Then
                Return True
            End If
        Next

        Return False
    End Function

    'trova i canali che hanno tag duplicati
    Public Shared Function DuplicatiPresenti(ByVal canali As DataRecDS.ChannelsDataTable) As Boolean
        Dim c As DataRecDS.ChannelsRow

        For Each c In canali
            If IsTagDuplicate(c, canali) Then
                Return True
            End If
        Next

        Return False
    End Function

End Class
