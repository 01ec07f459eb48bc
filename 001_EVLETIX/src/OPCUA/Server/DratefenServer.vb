Imports Opc.Ua
Imports Opc.Ua.Server

Namespace OPCUA.Server
''' <summary>
''' Server whose custom address space is served by a single DratefenNodeManager.
''' </summary>
Public Class DratefenServer
    Inherits Landador.OPCUA.Server.StandardServer


    Private mDratefenNodeManager As DratefenNodeManager
    ''' <summary>
    ''' Nothing until CreateMasterNodeManager has run, because that is the only place the field is
    ''' assigned.
    ''' </summary>
    Public ReadOnly Property DratefenNodeManager As DratefenNodeManager
        Get
            Return mDratefenNodeManager
        End Get
    End Property

    ''' <summary>
    ''' Exposes the inherited ServerInternal to code outside the class.
    ''' </summary>
    Public ReadOnly Property ServerInstance() As Landador.OPCUA.Server.IServerInternal
        Get
            Return ServerInternal
        End Get

    End Property


    ''' <summary> Creates the node managers for the server. 
    ''' </summary>
    ''' <remarks>    This method allows the sub-class create any additional node managers which it uses. 
    '''     The SDK always creates a CoreNodeManager which handles the built-in nodes defined by the specification. 
    ''' </remarks>
    Protected Overrides Function CreateMasterNodeManager(ByVal server As Landador.OPCUA.Server.IServerInternal, ByVal configuration As ApplicationConfiguration) As Landador.OPCUA.Server.MasterNodeManager

        ' create the custom node managers. 
        Dim nodeManagers = New List(Of Landador.OPCUA.Server.INodeManager)()

        ' create the custom node manager. 
        mDratefenNodeManager = New DratefenNodeManager(server, configuration)

        ' add the custom node manager to a list which is passed to the master node manager. 
        nodeManagers.Add(mDratefenNodeManager)

        ' create master node manager. 
        Dim masterNodeManager = New Landador.OPCUA.Server.MasterNodeManager(server, configuration, Nothing, nodeManagers.ToArray())

        Return masterNodeManager

    End Function


    ''' <summary> Loads the non-configurable properties for the application. 
    ''' </summary>
    ''' <remarks>    These properties are exposed by the server but cannot be changed by administrators. 
    ''' </remarks>
    Protected Overrides Function LoadServerProperties() As ServerProperties

        Dim properties = New ServerProperties()

        With properties
            ' Manufacturer and product name come from the application configuration, not from the
            ' AssemblyVersion constants.
            .ManufacturerName = Landador.Configurazione.App.Azienda
            .ProductName = Landador.Configurazione.App.Nome
            .ProductUri = "http://www.vendor.example/"
            ' Version, build number and build date are read from assembly metadata at run time, so
            ' they can differ from the Version constant.
            .SoftwareVersion = Utils.GetAssemblySoftwareVersion()
            .BuildNumber = Utils.GetAssemblyBuildNumber()
            .BuildDate = Utils.GetAssemblyTimestamp()
        End With

        Return properties
    End Function


End Class

Public Class DratefenServerConfiguration

    ''' <summary>
    ''' A serializer that skips constructors still calls this before filling fields, so both
    ''' creation paths reach initialize_internal. Put defaults there, not in New.
    ''' </summary>
    <System.Runtime.Serialization.OnDeserializingAttribute()>
    Private Sub Initialize(ByVal context As System.Runtime.Serialization.StreamingContext)
        initialize_internal()
    End Sub

    Public Sub New()
        initialize_internal()
    End Sub

    Private Sub initialize_internal()

    End Sub
End Class
End Namespace
