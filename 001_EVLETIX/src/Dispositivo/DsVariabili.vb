Namespace DS

''' <summary>
''' DataSet tipizzato dei selettori di variabile: la tabella SceltaVar elenca le variabili e i
''' bit del modulo scelto (Enabled indica una riga di bit, Index la posizione nel modulo).
''' </summary>
Public Class DsVariabili
    Inherits DataSet

    ''' <summary>
    ''' Holds the single table of the set; it is created once in the constructor and never replaced,
    ''' so the SceltaVar property always returns the same instance that Tables holds.
    ''' </summary>
    Private mSceltaVar As SceltaVarDataTable

    Public Sub New()
        MyBase.New()
        ' DataSetName becomes the root element name when the set is written or read as XML through
        ' WriteXml and ReadXml.
        DataSetName = "DsVariabili"
        mSceltaVar = New SceltaVarDataTable
        Tables.Add(mSceltaVar)
    End Sub

    Public ReadOnly Property SceltaVar As SceltaVarDataTable
        Get
            Return mSceltaVar
        End Get
    End Property

    Public Class SceltaVarDataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("SceltaVar")
            ' AddSceltaVarRow fills the row through ItemArray in this column order, so adding,
            ' removing or moving a column here must be matched there, or values land in the wrong
            ' column or fail type conversion.
            Columns.Add("Enabled", GetType(Boolean))
            Columns.Add("Indirizzo", GetType(Integer))
            Columns.Add("ID", GetType(String))
            Columns.Add("TipoDato", GetType(String))
            Columns.Add("Nome", GetType(String))
            Columns.Add("Descrizione", GetType(String))
            Columns.Add("UdM", GetType(String))
            Columns.Add("Index", GetType(Integer))
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Integer) As SceltaVarRow
            Get
                ' The cast succeeds only because NewRowFromBuilder makes every row of this table a
                ' SceltaVarRow.
                Return CType(Rows(index), SceltaVarRow)
            End Get
        End Property

        Public Function AddSceltaVarRow(ByVal Enabled As Boolean, ByVal Indirizzo As Integer, ByVal ID As String, ByVal TipoDato As String,
                                        ByVal Nome As String, ByVal Descrizione As String, ByVal UdM As String, ByVal Index As Integer) As SceltaVarRow
            Dim r As SceltaVarRow = CType(NewRow(), SceltaVarRow)
            r.ItemArray = New Object() {Enabled, Indirizzo, ID, TipoDato, Nome, Descrizione, UdM, Index}
            Rows.Add(r)
            Return r
        End Function

        ''' <summary>
        ''' Makes NewRow return a SceltaVarRow; without this override the CType casts in
        ''' AddSceltaVarRow and Item would throw InvalidCastException.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New SceltaVarRow(builder)
        End Function

        ''' <summary>
        ''' Must name the same class that NewRowFromBuilder creates, so the DataTable machinery
        ''' builds rows of the typed class.
        ''' </summary>
        Protected Overrides Function GetRowType() As Type
            Return GetType(SceltaVarRow)
        End Function
    End Class

    Public Class SceltaVarRow
        Inherits DataRow

        ''' <summary>
        ''' Rows can be built only inside the assembly, normally through the table's NewRow.
        ''' </summary>
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Public ReadOnly Property Enabled As Boolean
            Get
                ' CBool, CStr and CInt throw on a DBNull cell, so these getters need rows whose
                ' Enabled, Nome and Index hold values, as AddSceltaVarRow sets them.
                Return CBool(Me("Enabled"))
            End Get
        End Property

        Public ReadOnly Property Nome As String
            Get
                Return CStr(Me("Nome"))
            End Get
        End Property

        Public ReadOnly Property Index As Integer
            Get
                Return CInt(Me("Index"))
            End Get
        End Property
    End Class
End Class

End Namespace
