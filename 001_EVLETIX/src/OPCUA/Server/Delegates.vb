' Callback signatures for OPC UA server hooks: checking an unknown NodeId, and removing a node.
Namespace OPCUA.Server
Public Delegate Function UnknownNodeIdDelegate(nodeID As Opc.Ua.NodeId) As Boolean
Public Delegate Sub RemoveNodeDelegate(node As Opc.Ua.NodeState)
End Namespace
