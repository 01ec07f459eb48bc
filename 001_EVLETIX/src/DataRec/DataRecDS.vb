Imports System.ComponentModel

Namespace DataRec

''' <summary>
''' Tabelle del progetto DataRecorder (salvate in &lt;nome&gt;.xml accanto al file .sdr):
''' canali, pagine (gruppi di canali) e loro membri, gruppi di calibrazione e loro membri,
''' unità di misura e le tabelle dei tipi di dato e di registro Modbus.
''' </summary>
<DesignerCategory("code"), ToolboxItem(True)>
Partial Public Class DataRecDS
    Inherits DataSet

    ''' <summary>
    ''' Backing field for each of the eight tables. Each one is created once in the constructor and
    ''' returned unchanged by the matching read-only property, so every caller shares the same table
    ''' instance inside this DataSet.
    ''' </summary>
    Private mChannels As ChannelsDataTable
    Private mPages As PagesDataTable
    Private mChannelPage As ChannelPageDataTable
    Private mCalib As CalibDataTable
    Private mChannelCalib As ChannelCalibDataTable
    Private mUdM As UdMDataTable
    Private mDataType As DataTypeDataTable
    Private mRegisterType As RegisterTypeDataTable

    ''' <summary>
    ''' Builds the whole schema in a fixed order: create the eight tables, add them to Tables, then
    ''' add the seven relations. The row classes look up relations by these exact names, so renaming
    ''' a relation breaks their parent and child properties.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ' DataSetName is used as the root element name when the DataSet is written as XML.
        DataSetName = "DataRecDS"
        mDataType = New DataTypeDataTable
        mRegisterType = New RegisterTypeDataTable
        mUdM = New UdMDataTable
        mChannels = New ChannelsDataTable
        mPages = New PagesDataTable
        mChannelPage = New ChannelPageDataTable
        mCalib = New CalibDataTable
        mChannelCalib = New ChannelCalibDataTable
        ' Lookup tables come first, then Channels, then the page and calibration tables with their
        ' member tables. Relations.Add needs both tables already in this DataSet, so this call
        ' must come before any relation is added.
        Tables.AddRange(New DataTable() {mDataType, mRegisterType, mUdM, mChannels, mPages, mChannelPage, mCalib, mChannelCalib})

        ' Tabelle di decodifica: nessun vincolo, un canale può non avere tipo o unità.
        Relations.Add("FK_DataType_Channels", mDataType.Columns("IDDataType"), mChannels.Columns("IDDataType"), False)
        ' Passing False creates no ForeignKeyConstraint. A channel can therefore hold an
        ' IDRegisterType or IDUdM with no matching row, and RegisterTypeRow or UdMRow then simply
        ' returns Nothing. The lookup tables can also be filled or emptied in any order with
        ' respect to Channels.
        Relations.Add("FK_RegisterType_Channels", mRegisterType.Columns("IDRegisterType"), mChannels.Columns("IDRegisterType"), False)
        Relations.Add("FK_UdM_Channels", mUdM.Columns("IDUdM"), mChannels.Columns("IDUdM"), False)
        ' Membri di pagine e gruppi di calibrazione: cancellati insieme al canale, alla pagina o al gruppo.
        Relations.Add("FK_Channels_ChannelPage", mChannels.Columns("IDChannel"), mChannelPage.Columns("IDChannel"))
        ' These four relations use the overload that does create constraints, so each adds a
        ' ForeignKeyConstraint with the default Cascade rules. While EnforceConstraints is on, a
        ' member row's non-null IDChannel, IDPage or IDCalib must exist in the parent table when
        ' the row is added. A changed parent key is carried into its member rows.
        Relations.Add("FK_Pages_ChannelPage", mPages.Columns("IDPage"), mChannelPage.Columns("IDPage"))
        Relations.Add("FK_Channels_ChannelCalib", mChannels.Columns("IDChannel"), mChannelCalib.Columns("IDChannel"))
        Relations.Add("FK_Calib_ChannelCalib", mCalib.Columns("IDCalib"), mChannelCalib.Columns("IDCalib"))
    End Sub

    ''' <summary>
    ''' Each table property returns the field set in the constructor and never a new table; the same
    ''' holds for the seven properties that follow.
    ''' </summary>
    Public ReadOnly Property Channels As ChannelsDataTable
        Get
            Return mChannels
        End Get
    End Property
    Public ReadOnly Property Pages As PagesDataTable
        Get
            Return mPages
        End Get
    End Property
    Public ReadOnly Property ChannelPage As ChannelPageDataTable
        Get
            Return mChannelPage
        End Get
    End Property
    Public ReadOnly Property Calib As CalibDataTable
        Get
            Return mCalib
        End Get
    End Property
    Public ReadOnly Property ChannelCalib As ChannelCalibDataTable
        Get
            Return mChannelCalib
        End Get
    End Property
    Public ReadOnly Property UdM As UdMDataTable
        Get
            Return mUdM
        End Get
    End Property
    Public ReadOnly Property DataType As DataTypeDataTable
        Get
            Return mDataType
        End Get
    End Property
    Public ReadOnly Property RegisterType As RegisterTypeDataTable
        Get
            Return mRegisterType
        End Get
    End Property

#Region " Base comune "

    ''' <summary>
    ''' Tabella tipizzata: colonne dichiarate una volta, righe del tipo TRow.
    ''' </summary>
    Public MustInherit Class TabellaBase(Of TRow As DataRow)
        Inherits DataTable
        Implements IEnumerable(Of TRow)

        ''' <summary>
        ''' TableName identifies the table in the DataSet's Tables collection and is the element
        ''' name of its rows in the DataSet's XML.
        ''' </summary>
        Protected Sub New(ByVal nome As String)
            MyBase.New()
            TableName = nome
        End Sub

        ''' <summary>
        ''' Adds a column and gives it a default only when one is passed. Columns created without a
        ''' default start as DBNull in every new row, and Campo then throws for them unless the type
        ''' is String. For example, a new ChannelsRow has Enabled = True and Bit = -1, but reading
        ''' SlaveNumber throws until it is set.
        ''' </summary>
        Protected Function Colonna(ByVal nome As String, ByVal tipo As Type, Optional ByVal predefinito As Object = Nothing) As DataColumn
            Dim c As DataColumn = Columns.Add(nome, tipo)
            If predefinito IsNot Nothing Then c.DefaultValue = predefinito
            Return c
        End Function

        ''' <summary>
        ''' Adds the table's integer key: auto-numbered from 1 with the default step of 1, non-null,
        ''' unique, and made the sole primary key, which Trova and Rows.Find depend on. For example,
        ''' the first three rows created with NewRow in an empty Pages table get IDPage 1, 2 and 3.
        ''' </summary>
        Protected Function Chiave(ByVal nome As String) As DataColumn
            Dim c As DataColumn = Columns.Add(nome, GetType(Integer))
            c.AutoIncrement = True
            c.AutoIncrementSeed = 1
            c.AllowDBNull = False
            c.Unique = True
            PrimaryKey = New DataColumn() {c}
            Return c
        End Function

        ''' <summary>
        ''' Index is the position in Rows, not the key value. Rows still holds rows marked Deleted
        ''' until AcceptChanges, so an index can reach a deleted row whose fields cannot be read.
        ''' The cast works because each derived table's NewRowFromBuilder creates TRow rows.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As TRow
            Get
                Return CType(Rows(index), TRow)
            End Get
        End Property

        ''' <summary>
        ''' Counts every entry in Rows, deleted ones included, which are the same rows that Item and
        ''' enumeration visit.
        ''' </summary>
        Public ReadOnly Property Count As Integer
            Get
                Return Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Looks up by the primary key set in the derived constructor. It returns Nothing when no
        ''' row has that key, since CType of Nothing to a row class is Nothing.
        ''' </summary>
        Protected Function Trova(ByVal id As Integer) As TRow
            Return CType(Rows.Find(id), TRow)
        End Function

        ''' <summary>
        ''' DataTable calls CreateInstance when it clones or copies itself. Activator needs a public
        ''' parameterless constructor, which each derived table here declares, so the copy keeps the
        ''' derived table type and its typed rows.
        ''' </summary>
        Protected Overrides Function CreateInstance() As DataTable
            Return CType(Activator.CreateInstance(Me.GetType()), DataTable)
        End Function

        ''' <summary>
        ''' Tells DataTable which row class to use when it allocates row arrays, so the arrays
        ''' returned by GetChildRows really are arrays of TRow. The CType casts to ChannelPageRow()
        ''' and ChannelCalibRow() in the row classes rely on this.
        ''' </summary>
        Protected Overrides Function GetRowType() As Type
            Return GetType(TRow)
        End Function

        ''' <summary>
        ''' Casts each entry of Rows as it goes, in collection order and including deleted rows.
        ''' Callers such as FindChannelByName must therefore check RowState before reading a field.
        ''' </summary>
        Public Function GetEnumerator() As IEnumerator(Of TRow) Implements IEnumerable(Of TRow).GetEnumerator
            Return Rows.Cast(Of TRow)().GetEnumerator()
        End Function

        ''' <summary>
        ''' Non-generic enumeration delegates to the typed enumerator, so both yield the same
        ''' sequence.
        ''' </summary>
        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    ''' <summary>
    ''' Riga tipizzata: lettura di un campo con il controllo del valore nullo.
    ''' </summary>
    Public MustInherit Class RigaBase
        Inherits DataRow

        ''' <summary>
        ''' Rows are built only through the owning table's NewRowFromBuilder, which passes its
        ''' builder through to DataRow.
        ''' </summary>
        Protected Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub

        ''' <summary>
        ''' Reads a column by name through the DataRow indexer and converts it with CType. DBNull is
        ''' the only special case: for String it yields an empty string, so a null Description reads
        ''' as "". For any other T it throws StrongTypingException naming the column and table, as
        ''' when reading DataCalibrazione on a new channel. A Deleted row cannot be read at all,
        ''' because the indexer throws before this check.
        ''' </summary>
        Protected Function Campo(Of T)(ByVal nome As String) As T
            Dim v As Object = Me(nome)
            If v Is DBNull.Value Then
                ' Testi vuoti come stringa vuota; gli altri campi nulli vanno controllati con IsXNull.
                If GetType(T) Is GetType(String) Then Return CType(CObj(String.Empty), T)
                Throw New StrongTypingException("The value for column '" & nome & "' in table '" & Table.TableName & "' is DBNull.", Nothing)
            End If
            Return CType(v, T)
        End Function
    End Class

#End Region

#Region " Channels "

    Public Class ChannelsDataTable
        Inherits TabellaBase(Of ChannelsRow)

        ''' <summary>
        ''' Column order here is the table's column order. The defaults make a new channel enabled,
        ''' with Bit -1, BloccoMax 16, identical engineering and technical ranges of 0 to 1 and the
        ''' identity calibration, so IsScaled and IsCalibrated are False until edited. Columns given
        ''' no default start as DBNull.
        ''' </summary>
        Public Sub New()
            MyBase.New("Channels")
            Chiave("IDChannel")
            Colonna("Name", GetType(String))
            Colonna("Description", GetType(String))
            Colonna("Tag", GetType(String))
            Colonna("Enabled", GetType(Boolean), True)
            Colonna("SlaveNumber", GetType(Short))
            Colonna("Address", GetType(Short))
            Colonna("Bit", GetType(Short), CShort(-1))
            Colonna("IDRegisterType", GetType(Integer))
            Colonna("IDDataType", GetType(Integer))
            Colonna("ModuleNumber", GetType(Integer))
            Colonna("VariableNumber", GetType(Integer))
            Colonna("BloccoMax", GetType(Integer), 16)
            Colonna("SwapWord", GetType(Boolean), False)
            Colonna("ISFormula", GetType(Boolean), False)
            Colonna("Formula", GetType(String), String.Empty)
            Colonna("ISIng", GetType(Double), 0.0)
            Colonna("FSIng", GetType(Double), 1.0)
            Colonna("ISTec", GetType(Double), 0.0)
            Colonna("FSTec", GetType(Double), 1.0)
            Colonna("CalibM", GetType(Double), 1.0)
            Colonna("CalibQ", GetType(Double), 0.0)
            Colonna("DataCalibrazione", GetType(Date))
            Colonna("ToDatabase", GetType(Boolean))
            Colonna("Decimals", GetType(Integer))
            Colonna("Color", GetType(Integer))
            Colonna("IDUdM", GetType(Integer))
            Colonna("AlarmEnabled", GetType(Boolean), False)
            Colonna("Inverted", GetType(Boolean), False)
            Colonna("HighHigh", GetType(Double), 0.0)
            Colonna("High", GetType(Double), 0.0)
            Colonna("Low", GetType(Double), 0.0)
            Colonna("LowLow", GetType(Double), 0.0)
            Colonna("OutputEnable", GetType(Boolean), False)
            Colonna("OutputChannel", GetType(String), String.Empty)
            Colonna("OutputDelay", GetType(Integer), 0)
            Colonna("OutputRetain", GetType(Boolean), False)
            Colonna("OutputAlarmType", GetType(Integer), 0)
        End Sub

        ''' <summary>
        ''' Returns a detached row that already carries the column defaults and the next IDChannel.
        ''' It belongs to no collection until AddChannelsRow is called, so neither the table's
        ''' enumeration nor the saved XML sees it before then.
        ''' </summary>
        Public Function NewChannelsRow() As ChannelsRow
            Return CType(NewRow(), ChannelsRow)
        End Function

        ''' <summary>
        ''' Adding checks the table's constraints, including uniqueness of IDChannel. From here on,
        ''' the row takes part in the relations to pages and calibration groups.
        ''' </summary>
        Public Sub AddChannelsRow(ByVal row As ChannelsRow)
            Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Rows.Remove deletes the row and accepts the change at once, so the channel leaves Rows
        ''' instead of staying as a Deleted row. Its ChannelPage and ChannelCalib members go through
        ''' the delete rule of the constrained relations.
        ''' </summary>
        Public Sub RemoveChannelsRow(ByVal row As ChannelsRow)
            Rows.Remove(row)
        End Sub

        ''' <summary>
        ''' Primo canale con il nome dato, Nothing se non c'è.
        ''' </summary>
        Public Function FindChannelByName(ByVal name As String) As ChannelsRow
            ' Scans in Rows order and returns the first match, so with duplicate names only the
            ' earliest row is found. RowState is tested first because reading a field of a Deleted
            ' row throws, and rows with a null Name are skipped rather than read as empty. Nothing
            ' comes back when no live row matches.
            For Each r As ChannelsRow In Me
                If r.RowState <> DataRowState.Deleted AndAlso Not r.IsNull("Name") AndAlso r.Name = name Then Return r
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Makes NewRow create ChannelsRow objects; the casts in Item, NewChannelsRow and the base
        ''' enumerator depend on this.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New ChannelsRow(builder)
        End Function
    End Class

    Public Class ChannelsRow
        Inherits RigaBase

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub

        ''' <summary>
        ''' Read-only: the value comes from the auto-increment key set up by Chiave when the row is
        ''' created.
        ''' </summary>
        Public ReadOnly Property IDChannel As Integer
            Get
                Return Campo(Of Integer)("IDChannel")
            End Get
        End Property
        Public Property Name As String
            Get
                Return Campo(Of String)("Name")
            End Get
            Set(value As String)
                Me("Name") = value
            End Set
        End Property
        Public Property Description As String
            Get
                Return Campo(Of String)("Description")
            End Get
            Set(value As String)
                Me("Description") = value
            End Set
        End Property
        Public Property Tag As String
            Get
                Return Campo(Of String)("Tag")
            End Get
            Set(value As String)
                Me("Tag") = value
            End Set
        End Property
        ''' <summary>
        ''' Nome con cui il canale è pubblicato e mostrato: il tag, se c'è, altrimenti il nome.
        ''' </summary>
        Public ReadOnly Property TagOrName As String
            Get
                ' Campo turns a null Tag into an empty string, so a missing tag and an empty tag
                ' fall back alike. For example, Tag null and Name "P1" gives "P1", while Tag
                ' "T-01" gives "T-01". With both null the result is an empty string.
                If String.IsNullOrEmpty(Tag) Then Return Name
                Return Tag
            End Get
        End Property
        Public Property Enabled As Boolean
            Get
                Return Campo(Of Boolean)("Enabled")
            End Get
            Set(value As Boolean)
                Me("Enabled") = value
            End Set
        End Property
        Public Property SlaveNumber As Short
            Get
                Return Campo(Of Short)("SlaveNumber")
            End Get
            Set(value As Short)
                Me("SlaveNumber") = value
            End Set
        End Property
        Public Property Address As Short
            Get
                Return Campo(Of Short)("Address")
            End Get
            Set(value As Short)
                Me("Address") = value
            End Set
        End Property
        Public Property Bit As Short
            Get
                Return Campo(Of Short)("Bit")
            End Get
            Set(value As Short)
                Me("Bit") = value
            End Set
        End Property
        Public Property IDRegisterType As Integer
            Get
                Return Campo(Of Integer)("IDRegisterType")
            End Get
            Set(value As Integer)
                Me("IDRegisterType") = value
            End Set
        End Property
        Public Property IDDataType As Integer
            Get
                Return Campo(Of Integer)("IDDataType")
            End Get
            Set(value As Integer)
                Me("IDDataType") = value
            End Set
        End Property
        ''' <summary>
        ''' Digitale quando il tipo di dato è BOOL.
        ''' </summary>
        Public ReadOnly Property IsDigital As Boolean
            Get
                ' IsIDDataTypeNull is tested first and AndAlso short-circuits, because the
                ' IDDataType getter would throw on DBNull. A channel with no data type is
                ' therefore reported as not digital.
                Return Not IsIDDataTypeNull() AndAlso IDDataType = Modbus.TipoDiDati.BOOL
            End Get
        End Property
        Public Property ModuleNumber As Integer
            Get
                Return Campo(Of Integer)("ModuleNumber")
            End Get
            Set(value As Integer)
                Me("ModuleNumber") = value
            End Set
        End Property
        Public Property VariableNumber As Integer
            Get
                Return Campo(Of Integer)("VariableNumber")
            End Get
            Set(value As Integer)
                Me("VariableNumber") = value
            End Set
        End Property
        Public Property BloccoMax As Integer
            Get
                Return Campo(Of Integer)("BloccoMax")
            End Get
            Set(value As Integer)
                Me("BloccoMax") = value
            End Set
        End Property
        Public Property SwapWord As Boolean
            Get
                Return Campo(Of Boolean)("SwapWord")
            End Get
            Set(value As Boolean)
                Me("SwapWord") = value
            End Set
        End Property
        Public Property ISFormula As Boolean
            Get
                Return Campo(Of Boolean)("ISFormula")
            End Get
            Set(value As Boolean)
                Me("ISFormula") = value
            End Set
        End Property
        Public Property Formula As String
            Get
                Return Campo(Of String)("Formula")
            End Get
            Set(value As String)
                Me("Formula") = value
            End Set
        End Property
        Public Property ISIng As Double
            Get
                Return Campo(Of Double)("ISIng")
            End Get
            Set(value As Double)
                Me("ISIng") = value
            End Set
        End Property
        Public Property FSIng As Double
            Get
                Return Campo(Of Double)("FSIng")
            End Get
            Set(value As Double)
                Me("FSIng") = value
            End Set
        End Property
        Public Property ISTec As Double
            Get
                Return Campo(Of Double)("ISTec")
            End Get
            Set(value As Double)
                Me("ISTec") = value
            End Set
        End Property
        Public Property FSTec As Double
            Get
                Return Campo(Of Double)("FSTec")
            End Get
            Set(value As Double)
                Me("FSTec") = value
            End Set
        End Property
        ''' <summary>
        ''' Scalato quando l'intervallo ingegneristico differisce da quello tecnico.
        ''' </summary>
        Public ReadOnly Property IsScaled As Boolean
            Get
                ' Compares both ends as exact Doubles. ISIng 0, FSIng 100, ISTec 0, FSTec 1 gives
                ' True; the 0 to 1 defaults give False. All four columns have defaults, but if any
                ' of them is set to DBNull the getter throws through Campo.
                Return ISIng <> ISTec OrElse FSIng <> FSTec
            End Get
        End Property
        Public Property CalibM As Double
            Get
                Return Campo(Of Double)("CalibM")
            End Get
            Set(value As Double)
                Me("CalibM") = value
            End Set
        End Property
        Public Property CalibQ As Double
            Get
                Return Campo(Of Double)("CalibQ")
            End Get
            Set(value As Double)
                Me("CalibQ") = value
            End Set
        End Property
        ''' <summary>
        ''' Calibrato quando la retta di calibrazione non è l'identità (M = 1, Q = 0).
        ''' </summary>
        Public ReadOnly Property IsCalibrated As Boolean
            Get
                ' Compares exactly with 1 and 0: CalibM 1.02 with CalibQ 0 gives True, and CalibM
                ' 1 with CalibQ 0 gives False. Either column holding DBNull makes it throw.
                Return CalibM <> 1 OrElse CalibQ <> 0
            End Get
        End Property
        Public Property DataCalibrazione As Date
            Get
                ' This column has no default. Call IsDataCalibrazioneNull first, since on a
                ' channel where it was never set this getter throws.
                Return Campo(Of Date)("DataCalibrazione")
            End Get
            Set(value As Date)
                Me("DataCalibrazione") = value
            End Set
        End Property
        Public Property ToDatabase As Boolean
            Get
                ' ToDatabase, Decimals and Color also have no default, so check their IsXNull
                ' functions before reading them on a new row.
                Return Campo(Of Boolean)("ToDatabase")
            End Get
            Set(value As Boolean)
                Me("ToDatabase") = value
            End Set
        End Property
        Public Property Decimals As Integer
            Get
                Return Campo(Of Integer)("Decimals")
            End Get
            Set(value As Integer)
                Me("Decimals") = value
            End Set
        End Property
        ''' <summary>
        ''' Colore della penna (ARGB).
        ''' </summary>
        Public Property Color As Integer
            Get
                Return Campo(Of Integer)("Color")
            End Get
            Set(value As Integer)
                Me("Color") = value
            End Set
        End Property
        Public Property IDUdM As Integer
            Get
                Return Campo(Of Integer)("IDUdM")
            End Get
            Set(value As Integer)
                Me("IDUdM") = value
            End Set
        End Property
        Public Property AlarmEnabled As Boolean
            Get
                Return Campo(Of Boolean)("AlarmEnabled")
            End Get
            Set(value As Boolean)
                Me("AlarmEnabled") = value
            End Set
        End Property
        Public Property Inverted As Boolean
            Get
                Return Campo(Of Boolean)("Inverted")
            End Get
            Set(value As Boolean)
                Me("Inverted") = value
            End Set
        End Property
        Public Property HighHigh As Double
            Get
                Return Campo(Of Double)("HighHigh")
            End Get
            Set(value As Double)
                Me("HighHigh") = value
            End Set
        End Property
        Public Property High As Double
            Get
                Return Campo(Of Double)("High")
            End Get
            Set(value As Double)
                Me("High") = value
            End Set
        End Property
        Public Property Low As Double
            Get
                Return Campo(Of Double)("Low")
            End Get
            Set(value As Double)
                Me("Low") = value
            End Set
        End Property
        Public Property LowLow As Double
            Get
                Return Campo(Of Double)("LowLow")
            End Get
            Set(value As Double)
                Me("LowLow") = value
            End Set
        End Property
        Public Property OutputEnable As Boolean
            Get
                Return Campo(Of Boolean)("OutputEnable")
            End Get
            Set(value As Boolean)
                Me("OutputEnable") = value
            End Set
        End Property
        Public Property OutputChannel As String
            Get
                Return Campo(Of String)("OutputChannel")
            End Get
            Set(value As String)
                Me("OutputChannel") = value
            End Set
        End Property
        ''' <summary>
        ''' Ritardo dell'uscita d'allarme, in secondi.
        ''' </summary>
        Public Property OutputDelay As Integer
            Get
                Return Campo(Of Integer)("OutputDelay")
            End Get
            Set(value As Integer)
                Me("OutputDelay") = value
            End Set
        End Property
        Public Property OutputRetain As Boolean
            Get
                Return Campo(Of Boolean)("OutputRetain")
            End Get
            Set(value As Boolean)
                Me("OutputRetain") = value
            End Set
        End Property
        Public Property OutputAlarmType As AlarmTypes
            Get
                ' The column holds a plain Integer that is cast to AlarmTypes without a range
                ' check. A stored 3 reads as AlarmTypes.H, and a value outside the enum comes
                ' through as a bare number.
                Return CType(Campo(Of Integer)("OutputAlarmType"), AlarmTypes)
            End Get
            Set(value As AlarmTypes)
                ' CInt stores the numeric enum value, so the column keeps the Integer type it was
                ' declared with.
                Me("OutputAlarmType") = CInt(value)
            End Set
        End Property

        Public ReadOnly Property DataTypeRow As DataTypeRow
            Get
                ' The relation has no constraint, so this returns Nothing both when IDDataType is
                ' null and when no DataType row has that ID. The relation is found by the name
                ' given in the DataSet constructor.
                Return CType(GetParentRow(Table.ParentRelations("FK_DataType_Channels")), DataTypeRow)
            End Get
        End Property
        Public ReadOnly Property RegisterTypeRow As RegisterTypeRow
            Get
                Return CType(GetParentRow(Table.ParentRelations("FK_RegisterType_Channels")), RegisterTypeRow)
            End Get
        End Property
        Public ReadOnly Property UdMRow As UdMRow
            Get
                Return CType(GetParentRow(Table.ParentRelations("FK_UdM_Channels")), UdMRow)
            End Get
        End Property

        ''' <summary>
        ''' These IsXNull checks cover columns whose getters throw on DBNull. For String columns
        ''' such as Description the check is the only way to tell null from empty, since the getter
        ''' returns "" for both.
        ''' </summary>
        Public Function IsDescriptionNull() As Boolean
            Return IsNull("Description")
        End Function
        Public Function IsSlaveNumberNull() As Boolean
            Return IsNull("SlaveNumber")
        End Function
        Public Function IsAddressNull() As Boolean
            Return IsNull("Address")
        End Function
        Public Function IsIDRegisterTypeNull() As Boolean
            Return IsNull("IDRegisterType")
        End Function
        ''' <summary>
        ''' Clearing the reference is allowed because FK_RegisterType_Channels has no constraint.
        ''' Afterwards RegisterTypeRow returns Nothing, and the IDRegisterType getter throws until a
        ''' new value is set.
        ''' </summary>
        Public Sub SetIDRegisterTypeNull()
            Me("IDRegisterType") = DBNull.Value
        End Sub
        Public Function IsIDDataTypeNull() As Boolean
            Return IsNull("IDDataType")
        End Function
        Public Sub SetIDDataTypeNull()
            Me("IDDataType") = DBNull.Value
        End Sub
        Public Function IsModuleNumberNull() As Boolean
            Return IsNull("ModuleNumber")
        End Function
        Public Function IsVariableNumberNull() As Boolean
            Return IsNull("VariableNumber")
        End Function
        Public Function IsDataCalibrazioneNull() As Boolean
            Return IsNull("DataCalibrazione")
        End Function
        Public Function IsToDatabaseNull() As Boolean
            Return IsNull("ToDatabase")
        End Function
        Public Function IsDecimalsNull() As Boolean
            Return IsNull("Decimals")
        End Function
        Public Function IsColorNull() As Boolean
            Return IsNull("Color")
        End Function
        Public Function IsIDUdMNull() As Boolean
            Return IsNull("IDUdM")
        End Function
        Public Sub SetIDUdMNull()
            Me("IDUdM") = DBNull.Value
        End Sub
        Public Function IsAlarmEnabledNull() As Boolean
            Return IsNull("AlarmEnabled")
        End Function
        Public Function IsInvertedNull() As Boolean
            Return IsNull("Inverted")
        End Function
        Public Function IsHighHighNull() As Boolean
            Return IsNull("HighHigh")
        End Function
        Public Function IsHighNull() As Boolean
            Return IsNull("High")
        End Function
        Public Function IsLowNull() As Boolean
            Return IsNull("Low")
        End Function
        Public Function IsLowLowNull() As Boolean
            Return IsNull("LowLow")
        End Function

        ''' <summary>
        ''' Returns this channel's page memberships through FK_Channels_ChannelPage. The typed array
        ''' cast works because of GetRowType in TabellaBase, and nothing here sorts the result by
        ''' Ordine.
        ''' </summary>
        Public Function GetChannelPageRows() As ChannelPageRow()
            Return CType(GetChildRows(Table.ChildRelations("FK_Channels_ChannelPage")), ChannelPageRow())
        End Function
        ''' <summary>
        ''' Calibration group memberships of this channel, fetched the same way and likewise not
        ''' sorted by Ordine.
        ''' </summary>
        Public Function GetChannelCalibRows() As ChannelCalibRow()
            Return CType(GetChildRows(Table.ChildRelations("FK_Channels_ChannelCalib")), ChannelCalibRow())
        End Function
    End Class

#End Region

#Region " Pages e ChannelPage "

    Public Class PagesDataTable
        Inherits TabellaBase(Of PagesRow)

        ''' <summary>
        ''' Type has no default, so a page created with NewRow keeps it null until set; AddPagesRow
        ''' always sets it.
        ''' </summary>
        Public Sub New()
            MyBase.New("Pages")
            Chiave("IDPage")
            Colonna("Name", GetType(String))
            Colonna("Type", GetType(Integer))
            Colonna("ReportGraph", GetType(Boolean), False)
            Colonna("ReportTable", GetType(Boolean), False)
            Colonna("Normalized", GetType(Boolean), False)
        End Sub

        ''' <summary>
        ''' Creates, fills and adds a page in one call, and returns the row so the caller can read
        ''' the IDPage it received. For example, the first page added to an empty table gets IDPage
        ''' 1. Adding runs the same constraint checks as any other row.
        ''' </summary>
        Public Function AddPagesRow(ByVal name As String, ByVal type As Integer, ByVal reportGraph As Boolean, ByVal reportTable As Boolean, ByVal normalized As Boolean) As PagesRow
            Dim r As PagesRow = CType(NewRow(), PagesRow)
            r("Name") = name
            r("Type") = type
            r("ReportGraph") = reportGraph
            r("ReportTable") = reportTable
            r("Normalized") = normalized
            Rows.Add(r)
            Return r
        End Function

        ''' <summary>
        ''' Key lookup through Trova; returns Nothing when no page has that ID.
        ''' </summary>
        Public Function FindByIDPage(ByVal id As Integer) As PagesRow
            Return Trova(id)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New PagesRow(builder)
        End Function
    End Class

    Public Class PagesRow
        Inherits RigaBase

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Public ReadOnly Property IDPage As Integer
            Get
                Return Campo(Of Integer)("IDPage")
            End Get
        End Property
        Public Property Name As String
            Get
                Return Campo(Of String)("Name")
            End Get
            Set(value As String)
                Me("Name") = value
            End Set
        End Property
        ''' <summary>
        ''' Tipo di pagina: 0 canali digitali, altrimenti canali analogici.
        ''' </summary>
        Public Property Type As Integer
            Get
                Return Campo(Of Integer)("Type")
            End Get
            Set(value As Integer)
                Me("Type") = value
            End Set
        End Property
        ''' <summary>
        ''' Lets callers tell a null Type apart before the Type getter would throw on it.
        ''' </summary>
        Public Function IsTypeNull() As Boolean
            Return IsNull("Type")
        End Function
        Public Property ReportGraph As Boolean
            Get
                Return Campo(Of Boolean)("ReportGraph")
            End Get
            Set(value As Boolean)
                Me("ReportGraph") = value
            End Set
        End Property
        Public Property ReportTable As Boolean
            Get
                Return Campo(Of Boolean)("ReportTable")
            End Get
            Set(value As Boolean)
                Me("ReportTable") = value
            End Set
        End Property
        Public Property Normalized As Boolean
            Get
                Return Campo(Of Boolean)("Normalized")
            End Get
            Set(value As Boolean)
                Me("Normalized") = value
            End Set
        End Property

        ''' <summary>
        ''' Member rows of this page through FK_Pages_ChannelPage; Ordine is not applied to the
        ''' order of the returned array.
        ''' </summary>
        Public Function GetChannelPageRows() As ChannelPageRow()
            Return CType(GetChildRows(Table.ChildRelations("FK_Pages_ChannelPage")), ChannelPageRow())
        End Function
    End Class

    Public Class ChannelPageDataTable
        Inherits TabellaBase(Of ChannelPageRow)

        ''' <summary>
        ''' Each row links one channel to one page. IDChannel and IDPage have no default and stay
        ''' null until set. A null link passes the foreign-key check, while a non-null value must
        ''' match an existing channel or page. Ordine starts at 0.
        ''' </summary>
        Public Sub New()
            MyBase.New("ChannelPage")
            Chiave("IDChannelPage")
            Colonna("IDChannel", GetType(Integer))
            Colonna("IDPage", GetType(Integer))
            Colonna("Ordine", GetType(Integer), 0)
        End Sub

        ''' <summary>
        ''' Usual order: create the row, set ChannelsRow and PagesRow (or the two IDs), then call
        ''' AddChannelPageRow. Both parents must already be in their tables, or adding throws while
        ''' constraints are enforced.
        ''' </summary>
        Public Function NewChannelPageRow() As ChannelPageRow
            Return CType(NewRow(), ChannelPageRow)
        End Function
        Public Sub AddChannelPageRow(ByVal row As ChannelPageRow)
            Rows.Add(row)
        End Sub
        ''' <summary>
        ''' Removes only the membership, at once; the channel and page rows themselves are left
        ''' untouched.
        ''' </summary>
        Public Sub RemoveChannelPageRow(ByVal row As ChannelPageRow)
            Rows.Remove(row)
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New ChannelPageRow(builder)
        End Function
    End Class

    Public Class ChannelPageRow
        Inherits RigaBase

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Public Property IDChannel As Integer
            Get
                Return Campo(Of Integer)("IDChannel")
            End Get
            Set(value As Integer)
                Me("IDChannel") = value
            End Set
        End Property
        Public Property IDPage As Integer
            Get
                Return Campo(Of Integer)("IDPage")
            End Get
            Set(value As Integer)
                Me("IDPage") = value
            End Set
        End Property
        Public Property Ordine As Integer
            Get
                Return Campo(Of Integer)("Ordine")
            End Get
            Set(value As Integer)
                Me("Ordine") = value
            End Set
        End Property
        ''' <summary>
        ''' SetParentRow copies the parent's key into IDChannel, so a channel with IDChannel 7 sets
        ''' this row's IDChannel to 7. The getter returns Nothing while IDChannel is null.
        ''' </summary>
        Public Property ChannelsRow As ChannelsRow
            Get
                Return CType(GetParentRow(Table.ParentRelations("FK_Channels_ChannelPage")), ChannelsRow)
            End Get
            Set(value As ChannelsRow)
                SetParentRow(value, Table.ParentRelations("FK_Channels_ChannelPage"))
            End Set
        End Property
        ''' <summary>
        ''' Same mechanism for the page: the page's IDPage is copied into this row's IDPage.
        ''' </summary>
        Public Property PagesRow As PagesRow
            Get
                Return CType(GetParentRow(Table.ParentRelations("FK_Pages_ChannelPage")), PagesRow)
            End Get
            Set(value As PagesRow)
                SetParentRow(value, Table.ParentRelations("FK_Pages_ChannelPage"))
            End Set
        End Property
    End Class

#End Region

#Region " Calib e ChannelCalib "

    Public Class CalibDataTable
        Inherits TabellaBase(Of CalibRow)

        ''' <summary>
        ''' A new group starts with Punti 2, and its key is auto-numbered like the other tables.
        ''' </summary>
        Public Sub New()
            MyBase.New("Calib")
            Chiave("IDCalib")
            Colonna("Name", GetType(String))
            Colonna("Punti", GetType(Integer), 2)
        End Sub

        ''' <summary>
        ''' Creates and adds a calibration group in one call and returns it, so IDCalib can be read
        ''' back. The first group added to an empty table gets IDCalib 1.
        ''' </summary>
        Public Function AddCalibRow(ByVal name As String, ByVal punti As Integer) As CalibRow
            Dim r As CalibRow = CType(NewRow(), CalibRow)
            r("Name") = name
            r("Punti") = punti
            Rows.Add(r)
            Return r
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New CalibRow(builder)
        End Function
    End Class

    Public Class CalibRow
        Inherits RigaBase

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Public ReadOnly Property IDCalib As Integer
            Get
                Return Campo(Of Integer)("IDCalib")
            End Get
        End Property
        Public Property Name As String
            Get
                Return Campo(Of String)("Name")
            End Get
            Set(value As String)
                Me("Name") = value
            End Set
        End Property
        ''' <summary>
        ''' Numero di punti di calibrazione (da 1 a 5).
        ''' </summary>
        Public Property Punti As Integer
            Get
                Return Campo(Of Integer)("Punti")
            End Get
            Set(value As Integer)
                Me("Punti") = value
            End Set
        End Property

        ''' <summary>
        ''' Membership rows of this group through FK_Calib_ChannelCalib, returned without sorting by
        ''' Ordine.
        ''' </summary>
        Public Function GetChannelCalibRows() As ChannelCalibRow()
            Return CType(GetChildRows(Table.ChildRelations("FK_Calib_ChannelCalib")), ChannelCalibRow())
        End Function
    End Class

    Public Class ChannelCalibDataTable
        Inherits TabellaBase(Of ChannelCalibRow)

        ''' <summary>
        ''' Same layout as ChannelPage, linking a channel to a calibration group. Null links pass
        ''' the foreign-key check; non-null ones must match an existing channel or group.
        ''' </summary>
        Public Sub New()
            MyBase.New("ChannelCalib")
            Chiave("IDChannelCalib")
            Colonna("IDChannel", GetType(Integer))
            Colonna("IDCalib", GetType(Integer))
            Colonna("Ordine", GetType(Integer), 0)
        End Sub

        Public Function NewChannelCalibRow() As ChannelCalibRow
            Return CType(NewRow(), ChannelCalibRow)
        End Function
        Public Sub AddChannelCalibRow(ByVal row As ChannelCalibRow)
            Rows.Add(row)
        End Sub
        Public Sub RemoveChannelCalibRow(ByVal row As ChannelCalibRow)
            Rows.Remove(row)
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New ChannelCalibRow(builder)
        End Function
    End Class

    ''' <summary>
    ''' No ID properties are exposed here; the links are read and set only through ChannelsRow and
    ''' CalibRow.
    ''' </summary>
    Public Class ChannelCalibRow
        Inherits RigaBase

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Public Property Ordine As Integer
            Get
                Return Campo(Of Integer)("Ordine")
            End Get
            Set(value As Integer)
                Me("Ordine") = value
            End Set
        End Property
        ''' <summary>
        ''' SetParentRow writes the channel's IDChannel into this row. The getter returns Nothing
        ''' while that link is null.
        ''' </summary>
        Public Property ChannelsRow As ChannelsRow
            Get
                Return CType(GetParentRow(Table.ParentRelations("FK_Channels_ChannelCalib")), ChannelsRow)
            End Get
            Set(value As ChannelsRow)
                SetParentRow(value, Table.ParentRelations("FK_Channels_ChannelCalib"))
            End Set
        End Property
        ''' <summary>
        ''' Same for the group: its IDCalib is copied into this row's IDCalib column.
        ''' </summary>
        Public Property CalibRow As CalibRow
            Get
                Return CType(GetParentRow(Table.ParentRelations("FK_Calib_ChannelCalib")), CalibRow)
            End Get
            Set(value As CalibRow)
                SetParentRow(value, Table.ParentRelations("FK_Calib_ChannelCalib"))
            End Set
        End Property
    End Class

#End Region

#Region " UdM, DataType, RegisterType "

    Public Class UdMDataTable
        Inherits TabellaBase(Of UdMRow)

        ''' <summary>
        ''' Auto-numbered unit table. Channels point here through IDUdM with no constraint, so
        ''' removing a unit leaves channels holding an ID whose UdMRow is Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New("UdM")
            Chiave("IDUdM")
            Colonna("Name", GetType(String))
            Colonna("Description", GetType(String))
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New UdMRow(builder)
        End Function
    End Class

    Public Class UdMRow
        Inherits RigaBase

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Public ReadOnly Property IDUdM As Integer
            Get
                Return Campo(Of Integer)("IDUdM")
            End Get
        End Property
        Public Property Name As String
            Get
                Return Campo(Of String)("Name")
            End Get
            Set(value As String)
                Me("Name") = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Tipi di dato; IDDataType ha i valori di Modbus.TipoDiDati (0 = BOOL, cioè digitale).
    ''' </summary>
    Public Class DataTypeDataTable
        Inherits TabellaBase(Of DataTypeRow)

        ''' <summary>
        ''' Unlike the other tables, the key is not auto-numbered: IDs are supplied by whoever fills
        ''' the table. Setting PrimaryKey makes the column unique and non-null. IsDigital compares a
        ''' channel's IDDataType with BOOL without consulting this table, so the IDs here follow the
        ''' same numbering for DataTypeRow to name the same type.
        ''' </summary>
        Public Sub New()
            MyBase.New("DataType")
            Columns.Add("IDDataType", GetType(Integer))
            PrimaryKey = New DataColumn() {Columns("IDDataType")}
            Colonna("Name", GetType(String))
        End Sub

        ''' <summary>
        ''' Key lookup; returns Nothing when the ID is not in the table.
        ''' </summary>
        Public Function FindByIDDataType(ByVal id As Integer) As DataTypeRow
            Return Trova(id)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New DataTypeRow(builder)
        End Function
    End Class

    Public Class DataTypeRow
        Inherits RigaBase

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub

        ''' <summary>
        ''' Both properties are read-only on the row, so their values come only from the indexer or
        ''' from loading the table.
        ''' </summary>
        Public ReadOnly Property IDDataType As Integer
            Get
                Return Campo(Of Integer)("IDDataType")
            End Get
        End Property
        Public ReadOnly Property Name As String
            Get
                Return Campo(Of String)("Name")
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Tipi di registro; IDRegisterType ha i valori di Modbus.TipoVariabiliModbus.
    ''' </summary>
    Public Class RegisterTypeDataTable
        Inherits TabellaBase(Of RegisterTypeRow)

        ''' <summary>
        ''' Same manual key as DataType: IDs follow Modbus.TipoVariabiliModbus, as RegisterTypeNames
        ''' does, and channels point here with no constraint.
        ''' </summary>
        Public Sub New()
            MyBase.New("RegisterType")
            Columns.Add("IDRegisterType", GetType(Integer))
            PrimaryKey = New DataColumn() {Columns("IDRegisterType")}
            Colonna("Name", GetType(String))
        End Sub

        ''' <summary>
        ''' Key lookup through Trova; returns Nothing when no row has that ID.
        ''' </summary>
        Public Function FindByIDRegisterType(ByVal id As Integer) As RegisterTypeRow
            Return Trova(id)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New RegisterTypeRow(builder)
        End Function
    End Class

    ''' <summary>
    ''' Only Name is exposed; the key itself is reached through the indexer or FindByIDRegisterType.
    ''' </summary>
    Public Class RegisterTypeRow
        Inherits RigaBase

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return Campo(Of String)("Name")
            End Get
        End Property
    End Class

#End Region

End Class

End Namespace
