''' <summary>
''' Typed DataSet of the recording's notes: one table, Notes (ID, TimeStamp, Description, Code),
''' the rows the Notes grid binds to. The DataRecorder project links this same file.
''' </summary>
<System.ComponentModel.DesignerCategory("Code")>
Public Class dsDR
    Inherits DataSet

    Private ReadOnly mNotes As NotesDataTable

    Public Sub New()
        ' Notes is built once here and added to Tables, so the Notes property always returns the
        ' same table the DataSet holds.
        MyBase.New("dsDR")
        mNotes = New NotesDataTable
        Tables.Add(mNotes)
    End Sub

    Public ReadOnly Property Notes As NotesDataTable
        Get
            Return mNotes
        End Get
    End Property

    Public Class NotesDataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("Notes")
            ' ID fills itself: with AutoIncrement and the DataColumn defaults (seed 0, step 1),
            ' each new row gets the next number, and as the only primary key column it must stay
            ' unique, so adding a row with an existing ID throws a ConstraintException.
            Dim id As DataColumn = Columns.Add("ID", GetType(Long))
            id.AutoIncrement = True
            Columns.Add("TimeStamp", GetType(Date))
            Columns.Add("Description", GetType(String))
            Columns.Add("Code", GetType(String))
            PrimaryKey = {id}
        End Sub

        ''' <summary>
        ''' DataTable.Clone and Copy create the new table through CreateInstance, so this override
        ''' keeps their result a NotesDataTable and not a plain DataTable.
        ''' </summary>
        Protected Overrides Function CreateInstance() As DataTable
            Return New NotesDataTable
        End Function

        ''' <summary>
        ''' NewRow builds each row through this, so every row of the table is a NotesRow; GetRowType
        ''' reports the same type to the DataTable.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New NotesRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(NotesRow)
        End Function
    End Class

    Public Class NotesRow
        Inherits DataRow

        Friend Sub New(builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property ID As Long
            Get
                Return CLng(Me("ID"))
            End Get
            Set(value As Long)
                Me("ID") = value
            End Set
        End Property

        Public Property TimeStamp As Date
            Get
                ' The column has no default and CDate throws on DBNull, so TimeStamp must be set
                ' before a row is read.
                Return CDate(Me("TimeStamp"))
            End Get
            Set(value As Date)
                Me("TimeStamp") = value
            End Set
        End Property

        Public Property Description As String
            Get
                Return CStr(Me("Description"))
            End Get
            Set(value As String)
                Me("Description") = value
            End Set
        End Property

        Public Property Code As String
            Get
                ' A new row's Code is DBNull until it is set, and CStr throws on DBNull, so check
                ' IsCodeNull first.
                Return CStr(Me("Code"))
            End Get
            Set(value As String)
                Me("Code") = value
            End Set
        End Property

        Public Function IsCodeNull() As Boolean
            Return IsNull("Code")
        End Function
    End Class

End Class
