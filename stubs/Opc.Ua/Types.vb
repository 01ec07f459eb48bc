' Stand-in for the OPC Foundation UA SDK (Opc.Ua): the built-in value types of the address space
' (node ids, names, status codes, results, ranges, type checks). Ids and status code values are
' those of the OPC UA specification (Part 3, 4, 6).
Namespace Opc.Ua

    Public Enum BuiltInType
        Null = 0
        [Boolean] = 1
        [SByte] = 2
        [Byte] = 3
        Int16 = 4
        UInt16 = 5
        Int32 = 6
        UInt32 = 7
        Int64 = 8
        UInt64 = 9
        Float = 10
        [Double] = 11
        [String] = 12
        DateTime = 13
        Guid = 14
        ByteString = 15
        XmlElement = 16
        NodeId = 17
        ExpandedNodeId = 18
        StatusCode = 19
        QualifiedName = 20
        LocalizedText = 21
        ExtensionObject = 22
        DataValue = 23
        [Variant] = 24
        DiagnosticInfo = 25
        Number = 26
        [Integer] = 27
        [UInteger] = 28
        Enumeration = 29
    End Enum

    ''' <summary>Identifies a node: a namespace index and a numeric or string identifier.</summary>
    Public Class NodeId
        Public Shared ReadOnly Null As New NodeId(0UI, 0US)

        Public ReadOnly Property NamespaceIndex As UShort
        Public ReadOnly Property Identifier As Object

        ''' <summary>
        ''' Only numeric and string identifiers can be built here, while the SDK's NodeId also takes
        ''' Guid and opaque (byte array) identifiers.
        ''' </summary>
        Public Sub New(value As UInteger)
            Me.New(value, 0US)
        End Sub

        Public Sub New(value As UInteger, namespaceIndex As UShort)
            Identifier = value
            Me.NamespaceIndex = namespaceIndex
        End Sub

        Public Sub New(value As String, namespaceIndex As UShort)
            Identifier = value
            Me.NamespaceIndex = namespaceIndex
        End Sub

        Public Shared Widening Operator CType(value As UInteger) As NodeId
            Return New NodeId(value)
        End Operator

        Public Overrides Function Equals(obj As Object) As Boolean
            Dim o As NodeId = TryCast(obj, NodeId)
            Return o IsNot Nothing AndAlso o.NamespaceIndex = NamespaceIndex AndAlso Object.Equals(o.Identifier, Identifier)
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return NamespaceIndex.GetHashCode() Xor If(Identifier Is Nothing, 0, Identifier.GetHashCode())
        End Function

        ''' <summary>The text form "ns=1;s=Dratefen", "i=85".</summary>
        Public Overrides Function ToString() As String
            Dim ns As String = If(NamespaceIndex = 0, "", "ns=" & NamespaceIndex & ";")
            Return ns & If(TypeOf Identifier Is String, "s=", "i=") & Convert.ToString(Identifier, Globalization.CultureInfo.InvariantCulture)
        End Function
    End Class

    Public Class QualifiedName
        Public ReadOnly Property Name As String
        Public ReadOnly Property NamespaceIndex As UShort

        Public Sub New(name As String)
            Me.New(name, 0US)
        End Sub

        Public Sub New(name As String, namespaceIndex As UShort)
            Me.Name = name
            Me.NamespaceIndex = namespaceIndex
        End Sub

        Public Overrides Function ToString() As String
            Return If(NamespaceIndex = 0, "", NamespaceIndex & ":") & Name
        End Function
    End Class

    Public Class LocalizedText
        ''' <summary>
        ''' This stub keeps the text only, while the SDK's LocalizedText also carries a locale.
        ''' </summary>
        Public ReadOnly Property Text As String

        Public Sub New(text As String)
            Me.Text = text
        End Sub

        Public Shared Widening Operator CType(text As String) As LocalizedText
            Return If(text Is Nothing, Nothing, New LocalizedText(text))
        End Operator

        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

    ''' <summary>A status code: the top two bits give Good (00), Uncertain (01) or Bad (10).</summary>
    Public Structure StatusCode
        Public ReadOnly Property Code As UInteger

        Public Sub New(code As UInteger)
            Me.Code = code
        End Sub

        Public Shared Function IsBad(code As StatusCode) As Boolean
            Return (code.Code And &H80000000UI) <> 0UI
        End Function

        Public Shared Widening Operator CType(code As UInteger) As StatusCode
            Return New StatusCode(code)
        End Operator

        Public Overrides Function ToString() As String
            Return StatusCodes.GetName(Code)
        End Function
    End Structure

    Public NotInheritable Class StatusCodes
        Public Const Good As UInteger = &H0UI
        Public Const Uncertain As UInteger = &H40000000UI
        Public Const UncertainLastUsableValue As UInteger = &H40900000UI
        Public Const Bad As UInteger = &H80000000UI
        Public Const BadCommunicationError As UInteger = &H80050000UI
        Public Const BadIndexRangeInvalid As UInteger = &H80360000UI
        Public Const BadIndexRangeNoData As UInteger = &H80370000UI
        Public Const BadOutOfRange As UInteger = &H803C0000UI
        Public Const BadTypeMismatch As UInteger = &H80740000UI
        Public Const BadConfigurationError As UInteger = &H80890000UI
        Public Const BadNotConnected As UInteger = &H808A0000UI
        Public Const BadDeviceFailure As UInteger = &H808B0000UI
        Public Const BadSensorFailure As UInteger = &H808C0000UI
        Public Const BadOutOfService As UInteger = &H808D0000UI

        Private Sub New()
        End Sub

        ''' <summary>The constant's name for a code, or its hexadecimal form.</summary>
        Public Shared Function GetName(code As UInteger) As String
            ' The search covers only the few constants declared above, whereas the SDK defines
            ' many more status codes, so any other code comes back in hexadecimal form here; for
            ' example, 0x80740001 gives "0x80740001", not the name of BadTypeMismatch.
            For Each f In GetType(StatusCodes).GetFields()
                If f.IsLiteral AndAlso CUInt(f.GetValue(Nothing)) = code Then Return f.Name
            Next
            Return "0x" & code.ToString("X8")
        End Function
    End Class

    ''' <summary>The result of an operation: a status code.</summary>
    Public Class ServiceResult
        Public Shared ReadOnly Good As New ServiceResult(StatusCodes.Good)

        Public ReadOnly Property StatusCode As StatusCode

        Public Sub New(code As StatusCode)
            StatusCode = code
        End Sub

        Public Shared Function IsBad(result As ServiceResult) As Boolean
            Return result IsNot Nothing AndAlso StatusCode.IsBad(result.StatusCode)
        End Function

        Public Shared Widening Operator CType(code As UInteger) As ServiceResult
            Return New ServiceResult(code)
        End Operator

        Public Overrides Function ToString() As String
            Return StatusCode.ToString()
        End Function
    End Class

    ''' <summary>A range with a high and a low limit.</summary>
    Public Class Range
        Public Property High As Double
        Public Property Low As Double

        Public Sub New(high As Double, low As Double)
            Me.High = high
            Me.Low = low
        End Sub
    End Class

    ''' <summary>
    ''' The index range of an array value (Begin to End, inclusive); Empty means the whole value.
    ''' </summary>
    Public Class NumericRange
        Public Shared ReadOnly Empty As New NumericRange(-1, -1)

        ''' <summary>
        ''' One dimension only: the SDK's NumericRange also covers multi-dimensional ranges and
        ''' parses text forms such as "2:4".
        ''' </summary>
        Public ReadOnly Property Begin As Integer
        Public ReadOnly Property [End] As Integer

        Public Sub New(begin As Integer, [end] As Integer)
            Me.Begin = begin
            Me.End = [end]
        End Sub

        ''' <summary>Writes the elements of source into the range of the array target.</summary>
        Public Function UpdateRange(ByRef target As Object, source As Object) As ServiceResult
            Dim dst As Array = TryCast(target, Array)
            Dim src As Array = TryCast(source, Array)
            If dst Is Nothing OrElse src Is Nothing OrElse Begin < 0 Then Return StatusCodes.BadIndexRangeInvalid
            Dim count As Integer = If([End] < 0, 1, [End] - Begin + 1)
            If src.Length <> count Then Return StatusCodes.BadIndexRangeInvalid
            If Begin + count > dst.Length Then Return StatusCodes.BadIndexRangeNoData
            Dim copy As Array = DirectCast(dst.Clone(), Array)
            Array.Copy(src, 0, copy, Begin, count)
            target = copy
            Return ServiceResult.Good
        End Function

        Public Shared Operator =(a As NumericRange, b As NumericRange) As Boolean
            If a Is Nothing OrElse b Is Nothing Then Return a Is b
            Return a.Begin = b.Begin AndAlso a.End = b.End
        End Operator

        Public Shared Operator <>(a As NumericRange, b As NumericRange) As Boolean
            Return Not a = b
        End Operator

        Public Overrides Function Equals(obj As Object) As Boolean
            Return TypeOf obj Is NumericRange AndAlso Me = DirectCast(obj, NumericRange)
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return Begin Xor ([End] << 16)
        End Function
    End Class

    ''' <summary>The built-in type and value rank of a value.</summary>
    Public Class TypeInfo
        Public Shared ReadOnly Unknown As New TypeInfo(BuiltInType.Null, ValueRanks.Any)

        Public ReadOnly Property BuiltInType As BuiltInType
        Public ReadOnly Property ValueRank As Integer

        Public Sub New(builtInType As BuiltInType, valueRank As Integer)
            Me.BuiltInType = builtInType
            Me.ValueRank = valueRank
        End Sub

        Private Shared ReadOnly mClrTypes As New Dictionary(Of Type, BuiltInType) From {
            {GetType(Boolean), BuiltInType.Boolean}, {GetType(SByte), BuiltInType.SByte}, {GetType(Byte), BuiltInType.Byte},
            {GetType(Short), BuiltInType.Int16}, {GetType(UShort), BuiltInType.UInt16}, {GetType(Integer), BuiltInType.Int32},
            {GetType(UInteger), BuiltInType.UInt32}, {GetType(Long), BuiltInType.Int64}, {GetType(ULong), BuiltInType.UInt64},
            {GetType(Single), BuiltInType.Float}, {GetType(Double), BuiltInType.Double}, {GetType(String), BuiltInType.String},
            {GetType(Date), BuiltInType.DateTime}, {GetType(Guid), BuiltInType.Guid}, {GetType(Byte()), BuiltInType.ByteString},
            {GetType(Xml.XmlElement), BuiltInType.XmlElement}, {GetType(NodeId), BuiltInType.NodeId}, {GetType(StatusCode), BuiltInType.StatusCode},
            {GetType(QualifiedName), BuiltInType.QualifiedName}, {GetType(LocalizedText), BuiltInType.LocalizedText}
        }

        ''' <summary>The CLR type that holds a built-in type, Nothing for Null and the abstract types.</summary>
        Friend Shared Function ClrType(builtInType As BuiltInType) As Type
            For Each kv In mClrTypes
                If kv.Value = builtInType Then Return kv.Key
            Next
            Return Nothing
        End Function

        ''' <summary>Type info of a value: its built-in type, scalar or one-dimensional array.</summary>
        Public Shared Function Construct(value As Object) As TypeInfo
            If value Is Nothing Then Return Nothing
            Dim t As Type = value.GetType()
            Dim bt As BuiltInType
            If mClrTypes.TryGetValue(t, bt) Then Return New TypeInfo(bt, ValueRanks.Scalar)
            If t.IsArray AndAlso t.GetArrayRank() = 1 AndAlso mClrTypes.TryGetValue(t.GetElementType(), bt) Then Return New TypeInfo(bt, ValueRanks.OneDimension)
            ' Every value outside the table ends here as Unknown, for example an enum, a Range or
            ' a two-dimensional array, while the SDK also recognizes enums, matrices and
            ' encodeable structures.
            Return Unknown
        End Function

        ''' <summary>The data type id of a value (the id of its built-in type); Null for Nothing or another type.</summary>
        Public Shared Function GetDataTypeId(value As Object) As NodeId
            Dim ti As TypeInfo = Construct(value)
            If ti Is Nothing OrElse ti.BuiltInType = BuiltInType.Null Then Return NodeId.Null
            Return New NodeId(CUInt(ti.BuiltInType))
        End Function

        ''' <summary>The built-in type of a data type id (standard types 1 to 29; BaseDataType is Variant).</summary>
        Public Shared Function GetBuiltInType(datatypeId As NodeId) As BuiltInType
            If datatypeId Is Nothing OrElse datatypeId.NamespaceIndex <> 0 OrElse Not TypeOf datatypeId.Identifier Is UInteger Then Return BuiltInType.Null
            Dim id As UInteger = CUInt(datatypeId.Identifier)
            If id <= 29UI Then Return CType(id, BuiltInType)
            Return BuiltInType.Null
        End Function

        ''' <summary>
        ''' The type info of value when it fits the data type and value rank expected, else Unknown
        ''' (Nothing when value is Nothing). BaseDataType takes any value; Number, Integer and
        ''' UInteger take the numeric types of their kind.
        ''' </summary>
        Public Shared Function IsInstanceOfDataType(value As Object, expectedDataTypeId As NodeId, expectedValueRank As Integer, namespaceUris As NamespaceTable, typeTree As ITypeTable) As TypeInfo
            ' The namespaceUris and typeTree arguments are never read, so only built-in type ids
            ' and the abstract Number, Integer and UInteger ids can match. For example, an
            ' expected id of DataTypeIds.Range (884) maps to Null in GetBuiltInType, so every
            ' value gives Unknown. The SDK's version consults the type table and also accepts
            ' subtypes of the expected type.
            Dim ti As TypeInfo = Construct(value)
            If ti Is Nothing OrElse ti Is Unknown Then Return ti

            Select Case expectedValueRank
                Case ValueRanks.Scalar
                    If ti.ValueRank <> ValueRanks.Scalar Then Return Unknown
                Case ValueRanks.OneDimension, ValueRanks.OneOrMoreDimensions
                    If ti.ValueRank = ValueRanks.Scalar Then Return Unknown
                Case ValueRanks.Any, ValueRanks.ScalarOrOneDimension
                Case Else
                    Return Unknown
            End Select

            Dim expected As BuiltInType = GetBuiltInType(expectedDataTypeId)
            Select Case expected
                Case BuiltInType.Variant
                    Return ti
                Case BuiltInType.Number
                    If ti.BuiltInType >= BuiltInType.SByte AndAlso ti.BuiltInType <= BuiltInType.Double Then Return ti
                Case BuiltInType.Integer
                    If ti.BuiltInType = BuiltInType.SByte OrElse ti.BuiltInType = BuiltInType.Int16 OrElse ti.BuiltInType = BuiltInType.Int32 OrElse ti.BuiltInType = BuiltInType.Int64 Then Return ti
                Case BuiltInType.UInteger
                    If ti.BuiltInType = BuiltInType.Byte OrElse ti.BuiltInType = BuiltInType.UInt16 OrElse ti.BuiltInType = BuiltInType.UInt32 OrElse ti.BuiltInType = BuiltInType.UInt64 Then Return ti
                Case Else
                    If expected <> BuiltInType.Null AndAlso ti.BuiltInType = expected Then Return ti
            End Select
            Return Unknown
        End Function

        ''' <summary>The value converted to the CLR type of a built-in type.</summary>
        Public Shared Function Cast(source As Object, targetType As BuiltInType) As Object
            Dim t As Type = ClrType(targetType)
            If source Is Nothing OrElse t Is Nothing Then Return source
            Return Convert.ChangeType(source, t, Globalization.CultureInfo.InvariantCulture)
        End Function

        ''' <summary>The initial value of a variable: the zero of a scalar value type, else Nothing.</summary>
        Public Shared Function GetDefaultValue(builtInType As BuiltInType, valueRank As Integer) As Object
            Dim t As Type = ClrType(builtInType)
            If valueRank <> ValueRanks.Scalar OrElse t Is Nothing OrElse Not t.IsValueType Then Return Nothing
            Return Activator.CreateInstance(t)
        End Function
    End Class

    Public NotInheritable Class ValueRanks
        Public Const ScalarOrOneDimension As Integer = -3
        Public Const Any As Integer = -2
        Public Const Scalar As Integer = -1
        Public Const OneOrMoreDimensions As Integer = 0
        Public Const OneDimension As Integer = 1

        Private Sub New()
        End Sub
    End Class

    Public NotInheritable Class AccessLevels
        Public Const None As Byte = 0
        Public Const CurrentRead As Byte = 1
        Public Const CurrentWrite As Byte = 2
        Public Const CurrentReadOrWrite As Byte = 3

        Private Sub New()
        End Sub
    End Class

    Public NotInheritable Class EventNotifiers
        Public Const None As Byte = 0
        Public Const SubscribeToEvents As Byte = 1

        Private Sub New()
        End Sub
    End Class

    <Flags>
    Public Enum AttributeWriteMask As UInteger
        ''' <summary>
        ''' Only None is declared, while the SDK's mask has one flag for each writable attribute.
        ''' </summary>
        None = 0UI
    End Enum

    Public NotInheritable Class ObjectIds
        Public Shared ReadOnly ObjectsFolder As New NodeId(85UI)
        Public Shared ReadOnly ViewsFolder As New NodeId(87UI)

        Private Sub New()
        End Sub
    End Class

    Public NotInheritable Class ObjectTypeIds
        Public Shared ReadOnly BaseObjectType As New NodeId(58UI)
        Public Shared ReadOnly FolderType As New NodeId(61UI)

        Private Sub New()
        End Sub
    End Class

    Public NotInheritable Class VariableTypeIds
        Public Shared ReadOnly BaseDataVariableType As New NodeId(63UI)
        Public Shared ReadOnly PropertyType As New NodeId(68UI)
        Public Shared ReadOnly DataItemType As New NodeId(2365UI)
        Public Shared ReadOnly AnalogItemType As New NodeId(2368UI)
        Public Shared ReadOnly TwoStateDiscreteType As New NodeId(2373UI)
        Public Shared ReadOnly MultiStateDiscreteType As New NodeId(2376UI)

        Private Sub New()
        End Sub
    End Class

    Public NotInheritable Class ReferenceTypeIds
        Public Shared ReadOnly NonHierarchicalReferences As New NodeId(32UI)
        Public Shared ReadOnly HasChild As New NodeId(34UI)
        Public Shared ReadOnly Organizes As New NodeId(35UI)
        Public Shared ReadOnly HasSubtype As New NodeId(45UI)
        Public Shared ReadOnly HasProperty As New NodeId(46UI)
        Public Shared ReadOnly HasComponent As New NodeId(47UI)
        Public Shared ReadOnly HasCause As New NodeId(53UI)
        Public Shared ReadOnly HasEffect As New NodeId(54UI)

        Private Sub New()
        End Sub
    End Class

    Public NotInheritable Class DataTypeIds
        Public Shared ReadOnly [Boolean] As New NodeId(1UI)
        Public Shared ReadOnly [Double] As New NodeId(11UI)
        Public Shared ReadOnly UInt32 As New NodeId(7UI)
        Public Shared ReadOnly [String] As New NodeId(12UI)
        Public Shared ReadOnly LocalizedText As New NodeId(21UI)
        Public Shared ReadOnly [Structure] As New NodeId(22UI)
        Public Shared ReadOnly BaseDataType As New NodeId(24UI)
        Public Shared ReadOnly Range As New NodeId(884UI)

        Private Sub New()
        End Sub
    End Class

    ''' <summary>The namespace URIs of a server (the built-in type checks of this stand-in read none).</summary>
    Public Class NamespaceTable
    End Class

    ''' <summary>The type hierarchy a server knows (this stand-in checks built-in types only).</summary>
    Public Interface ITypeTable
    End Interface

    Public Interface INodeIdFactory
        Function [New](context As ISystemContext, node As NodeState) As NodeId
    End Interface

    Public Interface ISystemContext
        ReadOnly Property NamespaceUris As NamespaceTable
        ReadOnly Property TypeTable As ITypeTable
        Property NodeIdFactory As INodeIdFactory
    End Interface

    ''' <summary>The context a node manager hands to its nodes.</summary>
    Public Class SystemContext
        Implements ISystemContext

        Public Property NamespaceUris As New NamespaceTable Implements ISystemContext.NamespaceUris
        Public Property TypeTable As ITypeTable Implements ISystemContext.TypeTable
        Public Property NodeIdFactory As INodeIdFactory Implements ISystemContext.NodeIdFactory
    End Class

End Namespace
