' Stand-in for the OPC Foundation UA SDK (Opc.Ua): the nodes of a server's address space, held in
' memory, with the write handlers (OnWriteValue, OnSimpleWriteValue) the server code sets on its
' variables; there is no client, so nothing here reads or writes an attribute on a client's behalf.
Namespace Opc.Ua

    Public Interface IReference
        ReadOnly Property ReferenceTypeId As NodeId
        ReadOnly Property IsInverse As Boolean
        ReadOnly Property TargetId As NodeId
    End Interface

    Public Class NodeStateReference
        Implements IReference

        Public Sub New(referenceTypeId As NodeId, isInverse As Boolean, targetId As NodeId)
            Me.ReferenceTypeId = referenceTypeId
            Me.IsInverse = isInverse
            Me.TargetId = targetId
        End Sub

        Public ReadOnly Property ReferenceTypeId As NodeId Implements IReference.ReferenceTypeId
        Public ReadOnly Property IsInverse As Boolean Implements IReference.IsInverse
        Public ReadOnly Property TargetId As NodeId Implements IReference.TargetId
    End Class

    Public Delegate Function NodeValueEventHandler(context As ISystemContext, node As NodeState, indexRange As NumericRange, dataEncoding As QualifiedName, ByRef value As Object, ByRef statusCode As StatusCode, ByRef timestamp As Date) As ServiceResult
    Public Delegate Function NodeValueSimpleEventHandler(context As ISystemContext, node As NodeState, ByRef value As Object) As ServiceResult
    ''' <summary>
    ''' Unlike the SDK's handler, this one takes no change-mask argument, so a handler sees that the
    ''' node changed but not which of its value, status or timestamp was set.
    ''' </summary>
    Public Delegate Sub NodeStateChangedHandler(context As ISystemContext, node As NodeState)

    ''' <summary>A node: its attributes, its children (instances it aggregates) and other references.</summary>
    Public MustInherit Class NodeState
        Private ReadOnly mChildren As New List(Of BaseInstanceState)
        Private ReadOnly mReferences As New List(Of IReference)
        Private mChanged As Boolean

        Public Property NodeId As NodeId
        Public Property BrowseName As QualifiedName
        Public Property DisplayName As LocalizedText
        Public Property SymbolicName As String
        Public Property WriteMask As AttributeWriteMask
        Public Property UserWriteMask As AttributeWriteMask

        ''' <summary>Called by ClearChangeMasks after a change (a monitored item's hook).</summary>
        Public OnStateChanged As NodeStateChangedHandler

        Public Sub AddReference(referenceTypeId As NodeId, isInverse As Boolean, targetId As NodeId)
            SyncLock mReferences
                mReferences.Add(New NodeStateReference(referenceTypeId, isInverse, targetId))
            End SyncLock
        End Sub

        Public Sub AddChild(child As BaseInstanceState)
            SyncLock mChildren
                If Not mChildren.Contains(child) Then mChildren.Add(child)
            End SyncLock
            If child.Parent Is Nothing Then child.Parent = Me
        End Sub

        Public Sub RemoveChild(child As BaseInstanceState)
            SyncLock mChildren
                mChildren.Remove(child)
            End SyncLock
        End Sub

        ''' <summary>Puts a child in the place of another (a typed property being set), named browseName when it has no name.</summary>
        Protected Sub ReplaceChild(oldChild As BaseInstanceState, newChild As BaseInstanceState, browseName As String)
            If oldChild IsNot Nothing Then RemoveChild(oldChild)
            If newChild Is Nothing Then Return
            If newChild.BrowseName Is Nothing Then
                newChild.BrowseName = New QualifiedName(browseName)
                newChild.DisplayName = browseName
                newChild.SymbolicName = browseName
            End If
            AddChild(newChild)
        End Sub

        Public Sub GetChildren(context As ISystemContext, children As IList(Of BaseInstanceState))
            SyncLock mChildren
                For Each c In mChildren
                    children.Add(c)
                Next
            End SyncLock
        End Sub

        Public Function FindChildBySymbolicName(context As ISystemContext, symbolicName As String) As BaseInstanceState
            SyncLock mChildren
                Return mChildren.FirstOrDefault(Function(c) c.SymbolicName = symbolicName)
            End SyncLock
        End Function

        ''' <summary>Marks the node changed (a value, status or timestamp was set).</summary>
        Protected Sub Changed()
            mChanged = True
        End Sub

        ''' <summary>Reports the changes made since the last call to OnStateChanged.</summary>
        Public Sub ClearChangeMasks(context As ISystemContext, includeChildren As Boolean)
            If mChanged Then
                mChanged = False
                If OnStateChanged IsNot Nothing Then OnStateChanged(context, Me)
            End If
            If includeChildren Then
                Dim children As New List(Of BaseInstanceState)
                GetChildren(context, children)
                For Each c In children
                    c.ClearChangeMasks(context, True)
                Next
            End If
        End Sub

        ''' <summary>
        ''' Completes a node: sets the ids and names given (Nothing keeps the current ones), adds the
        ''' children its type requires and, when asked, gives the children ids from the context's
        ''' NodeIdFactory.
        ''' </summary>
        Public Sub Create(context As ISystemContext, nodeId As NodeId, browseName As QualifiedName, displayName As LocalizedText, assignNodeIds As Boolean)
            If nodeId IsNot Nothing Then Me.NodeId = nodeId
            If browseName IsNot Nothing Then Me.BrowseName = browseName
            If displayName IsNot Nothing Then
                Me.DisplayName = displayName
            ElseIf Me.DisplayName Is Nothing AndAlso Me.BrowseName IsNot Nothing Then
                Me.DisplayName = Me.BrowseName.Name
            End If
            If Me.SymbolicName Is Nothing AndAlso Me.BrowseName IsNot Nothing Then Me.SymbolicName = Me.BrowseName.Name
            CreateChildren(context)
            If assignNodeIds AndAlso context IsNot Nothing AndAlso context.NodeIdFactory IsNot Nothing Then
                If Me.NodeId Is Nothing Then Me.NodeId = context.NodeIdFactory.New(context, Me)
                assignChildIds(context, Me)
            End If
        End Sub

        Private Shared Sub assignChildIds(context As ISystemContext, node As NodeState)
            Dim children As New List(Of BaseInstanceState)
            node.GetChildren(context, children)
            For Each c In children
                c.NodeId = context.NodeIdFactory.New(context, c)
                assignChildIds(context, c)
            Next
        End Sub

        ''' <summary>Adds the children the node's type requires (none here).</summary>
        Protected Overridable Sub CreateChildren(context As ISystemContext)
        End Sub
    End Class

    ''' <summary>A node that is an instance: it has a parent and a type definition.</summary>
    Public MustInherit Class BaseInstanceState
        Inherits NodeState

        Protected Sub New(parent As NodeState)
            Me.Parent = parent
        End Sub

        Public Property Parent As NodeState
        Public Property ReferenceTypeId As NodeId
        Public Property TypeDefinitionId As NodeId
    End Class

    Public Class BaseObjectState
        Inherits BaseInstanceState

        Public Sub New(parent As NodeState)
            MyBase.New(parent)
            TypeDefinitionId = ObjectTypeIds.BaseObjectType
        End Sub

        Public Property EventNotifier As Byte
    End Class

    Public Class FolderState
        Inherits BaseObjectState

        Public Sub New(parent As NodeState)
            MyBase.New(parent)
            TypeDefinitionId = ObjectTypeIds.FolderType
        End Sub
    End Class

    Public Class MethodState
        Inherits BaseInstanceState

        Public Sub New(parent As NodeState)
            MyBase.New(parent)
        End Sub

        ''' <summary>
        ''' This stub keeps only the executable flags: the SDK's MethodState also holds input and
        ''' output arguments and the OnCallMethod handlers that run a call, and none of these exist
        ''' here.
        ''' </summary>
        Public Property Executable As Boolean
        Public Property UserExecutable As Boolean
    End Class

    ''' <summary>A variable: a value with its data type, value rank, status, timestamp and access levels.</summary>
    Public MustInherit Class BaseVariableState
        Inherits BaseInstanceState

        Private mValue As Object
        Private mStatusCode As StatusCode
        Private mTimestamp As Date

        Protected Sub New(parent As NodeState)
            MyBase.New(parent)
            ValueRank = ValueRanks.Scalar
            DataType = DataTypeIds.BaseDataType
            AccessLevel = AccessLevels.CurrentRead
            UserAccessLevel = AccessLevels.CurrentRead
        End Sub

        Public Property DataType As NodeId
        Public Property ValueRank As Integer
        Public Property AccessLevel As Byte
        Public Property UserAccessLevel As Byte
        Public Property Historizing As Boolean

        ''' <summary>Called on a client's write, before the value is stored; a bad result refuses it.</summary>
        Public Property OnWriteValue As NodeValueEventHandler
        ''' <summary>Called on a client's write when OnWriteValue is not set.</summary>
        Public Property OnSimpleWriteValue As NodeValueSimpleEventHandler

        Public Property Value As Object
            Get
                Return mValue
            End Get
            Set(value As Object)
                mValue = value
                Changed()
            End Set
        End Property

        Public Property StatusCode As StatusCode
            Get
                Return mStatusCode
            End Get
            Set(value As StatusCode)
                mStatusCode = value
                Changed()
            End Set
        End Property

        Public Property Timestamp As Date
            Get
                Return mTimestamp
            End Get
            Set(value As Date)
                mTimestamp = value
                Changed()
            End Set
        End Property
    End Class

    Public Class BaseDataVariableState
        Inherits BaseVariableState

        Public Sub New(parent As NodeState)
            MyBase.New(parent)
            ReferenceTypeId = ReferenceTypeIds.HasComponent
            TypeDefinitionId = VariableTypeIds.BaseDataVariableType
        End Sub
    End Class

    Public Class PropertyState
        Inherits BaseVariableState

        Public Sub New(parent As NodeState)
            MyBase.New(parent)
            ReferenceTypeId = ReferenceTypeIds.HasProperty
            TypeDefinitionId = VariableTypeIds.PropertyType
        End Sub
    End Class

    ''' <summary>A property whose value has the type T.</summary>
    Public Class PropertyState(Of T)
        Inherits PropertyState

        Public Sub New(parent As NodeState)
            MyBase.New(parent)
            Dim clr As Type = GetType(T)
            If clr Is GetType(Range) Then
                DataType = DataTypeIds.Range
            Else
                If clr.IsArray Then
                    clr = clr.GetElementType()
                    ValueRank = ValueRanks.OneDimension
                End If
                For Each bt As BuiltInType In [Enum].GetValues(GetType(BuiltInType))
                    If TypeInfo.ClrType(bt) Is clr Then DataType = New NodeId(CUInt(bt))
                Next
            End If
        End Sub

        Public Shadows Property Value As T
            Get
                Return If(MyBase.Value Is Nothing, Nothing, CType(MyBase.Value, T))
            End Get
            Set(value As T)
                MyBase.Value = value
            End Set
        End Property
    End Class

    ''' <summary>A data item (DataItemType): optional ValuePrecision.</summary>
    Public Class DataItemState
        Inherits BaseDataVariableState

        Private mValuePrecision As PropertyState(Of Double)

        Public Sub New(parent As NodeState)
            MyBase.New(parent)
            TypeDefinitionId = VariableTypeIds.DataItemType
        End Sub

        Public Property ValuePrecision As PropertyState(Of Double)
            Get
                Return mValuePrecision
            End Get
            Set(value As PropertyState(Of Double))
                ReplaceChild(mValuePrecision, value, "ValuePrecision")
                mValuePrecision = value
            End Set
        End Property
    End Class

    ''' <summary>An analog item (AnalogItemType): the engineering range EURange is required.</summary>
    Public Class AnalogItemState
        Inherits DataItemState

        Private mEURange As PropertyState(Of Range)

        Public Sub New(parent As NodeState)
            MyBase.New(parent)
            TypeDefinitionId = VariableTypeIds.AnalogItemType
        End Sub

        Public Property EURange As PropertyState(Of Range)
            Get
                Return mEURange
            End Get
            Set(value As PropertyState(Of Range))
                ReplaceChild(mEURange, value, "EURange")
                mEURange = value
            End Set
        End Property

        Protected Overrides Sub CreateChildren(context As ISystemContext)
            If EURange Is Nothing Then EURange = New PropertyState(Of Range)(Me)
        End Sub
    End Class

    Public Class DiscreteItemState
        Inherits DataItemState

        Public Sub New(parent As NodeState)
            MyBase.New(parent)
        End Sub
    End Class

    ''' <summary>A two-state item: the texts of the true and false states are required.</summary>
    Public Class TwoStateDiscreteState
        Inherits DiscreteItemState

        Private mTrueState As PropertyState(Of LocalizedText)
        Private mFalseState As PropertyState(Of LocalizedText)

        Public Sub New(parent As NodeState)
            MyBase.New(parent)
            TypeDefinitionId = VariableTypeIds.TwoStateDiscreteType
        End Sub

        Public Property TrueState As PropertyState(Of LocalizedText)
            Get
                Return mTrueState
            End Get
            Set(value As PropertyState(Of LocalizedText))
                ReplaceChild(mTrueState, value, "TrueState")
                mTrueState = value
            End Set
        End Property

        Public Property FalseState As PropertyState(Of LocalizedText)
            Get
                Return mFalseState
            End Get
            Set(value As PropertyState(Of LocalizedText))
                ReplaceChild(mFalseState, value, "FalseState")
                mFalseState = value
            End Set
        End Property

        Protected Overrides Sub CreateChildren(context As ISystemContext)
            If TrueState Is Nothing Then TrueState = New PropertyState(Of LocalizedText)(Me)
            If FalseState Is Nothing Then FalseState = New PropertyState(Of LocalizedText)(Me)
        End Sub
    End Class

    ''' <summary>A multi-state item: the texts of the states (by value) are required.</summary>
    Public Class MultiStateDiscreteState
        Inherits DiscreteItemState

        Private mEnumStrings As PropertyState(Of LocalizedText())

        Public Sub New(parent As NodeState)
            MyBase.New(parent)
            TypeDefinitionId = VariableTypeIds.MultiStateDiscreteType
        End Sub

        Public Property EnumStrings As PropertyState(Of LocalizedText())
            Get
                Return mEnumStrings
            End Get
            Set(value As PropertyState(Of LocalizedText()))
                ReplaceChild(mEnumStrings, value, "EnumStrings")
                mEnumStrings = value
            End Set
        End Property

        Protected Overrides Sub CreateChildren(context As ISystemContext)
            If EnumStrings Is Nothing Then EnumStrings = New PropertyState(Of LocalizedText())(Me)
        End Sub
    End Class

    ''' <summary>A type node: its supertype and whether it is abstract.</summary>
    Public MustInherit Class BaseTypeState
        Inherits NodeState

        Public Property SuperTypeId As NodeId
        Public Property IsAbstract As Boolean
    End Class

    Public Class BaseObjectTypeState
        Inherits BaseTypeState
    End Class

    Public Class BaseVariableTypeState
        Inherits BaseTypeState

        Public Property Value As Object
        Public Property DataType As NodeId
        Public Property ValueRank As Integer
    End Class

    Public Class BaseDataVariableTypeState
        Inherits BaseVariableTypeState
    End Class

    Public Class DataTypeState
        Inherits BaseTypeState
    End Class

    Public Class ReferenceTypeState
        Inherits BaseTypeState

        Public Property Symmetric As Boolean
        Public Property InverseName As LocalizedText
    End Class

    Public Class ViewState
        Inherits NodeState

        Public Property ContainsNoLoops As Boolean
    End Class

End Namespace
