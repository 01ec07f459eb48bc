Imports Opc.Ua

Namespace OPCUA.Server

  ''' <summary>
  ''' The other part of DratefenNodeManager: the factories of variables, properties, data items,
  ''' analog items and variable types used by AddVariable, AddProperty and the demo address space.
  ''' Like createFolder, the instance factories only link the new node to its parent; registering
  ''' it (AddPredefinedNode) is left to the caller.
  ''' </summary>
  Partial Public Class DratefenNodeManager

    ''' <summary>
    ''' The data type id of a built-in type. Null (a tag whose value was still Nothing) becomes
    ''' BaseDataType, which takes a value of any type.
    ''' </summary>
    Private Shared Function dataTypeId(ByVal dataType As BuiltInType) As NodeId
      If dataType = BuiltInType.Null Then Return DataTypeIds.BaseDataType
      Return New NodeId(CUInt(dataType))
    End Function

    ''' <summary>
    ''' Sets the attributes shared by variables and properties: string NodeId path in this
    ''' manager's namespace, names, type, rank, access, status and timestamp. The value starts at
    ''' the type's default until the first UpdateTag.
    ''' </summary>
    Private Sub initVariable(ByVal variable As BaseVariableState, ByVal path As String, ByVal name As String, ByVal dataType As BuiltInType, ByVal valueRank As Integer, ByVal statusCode As StatusCode, ByVal timestamp As Date, ByVal accessLevel As Byte)
      With variable
        .SymbolicName = name
        .NodeId = New NodeId(path, Me.NamespaceIndex)
        .BrowseName = New QualifiedName(name, Me.NamespaceIndex)
        .DisplayName = .BrowseName.Name
        .WriteMask = AttributeWriteMask.None
        .UserWriteMask = AttributeWriteMask.None
        .DataType = dataTypeId(dataType)
        .ValueRank = valueRank
        .AccessLevel = accessLevel
        .UserAccessLevel = accessLevel
        .Historizing = False
        .Value = TypeInfo.GetDefaultValue(dataType, valueRank)
        .StatusCode = statusCode
        .Timestamp = timestamp
      End With
    End Sub

    ''' <summary>
    ''' Creates a new variable. Client writes go to the write handler set at this moment
    ''' (OnWriteVariable).
    ''' </summary>
    Private Function createVariable(ByVal parent As NodeState, ByVal path As String, ByVal name As String, ByVal dataType As BuiltInType, ByVal valueRank As Integer, ByVal statusCode As StatusCode, ByVal timestamp As Date, ByVal accessLevel As Byte) As BaseDataVariableState
      Dim variable As New BaseDataVariableState(parent)

      Me.initVariable(variable, path, name, dataType, valueRank, statusCode, timestamp, accessLevel)
      variable.ReferenceTypeId = ReferenceTypeIds.Organizes
      variable.OnWriteValue = Me.mOnWriteVariable

      ' add the reference to the parent.
      If parent IsNot Nothing Then
        parent.AddChild(variable)
      End If

      Return variable
    End Function

    ''' <summary>
    ''' Creates a new property. It has no write handler: a client's value of the right type is
    ''' stored as it is.
    ''' </summary>
    Private Function createProperty(ByVal parent As NodeState, ByVal path As String, ByVal name As String, ByVal dataType As BuiltInType, ByVal valueRank As Integer, ByVal statusCode As StatusCode, ByVal timestamp As Date, ByVal accessLevel As Byte) As PropertyState
      Dim prop As New PropertyState(parent)

      Me.initVariable(prop, path, name, dataType, valueRank, statusCode, timestamp, accessLevel)

      ' add the reference to the parent.
      If parent IsNot Nothing Then
        parent.AddChild(prop)
      End If

      Return prop
    End Function

    ''' <summary>
    ''' Creates a new data item with a ValuePrecision of 2 decimal places, which OnWriteDataItem
    ''' rounds written values to. The initial value is a random one from getNewValue.
    ''' </summary>
    Private Function createDataItemVariable(ByVal parent As NodeState, ByVal path As String, ByVal name As String, ByVal dataType As BuiltInType, ByVal valueRank As Integer) As DataItemState
      Dim variable As New DataItemState(parent)

      ' NodeId and SymbolicName come before Create, so the ValuePrecision property gets its id from
      ' CreateNodeId ("path/ValuePrecision").
      variable.ValuePrecision = New PropertyState(Of Double)(variable)
      variable.NodeId = New NodeId(path, Me.NamespaceIndex)
      variable.SymbolicName = name
      variable.BrowseName = New QualifiedName(name, Me.NamespaceIndex)
      variable.DisplayName = variable.BrowseName.Name
      variable.WriteMask = AttributeWriteMask.None
      variable.UserWriteMask = AttributeWriteMask.None
      variable.Create(Me.SystemContext, Nothing, variable.BrowseName, Nothing, True)

      variable.ReferenceTypeId = ReferenceTypeIds.Organizes
      variable.DataType = dataTypeId(dataType)
      variable.ValueRank = valueRank
      variable.AccessLevel = AccessLevels.CurrentReadOrWrite
      variable.UserAccessLevel = AccessLevels.CurrentReadOrWrite
      variable.Historizing = False
      variable.Value = Me.getNewValue(variable)
      variable.StatusCode = StatusCodes.Good
      variable.Timestamp = DateTime.UtcNow

      variable.ValuePrecision.Value = 2
      variable.ValuePrecision.AccessLevel = AccessLevels.CurrentReadOrWrite
      variable.ValuePrecision.UserAccessLevel = AccessLevels.CurrentReadOrWrite

      variable.OnWriteValue = New NodeValueEventHandler(AddressOf Me.OnWriteDataItem)

      ' add the reference to the parent.
      If parent IsNot Nothing Then
        parent.AddChild(variable)
      End If

      Return variable
    End Function

    ''' <summary>
    ''' Creates a new analog item. Its EURange is customRange, or 0 to 100 without one; the value
    ''' is initialValues, or a random one from getNewValue without them.
    ''' </summary>
    Private Function createAnalogItemVariable(ByVal parent As NodeState, ByVal path As String,
                                              ByVal name As String, ByVal dataType As BuiltInType,
                                              ByVal valueRank As Integer, ByVal initialValues As Object, ByVal customRange As Range) As DataItemState
      Dim variable As New AnalogItemState(parent)

      ' Create adds the EURange property, with its id from CreateNodeId.
      variable.NodeId = New NodeId(path, Me.NamespaceIndex)
      variable.SymbolicName = name
      variable.BrowseName = New QualifiedName(name, Me.NamespaceIndex)
      variable.DisplayName = variable.BrowseName.Name
      variable.WriteMask = AttributeWriteMask.None
      variable.UserWriteMask = AttributeWriteMask.None
      variable.Create(Me.SystemContext, Nothing, variable.BrowseName, Nothing, True)

      variable.ReferenceTypeId = ReferenceTypeIds.Organizes
      variable.DataType = dataTypeId(dataType)
      variable.ValueRank = valueRank
      variable.AccessLevel = AccessLevels.CurrentReadOrWrite
      variable.UserAccessLevel = AccessLevels.CurrentReadOrWrite
      variable.Historizing = False

      variable.EURange.Value = If(customRange, New Range(100, 0))
      variable.EURange.AccessLevel = AccessLevels.CurrentReadOrWrite
      variable.EURange.UserAccessLevel = AccessLevels.CurrentReadOrWrite

      If initialValues IsNot Nothing Then
        variable.Value = initialValues
      Else
        variable.Value = Me.getNewValue(variable)
      End If
      variable.StatusCode = StatusCodes.Good
      variable.Timestamp = DateTime.UtcNow

      variable.OnWriteValue = New NodeValueEventHandler(AddressOf Me.OnWriteAnalog)

      ' add the reference to the parent.
      If parent IsNot Nothing Then
        parent.AddChild(variable)
      End If

      Return variable
    End Function

    ''' <summary>
    ''' Creates a new variable type, a subtype of BaseDataVariableType. Like createObjectType it
    ''' is registered here and linked to the parent both ways with Organizes references.
    ''' </summary>
    Private Function createVariableType(ByVal parent As NodeState, ByVal externalReferences As IDictionary(Of Opc.Ua.NodeId, IList(Of Opc.Ua.IReference)), ByVal path As String, ByVal name As String, ByVal dataType As BuiltInType, ByVal valueRank As Integer) As BaseVariableTypeState
      Dim [type] As BaseDataVariableTypeState = New BaseDataVariableTypeState()

      With [type]
        .SymbolicName = name
        .SuperTypeId = VariableTypeIds.BaseDataVariableType
        .NodeId = New NodeId(path, Me.NamespaceIndex)
        .BrowseName = New QualifiedName(name, Me.NamespaceIndex)
        .DisplayName = [type].BrowseName.Name
        .WriteMask = AttributeWriteMask.None
        .UserWriteMask = AttributeWriteMask.None
        .IsAbstract = False
        .DataType = dataTypeId(dataType)
        .ValueRank = valueRank
        .Value = Nothing
      End With

      Dim references As IList(Of Opc.Ua.IReference) = Nothing

      ' The HasSubtype reference from BaseDataVariableType is queued for the manager that owns it.
      If Not externalReferences.TryGetValue(VariableTypeIds.BaseDataVariableType, references) Then
        references = New List(Of Opc.Ua.IReference)()
        externalReferences(VariableTypeIds.BaseDataVariableType) = references
      End If

      references.Add(New NodeStateReference(ReferenceTypeIds.HasSubtype, False, [type].NodeId))

      ' add the reference to the parent.
      If parent IsNot Nothing Then
        parent.AddReference(ReferenceTypeIds.Organizes, False, [type].NodeId)
        [type].AddReference(ReferenceTypeIds.Organizes, True, parent.NodeId)
      End If

      Me.AddPredefinedNode(Me.SystemContext, [type])
      Return [type]
    End Function

  End Class

End Namespace
