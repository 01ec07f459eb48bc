' Builds and maintains an OPC UA address space whose root folder "Dratefen" hangs under the
' standard Objects folder, and lets the host program add, update and remove tags at run time by
' dotted paths such as "Line1.Motor.Speed". CreateAddressSpace must run first, because Find,
' AddVariable, AddProperty and RemoveTag all start their walk from the stored root folder. Paths
' are split on SEP and matched against symbolic names level by level, and missing intermediate
' folders are created on the way down. Lookups from the server core go through GetManagerHandle,
' which can ask the OnUnknownNodeId callback to create nodes on demand before giving up. Write
' callbacks check client writes against data type, value rank, index range, enumeration length or
' engineering range. A second, fixed demo tree of folders, typed variables, type nodes and cross
' references can be built by createAddressSpaceDemo.
Imports Opc.Ua

Imports Marcom.OPCUA
Imports Marcom.OPCUA.Utility
Imports Marcom.OPCUA.Server

Namespace OPCUA.Server

  Partial Public Class DratefenNodeManager
    Inherits BaseNodeManager

    ''' <summary>
    ''' Server settings read from the application configuration extension, or a default instance
    ''' when the configuration has none, so this field is never Nothing after construction.
    ''' </summary>
    Private mConfiguration As DratefenServerConfiguration
    ''' <summary>
    ''' Root folder created by CreateAddressSpace; every path lookup and every folder created by
    ''' addFolders starts here, and RemoveTag never removes it.
    ''' </summary>
    Private mRoot As FolderState
    ''' <summary>
    ''' Separator between levels of a tag path: "A.B.C" means folder A, folder B, node C. The demo
    ''' tree uses "/" inside its node ids instead, and that character is not split.
    ''' </summary>
    Private Const SEP As Char = "."c

#Region "Constructors, Destructor, Initialization"
    ''' <summary>
    ''' The namespace registered for this manager is the application URI, so every node id built
    ''' with Me.NamespaceIndex lands in that namespace.
    ''' </summary>
    Public Sub New(server As IServerInternal, configuration As ApplicationConfiguration)
      MyBase.New(server, configuration, configuration.ApplicationUri)
      ' Routes node id creation for child nodes through CreateNodeId below, so children produced
      ' by NodeState.Create (for example the TrueState property of a two-state item) get ids
      ' derived from their parent's string id.
      Me.SystemContext.NodeIdFactory = Me

      ' get the configuration for the node manager.
      Me.mConfiguration = configuration.ParseExtension(Of DratefenServerConfiguration)()

      ' use suitable defaults if no configuration exists.
      If Me.mConfiguration Is Nothing Then
        Me.mConfiguration = New DratefenServerConfiguration()
      End If
    End Sub

    Protected Overrides Sub Dispose(disposing As Boolean)
      If disposing Then
        'Note: no reason to call UnregisterPublicationContinuation and StopSubscriptions (from BaseNodeManager), it will be done by the method
        ' BaseNodeManager.Dispose if called
      End If
    End Sub
#End Region

#Region "Public Properties"
    ''' <summary>
    ''' Nothing until CreateAddressSpace has run, and still referencing the removed folder after
    ''' DeleteAddressSpace.
    ''' </summary>
    Public ReadOnly Property Root As FolderState
      Get
        Return Me.mRoot
      End Get
    End Property
#End Region

#Region "Public Events"
    ''' <summary>
    ''' Starts bound to OnWriteVariableInternal, so reading OnWriteVariable before any assignment
    ''' yields that type-checking handler rather than Nothing; assigning the property replaces it
    ''' entirely.
    ''' </summary>
    Private mOnWriteVariable As NodeValueEventHandler = New Opc.Ua.NodeValueEventHandler(AddressOf OnWriteVariableInternal)
    Public Property OnWriteVariable As NodeValueEventHandler
      Get
        Return Me.mOnWriteVariable
      End Get
      Set(value As NodeValueEventHandler)
        Me.mOnWriteVariable = value
      End Set
    End Property

    ''' <summary>
    ''' Consulted by GetManagerHandle when a requested node id is not among the predefined nodes; a
    ''' handler that returns True is expected to have created the node, because the lookup is
    ''' retried once and fails if the node is still absent.
    ''' </summary>
    Private mOnUnknownNodeId As UnknownNodeIdDelegate = Nothing
    Public Property OnUnknownNodeId As UnknownNodeIdDelegate
      Get
        Return Me.mOnUnknownNodeId
      End Get
      Set(value As UnknownNodeIdDelegate)
        Me.mOnUnknownNodeId = value
      End Set
    End Property

    ''' <summary>
    ''' Called from OnMonitoredItemDeleted with the node of the deleted item's handle; while it is
    ''' Nothing, deletions are only logged.
    ''' </summary>
    Private mOnRemoveNode As RemoveNodeDelegate = Nothing
    Public Property OnRemoveNode As RemoveNodeDelegate
      Get
        Return Me.mOnRemoveNode
      End Get
      Set(value As RemoveNodeDelegate)
        Me.mOnRemoveNode = value
      End Set
    End Property
#End Region

#Region "Create Address Space"
    ''' <summary>
    ''' Creates a new instance of a node using the default node id.
    ''' </summary>
    Public Overrides Function CreateNodeId(context As Opc.Ua.ISystemContext, node As Opc.Ua.NodeState) As Opc.Ua.NodeId
      ' Only instance nodes have a Parent; types, views and the root folder are not instances and
      ' keep the id they were given.
      Dim instance As BaseInstanceState = TryCast(node, BaseInstanceState)

      ' The parent id must be a string id for the derivation to work; a numeric, GUID or opaque
      ' parent id falls through to the existing NodeId.
      If instance IsNot Nothing AndAlso instance.Parent IsNot Nothing Then
        Dim id As String = TryCast(instance.Parent.NodeId.Identifier, String)

        If id IsNot Nothing Then
          ' The child id is the parent's string id plus "/" plus the child's symbolic name, in the
          ' parent's namespace; for a parent "/Static/DA Profile/DiscreteType/TwoState1" and a
          ' child named "TrueState" this gives "/Static/DA
          ' Profile/DiscreteType/TwoState1/TrueState".
          Return New NodeId(id & "/" & instance.SymbolicName, instance.Parent.NodeId.NamespaceIndex)
        End If
      End If

      ' Falls back to whatever NodeId the node already carries, which for nodes built by the
      ' create helpers below is the id set from their path.
      Return node.NodeId
    End Function

    ''' <summary>
    ''' Creates the address space.
    ''' </summary>
    Public Overrides Sub CreateAddressSpace(ByVal externalReferences As IDictionary(Of Opc.Ua.NodeId, IList(Of Opc.Ua.IReference)))
      ' Me.Lock is the same lock GetManagerHandle and DeleteAddressSpace take, so address-space
      ' lookups cannot interleave with building the root.
      SyncLock (Me.Lock)
        ' Enet Tags
        Dim references As IList(Of Opc.Ua.IReference) = Nothing
        ' The Objects folder belongs to another node manager, so the reference pointing down to
        ' the new root is handed back through externalReferences; the list is created when no
        ' other manager has added one yet, and an existing list is appended to rather than
        ' replaced.
        If Not externalReferences.TryGetValue(ObjectIds.ObjectsFolder, references) Then
          references = New List(Of Opc.Ua.IReference)()
          externalReferences(ObjectIds.ObjectsFolder) = references
        End If

        ' Created without a parent; its node id is the plain string "Dratefen" in this manager's
        ' namespace, and later folders and tags hang beneath it.
        Dim rootFolder As FolderState = Me.createFolder(Nothing, "Dratefen", "Dratefen")

        ' The inverse Organizes reference lets browsing upward from the root reach the Objects
        ' folder.
        rootFolder.AddReference(ReferenceTypeIds.Organizes, True, ObjectIds.ObjectsFolder)
        ' The matching forward Organizes reference, stored in the Objects folder's list so clients
        ' browsing Objects see the Dratefen folder.
        references.Add(New NodeStateReference(ReferenceTypeIds.Organizes, False, rootFolder.NodeId))
        ' Marks the root as an event notifier; together with AddRootNotifier this lets clients
        ' subscribe to events at the root, and DeleteAddressSpace undoes the registration.
        rootFolder.EventNotifier = EventNotifiers.SubscribeToEvents
        Me.AddRootNotifier(rootFolder)
        Me.mRoot = rootFolder

        ' Registers the root with the base manager so GetManagerHandle can find it in
        ' PredefinedNodes; nodes added later through AddVariable, AddProperty and addFolders are
        ' registered one by one in the same way.
        Me.AddPredefinedNode(Me.SystemContext, rootFolder)
      End SyncLock
    End Sub

    ''' <summary>
    ''' Creates the address space used in the template.
    ''' </summary>
    Private Sub createAddressSpaceDemo(ByVal externalReferences As IDictionary(Of Opc.Ua.NodeId, IList(Of Opc.Ua.IReference)), ByVal rootFolder As FolderState)
      ' Collects created variables in creation order so later steps can reach them by index: index
      ' 0 is Trigger, 1 is Scalar/Double, 2 is Scalar/Boolean, and these indices are used by the
      ' reference section at the end.
      Dim variables As List(Of BaseDataVariableState) = New List(Of BaseDataVariableState)()

      ' Node ids in this demo are "/"-separated path strings, unlike the dotted paths used by
      ' AddVariable and Find.
      variables.Add(Me.createVariable(rootFolder, "/Trigger", "Trigger", BuiltInType.UInt16, ValueRanks.Scalar))

      ' Writes to Trigger go through OnWriteTrigger, which accepts every value unchanged.
      variables(0).OnSimpleWriteValue = New Opc.Ua.NodeValueSimpleEventHandler(AddressOf Me.OnWriteTrigger)

      Dim staticFolder As FolderState = Me.createFolder(rootFolder, "/Static", "Static")
      Dim allProfilesFolder As FolderState = Me.createFolder(staticFolder, "/Static/All Profiles/", "All Profiles")

      Dim scalarFolder As FolderState = Me.createFolder(allProfilesFolder, "/Static/All Profiles/Scalar", "Scalar")
      variables.Add(Me.createVariable(scalarFolder, "/Static/All Profiles/Scalar/Double", "Double", BuiltInType.Double, ValueRanks.Scalar))
      variables.Add(Me.createVariable(scalarFolder, "/Static/All Profiles/Scalar/Boolean", "Boolean", BuiltInType.Boolean, ValueRanks.Scalar))
      variables.Add(Me.createVariable(scalarFolder, "/Static/All Profiles/Scalar/Byte", "Byte", BuiltInType.Byte, ValueRanks.Scalar))
      variables.Add(Me.createVariable(scalarFolder, "/Static/All Profiles/Scalar/DateTime", "DateTime", BuiltInType.DateTime, ValueRanks.Scalar))
      variables.Add(Me.createVariable(scalarFolder, "/Static/All Profiles/Scalar/Float", "Float", BuiltInType.Float, ValueRanks.Scalar))
      variables.Add(Me.createVariable(scalarFolder, "/Static/All Profiles/Scalar/Guid", "Guid", BuiltInType.Guid, ValueRanks.Scalar))
      variables.Add(Me.createVariable(scalarFolder, "/Static/All Profiles/Scalar/Int16", "Int16", BuiltInType.Int16, ValueRanks.Scalar))
      variables.Add(Me.createVariable(scalarFolder, "/Static/All Profiles/Scalar/Int32", "Int32", BuiltInType.Int32, ValueRanks.Scalar))
      variables.Add(Me.createVariable(scalarFolder, "/Static/All Profiles/Scalar/Int64", "Int64", BuiltInType.Int64, ValueRanks.Scalar))
      variables.Add(Me.createVariable(scalarFolder, "/Static/All Profiles/Scalar/String", "String", BuiltInType.String, ValueRanks.Scalar))
      variables.Add(Me.createVariable(scalarFolder, "/Static/All Profiles/Scalar/SByte", "SByte", BuiltInType.SByte, ValueRanks.Scalar))
      variables.Add(Me.createVariable(scalarFolder, "/Static/All Profiles/Scalar/ByteString", "ByteString", BuiltInType.ByteString, ValueRanks.Scalar))
      variables.Add(Me.createVariable(scalarFolder, "/Static/All Profiles/Scalar/UInt16", "UInt16", BuiltInType.UInt16, ValueRanks.Scalar))
      variables.Add(Me.createVariable(scalarFolder, "/Static/All Profiles/Scalar/UInt32", "UInt32", BuiltInType.UInt32, ValueRanks.Scalar))
      variables.Add(Me.createVariable(scalarFolder, "/Static/All Profiles/Scalar/UInt64", "UInt64", BuiltInType.UInt64, ValueRanks.Scalar))
      variables.Add(Me.createVariable(scalarFolder, "/Static/All Profiles/Scalar/XmlElement", "XmlElement", BuiltInType.XmlElement, ValueRanks.Scalar))
      'No images in the demo

      Dim scalarMassFolder As FolderState = Me.createFolder(allProfilesFolder, "/Static/All Profiles/Scalar Mass", "Scalar Mass")
      ' Each call creates a subfolder named after the type plus 100 variables inside it,
      ' "Boolean000" to "Boolean099", all appended to the list; the 15 types here add 1500
      ' entries.
      variables.AddRange(Me.createVariables(scalarMassFolder, "/Static/All Profiles/Scalar Mass/Boolean", "Boolean", BuiltInType.Boolean, ValueRanks.Scalar, 100))
      variables.AddRange(Me.createVariables(scalarMassFolder, "/Static/All Profiles/Scalar Mass/Byte", "Byte", BuiltInType.Byte, ValueRanks.Scalar, 100))
      variables.AddRange(Me.createVariables(scalarMassFolder, "/Static/All Profiles/Scalar Mass/ByteString", "ByteString", BuiltInType.ByteString, ValueRanks.Scalar, 100))
      variables.AddRange(Me.createVariables(scalarMassFolder, "/Static/All Profiles/Scalar Mass/DateTime", "DateTime", BuiltInType.DateTime, ValueRanks.Scalar, 100))
      variables.AddRange(Me.createVariables(scalarMassFolder, "/Static/All Profiles/Scalar Mass/Float", "Float", BuiltInType.Float, ValueRanks.Scalar, 100))
      variables.AddRange(Me.createVariables(scalarMassFolder, "/Static/All Profiles/Scalar Mass/Guid", "Guid", BuiltInType.Guid, ValueRanks.Scalar, 100))
      variables.AddRange(Me.createVariables(scalarMassFolder, "/Static/All Profiles/Scalar Mass/Int16", "Int16", BuiltInType.Int16, ValueRanks.Scalar, 100))
      variables.AddRange(Me.createVariables(scalarMassFolder, "/Static/All Profiles/Scalar Mass/Int32", "Int32", BuiltInType.Int32, ValueRanks.Scalar, 100))
      variables.AddRange(Me.createVariables(scalarMassFolder, "/Static/All Profiles/Scalar Mass/Int64", "Int64", BuiltInType.Int64, ValueRanks.Scalar, 100))
      variables.AddRange(Me.createVariables(scalarMassFolder, "/Static/All Profiles/Scalar Mass/String", "String", BuiltInType.String, ValueRanks.Scalar, 100))
      variables.AddRange(Me.createVariables(scalarMassFolder, "/Static/All Profiles/Scalar Mass/SByte", "SByte", BuiltInType.SByte, ValueRanks.Scalar, 100))
      variables.AddRange(Me.createVariables(scalarMassFolder, "/Static/All Profiles/Scalar Mass/UInt16", "UInt16", BuiltInType.UInt16, ValueRanks.Scalar, 100))
      variables.AddRange(Me.createVariables(scalarMassFolder, "/Static/All Profiles/Scalar Mass/UInt32", "UInt32", BuiltInType.UInt32, ValueRanks.Scalar, 100))
      variables.AddRange(Me.createVariables(scalarMassFolder, "/Static/All Profiles/Scalar Mass/UInt64", "UInt64", BuiltInType.UInt64, ValueRanks.Scalar, 100))
      variables.AddRange(Me.createVariables(scalarMassFolder, "/Static/All Profiles/Scalar Mass/XmlElement", "XmlElement", BuiltInType.XmlElement, ValueRanks.Scalar, 100))

      Dim arrayFolder As FolderState = Me.createFolder(allProfilesFolder, "/Static/All Profiles/Arrays", "Arrays")
      ' A value rank of 1 makes these one-dimensional arrays, which OnWriteVariableInternal treats
      ' as candidates for partial writes with an index range.
      variables.Add(Me.createVariable(arrayFolder, "/Static/All Profiles/Arrays/Double", "Double", BuiltInType.Double, 1))
      variables.Add(Me.createVariable(arrayFolder, "/Static/All Profiles/Arrays/Boolean", "Boolean", BuiltInType.Boolean, 1))
      variables.Add(Me.createVariable(arrayFolder, "/Static/All Profiles/Arrays/Byte", "Byte", BuiltInType.Byte, 1))
      variables.Add(Me.createVariable(arrayFolder, "/Static/All Profiles/Arrays/DateTime", "DateTime", BuiltInType.DateTime, 1))
      variables.Add(Me.createVariable(arrayFolder, "/Static/All Profiles/Arrays/Float", "Float", BuiltInType.Float, 1))
      variables.Add(Me.createVariable(arrayFolder, "/Static/All Profiles/Arrays/Guid", "Guid", BuiltInType.Guid, 1))
      variables.Add(Me.createVariable(arrayFolder, "/Static/All Profiles/Arrays/Int16", "Int16", BuiltInType.Int16, 1))
      variables.Add(Me.createVariable(arrayFolder, "/Static/All Profiles/Arrays/Int32", "Int32", BuiltInType.Int32, 1))
      variables.Add(Me.createVariable(arrayFolder, "/Static/All Profiles/Arrays/Int64", "Int64", BuiltInType.Int64, 1))
      variables.Add(Me.createVariable(arrayFolder, "/Static/All Profiles/Arrays/String", "String", BuiltInType.String, 1))
      variables.Add(Me.createVariable(arrayFolder, "/Static/All Profiles/Arrays/SByte", "SByte", BuiltInType.SByte, 1))
      variables.Add(Me.createVariable(arrayFolder, "/Static/All Profiles/Arrays/ByteString", "ByteString", BuiltInType.ByteString, 1))
      variables.Add(Me.createVariable(arrayFolder, "/Static/All Profiles/Arrays/UInt16", "UInt16", BuiltInType.UInt16, 1))
      variables.Add(Me.createVariable(arrayFolder, "/Static/All Profiles/Arrays/UInt32", "UInt32", BuiltInType.UInt32, 1))
      variables.Add(Me.createVariable(arrayFolder, "/Static/All Profiles/Arrays/UInt64", "UInt64", BuiltInType.UInt64, 1))
      variables.Add(Me.createVariable(arrayFolder, "/Static/All Profiles/Arrays/XmlElement", "XmlElement", BuiltInType.XmlElement, 1))
      'No Arrays of Images in the Demo

      Dim setsFolder As FolderState = Me.createFolder(allProfilesFolder, "/Static/All Profiles/Scalar Set 1", "Scalar Set 1")
      ' The list holds 1 Trigger + 16 scalars + 1500 mass items + 16 arrays = 1533 entries here,
      ' so the first mesh variable lands at index 1533 and the next four follow it.
      Dim startOfMesh As Integer = variables.Count
      variables.Add(Me.createMeshVariable(setsFolder, "/Static/All Profiles/Scalar Set 1/NodeId1", "NodeId1"))
      variables.Add(Me.createMeshVariable(setsFolder, "/Static/All Profiles/Scalar Set 1/NodeId2", "NodeId2"))
      variables.Add(Me.createMeshVariable(setsFolder, "/Static/All Profiles/Scalar Set 1/NodeId3", "NodeId3"))
      variables.Add(Me.createMeshVariable(setsFolder, "/Static/All Profiles/Scalar Set 1/NodeId4", "NodeId4"))
      ' NodeId5 is linked as a peer to NodeId1 through NodeId4, so each of those four gains
      ' HasCause and HasEffect references to NodeId5 and NodeId5 gains the inverse ones.
      variables.Add(Me.createMeshVariable(setsFolder, "/Static/All Profiles/Scalar Set 1/NodeId5", "NodeId5", variables(startOfMesh), variables(startOfMesh + 1), variables(startOfMesh + 2), variables(startOfMesh + 3)))

      Dim da As FolderState = Me.createFolder(staticFolder, "/Static/DA Profile/", "DA Profile")

      Dim datItem As FolderState = Me.createFolder(da, "/Static/DA Profile/DataItem", "DataItem")
      Me.createDataItemVariable(datItem, "/Static/DA Profile/DataItem/SByte", "SByte", BuiltInType.SByte, ValueRanks.Scalar)
      Me.createDataItemVariable(datItem, "/Static/DA Profile/DataItem/Byte", "Byte", BuiltInType.Byte, ValueRanks.Scalar)
      Dim varInt16 As BaseDataVariableState = Me.createDataItemVariable(datItem, "/Static/DA Profile/DataItem/Int16", "Int16", BuiltInType.Int16, ValueRanks.Scalar)
      Me.createDataItemVariable(datItem, "/Static/DA Profile/DataItem/UInt16", "UInt16", BuiltInType.UInt16, ValueRanks.Scalar)
      Me.createDataItemVariable(datItem, "/Static/DA Profile/DataItem/Int32", "Int32", BuiltInType.Int32, ValueRanks.Scalar)
      Me.createDataItemVariable(datItem, "/Static/DA Profile/DataItem/UInt32", "UInt32", BuiltInType.UInt32, ValueRanks.Scalar)
      Me.createDataItemVariable(datItem, "/Static/DA Profile/DataItem/Int64", "Int64", BuiltInType.Int64, ValueRanks.Scalar)
      Me.createDataItemVariable(datItem, "/Static/DA Profile/DataItem/UInt64", "UInt64", BuiltInType.UInt64, ValueRanks.Scalar)
      Me.createDataItemVariable(datItem, "/Static/DA Profile/DataItem/Double", "Double", BuiltInType.Double, ValueRanks.Scalar)
      Me.createDataItemVariable(datItem, "/Static/DA Profile/DataItem/Float", "Float", BuiltInType.Float, ValueRanks.Scalar)
      Me.createDataItemVariable(datItem, "/Static/DA Profile/DataItem/String", "String", BuiltInType.String, ValueRanks.Scalar)
      Me.createDataItemVariable(datItem, "/Static/DA Profile/DataItem/DateTime", "DateTime", BuiltInType.DateTime, ValueRanks.Scalar)

      Dim analogType As FolderState = Me.createFolder(da, "/Static/DA Profile/AnalogType", "AnalogType")
      Me.createAnalogItemVariable(analogType, "/Static/DA Profile/AnalogType/SByte", "SByte", BuiltInType.SByte, ValueRanks.Scalar)
      Me.createAnalogItemVariable(analogType, "/Static/DA Profile/AnalogType/Byte", "Byte", BuiltInType.Byte, ValueRanks.Scalar)
      Dim varAnalogType_Int16 As BaseDataVariableState = Me.createAnalogItemVariable(analogType, "/Static/DA Profile/AnalogType/Int16", "Int16", BuiltInType.Int16, ValueRanks.Scalar)
      Me.createAnalogItemVariable(analogType, "/Static/DA Profile/AnalogType/UInt16", "UInt16", BuiltInType.UInt16, ValueRanks.Scalar)
      Me.createAnalogItemVariable(analogType, "/Static/DA Profile/AnalogType/Int32", "Int32", BuiltInType.Int32, ValueRanks.Scalar)
      Me.createAnalogItemVariable(analogType, "/Static/DA Profile/AnalogType/UInt32", "UInt32", BuiltInType.UInt32, ValueRanks.Scalar)
      Me.createAnalogItemVariable(analogType, "/Static/DA Profile/AnalogType/Int64", "Int64", BuiltInType.Int64, ValueRanks.Scalar)
      Me.createAnalogItemVariable(analogType, "/Static/DA Profile/AnalogType/UInt64", "UInt64", BuiltInType.UInt64, ValueRanks.Scalar)
      Me.createAnalogItemVariable(analogType, "/Static/DA Profile/AnalogType/Double", "Double", BuiltInType.Double, ValueRanks.Scalar, Nothing, New Range(102, -1))
      Me.createAnalogItemVariable(analogType, "/Static/DA Profile/AnalogType/Float", "Float", BuiltInType.Float, ValueRanks.Scalar)

      Dim analogArray As FolderState = Me.createFolder(da, "/Static/DA Profile/AnalogType Arrays", "AnalogType Arrays")
      ' Passing an array with ValueRanks.OneDimension makes the item an array; the Double entry
      ' below has nine elements while the others have ten.
      Me.createAnalogItemVariable(analogArray, "/Static/DA Profile/AnalogType Arrays/Int16", "Int16", BuiltInType.Int16, ValueRanks.OneDimension, New Int16() {0, 1, 2, 3, 4, 5, 6, 7, 8, 9})
      Me.createAnalogItemVariable(analogArray, "/Static/DA Profile/AnalogType Arrays/Int32", "Int32", BuiltInType.Int32, ValueRanks.OneDimension, New Int32() {10, 11, 12, 13, 14, 15, 16, 17, 18, 19})
      Me.createAnalogItemVariable(analogArray, "/Static/DA Profile/AnalogType Arrays/UInt16", "UInt16", BuiltInType.UInt16, ValueRanks.OneDimension, New UInt16() {20, 21, 22, 23, 24, 25, 26, 27, 28, 29})
      Me.createAnalogItemVariable(analogArray, "/Static/DA Profile/AnalogType Arrays/UInt32", "UInt32", BuiltInType.UInt32, ValueRanks.OneDimension, New UInt32() {30, 31, 32, 33, 34, 35, 36, 37, 38, 39})
      Me.createAnalogItemVariable(analogArray, "/Static/DA Profile/AnalogType Arrays/Float", "Float", BuiltInType.Float, ValueRanks.OneDimension, New Single() {0.1F, 0.2F, 0.3F, 0.4F, 0.5F, 1.1F, 2.2F, 3.3F, 4.4F, 5.5F})
      Me.createAnalogItemVariable(analogArray, "/Static/DA Profile/AnalogType Arrays/Double", "Double", BuiltInType.Double, ValueRanks.OneDimension, New Double() {9.00001, 9.0002, 9.003, 9.04, 9.5, 9.06, 9.007, 9.008, 9.0009})

      Dim discreteType As FolderState = Me.createFolder(da, "/Static/DA Profile/DiscreteType", "DiscreteType")
      ' The returned nodes from Int16 data item, Int16 analog item and this multi-state item are
      ' kept so the references section can point one node at three differently typed parents.
      Dim varDiscreteType_MultiState As BaseDataVariableState = Me.createMultiStateDiscreteItemVariable(discreteType, "/Static/DA Profile/DiscreteType/MultiState1", "MultiState1", "red", "green", "blue")
      Me.createMultiStateDiscreteItemVariable(discreteType, "/Static/DA Profile/DiscreteType/MultiState2", "MultiState2", "open", "close", "ajar")
      Me.createMultiStateDiscreteItemVariable(discreteType, "/Static/DA Profile/DiscreteType/MultiState3", "MultiState3", "up", "down", "level")
      Me.createMultiStateDiscreteItemVariable(discreteType, "/Static/DA Profile/DiscreteType/MultiState4", "MultiState4", "left", "right", "center")
      Me.createMultiStateDiscreteItemVariable(discreteType, "/Static/DA Profile/DiscreteType/MultiState5", "MultiState5", "circle", "cross", "triangle")
      Me.createTwoStateDiscreteItemVariable(discreteType, "/Static/DA Profile/DiscreteType/TwoState1", "TwoState1", "red", "blue")
      Me.createTwoStateDiscreteItemVariable(discreteType, "/Static/DA Profile/DiscreteType/TwoState2", "TwoState2", "open", "close")
      Me.createTwoStateDiscreteItemVariable(discreteType, "/Static/DA Profile/DiscreteType/TwoState3", "TwoState3", "up", "down")
      Me.createTwoStateDiscreteItemVariable(discreteType, "/Static/DA Profile/DiscreteType/TwoState4", "TwoState4", "left", "right")
      Me.createTwoStateDiscreteItemVariable(discreteType, "/Static/DA Profile/DiscreteType/TwoState5", "TwoState5", "circle", "cross")

      Dim deadband As FolderState = Me.createFolder(da, "/Static/DA Profile/Deadband", "Deadband")
      Me.createAnalogItemVariable(deadband, "/Static/DA Profile/Deadband/Int16", "Int16", BuiltInType.Int16, ValueRanks.OneDimension, New Int16() {5, 20, 50, 90, 95})
      Me.createAnalogItemVariable(deadband, "/Static/DA Profile/Deadband/UInt16", "UInt16", BuiltInType.UInt16, ValueRanks.OneDimension, New UInt16() {1, 2, 3, 88, 99})
      Me.createAnalogItemVariable(deadband, "/Static/DA Profile/Deadband/Int32", "Int32", BuiltInType.Int32, ValueRanks.OneDimension, New Int32() {10, 20, 30, 40, 50})
      Me.createAnalogItemVariable(deadband, "/Static/DA Profile/Deadband/UInt32", "UInt32", BuiltInType.UInt32, ValueRanks.OneDimension, New UInt32() {5, 6, 7, 66, 77})
      Me.createAnalogItemVariable(deadband, "/Static/DA Profile/Deadband/Float", "Float", BuiltInType.Float, ValueRanks.OneDimension, New Single() {0.01F, 1.23F, 3.45F, 76.54F, 99.875F})
      Me.createAnalogItemVariable(deadband, "/Static/DA Profile/Deadband/Double", "Double", BuiltInType.Double, ValueRanks.OneDimension, New Double() {0.0, 1.23, 2.34, 6.78, 7.89}, New Range(101, -1))

      'create the dynamic folder.
      Dim dynamicFolder As FolderState = Me.createFolder(rootFolder, "/Dynamic", "Dynamic")

      Dim allProfilesFolder2 As FolderState = Me.createFolder(dynamicFolder, "/Dynamic/All Profiles/", "All Profiles")

      Dim scalarFolder2 As FolderState = Me.createFolder(allProfilesFolder2, "/Dynamic/All Profiles/Scalar", "Scalar")
      Me.createVariable(scalarFolder2, "/Dynamic/All Profiles/Scalar/NodeId1", "NodeId1", BuiltInType.Double, ValueRanks.Scalar)
      Me.createVariable(scalarFolder2, "/Dynamic/All Profiles/Scalar/NodeId2", "NodeId2", BuiltInType.Int32, ValueRanks.Scalar)
      Me.createVariable(scalarFolder2, "/Dynamic/All Profiles/Scalar/Double", "Double", BuiltInType.Double, ValueRanks.Scalar)
      Me.createVariable(scalarFolder2, "/Dynamic/All Profiles/Scalar/Boolean", "Boolean", BuiltInType.Boolean, ValueRanks.Scalar)
      Me.createVariable(scalarFolder2, "/Dynamic/All Profiles/Scalar/Byte", "Byte", BuiltInType.Byte, ValueRanks.Scalar)
      Me.createVariable(scalarFolder2, "/Dynamic/All Profiles/Scalar/DateTime", "DateTime", BuiltInType.DateTime, ValueRanks.Scalar)
      Me.createVariable(scalarFolder2, "/Dynamic/All Profiles/Scalar/Float", "Float", BuiltInType.Float, ValueRanks.Scalar)
      Me.createVariable(scalarFolder2, "/Dynamic/All Profiles/Scalar/Guid", "Guid", BuiltInType.Guid, ValueRanks.Scalar)
      Me.createVariable(scalarFolder2, "/Dynamic/All Profiles/Scalar/Int16", "Int16", BuiltInType.Int16, ValueRanks.Scalar)
      Me.createVariable(scalarFolder2, "/Dynamic/All Profiles/Scalar/Int32", "Int32", BuiltInType.Int32, ValueRanks.Scalar)
      Me.createVariable(scalarFolder2, "/Dynamic/All Profiles/Scalar/Int64", "Int64", BuiltInType.Int64, ValueRanks.Scalar)
      Me.createVariable(scalarFolder2, "/Dynamic/All Profiles/Scalar/String", "String", BuiltInType.String, ValueRanks.Scalar)
      Me.createVariable(scalarFolder2, "/Dynamic/All Profiles/Scalar/SByte", "SByte", BuiltInType.SByte, ValueRanks.Scalar)
      Me.createVariable(scalarFolder2, "/Dynamic/All Profiles/Scalar/ByteString", "ByteString", BuiltInType.ByteString, ValueRanks.Scalar)
      Me.createVariable(scalarFolder2, "/Dynamic/All Profiles/Scalar/UInt16", "UInt16", BuiltInType.UInt16, ValueRanks.Scalar)
      Me.createVariable(scalarFolder2, "/Dynamic/All Profiles/Scalar/UInt32", "UInt32", BuiltInType.UInt32, ValueRanks.Scalar)
      Me.createVariable(scalarFolder2, "/Dynamic/All Profiles/Scalar/UInt64", "UInt64", BuiltInType.UInt64, ValueRanks.Scalar)
      Me.createVariable(scalarFolder2, "/Dynamic/All Profiles/Scalar/XmlElement", "XmlElement", BuiltInType.XmlElement, ValueRanks.Scalar)
      '' No images in the demo

      Dim scalarMassFolder2 As FolderState = Me.createFolder(allProfilesFolder2, "/Dynamic/All Profiles/Scalar Mass", "Scalar Mass")
      Me.createVariables(scalarMassFolder2, "/Dynamic/All Profiles/Scalar Mass/Boolean", "Boolean", BuiltInType.Boolean, ValueRanks.Scalar, 100)
      Me.createVariables(scalarMassFolder2, "/Dynamic/All Profiles/Scalar Mass/Byte", "Byte", BuiltInType.Byte, ValueRanks.Scalar, 100)
      Me.createVariables(scalarMassFolder2, "/Dynamic/All Profiles/Scalar Mass/ByteString", "ByteString", BuiltInType.ByteString, ValueRanks.Scalar, 100)
      Me.createVariables(scalarMassFolder2, "/Dynamic/All Profiles/Scalar Mass/DateTime", "DateTime", BuiltInType.DateTime, ValueRanks.Scalar, 100)
      Me.createVariables(scalarMassFolder2, "/Dynamic/All Profiles/Scalar Mass/Float", "Float", BuiltInType.Float, ValueRanks.Scalar, 100)
      Me.createVariables(scalarMassFolder2, "/Dynamic/All Profiles/Scalar Mass/Guid", "Guid", BuiltInType.Guid, ValueRanks.Scalar, 100)
      Me.createVariables(scalarMassFolder2, "/Dynamic/All Profiles/Scalar Mass/Int16", "Int16", BuiltInType.Int16, ValueRanks.Scalar, 100)
      Me.createVariables(scalarMassFolder2, "/Dynamic/All Profiles/Scalar Mass/Int32", "Int32", BuiltInType.Int32, ValueRanks.Scalar, 100)
      Me.createVariables(scalarMassFolder2, "/Dynamic/All Profiles/Scalar Mass/Int64", "Int64", BuiltInType.Int64, ValueRanks.Scalar, 100)
      Me.createVariables(scalarMassFolder2, "/Dynamic/All Profiles/Scalar Mass/String", "String", BuiltInType.String, ValueRanks.Scalar, 100)
      Me.createVariables(scalarMassFolder2, "/Dynamic/All Profiles/Scalar Mass/SByte", "SByte", BuiltInType.SByte, ValueRanks.Scalar, 100)
      Me.createVariables(scalarMassFolder2, "/Dynamic/All Profiles/Scalar Mass/UInt16", "UInt16", BuiltInType.UInt16, ValueRanks.Scalar, 100)
      Me.createVariables(scalarMassFolder2, "/Dynamic/All Profiles/Scalar Mass/UInt32", "UInt32", BuiltInType.UInt32, ValueRanks.Scalar, 100)
      Me.createVariables(scalarMassFolder2, "/Dynamic/All Profiles/Scalar Mass/UInt64", "UInt64", BuiltInType.UInt64, ValueRanks.Scalar, 100)
      Me.createVariables(scalarMassFolder2, "/Dynamic/All Profiles/Scalar Mass/XmlElement", "XmlElement", BuiltInType.XmlElement, ValueRanks.Scalar, 100)
      'No images in the demo

      Dim sets2Folder As FolderState = Me.createFolder(allProfilesFolder2, "/Dynamic/All Profiles/Scalar Set 1", "Scalar Set 1")
      Me.createVariable(sets2Folder, "/Dynamic/All Profiles/Scalar Set 1/NodeId1", "NodeId1", BuiltInType.Double, ValueRanks.Scalar)
      Me.createVariable(sets2Folder, "/Dynamic/All Profiles/Scalar Set 1/NodeId2", "NodeId2", BuiltInType.Double, ValueRanks.Scalar)
      Me.createVariable(sets2Folder, "/Dynamic/All Profiles/Scalar Set 1/NodeId3", "NodeId3", BuiltInType.Double, ValueRanks.Scalar)
      Me.createVariable(sets2Folder, "/Dynamic/All Profiles/Scalar Set 1/NodeId4", "NodeId4", BuiltInType.Double, ValueRanks.Scalar)
      Me.createVariable(sets2Folder, "/Dynamic/All Profiles/Scalar Set 1/NodeId5", "NodeId5", BuiltInType.Double, ValueRanks.Scalar)

      'create the node classes folder.
      Dim classesFolder As FolderState = Me.createFolder(rootFolder, "/NodeClasses", "NodeClasses")

      Me.createObject(classesFolder, "/NodeClasses/Object1", "Object1")
      Me.createObject(classesFolder, "/NodeClasses/Object2", "Object2")
      Me.createObject(classesFolder, "/NodeClasses/Object3", "Object3")

      Me.createMethod(classesFolder, "/NodeClasses/Method1", "Method1")
      Me.createMethod(classesFolder, "/NodeClasses/Method2", "Method2")
      Me.createMethod(classesFolder, "/NodeClasses/Method3", "Method3")

      Me.createVariable(classesFolder, "/NodeClasses/Variable1", "Variable1", BuiltInType.Double, ValueRanks.Scalar)
      Me.createVariable(classesFolder, "/NodeClasses/Variable2", "Variable2", BuiltInType.Double, ValueRanks.Scalar)
      Me.createVariable(classesFolder, "/NodeClasses/Variable3", "Variable3", BuiltInType.Double, ValueRanks.Scalar)

      Me.createObjectType(classesFolder, externalReferences, "/NodeClasses/ObjectType1", "ObjectType1")
      Me.createObjectType(classesFolder, externalReferences, "/NodeClasses/ObjectType2", "ObjectType2")
      Me.createObjectType(classesFolder, externalReferences, "/NodeClasses/ObjectType3", "ObjectType3")

      Me.createVariableType(classesFolder, externalReferences, "/NodeClasses/VariableType1", "VariableType1", BuiltInType.Boolean, ValueRanks.Scalar)
      Me.createVariableType(classesFolder, externalReferences, "/NodeClasses/VariableType2", "VariableType2", BuiltInType.Boolean, ValueRanks.Scalar)
      Me.createVariableType(classesFolder, externalReferences, "/NodeClasses/VariableType3", "VariableType3", BuiltInType.Boolean, ValueRanks.Scalar)

      Me.createReferenceType(classesFolder, externalReferences, "/NodeClasses/ReferenceType1", "ReferenceType1")
      Me.createReferenceType(classesFolder, externalReferences, "/NodeClasses/ReferenceType2", "ReferenceType2")
      Me.createReferenceType(classesFolder, externalReferences, "/NodeClasses/ReferenceType3", "ReferenceType3")

      Me.createDataType(classesFolder, externalReferences, "/NodeClasses/DataType1", "DataType1")
      Me.createDataType(classesFolder, externalReferences, "/NodeClasses/DataType2", "DataType2")
      Me.createDataType(classesFolder, externalReferences, "/NodeClasses/DataType3", "DataType3")

      Me.createView(classesFolder, externalReferences, "/NodeClasses/View1", "View1")
      Me.createView(classesFolder, externalReferences, "/NodeClasses/View2", "View2")
      Me.createView(classesFolder, externalReferences, "/NodeClasses/View3", "View3")

      'create the references folder.
      Dim referencesFolder As FolderState = Me.createFolder(rootFolder, "/References", "References")

      ' special case - a child node with only one parent.
      Dim oneOne As BaseDataVariableState = Me.createMeshVariable(referencesFolder, "/References/Has 3 Forward References 1", "Has 3 Forward References 1")
      ' isInverse False makes this a forward HasCause reference to Trigger (index 0); only this
      ' side of the reference is added, Trigger itself is not updated.
      oneOne.AddReference(ReferenceTypeIds.HasCause, False, variables(0).NodeId)

      ' one node with a bunch of forward nodes.
      Dim re_1 As BaseDataVariableState = Me.createMeshVariable(referencesFolder, "/References/Has 3 Forward References 2", "Has 3 Forward References 2")
      re_1.AddReference(ReferenceTypeIds.HasCause, False, variables(0).NodeId)
      Dim re_2 As BaseDataVariableState = Me.createMeshVariable(referencesFolder, "/References/Has 3 Forward References 3", "Has 3 Forward References 3")
      re_2.AddReference(ReferenceTypeIds.HasCause, False, variables(0).NodeId)
      Dim re_3 As BaseDataVariableState = Me.createMeshVariable(referencesFolder, "/References/Has 3 Forward References 4", "Has 3 Forward References 4")
      re_3.AddReference(ReferenceTypeIds.HasCause, False, variables(0).NodeId)
      Dim re_4 As BaseDataVariableState = Me.createMeshVariable(referencesFolder, "/References/Has 3 Forward References 5", "Has 3 Forward References 5")
      re_4.AddReference(ReferenceTypeIds.HasCause, False, variables(0).NodeId)
      ' Passing the five previous nodes as peers gives this variable inverse HasCause and forward
      ' HasEffect references to each of them, on top of their own forward HasCause to Trigger.
      Dim oneMany As BaseDataVariableState = Me.createMeshVariable(referencesFolder, "/References/Has Inverse and Forward References", "Has Inverse and Forward References", oneOne, re_1, re_2, re_3, re_4)

      ' demonstrates referencing from multiple providers.
      Dim differentParents As BaseDataVariableState = Me.createMeshVariable(referencesFolder, "/References/Has References With Different Parent Types", "Has References With Different Parent Types")

      ' isInverse True records three inverse HasChild references, so this one node appears as a
      ' child of a data item, an analog item and a multi-state discrete item in different folders.
      differentParents.AddReference(ReferenceTypeIds.HasChild, True, varInt16.NodeId)
      differentParents.AddReference(ReferenceTypeIds.HasChild, True, varAnalogType_Int16.NodeId)
      differentParents.AddReference(ReferenceTypeIds.HasChild, True, varDiscreteType_MultiState.NodeId)

      ' demonstrates inverse references.
      Dim oneOneInverse As BaseDataVariableState = Me.createMeshVariable(referencesFolder, "/References/Has 3 Inverse References 1", "Has 3 Inverse References 1")
      ' Inverse HasEffect references to Trigger, Scalar/Double and Scalar/Boolean, taken by index
      ' 0, 1 and 2 from the creation-ordered list.
      oneOneInverse.AddReference(ReferenceTypeIds.HasEffect, True, variables(0).NodeId)
      oneOneInverse.AddReference(ReferenceTypeIds.HasEffect, True, variables(1).NodeId)
      oneOneInverse.AddReference(ReferenceTypeIds.HasEffect, True, variables(2).NodeId)
    End Sub
#End Region

#Region "Add/Modify/Remove Method/Variable"
    ''' <summary>
    ''' Add a new variable to the server address space
    ''' </summary>
    ''' <param name="path">Tag Path</param>
    ''' <param name="datatype">BuiltIn datatype</param>
    ''' <param name="timestamp">Tag Timestamp</param>
    ''' <param name="accessType">Tag Access rights</param>
    ''' <returns>Created node or null</returns>
    Public Function AddVariable(ByVal path As String, ByVal datatype As Global.Opc.Ua.BuiltInType, ByVal statusCode As Global.Opc.Ua.StatusCode, ByVal timestamp As Date, ByVal accessType As AccessRights) As NodeState
      ' Scalar shortcut: the value rank is fixed to ValueRanks.Scalar and everything else is
      ' forwarded unchanged.
      Return AddVariable(path, datatype, ValueRanks.Scalar, statusCode, timestamp, accessType)
    End Function
    ''' <summary>
    ''' For "Line1.Motor.Speed" this creates or reuses folders Line1 and Motor under the root and
    ''' puts a variable Speed in Motor, with node id "Line1.Motor.Speed".
    ''' </summary>
    Public Function AddVariable(ByVal path As String, ByVal datatype As Global.Opc.Ua.BuiltInType, ByVal valueRank As Integer, ByVal statusCode As Global.Opc.Ua.StatusCode, ByVal timestamp As Date, ByVal accessType As AccessRights) As NodeState
      ' Duplicate paths are refused: if any node, folder or variable, already exists at this path,
      ' nothing is created and Nothing is returned.
      Dim existingNode As BaseInstanceState = Me.Find(path)
      If existingNode Is Nothing Then
        'Split path in segments
        Dim segments() As String = path.Split(SEP)
        'Get the parent folder
        Dim currentParent As BaseInstanceState = Me.addFolders(segments)
        'Generate the new variable
        Dim newVar As BaseDataVariableState = Me.createVariable(currentParent, path, segments(segments.Length - 1), datatype, valueRank, statusCode, timestamp, CByte(accessType))
        ' Registration makes the new variable visible to GetManagerHandle; without it clients
        ' could browse to the node but not resolve its id.
        Me.AddPredefinedNode(Me.SystemContext, newVar)
        Return newVar
      End If
      ' Nothing here means the path was already taken, not that creation failed.
      Return Nothing
    End Function
    ''' <summary>
    ''' Add a new property to the server address space
    ''' </summary>
    ''' <param name="path">Tag Path</param>
    ''' <param name="datatype">BuiltIn datatype</param>
    ''' <param name="timestamp">Tag Timestamp</param>
    ''' <param name="accessType">Tag Access rights</param>
    ''' <returns>Created node or null</returns>
    Public Function AddProperty(ByVal path As String, ByVal datatype As Global.Opc.Ua.BuiltInType, ByVal statusCode As Global.Opc.Ua.StatusCode, ByVal timestamp As Date, ByVal accessType As AccessRights) As NodeState
      ' Same flow as AddVariable but creates a scalar property node; an existing node at the path,
      ' of any kind, makes it return Nothing.
      Dim existingNode As BaseInstanceState = Me.Find(path)
      If existingNode Is Nothing Then
        'Split path in segments
        Dim segments() As String = path.Split(SEP)
        'Get the parent folder
        Dim currentParent As BaseInstanceState = Me.addFolders(segments)
        'Generate the new property
        Dim newVar As PropertyState = Me.createProperty(currentParent, path, segments(segments.Length - 1), datatype, ValueRanks.Scalar, statusCode, timestamp, CByte(accessType))
        Me.AddPredefinedNode(Me.SystemContext, newVar)
        Return newVar
      End If
      Return Nothing
    End Function

    ''' <summary>
    ''' Remove a Tag from the server address space
    ''' </summary>
    ''' <param name="path">Fully-qualified path of the tag to be removed</param>
    Public Sub RemoveTag(ByVal path As String)
      ' A path that resolves to nothing is silently ignored.
      Dim node As BaseInstanceState = Me.Find(path)
      If node Is Nothing Then
        Return
      End If

      Dim parent As NodeState
      ' Walks upward: after removing a node, its parent is removed too if that left it empty, and
      ' so on until a non-empty folder or the root is reached. Removing "A.B.C" where B held only
      ' C removes C and B, and stops at A if A has other children.
      While True
        parent = node.Parent
        ' Unregisters the node from the base manager before detaching it from its parent.
        Me.RemovePredefinedNode(Me.SystemContext, node, Nothing)
        parent.RemoveChild(node)

        'Remove empty folders
        Dim elements As New List(Of BaseInstanceState)
        ' Children are re-read after removal; an empty list means the folder only existed to hold
        ' the removed node.
        parent.GetChildren(Me.SystemContext, elements)
        ' The root is never removed, even when its last child is gone, so later AddVariable calls
        ' still have a starting point.
        If elements.Count = 0 AndAlso parent IsNot Me.mRoot Then
          ' The emptied parent becomes the next node to remove; the cast assumes every folder
          ' above a tag is an instance node, which holds for folders created by addFolders.
          node = DirectCast(parent, BaseInstanceState)
        Else
          Exit While
        End If
      End While
    End Sub

    Public Sub UpdateTag(ByVal path As String, ByVal value As Object, ByVal quality As Opc.Ua.StatusCode)
      ' Convenience overload that stamps the update with the current UTC time.
      UpdateTag(path, value, quality, Date.UtcNow)
    End Sub

    ''' <summary>
    ''' Update a Tag value, quality and timestamp
    ''' </summary>
    ''' <param name="path">Tag Path</param>
    ''' <param name="value">Tag Value</param>
    ''' <param name="quality">Tag Quality</param>
    ''' <param name="timestamp">Tag Timestamp</param>
    Public Sub UpdateTag(ByVal path As String, ByVal value As Object, ByVal quality As Opc.Ua.StatusCode, ByVal timestamp As Date)
      ' Unknown paths are ignored, so updates for tags that were never added or already removed do
      ' nothing.
      Dim currentNode As NodeState = Me.Find(path)
      If currentNode Is Nothing Then
        Return
      End If

      ' Properties and data variables both derive from the base variable state, but are handled in
      ' separate branches; any other node kind at the path, such as a folder, fails the DirectCast
      ' in the Else branch.
      If TypeOf currentNode Is PropertyState Then
        Dim prop As PropertyState = DirectCast(currentNode, PropertyState)
        prop.StatusCode = quality
        prop.Value = value
        prop.Timestamp = timestamp
        ' Clearing the change masks reports the new value, status and timestamp to monitored
        ' items; False limits this to the node itself without its children.
        prop.ClearChangeMasks(Me.SystemContext, False)
      Else
        Dim v As BaseDataVariableState = DirectCast(currentNode, BaseDataVariableState)
        v.StatusCode = quality
        v.Value = value
        v.Timestamp = timestamp
        v.ClearChangeMasks(Me.SystemContext, False)
      End If
    End Sub

    ''' <summary>
    ''' Creates the folder hierarchy for a variable and returns the control to the parent folder
    ''' </summary>
    ''' <param name="segments">The segments to be checked, the last segment is the variable and not added to the path</param>
    ''' <returns>The parent folder</returns>
    Private Function addFolders(ByVal segments() As String) As BaseInstanceState
      ' Folders are searched and created starting at the root; a single-segment path returns the
      ' root itself as parent.
      Dim currentNode As BaseInstanceState = Me.mRoot
      ' The last segment names the variable, so only segments 0 through Length-2 become folders.
      If (segments.Length > 1) Then
        ' Accumulates the dotted path of the current folder: for "A.B.C" the first folder gets id
        ' "A", the second "A.B", matching the prefix of the variable's own id "A.B.C".
        Dim path As String = segments(0)
        For i As Integer = 0 To segments.Length - 2
          ' Lookup is by symbolic name among the current node's children, the same matching Find
          ' uses, so an existing folder is reused instead of duplicated.
          Dim virtualFolder As BaseInstanceState = currentNode.FindChildBySymbolicName(Me.SystemContext, segments(i))
          If virtualFolder Is Nothing Then
            virtualFolder = Me.createFolder(currentNode, path, segments(i))
            Me.AddPredefinedNode(Me.SystemContext, virtualFolder)
          End If
          currentNode = virtualFolder
          ' Extends the path one level ahead for the next iteration; on the last iteration this
          ' yields the variable's full path, which is not used further here.
          path &= SEP & segments(i + 1)
        Next
      End If
      Return currentNode
    End Function

    ''' <summary>
    ''' Find a node by path
    ''' </summary>
    ''' <param name="path">Path to be searched</param>
    ''' <returns>The corresponding node if found or null</returns>
    Public Function Find(ByVal path As String) As BaseInstanceState
      ' Each segment must match a child's symbolic name exactly, level by level from the root;
      ' "Line1.Motor.Speed" needs Line1 under the root, Motor under Line1 and Speed under Motor.
      Dim segments() As String = path.Split(SEP)
      Dim currentNode As BaseInstanceState = Me.mRoot
      Dim targetNode As BaseInstanceState = Nothing
      For i As Integer = 0 To segments.Length - 1
        ' The first missing level ends the search with Nothing; later segments are not examined.
        targetNode = currentNode.FindChildBySymbolicName(Me.SystemContext, segments(i))
        If targetNode Is Nothing Then
          'Node not found
          Return Nothing
        End If
        currentNode = targetNode
      Next
      ' Returns the node matched by the last segment, which may be a folder as well as a variable
      ' or property.
      Return targetNode
    End Function

    ''' <summary>
    ''' Returns a unique handle for the node.
    ''' </summary>
    Protected Overrides Function GetManagerHandle(context As Marcom.OPCUA.Server.ServerSystemContext, nodeId As Opc.Ua.NodeId, cache As System.Collections.Generic.IDictionary(Of Opc.Ua.NodeId, Opc.Ua.NodeState)) As Marcom.OPCUA.Server.NodeHandle
      Logger.Trace("Request NodeID: " & nodeId.ToString())
      ' Held across the check, the callback and the retry, so OnUnknownNodeId runs while the
      ' manager's lock is held.
      SyncLock (Me.Lock)
        ' quickly exclude nodes that are not in the namespace. 
        If Not Me.IsNodeIdInNamespace(nodeId) Then
          Return Nothing
        End If

        Dim predefinedNode As NodeState = Nothing

        ' Only nodes registered with AddPredefinedNode are resolved; children that exist only in
        ' the tree but were never registered are not found here.
        If Not Me.PredefinedNodes.TryGetValue(nodeId, predefinedNode) Then
          If Me.mOnUnknownNodeId IsNot Nothing Then
            ' The callback gets one chance to create the node; returning True only triggers a
            ' second lookup, it does not by itself make the node available.
            If Me.mOnUnknownNodeId(nodeId) Then
              ' If the callback claimed success but registered nothing under this id, the request
              ' still fails.
              If Not Me.PredefinedNodes.TryGetValue(nodeId, predefinedNode) Then
                Return Nothing
              End If
            Else
              Return Nothing
            End If
          Else
            Return Nothing
          End If
        End If

        ' Marked as validated up front, which is what lets ValidateNode hand the node back without
        ' further checks.
        Dim handle As NodeHandle = New NodeHandle() With {.NodeId = nodeId, .Node = predefinedNode, .Validated = True}
        Return handle
      End SyncLock
    End Function

    Protected Overrides Function ValidateNode(context As ServerSystemContext, handle As NodeHandle, cache As System.Collections.Generic.IDictionary(Of Opc.Ua.NodeId, Opc.Ua.NodeState)) As Opc.Ua.NodeState
      If (handle Is Nothing) Then
        Return Nothing
      End If

      ' Only handles produced by GetManagerHandle carry Validated True; any other handle yields
      ' Nothing.
      If handle.Validated Then
        Return handle.Node
      End If

      Return Nothing
    End Function


    Protected Overrides Sub OnMonitoredItemDeleted(context As ServerSystemContext, handle As NodeHandle, monitoredItem As MonitoredItem)
      Logger.Trace("Monitored Item Deleted: " & monitoredItem.ToString & " - NodeID: " & monitoredItem.NodeId.ToString)
      ' The node passed on is the one the deleted monitored item was watching, so the host can
      ' stop feeding it.
      If Me.mOnRemoveNode IsNot Nothing Then
        Me.mOnRemoveNode(handle.Node)
      End If
    End Sub


#End Region

#Region "Write Methods/Variable Handlers"
    ''' <summary>
    ''' Triggers the events if the trigger is set to true.
    ''' </summary>
    Private Function OnWriteTrigger(ByVal context As Global.Opc.Ua.ISystemContext, ByVal node As Global.Opc.Ua.NodeState, ByRef value As Object) As Global.Opc.Ua.ServiceResult
      ' Accepts every value written to Trigger and leaves it unchanged.
      Return Global.Opc.Ua.ServiceResult.Good
    End Function

    ''' <summary>
    ''' Validates a value written to a data item and rounds it to the item's precision.
    ''' </summary>
    Private Function OnWriteDataItem(ByVal context As Global.Opc.Ua.ISystemContext, ByVal node As Global.Opc.Ua.NodeState, ByVal indexRange As Global.Opc.Ua.NumericRange, ByVal dataEncoding As Global.Opc.Ua.QualifiedName, ByRef value As Object, ByRef statusCode As Global.Opc.Ua.StatusCode, ByRef timestamp As Date) As Global.Opc.Ua.ServiceResult
      Dim variable As DataItemState = TryCast(node, DataItemState)
      ' Checks that the written value matches the item's data type and value rank; a mismatch
      ' yields Nothing or TypeInfo.Unknown.
      Dim expectedType As TypeInfo = TypeInfo.IsInstanceOfDataType(value, variable.DataType, variable.ValueRank, context.NamespaceUris, context.TypeTable)

      If expectedType Is Nothing OrElse expectedType Is TypeInfo.Unknown Then
        Return StatusCodes.BadTypeMismatch
      End If

      ' DateTime values cannot be converted to a number, so they pass without rounding.
      If expectedType.BuiltInType <> BuiltInType.DateTime Then
        Dim number As Double = Convert.ToDouble(value)
        ' Rounds to ValuePrecision decimal digits: with a precision of 2, a written 3.14159
        ' becomes 3.14.
        number = Math.Round(number, CInt(variable.ValuePrecision.Value))
        ' Casts the rounded Double back to the item's built-in type so the stored value keeps its
        ' declared type, for example an Int32 stays Int32.
        value = TypeInfo.Cast(number, expectedType.BuiltInType)
      End If

      Return ServiceResult.Good
    End Function


    ''' <summary>
    ''' Validates a value written to a multi-state discrete item.
    ''' </summary>
    Private Function OnWriteDiscrete(ByVal context As Global.Opc.Ua.ISystemContext, ByVal node As Global.Opc.Ua.NodeState, ByVal indexRange As Global.Opc.Ua.NumericRange, ByVal dataEncoding As Global.Opc.Ua.QualifiedName, ByRef value As Object, ByRef statusCode As Global.Opc.Ua.StatusCode, ByRef timestamp As Date) As Global.Opc.Ua.ServiceResult
      Dim variable As MultiStateDiscreteState = TryCast(node, MultiStateDiscreteState)
      ' The same type and rank check as the other write handlers.
      Dim expectedType As TypeInfo = TypeInfo.IsInstanceOfDataType(value, variable.DataType, variable.ValueRank, context.NamespaceUris, context.TypeTable)

      If expectedType Is Nothing OrElse expectedType Is TypeInfo.Unknown Then
        Return StatusCodes.BadTypeMismatch
      End If

      ' The value of a multi-state item is a single index, so partial writes with an index range
      ' are refused.
      If indexRange <> NumericRange.Empty Then
        Return StatusCodes.BadIndexRangeInvalid
      End If

      Dim number As Double = Convert.ToDouble(value)

      ' The value must be a valid index into EnumStrings: with the three strings "red", "green",
      ' "blue", 0 to 2 are accepted and 3 or any negative number gives BadOutOfRange.
      If number >= variable.EnumStrings.Value.Length Or number < 0 Then
        Return StatusCodes.BadOutOfRange
      End If

      Return ServiceResult.Good
    End Function

    ''' <summary>
    ''' Validates a value written to an analog item.
    ''' </summary>
    Private Function OnWriteAnalog(ByVal context As Global.Opc.Ua.ISystemContext, ByVal node As Global.Opc.Ua.NodeState, ByVal indexRange As Global.Opc.Ua.NumericRange, ByVal dataEncoding As Global.Opc.Ua.QualifiedName, ByRef value As Object, ByRef statusCode As Global.Opc.Ua.StatusCode, ByRef timestamp As Date) As Global.Opc.Ua.ServiceResult
      Dim variable As AnalogItemState = TryCast(node, AnalogItemState)
      Dim expectedType As TypeInfo = TypeInfo.IsInstanceOfDataType(value, variable.DataType, variable.ValueRank, context.NamespaceUris, context.TypeTable)

      If expectedType Is Nothing OrElse expectedType Is TypeInfo.Unknown Then
        Return StatusCodes.BadTypeMismatch
      End If

      ' Array items may be written partly; scalar items are range-checked instead.
      If variable.ValueRank >= ValueRanks.OneOrMoreDimensions Then
        ' Without an index range the written array replaces the whole value and needs no merging.
        If Not indexRange = NumericRange.Empty Then
          Dim target As Object = variable.Value
          ' Merges the written elements into the current array at the positions given by the index
          ' range; a range outside the array makes UpdateRange return a bad result, which is
          ' passed back to the client.
          Dim result As ServiceResult = indexRange.UpdateRange(target, value)

          If ServiceResult.IsBad(result) Then
            Return result
          End If

          ' The merged full array becomes the value to store, so the caller always writes the
          ' complete array.
          value = target
        End If
      Else
        ' Index ranges have no meaning for scalars and are rejected.
        If indexRange <> NumericRange.Empty Then
          Return StatusCodes.BadIndexRangeInvalid
        End If

        Dim number As Double = Convert.ToDouble(value)

        ' Scalars must lie inside the engineering unit range, with both limits inclusive: for Low
        ' 0 and High 100, 100 is accepted and 100.5 is rejected.
        If number < variable.EURange.Value.Low OrElse number > variable.EURange.Value.High Then
          Return StatusCodes.BadOutOfRange
        End If
      End If

      Return ServiceResult.Good
    End Function

    ''' <summary>
    ''' Sets the value written to a variable.
    ''' </summary>
    Private Function OnWriteVariableInternal(ByVal context As Global.Opc.Ua.ISystemContext, ByVal node As Global.Opc.Ua.NodeState, ByVal indexRange As Global.Opc.Ua.NumericRange, ByVal dataEncoding As Global.Opc.Ua.QualifiedName, ByRef value As Object, ByRef statusCode As Global.Opc.Ua.StatusCode, ByRef timestamp As Date) As Global.Opc.Ua.ServiceResult
      Dim variable As BaseDataVariableState = TryCast(node, BaseDataVariableState)
      ' Runs for writes to plain variables; the data type and value rank of the node decide which
      ' values are accepted.
      Dim expectedType As TypeInfo = TypeInfo.IsInstanceOfDataType(value, variable.DataType, variable.ValueRank, context.NamespaceUris, context.TypeTable)

      If expectedType Is Nothing OrElse expectedType Is TypeInfo.Unknown Then
        Return StatusCodes.BadTypeMismatch
      End If

      ' Unlike OnWriteAnalog there is no range check for scalars; any value of the right type is
      ' accepted.
      If variable.ValueRank >= ValueRanks.OneOrMoreDimensions Then
        If Not indexRange = NumericRange.Empty Then
          Dim target As Object = variable.Value
          Dim result As ServiceResult = indexRange.UpdateRange(target, value)

          If ServiceResult.IsBad(result) Then
            Return result
          End If

          ' Replaces the partial write with the merged array so the whole array is stored.
          value = target
        End If
      End If

      Return ServiceResult.Good
    End Function
#End Region

#Region "Create Variables/Property Methods"
    ''' <summary>
    ''' Creates a new folder.
    ''' </summary>
    Private Function createFolder(ByVal parent As NodeState, ByVal path As String, ByVal name As String) As FolderState
      ' The parent is passed to the constructor and also attached through AddChild below; a
      ' Nothing parent yields a detached folder, as used for the root.
      Dim folder As FolderState = New FolderState(parent)

      With folder
        .SymbolicName = name
        .ReferenceTypeId = ReferenceTypeIds.Organizes
        .TypeDefinitionId = ObjectTypeIds.FolderType
        ' The path string becomes the node id, so two folders created with the same path in this
        ' namespace would share an id.
        .NodeId = New NodeId(path, Me.NamespaceIndex)
        .BrowseName = New QualifiedName(name, Me.NamespaceIndex)
        .DisplayName = folder.BrowseName.Name
        .WriteMask = AttributeWriteMask.None
        .UserWriteMask = AttributeWriteMask.None
        .EventNotifier = EventNotifiers.None
      End With

      ' add the reference to the parent.
      If parent IsNot Nothing Then
        ' AddChild links the folder under its parent in the in-memory tree, which is what
        ' FindChildBySymbolicName in Find and addFolders walk.
        parent.AddChild(folder)
      End If

      Return folder
    End Function

    ''' <summary>
    ''' Creates a new object.
    ''' </summary>
    Private Function createObject(ByVal parent As NodeState, ByVal path As String, ByVal name As String) As BaseObjectState
      Dim node As BaseObjectState = New BaseObjectState(parent)

      With node
        .SymbolicName = name
        .ReferenceTypeId = ReferenceTypeIds.Organizes
        .TypeDefinitionId = ObjectTypeIds.BaseObjectType
        .NodeId = New NodeId(path, Me.NamespaceIndex)
        .BrowseName = New QualifiedName(name, Me.NamespaceIndex)
        .DisplayName = node.BrowseName.Name
        .WriteMask = AttributeWriteMask.None
        .UserWriteMask = AttributeWriteMask.None
        .EventNotifier = EventNotifiers.None
      End With

      ' add the reference to the parent.
      If parent IsNot Nothing Then
        parent.AddChild(node)
      End If

      Return node
    End Function

    ''' <summary>
    ''' Creates a new object type.
    ''' </summary>
    Private Function createObjectType(ByVal parent As NodeState, ByVal externalReferences As IDictionary(Of Opc.Ua.NodeId, IList(Of Opc.Ua.IReference)), ByVal path As String, ByVal name As String) As BaseObjectTypeState
      ' Type nodes are not children of the folder tree: they are linked only by references and are
      ' registered here with AddPredefinedNode.
      Dim [type] As BaseObjectTypeState = New BaseObjectTypeState()

      With [type]
        .SymbolicName = name
        .SuperTypeId = ObjectTypeIds.BaseObjectType
        .NodeId = New NodeId(path, Me.NamespaceIndex)
        .BrowseName = New QualifiedName(name, Me.NamespaceIndex)
        .DisplayName = [type].BrowseName.Name
        .WriteMask = AttributeWriteMask.None
        .UserWriteMask = AttributeWriteMask.None
        .IsAbstract = False
      End With

      Dim references As IList(Of Opc.Ua.IReference) = Nothing

      ' BaseObjectType belongs to another node manager, so the HasSubtype reference from it to the
      ' new type is passed back through externalReferences.
      If Not externalReferences.TryGetValue(ObjectTypeIds.BaseObjectType, references) Then
        references = New List(Of Opc.Ua.IReference)()
        externalReferences(ObjectTypeIds.BaseObjectType) = references
      End If

      ' isInverse False stores the forward HasSubtype from BaseObjectType to the new type.
      references.Add(New NodeStateReference(ReferenceTypeIds.HasSubtype, False, [type].NodeId))

      ' add the reference to the parent.
      If parent IsNot Nothing Then
        ' A pair of Organizes references, forward from the folder and inverse from the type, makes
        ' the type browsable from the folder in both directions without making it a child.
        parent.AddReference(ReferenceTypeIds.Organizes, False, [type].NodeId)
        [type].AddReference(ReferenceTypeIds.Organizes, True, parent.NodeId)
      End If

      ' Registered immediately because, not being a child, it would not be reached through its
      ' parent's registration.
      Me.AddPredefinedNode(Me.SystemContext, [type])
      Return [type]
    End Function

    ''' <summary>
    ''' Creates a new variable linked to the given peers.
    ''' </summary>
    Private Function createMeshVariable(ByVal parent As NodeState, ByVal path As String, ByVal name As String, ByVal ParamArray peers() As NodeState) As BaseDataVariableState
      ' Every mesh variable is a scalar Double built by createVariable; the peers only add
      ' references to it.
      Dim variable As BaseDataVariableState = Me.createVariable(parent, path, name, BuiltInType.Double, ValueRanks.Scalar)

      ' initialize peers.
      If peers IsNot Nothing Then
        For ii As Integer = 0 To peers.Length - 1
          Dim peer As NodeState = peers(ii)

          ' For each peer four references are added so both ends agree: the peer gets a forward
          ' HasCause and an inverse HasEffect to the variable, the variable gets the matching
          ' inverse HasCause and forward HasEffect.
          peer.AddReference(ReferenceTypeIds.HasCause, False, variable.NodeId)
          variable.AddReference(ReferenceTypeIds.HasCause, True, peer.NodeId)

          peer.AddReference(ReferenceTypeIds.HasEffect, True, variable.NodeId)
          variable.AddReference(ReferenceTypeIds.HasEffect, False, peer.NodeId)
        Next
      End If

      Return variable
    End Function

    ''' <summary>
    ''' Creates a collection of read/write variables that appear in a folder.
    ''' </summary>
    Private Function createDataItemVariables(ByVal parent As NodeState, ByVal path As String,
                                             ByVal name As String, ByVal dataType As BuiltInType,
                                             ByVal valueRank As Integer, ByVal numVariables As UShort) As DataItemState()
      ' The first entry is an unnumbered item at the given path; the numbered items follow it.
      Dim results As List(Of DataItemState) = New List(Of DataItemState)()

      results.Add(Me.createDataItemVariable(parent, path, name, dataType, valueRank))

      ' Creates numVariables numbered items; 0 yields only the first entry.
      For ii As Integer = 0 To numVariables - 1
        ' Numbers are padded to three digits, "Int16000" to "Int16099" for 100 items, and each
        ' item's path gets "/Mass/" plus that name.
        Dim localName As String = String.Format("{0}{1}", name, ii.ToString("000"))
        Dim localPath As String = String.Format("{0}/Mass/{1}", path, localName)
        results.Add(Me.createDataItemVariable(parent, localPath, localName, dataType, valueRank))
      Next

      Return results.ToArray()
    End Function

    ''' <summary>
    ''' Creates a new analog item variable.
    ''' </summary>
    Private Function createAnalogItemVariable(ByVal parent As NodeState, ByVal path As String,
                                              ByVal name As String, ByVal dataType As BuiltInType,
                                              ByVal valueRank As Integer) As DataItemState
      ' Passes Nothing as the initial values.
      Return Me.createAnalogItemVariable(parent, path, name, dataType, valueRank, Nothing)
    End Function

    ''' <summary>
    ''' Creates a new analog item variable with initial values.
    ''' </summary>
    Private Function createAnalogItemVariable(ByVal parent As NodeState, ByVal path As String,
                                              ByVal name As String, ByVal dataType As BuiltInType,
                                              ByVal valueRank As Integer, ByVal initialValues As Object) As DataItemState
      ' Passes Nothing as the last argument.
      Return Me.createAnalogItemVariable(parent, path, name, dataType, valueRank, initialValues, Nothing)
    End Function

    ''' <summary>
    ''' Creates a new two-state discrete item variable.
    ''' </summary>
    Private Function createTwoStateDiscreteItemVariable(ByVal parent As NodeState, ByVal path As String,
                                                        ByVal name As String, ByVal trueState As String,
                                                        ByVal falseState As String) As DataItemState
      ' Built as a discrete item whose value is a Boolean, with TrueState and FalseState giving
      ' the display text for each value.
      Dim node As TwoStateDiscreteState = New TwoStateDiscreteState(parent)

      node.NodeId = New NodeId(path, Me.NamespaceIndex)
      node.BrowseName = New QualifiedName(name, Me.NamespaceIndex)
      node.DisplayName = node.BrowseName.Name
      node.WriteMask = AttributeWriteMask.None
      node.UserWriteMask = AttributeWriteMask.None
      ' NodeId and BrowseName are set before Create so that the children it builds, such as
      ' TrueState and FalseState, get ids derived from this node's path through CreateNodeId.
      node.Create(Me.SystemContext, Nothing, node.BrowseName, Nothing, True)

      node.SymbolicName = name
      node.ReferenceTypeId = ReferenceTypeIds.Organizes
      node.DataType = DataTypeIds.Boolean
      node.ValueRank = ValueRanks.Scalar
      node.AccessLevel = AccessLevels.CurrentReadOrWrite
      node.UserAccessLevel = AccessLevels.CurrentReadOrWrite
      node.Historizing = False
      ' The initial value is random, drawn by getNewValue for a Boolean scalar, and cast to
      ' Boolean.
      node.Value = CBool(Me.getNewValue(node))
      node.StatusCode = StatusCodes.Good
      node.Timestamp = DateTime.UtcNow

      ' TrueState and FalseState are children created by Create above; their values and access
      ' levels can only be set after that call.
      node.TrueState.Value = New LocalizedText(trueState)
      node.TrueState.AccessLevel = AccessLevels.CurrentReadOrWrite
      node.TrueState.UserAccessLevel = AccessLevels.CurrentReadOrWrite
      node.FalseState.Value = New LocalizedText(falseState)
      node.FalseState.AccessLevel = AccessLevels.CurrentReadOrWrite
      node.FalseState.UserAccessLevel = AccessLevels.CurrentReadOrWrite

      ' add the reference to the parent.
      If parent IsNot Nothing Then
        parent.AddChild(node)
      End If

      Return node
    End Function

    ''' <summary>
    ''' Creates a new multi-state discrete item variable.
    ''' </summary>
    Private Function createMultiStateDiscreteItemVariable(ByVal parent As NodeState, ByVal path As String,
                                                          ByVal name As String, ByVal ParamArray values() As String) As DataItemState
      ' Built as a discrete item whose UInt32 value indexes into EnumStrings, the same rule
      ' OnWriteDiscrete enforces on writes.
      Dim node As MultiStateDiscreteState = New MultiStateDiscreteState(parent)

      node.NodeId = New NodeId(path, Me.NamespaceIndex)
      node.BrowseName = New QualifiedName(name, Me.NamespaceIndex)
      node.DisplayName = node.BrowseName.Name
      node.WriteMask = AttributeWriteMask.None
      node.UserWriteMask = AttributeWriteMask.None
      ' As with the two-state item, Create runs after the id is set so the EnumStrings child gets
      ' an id derived from this node's path.
      node.Create(Me.SystemContext, Nothing, node.BrowseName, Nothing, True)

      node.SymbolicName = name
      node.ReferenceTypeId = ReferenceTypeIds.Organizes
      node.DataType = DataTypeIds.UInt32
      node.ValueRank = ValueRanks.Scalar
      node.AccessLevel = AccessLevels.CurrentReadOrWrite
      node.UserAccessLevel = AccessLevels.CurrentReadOrWrite
      node.Historizing = False
      ' Starts at index 0, the first of the given strings.
      node.Value = 0UI
      node.StatusCode = StatusCodes.Good
      node.Timestamp = DateTime.UtcNow

      ' One LocalizedText per given string; VB sizes arrays by upper bound, so Length-1 gives
      ' exactly values.Length elements.
      Dim strings As LocalizedText() = New LocalizedText(values.Length - 1) {}

      For ii As Integer = 0 To strings.Length - 1
        strings(ii) = New LocalizedText(values(ii))
      Next

      node.EnumStrings.Value = strings
      node.EnumStrings.AccessLevel = AccessLevels.CurrentReadOrWrite
      node.EnumStrings.UserAccessLevel = AccessLevels.CurrentReadOrWrite

      ' add the reference to the parent.
      If parent IsNot Nothing Then
        parent.AddChild(node)
      End If

      Return node
    End Function

    ''' <summary>
    ''' Creates a new variable.
    ''' </summary>
    Private Function createVariable(ByVal parent As NodeState, ByVal path As String, ByVal name As String, ByVal dataType As BuiltInType, ByVal valueRank As Integer) As BaseDataVariableState
      ' Defaults: Good status, the current UTC time, and read/write access to the current value.
      Return Me.createVariable(parent, path, name, dataType, valueRank, StatusCodes.Good, DateTime.UtcNow, AccessLevels.CurrentReadOrWrite)
    End Function

    ''' <summary>
    ''' Creates a collection of read/write variables that appear in a folder.
    ''' </summary>
    Private Function createVariables(ByVal parent As NodeState, ByVal path As String, ByVal name As String, ByVal dataType As BuiltInType, ByVal valueRank As Integer, ByVal numVariables As UShort) As BaseDataVariableState()
      ' Unlike createDataItemVariables, the numbered variables are placed in a new subfolder named
      ' after the type, at the given path.
      Dim folder As FolderState = Me.createFolder(parent, path, name)
      Dim results As List(Of BaseDataVariableState) = New List(Of BaseDataVariableState)()

      ' numVariables 0 leaves the subfolder empty and returns an empty array.
      For i As Integer = 0 To numVariables - 1
        Dim localName As String = String.Format("{0}{1}", name, i.ToString("000"))
        ' Child paths extend the folder's path with "/" and the numbered name, e.g. "/Static/All
        ' Profiles/Scalar Mass/Byte/Byte042".
        Dim localPath As String = String.Format("{0}/{1}", path, localName)
        results.Add(Me.createVariable(folder, localPath, localName, dataType, valueRank))
      Next

      Return results.ToArray()
    End Function

    ''' <summary>
    ''' Creates a new data type.
    ''' </summary>
    Private Function createDataType(ByVal parent As NodeState, ByVal externalReferences As IDictionary(Of Opc.Ua.NodeId, IList(Of Opc.Ua.IReference)), ByVal path As String, ByVal name As String) As DataTypeState
      ' Built like createObjectType but as a subtype of Structure, linked through an external
      ' HasSubtype reference and a pair of Organizes references, and registered directly.
      Dim [type] As DataTypeState = New DataTypeState()

      With [type]
        .SymbolicName = name
        .SuperTypeId = DataTypeIds.Structure
        .NodeId = New NodeId(path, Me.NamespaceIndex)
        .BrowseName = New QualifiedName(name, Me.NamespaceIndex)
        .DisplayName = [type].BrowseName.Name
        .WriteMask = AttributeWriteMask.None
        .UserWriteMask = AttributeWriteMask.None
        .IsAbstract = False
      End With

      Dim references As IList(Of Opc.Ua.IReference) = Nothing

      If Not externalReferences.TryGetValue(DataTypeIds.Structure, references) Then
        references = New List(Of Opc.Ua.IReference)()
        externalReferences(DataTypeIds.Structure) = references
      End If

      ' Forward HasSubtype from Structure to the new type, kept in the list for the Structure
      ' node, which this manager does not own.
      references.Add(New NodeStateReference(ReferenceTypeIds.HasSubtype, False, [type].NodeId))

      ' add the reference to the parent.
      If parent IsNot Nothing Then
        parent.AddReference(ReferenceTypeIds.Organizes, False, [type].NodeId)
        [type].AddReference(ReferenceTypeIds.Organizes, True, parent.NodeId)
      End If

      Me.AddPredefinedNode(Me.SystemContext, [type])
      Return [type]
    End Function

    ''' <summary>
    ''' Creates a new reference type.
    ''' </summary>
    Private Function createReferenceType(ByVal parent As NodeState, ByVal externalReferences As IDictionary(Of Opc.Ua.NodeId, IList(Of Opc.Ua.IReference)), ByVal path As String, ByVal name As String) As ReferenceTypeState
      ' Reference types are subtypes of NonHierarchicalReferences, linked and registered the same
      ' way as the other type nodes.
      Dim [type] As ReferenceTypeState = New ReferenceTypeState()

      With [type]
        .SymbolicName = name
        .SuperTypeId = ReferenceTypeIds.NonHierarchicalReferences
        .NodeId = New NodeId(path, Me.NamespaceIndex)
        .BrowseName = New QualifiedName(name, Me.NamespaceIndex)
        .DisplayName = [type].BrowseName.Name
        .WriteMask = AttributeWriteMask.None
        .UserWriteMask = AttributeWriteMask.None
        .IsAbstract = False
        ' Symmetric means the reference reads the same in both directions; the inverse name below
        ' is set to the type's own name.
        .Symmetric = True
        .InverseName = New LocalizedText(name)
      End With

      Dim references As IList(Of Opc.Ua.IReference) = Nothing

      If Not externalReferences.TryGetValue(ReferenceTypeIds.NonHierarchicalReferences, references) Then
        references = New List(Of Opc.Ua.IReference)()
        externalReferences(ReferenceTypeIds.NonHierarchicalReferences) = references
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

    ''' <summary>
    ''' Creates a new view.
    ''' </summary>
    Private Function createView(ByVal parent As NodeState, ByVal externalReferences As IDictionary(Of Opc.Ua.NodeId, IList(Of Opc.Ua.IReference)), ByVal path As String, ByVal name As String) As ViewState
      ' Views are organized both under the standard Views folder and under the given parent, and
      ' are registered directly like the type nodes.
      Dim view As ViewState = New ViewState()

      With view
        .SymbolicName = name
        .NodeId = New NodeId(path, Me.NamespaceIndex)
        .BrowseName = New QualifiedName(name, Me.NamespaceIndex)
        .DisplayName = view.BrowseName.Name
        .WriteMask = AttributeWriteMask.None
        .UserWriteMask = AttributeWriteMask.None
        .ContainsNoLoops = True
      End With

      Dim references As IList(Of Opc.Ua.IReference) = Nothing

      If Not externalReferences.TryGetValue(ObjectIds.ViewsFolder, references) Then
        references = New List(Of Opc.Ua.IReference)()
        externalReferences(ObjectIds.ViewsFolder) = references
      End If

      ' Inverse Organizes to the Views folder on the view, with the matching forward reference
      ' handed back through externalReferences for the Views folder's owner.
      view.AddReference(ReferenceTypeIds.Organizes, True, ObjectIds.ViewsFolder)
      references.Add(New NodeStateReference(ReferenceTypeIds.Organizes, False, view.NodeId))

      ' add the reference to the parent.
      If parent IsNot Nothing Then
        parent.AddReference(ReferenceTypeIds.Organizes, False, view.NodeId)
        view.AddReference(ReferenceTypeIds.Organizes, True, parent.NodeId)
      End If

      Me.AddPredefinedNode(Me.SystemContext, view)
      Return view
    End Function

    ''' <summary>
    ''' Creates a new method.
    ''' </summary>
    Private Function createMethod(ByVal parent As NodeState, ByVal path As String, ByVal name As String) As MethodState
      Dim method As MethodState = New MethodState(parent)

      With method
        .SymbolicName = name
        ' Methods hang under their parent through HasComponent, unlike folders and objects which
        ' use Organizes.
        .ReferenceTypeId = ReferenceTypeIds.HasComponent
        .NodeId = New NodeId(path, Me.NamespaceIndex)
        .BrowseName = New QualifiedName(name, Me.NamespaceIndex)
        .DisplayName = method.BrowseName.Name
        .WriteMask = AttributeWriteMask.None
        .UserWriteMask = AttributeWriteMask.None
        .Executable = True
        .UserExecutable = True
      End With

      ' add the reference to the parent.
      If parent IsNot Nothing Then
        parent.AddChild(method)
      End If

      Return method
    End Function
#End Region

#Region "Value Generator"
    'Value Generator Part
    Private mGenerator As Opc.Ua.Test.DataGenerator

    ''' <summary>
    ''' Produces a random initial value matching the variable's data type and value rank;
    ''' createTwoStateDiscreteItemVariable uses it for its Boolean start value.
    ''' </summary>
    Private Function getNewValue(ByVal variable As BaseVariableState) As Object
      ' The generator is created on first use and reused for every later call.
      If mGenerator Is Nothing Then
        mGenerator = New Opc.Ua.Test.DataGenerator(Nothing)
        ' A frequency of 0 keeps the generator from mixing boundary values into its random output.
        mGenerator.BoundaryValueFrequency = 0
      End If

      Dim value As Object = Nothing

      ' The generator can return Nothing for a draw, so drawing repeats until a value comes back.
      While value Is Nothing
        ' The array {10} sets the maximum array length used when the value rank asks for an array;
        ' the server's type tree lets the generator resolve the data type.
        value = mGenerator.GetRandom(variable.DataType, variable.ValueRank, New UInteger() {10}, Me.Server.TypeTree)
      End While

      Return value
    End Function
#End Region

#Region "Override Methods"
    ''' <summary>
    ''' Frees any resources allocated for the address space.
    ''' </summary>
    Public Overrides Sub DeleteAddressSpace()
      ' Same lock as CreateAddressSpace and GetManagerHandle, so lookups cannot see a half-removed
      ' tree.
      SyncLock (Me.Lock)
        ' Unregisters the root through the base manager and then removes it as an event notifier,
        ' undoing both registrations made in CreateAddressSpace.
        Me.RemovePredefinedNode(Me.SystemContext, Me.mRoot, Nothing)
        Me.RemoveRootNotifier(Me.mRoot)
      End SyncLock
    End Sub
#End Region

  End Class

End Namespace
