' Stand-in for the maker's framework: the OPC UA server helpers (Landador.OPCUA.*, Marcom.OPCUA.*), holding the
' server's address space in memory over the Opc.Ua stand-in; there is no network stack, so no client ever connects.
Imports System.IO
Imports Opc.Ua
Imports Opc.Ua.Server

Namespace Marcom.OPCUA.Server

    ''' <summary>What a node manager sees of its server.</summary>
    Public Interface IServerInternal
        ''' <summary>The server's type table (this stand-in keeps none: built-in types only).</summary>
        ReadOnly Property TypeTree As ITypeTable
        ReadOnly Property SessionManager As SessionManager
        ''' <summary>Index of a namespace URI in the server's table, adding it when new.</summary>
        Function GetNamespaceIndex(ByVal uri As String) As UShort
    End Interface

    ''' <summary>The client sessions of a server.</summary>
    Public Class SessionManager
        Private ReadOnly mSessions As New List(Of Object)

        Public Function GetSessions() As IList(Of Object)
            SyncLock mSessions
                Return mSessions.ToList()
            End SyncLock
        End Function
    End Class

    ''' <summary>The context a node manager hands to its nodes.</summary>
    Public Class ServerSystemContext
        Inherits SystemContext
    End Class

    Public Class NodeHandle
        Public Property NodeId As NodeId
        Public Property Node As NodeState
        Public Property Validated As Boolean
    End Class

    Public Class MonitoredItem
        Public Property NodeId As NodeId

        Public Overrides Function ToString() As String
            Return "MonitoredItem " & If(NodeId Is Nothing, "", NodeId.ToString())
        End Function
    End Class

    ''' <summary>
    ''' Base of a node manager: keeps the nodes of its namespace (PredefinedNodes) and the root
    ''' notifiers; a derived class builds the address space in CreateAddressSpace.
    ''' </summary>
    Public MustInherit Class BaseNodeManager
        Implements Landador.OPCUA.Server.INodeManager, INodeIdFactory, IDisposable

        Private ReadOnly mRootNotifiers As New List(Of NodeState)

        Protected Sub New(ByVal server As IServerInternal, ByVal configuration As ApplicationConfiguration, ByVal ParamArray namespaceUris() As String)
            Me.Server = server
            SystemContext = New ServerSystemContext()
            If namespaceUris IsNot Nothing AndAlso namespaceUris.Length > 0 Then NamespaceIndex = server.GetNamespaceIndex(namespaceUris(0))
        End Sub

        Public ReadOnly Property Server As IServerInternal
        Public ReadOnly Property SystemContext As ServerSystemContext
        Public ReadOnly Property Lock As New Object
        Public ReadOnly Property NamespaceIndex As UShort
        Protected ReadOnly Property PredefinedNodes As New Dictionary(Of NodeId, NodeState)

        Public Function IsNodeIdInNamespace(ByVal nodeId As NodeId) As Boolean
            Return nodeId IsNot Nothing AndAlso nodeId.NamespaceIndex = NamespaceIndex
        End Function

        ''' <summary>Registers the node and its children, so their ids resolve.</summary>
        Protected Sub AddPredefinedNode(ByVal context As ISystemContext, ByVal node As NodeState)
            If node Is Nothing Then Return
            SyncLock Lock
                PredefinedNodes(node.NodeId) = node
                Dim children As New List(Of BaseInstanceState)
                node.GetChildren(context, children)
                For Each c In children
                    AddPredefinedNode(context, c)
                Next
            End SyncLock
        End Sub

        ''' <summary>Unregisters the node and its children.</summary>
        Protected Sub RemovePredefinedNode(ByVal context As ISystemContext, ByVal node As NodeState, ByVal referencesToRemove As IList)
            If node Is Nothing Then Return
            SyncLock Lock
                PredefinedNodes.Remove(node.NodeId)
                Dim children As New List(Of BaseInstanceState)
                node.GetChildren(context, children)
                For Each c In children
                    RemovePredefinedNode(context, c, referencesToRemove)
                Next
            End SyncLock
        End Sub

        Protected Sub AddRootNotifier(ByVal notifier As NodeState)
            SyncLock Lock
                If notifier IsNot Nothing AndAlso Not mRootNotifiers.Contains(notifier) Then mRootNotifiers.Add(notifier)
            End SyncLock
        End Sub

        Protected Sub RemoveRootNotifier(ByVal notifier As NodeState)
            SyncLock Lock
                mRootNotifiers.Remove(notifier)
            End SyncLock
        End Sub

        Public Overridable Function CreateNodeId(ByVal context As ISystemContext, ByVal node As NodeState) As NodeId
            Return node.NodeId
        End Function

        Private Function newNodeId(ByVal context As ISystemContext, ByVal node As NodeState) As NodeId Implements INodeIdFactory.[New]
            Return CreateNodeId(context, node)
        End Function

        Public Overridable Sub CreateAddressSpace(ByVal externalReferences As IDictionary(Of NodeId, IList(Of IReference))) Implements Landador.OPCUA.Server.INodeManager.CreateAddressSpace
        End Sub

        Public Overridable Sub DeleteAddressSpace() Implements Landador.OPCUA.Server.INodeManager.DeleteAddressSpace
            SyncLock Lock
                PredefinedNodes.Clear()
                mRootNotifiers.Clear()
            End SyncLock
        End Sub

        Protected Overridable Function GetManagerHandle(ByVal context As ServerSystemContext, ByVal nodeId As NodeId, ByVal cache As IDictionary(Of NodeId, NodeState)) As NodeHandle
            SyncLock Lock
                Dim node As NodeState = Nothing
                If Not IsNodeIdInNamespace(nodeId) OrElse Not PredefinedNodes.TryGetValue(nodeId, node) Then Return Nothing
                Return New NodeHandle With {.NodeId = nodeId, .Node = node, .Validated = True}
            End SyncLock
        End Function

        Protected Overridable Function ValidateNode(ByVal context As ServerSystemContext, ByVal handle As NodeHandle, ByVal cache As IDictionary(Of NodeId, NodeState)) As NodeState
            If handle Is Nothing OrElse Not handle.Validated Then Return Nothing
            Return handle.Node
        End Function

        Protected Overridable Sub OnMonitoredItemDeleted(ByVal context As ServerSystemContext, ByVal handle As NodeHandle, ByVal monitoredItem As MonitoredItem)
        End Sub

        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
        End Sub

    End Class

End Namespace

Namespace Landador.OPCUA.Server

    Public Interface IServerInternal
        Inherits Marcom.OPCUA.Server.IServerInternal
    End Interface

    Public Interface INodeManager
        Sub CreateAddressSpace(ByVal externalReferences As IDictionary(Of NodeId, IList(Of IReference)))
        Sub DeleteAddressSpace()
    End Interface

    ''' <summary>The node managers of a server, started and stopped together.</summary>
    Public Class MasterNodeManager

        Public Sub New(ByVal server As IServerInternal, ByVal configuration As ApplicationConfiguration, ByVal dynamicNamespaceUri As String, ByVal ParamArray nodeManagers() As INodeManager)
            Me.NodeManagers = New List(Of INodeManager)(If(nodeManagers, New INodeManager() {}))
        End Sub

        Public ReadOnly Property NodeManagers As List(Of INodeManager)

        Public Sub Startup()
            Dim externalReferences As New Dictionary(Of NodeId, IList(Of IReference))
            For Each m In NodeManagers
                m.CreateAddressSpace(externalReferences)
            Next
        End Sub

        Public Sub Shutdown()
            For Each m In NodeManagers
                m.DeleteAddressSpace()
                If TypeOf m Is IDisposable Then DirectCast(m, IDisposable).Dispose()
            Next
        End Sub

    End Class

    ''' <summary>
    ''' An OPC UA server: Start builds the node managers (CreateMasterNodeManager) and their address
    ''' space and takes the server properties (LoadServerProperties).
    ''' </summary>
    Public Class StandardServer

        Private mInternal As ServerData
        Private mMaster As MasterNodeManager

        Protected ReadOnly Property ServerInternal As IServerInternal
            Get
                Return mInternal
            End Get
        End Property

        ''' <summary>The running server; Nothing while stopped.</summary>
        Public ReadOnly Property CurrentInstance As IServerInternal
            Get
                Return mInternal
            End Get
        End Property

        Public ReadOnly Property Properties As ServerProperties
        ''' <summary>The configuration the server was started with.</summary>
        Public ReadOnly Property Configuration As ApplicationConfiguration
        Public ReadOnly Property StartTime As Date
        Public ReadOnly Property IsRunning As Boolean
            Get
                Return mInternal IsNot Nothing
            End Get
        End Property

        Public Sub Start(ByVal configuration As ApplicationConfiguration)
            If configuration Is Nothing Then Throw New ArgumentNullException(NameOf(configuration))
            If mInternal IsNot Nothing Then Throw New InvalidOperationException("The server is already running.")
            Dim data As New ServerData()
            _Properties = LoadServerProperties()
            mMaster = CreateMasterNodeManager(data, configuration)
            mInternal = data
            _Configuration = configuration
            mMaster.Startup()
            _StartTime = Date.Now
        End Sub

        Public Sub [Stop]()
            If mMaster IsNot Nothing Then mMaster.Shutdown()
            mMaster = Nothing
            mInternal = Nothing
        End Sub

        Protected Overridable Function CreateMasterNodeManager(ByVal server As IServerInternal, ByVal configuration As ApplicationConfiguration) As MasterNodeManager
            Return New MasterNodeManager(server, configuration, Nothing)
        End Function

        Protected Overridable Function LoadServerProperties() As ServerProperties
            Return New ServerProperties()
        End Function

        Private Class ServerData
            Implements IServerInternal

            Public ReadOnly Property TypeTree As ITypeTable Implements Marcom.OPCUA.Server.IServerInternal.TypeTree
            Public ReadOnly Property SessionManager As New Marcom.OPCUA.Server.SessionManager Implements Marcom.OPCUA.Server.IServerInternal.SessionManager

            ''' <summary>
            ''' Only the base OPC UA namespace is preloaded, at index 0. An OPC UA server normally
            ''' keeps its own application URI at index 1, so here the first URI a node manager
            ''' registers gets index 1, one lower than it would on a real server.
            ''' </summary>
            Private ReadOnly mNamespaces As New List(Of String) From {"http://opcfoundation.org/UA/"}

            Public Function GetNamespaceIndex(ByVal uri As String) As UShort Implements Marcom.OPCUA.Server.IServerInternal.GetNamespaceIndex
                SyncLock mNamespaces
                    Dim i = mNamespaces.IndexOf(If(uri, String.Empty))
                    If i < 0 Then mNamespaces.Add(If(uri, String.Empty)) : i = mNamespaces.Count - 1
                    Return CUShort(i)
                End SyncLock
            End Function
        End Class

    End Class

End Namespace

Namespace Landador.OPCUA.Controls

    ''' <summary>Shows the state of an OPC UA server: running or stopped, since when, and its sessions.</summary>
    Public Class ServerCtl
        Inherits UserControl

        Private ReadOnly lbl As New Label With {.Dock = DockStyle.Fill, .Padding = New Padding(8)}
        Private WithEvents tmr As New System.Windows.Forms.Timer With {.Interval = 1000}

        Public Sub New()
            Controls.Add(lbl)
        End Sub

        Public Sub New(ByVal server As Landador.OPCUA.Server.StandardServer)
            Me.New()
            Me.Server = server
        End Sub

        Public Property Server As Landador.OPCUA.Server.StandardServer

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            MyBase.OnLoad(e)
            tmr.Enabled = True
            tmr_Tick(Nothing, EventArgs.Empty)
        End Sub

        Private Sub tmr_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmr.Tick
            If Server Is Nothing OrElse Not Server.IsRunning Then
                lbl.Text = "Server: stopped"
            Else
                Dim t As String = "Server: running since " & Server.StartTime.ToString("G") & vbCrLf &
                                  "Product: " & Server.Properties.ProductName & " " & Server.Properties.SoftwareVersion & vbCrLf
                If Server.Configuration.ServerConfiguration IsNot Nothing Then
                    For Each a In Server.Configuration.ServerConfiguration.BaseAddresses
                        t &= "Endpoint: " & a & vbCrLf
                    Next
                End If
                lbl.Text = t & "Sessions: " & Server.CurrentInstance.SessionManager.GetSessions().Count
            End If
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then tmr.Dispose()
            MyBase.Dispose(disposing)
        End Sub

    End Class

End Namespace

Namespace Landador.OPCUA.Configuration

    ''' <summary>
    ''' The application instance certificate lives in a machine-wide store: creating or deleting it
    ''' needs administrator rights, which this user does not have.
    ''' </summary>
    Public Class ApplicationInstance

        Protected Sub New()
        End Sub

        Public Shared Sub CreateApplicationInstanceCertificate(ByVal configuration As ApplicationConfiguration)
            Throw New UnauthorizedAccessException("Creating the application certificate needs administrator rights.")
        End Sub

        Public Shared Sub DeleteApplicationInstanceCertificate(ByVal configuration As ApplicationConfiguration)
            Throw New UnauthorizedAccessException("Deleting the application certificate needs administrator rights.")
        End Sub

    End Class

End Namespace

Namespace Marcom.OPCUA.Configuration

    Public Class ApplicationInstance
        Inherits Landador.OPCUA.Configuration.ApplicationInstance

        Protected Sub New()
        End Sub

        ''' <summary>
        ''' Throws when the store of the configuration's application certificate holds no certificate
        ''' of its subject (none has been installed, see CreateApplicationInstanceCertificate).
        ''' </summary>
        Public Shared Sub CheckApplicationInstanceCertificate(ByVal configuration As ApplicationConfiguration, ByVal silent As Boolean, ByVal minimumKeySize As UShort)
            Dim id = configuration.SecurityConfiguration.ApplicationCertificate
            Dim store = Environment.ExpandEnvironmentVariables(id.StorePath.Replace("%CommonApplicationData%", Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData))).Replace("\"c, Path.DirectorySeparatorChar)
            Dim certs = Path.Combine(store, "certs")
            If Directory.Exists(certs) AndAlso Directory.GetFiles(certs).Any(Function(f) Path.GetFileName(f).StartsWith(id.SubjectName)) Then Return
            Throw New FileNotFoundException("Application instance certificate not found: " & id.SubjectName & " in " & store)
        End Sub

        ''' <summary>Accepts the certificate offered (the caller hooks this only when untrusted ones are auto-accepted).</summary>
        Public Shared Sub certificateValidator_CertificateValidation(ByVal sender As Object, ByVal e As CertificateValidationEventArgs)
            e.Accept = True
        End Sub

    End Class

End Namespace
