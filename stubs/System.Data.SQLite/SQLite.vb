' Stand-in for System.Data.SQLite (the ADO.NET provider for SQLite). Each class wraps the sealed
' class of the same job in Mono's own Mono.Data.Sqlite, which calls the system libsqlite3; only the
' members the project calls are here.
Imports Msq = Mono.Data.Sqlite

Namespace System.Data.SQLite

    ''' <summary>
    ''' Unlike System.Data.SQLite, where SQLiteConnection derives from DbConnection, this class
    ''' implements only IDisposable, so it cannot be passed where a DbConnection or IDbConnection is
    ''' expected.
    ''' </summary>
    Public Class SQLiteConnection
        Implements IDisposable

        Friend ReadOnly Inner As Msq.SqliteConnection

        Public Sub New(connectionString As String)
            Inner = New Msq.SqliteConnection(connectionString)
        End Sub

        ''' <summary>Creates an empty database file (overwrites an existing one).</summary>
        Public Shared Sub CreateFile(databaseFileName As String)
            Msq.SqliteConnection.CreateFile(databaseFileName)
        End Sub

        Public ReadOnly Property State As ConnectionState
            Get
                Return Inner.State
            End Get
        End Property

        Public Sub Open()
            Inner.Open()
        End Sub

        Public Sub Close()
            Inner.Close()
        End Sub

        Public Function GetSchema(collectionName As String) As DataTable
            Return Inner.GetSchema(collectionName)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub
    End Class

    Public Class SQLiteParameter
        Friend ReadOnly Inner As Msq.SqliteParameter

        Public Sub New(parameterName As String, value As Object)
            Inner = New Msq.SqliteParameter(parameterName, value)
        End Sub
    End Class

    Public Class SQLiteParameterCollection
        Private ReadOnly mInner As Msq.SqliteParameterCollection

        Friend Sub New(inner As Msq.SqliteParameterCollection)
            mInner = inner
        End Sub

        Public Function AddWithValue(parameterName As String, value As Object) As SQLiteParameter
            Dim p As New SQLiteParameter(parameterName, value)
            mInner.Add(p.Inner)
            Return p
        End Function

        Public Sub AddRange(values As SQLiteParameter())
            For Each p As SQLiteParameter In values
                mInner.Add(p.Inner)
            Next
        End Sub
    End Class

    ''' <summary>
    ''' The library's SQLiteCommand derives from DbCommand, but this class does not, so it is no
    ''' IDbCommand and cannot be used through the ADO.NET base types.
    ''' </summary>
    Public Class SQLiteCommand
        Implements IDisposable

        Friend ReadOnly Inner As Msq.SqliteCommand
        Private mConnection As SQLiteConnection
        Private ReadOnly mParameters As SQLiteParameterCollection

        Public Sub New()
            Me.New(Nothing, Nothing)
        End Sub

        Public Sub New(commandText As String, connection As SQLiteConnection)
            Inner = New Msq.SqliteCommand(commandText)
            mParameters = New SQLiteParameterCollection(Inner.Parameters)
            Me.Connection = connection
        End Sub

        Public Property CommandText As String
            Get
                Return Inner.CommandText
            End Get
            Set(value As String)
                Inner.CommandText = value
            End Set
        End Property

        Public Property Connection As SQLiteConnection
            Get
                Return mConnection
            End Get
            Set(value As SQLiteConnection)
                mConnection = value
                Inner.Connection = If(value Is Nothing, Nothing, value.Inner)
            End Set
        End Property

        Public ReadOnly Property Parameters As SQLiteParameterCollection
            Get
                Return mParameters
            End Get
        End Property

        Public Function ExecuteNonQuery() As Integer
            Return Inner.ExecuteNonQuery()
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub
    End Class

    ''' <summary>
    ''' The library's SQLiteDataAdapter derives from DbDataAdapter, while this class exposes only
    ''' SelectCommand, Fill and Dispose from it.
    ''' </summary>
    Public Class SQLiteDataAdapter
        Implements IDisposable

        Private ReadOnly mInner As Msq.SqliteDataAdapter
        Private mSelectCommand As SQLiteCommand

        Public Sub New(commandText As String, connection As SQLiteConnection)
            mInner = New Msq.SqliteDataAdapter()
            SelectCommand = New SQLiteCommand(commandText, connection)
        End Sub

        Public Property SelectCommand As SQLiteCommand
            Get
                Return mSelectCommand
            End Get
            Set(value As SQLiteCommand)
                mSelectCommand = value
                mInner.SelectCommand = If(value Is Nothing, Nothing, value.Inner)
            End Set
        End Property

        ''' <summary>Opens a closed connection for the query and closes it again.</summary>
        Public Function Fill(dataTable As DataTable) As Integer
            Return mInner.Fill(dataTable)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            mInner.Dispose()
        End Sub
    End Class

End Namespace
