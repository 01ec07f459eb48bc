Imports System.Collections.ObjectModel
Imports System.Xml.Serialization
Imports Opc.Ua
Imports Marcom.OPCUA.Utility.ConfigUtils
Imports Marcom.Utils
Imports Marcom.HttpApi


Namespace Driver
Public Class ServerConfiguration
    Private mHttpPort As UShort = 30000US
    Private mTcpPort As UShort = 30001US
    Private mHttpEnable As Boolean = True
    Private mTcpEnable As Boolean = True


    Private mDiagnosticsEnabled As Boolean = True
    Private mMaxSessionCount As Integer = 100
    Private mMinSessionTimeout As Integer = 10000
    Private mMaxSessionTimeout As Integer = 3600000
    Private mMaxBrowseContinuationPoints As Integer = 10
    Private mMaxQueryContinuationPoints As Integer = 10
    Private mMaxHistoryContinuationPoints As Integer = 100
    Private mMaxRequestAge As Integer = 600000
    Private mMinPublishingInterval As Integer = 100
    Private mMaxPublishingInterval As Integer = 3600000
    Private mPublishingResolution As Integer = 50
    Private mMaxSubscriptionLifetime As Integer = 3600000
    Private mMaxMessageQueueSize As Integer = 10
    Private mMaxNotificationQueueSize As Integer = 100
    Private mMaxNotificationsPerPublish As Integer = 1000
    Private mMinMetadataSamplingInterval As Integer = 1000
    Private mMaxRegistrationInterval As Integer = 30000
    Private mMaxSubscriptionCount As Integer = 200



    ''' <summary>
    ''' Gets the base addresses used by the server. Each address is treated as a seperate Transport and Security configuration.
    ''' </summary>
    <XmlIgnore()>
    Public ReadOnly Property BaseAddresses As StringCollection
        Get
            Dim tmp As New StringCollection
            Dim url As String
            If mHttpEnable Then
                url = "http://localhost:" & mHttpPort.ToString & "/Contoso/DataRecorder"
                tmp.Add(url)
            End If

            If TcpEnable Then
                url = "opc.tcp://localhost:" & mTcpPort.ToString & "/Contoso/DataRecorder"
                tmp.Add(url)
            End If

            Return tmp
        End Get
    End Property

    ''' <summary>
    ''' Whether the server requires a session to be created before allowing any requests.
    ''' </summary>
    Public Property DiagnosticsEnabled As Boolean
        Get
            Return mDiagnosticsEnabled
        End Get
        Set(value As Boolean)
            mDiagnosticsEnabled = value
        End Set
    End Property

    ''' <summary>
    ''' The maximum number of sessions that can be open.
    ''' </summary>
    ''' <remarks>
    ''' When a session is closed the client has X seconds to reopen it before it is deleted.
    ''' </remarks>
    Public Property MaxSessionCount As Integer
        Get
            Return mMaxSessionCount
        End Get
        Set(value As Integer)
            mMaxSessionCount = value
        End Set
    End Property

    ''' <summary>
    ''' The minimum permitted timeout for a session.
    ''' </summary>
    Public Property MinSessionTimeout As Integer
        Get
            Return mMinSessionTimeout
        End Get
        Set(value As Integer)
            mMinSessionTimeout = value
        End Set
    End Property

    ''' <summary>
    ''' The maximum permitted timeout for a session.
    ''' </summary>
    Public Property MaxSessionTimeout As Integer
        Get
            Return mMaxSessionTimeout
        End Get
        Set(value As Integer)
            mMaxSessionTimeout = value
        End Set
    End Property

    ''' <summary>
    ''' The maximum number of continuation points for browse operations. 
    ''' </summary>
    ''' <value>
    ''' The max browse continuation points.
    ''' </value>
    Public Property MaxBrowseContinuationPoints As Integer
        Get
            Return mMaxBrowseContinuationPoints
        End Get
        Set(value As Integer)
            mMaxBrowseContinuationPoints = value
        End Set
    End Property

    ''' <summary>
    ''' The maximum number of continuation points for query operations.
    ''' </summary>
    ''' <value>
    ''' The maximum number of continuation points for query operations.
    ''' </value>
    Public Property MaxQueryContinuationPoints As Integer
        Get
            Return mMaxQueryContinuationPoints
        End Get
        Set(value As Integer)
            mMaxQueryContinuationPoints = value
        End Set
    End Property

    ''' <summary>
    ''' The maximum number of continuation points for history read operations.
    ''' </summary>
    ''' <value>
    ''' The maximum number of continuation points for history read operations.
    ''' </value>
    Public Property MaxHistoryContinuationPoints As Integer
        Get
            Return mMaxHistoryContinuationPoints
        End Get
        Set(value As Integer)
            mMaxHistoryContinuationPoints = value
        End Set
    End Property

    ''' <summary>
    ''' The maximum age of a publish request.
    ''' </summary>
    Public Property MaxRequestAge As Integer
        Get
            Return mMaxRequestAge
        End Get
        Set(value As Integer)
            mMaxRequestAge = value
        End Set
    End Property

    ''' <summary>
    ''' The minimum publishing interval.
    ''' </summary>
    Public Property MinPublishingInterval As Integer
        Get
            Return mMinPublishingInterval
        End Get
        Set(value As Integer)
            mMinPublishingInterval = value
        End Set
    End Property

    ''' <summary>
    ''' The maximum publishing interval that a client can request.
    ''' </summary>
    Public Property MaxPublishingInterval As Integer
        Get
            Return mMaxPublishingInterval
        End Get
        Set(value As Integer)
            mMaxPublishingInterval = value
        End Set
    End Property

    ''' <summary>
    ''' The minimum publishing timer resolution supported by the server.
    ''' </summary>
    Public Property PublishingResolution As Integer
        Get
            Return mPublishingResolution
        End Get
        Set(value As Integer)
            mPublishingResolution = value
        End Set
    End Property

    ''' <summary>
    ''' The maximum lifetime count accepted by the server.
    ''' </summary>
    ''' <remarks>
    ''' The maximum lifetime is calculated by multiplying the sampling interval (the actual rate used not the requested rate).
    ''' </remarks>
    Public Property MaxSubscriptionLifetime As Integer
        Get
            Return mMaxSubscriptionLifetime
        End Get
        Set(value As Integer)
            mMaxSubscriptionLifetime = value
        End Set
    End Property

    ''' <summary>
    ''' The maximum message queue size.
    ''' </summary>
    ''' <remarks>
    ''' When the limit is exceeded the oldest message is discarded.
    ''' </remarks>
    Public Property MaxMessageQueueSize As Integer
        Get
            Return mMaxMessageQueueSize
        End Get
        Set(value As Integer)
            mMaxMessageQueueSize = value
        End Set
    End Property

    ''' <summary>
    ''' The maximum number of notifications in a notification queue.
    ''' </summary>
    ''' <remarks>
    ''' When the number of notifications is exceeded the all notifications in the queue for a single monitored item are replaced with a 
    ''' single notification containing a status code of Bad_Overflow.
    ''' </remarks>
    Public Property MaxNotificationQueueSize As Integer
        Get
            Return mMaxNotificationQueueSize
        End Get
        Set(value As Integer)
            mMaxNotificationQueueSize = value
        End Set
    End Property

    ''' <summary>
    ''' The maximum number of notifications per publish request.
    ''' </summary>
    ''' <remarks>
    ''' Changes to this value take effect only when a session activates its subscriptions.
    ''' </remarks>
    Public Property MaxNotificationsPerPublish As Integer
        Get
            Return mMaxNotificationsPerPublish
        End Get
        Set(value As Integer)
            mMaxNotificationsPerPublish = value
        End Set
    End Property

    ''' <summary>
    ''' The minimum sampling interval for metadata updates.
    ''' </summary>
    Public Property MinMetadataSamplingInterval As Integer
        Get
            Return mMinMetadataSamplingInterval
        End Get
        Set(value As Integer)
            mMinMetadataSamplingInterval = value
        End Set
    End Property

    ''' <summary>
    ''' The maximum interval between registration attempts (in milliseconds).
    ''' </summary>
    ''' <value>
    ''' The maximum registration interval.
    ''' </value>
    Public Property MaxRegistrationInterval As Integer
        Get
            Return mMaxRegistrationInterval
        End Get
        Set(value As Integer)
            mMaxRegistrationInterval = value
        End Set
    End Property

    ''' <summary>
    ''' The maximum number of subscriptions in a server.
    ''' </summary>
    ''' <remarks>
    ''' Limit defining how many subscription (e.g. data-polling) persistent connections from OPC-Clients can be active simultaneously.
    ''' </remarks>
    Public Property MaxSubscriptionCount As Integer
        Get
            Return mMaxSubscriptionCount
        End Get
        Set(value As Integer)
            mMaxSubscriptionCount = value
        End Set
    End Property


    ''' <summary>
    ''' Port associato al web server
    ''' </summary>
    Public Property HttpPort As UShort
        Get
            Return mHttpPort
        End Get
        Set(value As UShort)
            mHttpPort = value
        End Set
    End Property

    ''' <summary>
    ''' Porta associato al server OPC-UA TCP
    ''' </summary>
    Public Property TcpPort As UShort
        Get
            Return mTcpPort
        End Get
        Set(value As UShort)
            mTcpPort = value
        End Set
    End Property

    ''' <summary>
    ''' Indica se il server Web deve essere abilitato
    ''' </summary>
    Public Property HttpEnable As Boolean
        Get
            Return mHttpEnable
        End Get
        Set(value As Boolean)
            mHttpEnable = value
        End Set
    End Property

    ''' <summary>
    ''' Indica se il server OPC TCP deve essere abilitato
    ''' </summary>
    Public Property TcpEnable As Boolean
        Get
            If mHttpEnable Then
                Return mTcpEnable
            Else
                Return True
            End If
        End Get
        Set(value As Boolean)
            mTcpEnable = value
        End Set
    End Property


    ''' <summary>
    ''' Url attivo per il reserveration string
    ''' </summary>
    Private mCurrentHttpReservation As String = "NO_CHECK"


    Private Function findReservation(endTest As String) As UrlReservation
        Dim coll As ReadOnlyCollection(Of UrlReservation) = UrlReservation.GetAll()

        For Each item As UrlReservation In coll
            If item.Url.Contains(endTest) Then
                Return item
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Update HttpApi reservation
    ''' </summary>
    Public Sub UpdateReservation(log As Marcom.McLog.Log)
        If Not UserUtils.IsAdministrator() Then Return

        DeleteReservation()

        Dim test As String = "/Contoso/DataRecorder/"
        If Not mHttpEnable Then Return

        Dim url As String = "http://+:" & mHttpPort.ToString & test
        Dim ur As New UrlReservation(url)
        Try
            ur.AddUser("Users")
        Catch ex As Exception
            log.WriteError("Server configuration: error adding Users to Url reservation.")
        End Try
        Try
            ur.AddUser("Administrators")
        Catch ex As Exception
            log.WriteError("Server configuration: error adding Administrators to Url reservation.")
        End Try

        If ur.Users.Count > 0 Then
            ur.Create()
            mCurrentHttpReservation = url
        End If
    End Sub

    ''' <summary>
    ''' Restituisce il reservation string per l'applicazione
    ''' </summary>
    Public Function GetReservation() As String
        If (mCurrentHttpReservation = "NO_CHECK") Then
            mCurrentHttpReservation = String.Empty
            Dim test As String = "/Contoso/DataRecorder/"

            Dim item As UrlReservation = findReservation(test)
            If item IsNot Nothing Then
                mCurrentHttpReservation = item.Url
            End If
        End If

        Return mCurrentHttpReservation
    End Function

    ''' <summary>
    ''' Rimuove il reservation string per l'applicazione
    ''' </summary>
    Public Sub DeleteReservation()
        'verifica se l'utente è Administrator
        If Not UserUtils.IsAdministrator() Then Return

        Dim test As String = "/Contoso/DataRecorder/"

        Dim item As UrlReservation = findReservation(test)
        If item IsNot Nothing Then
            item.Delete()
            mCurrentHttpReservation = String.Empty
        End If
    End Sub

    Public Function GetServerConfig() As Opc.Ua.ServerConfiguration
        Dim SingleServerConfig As New Opc.Ua.ServerConfiguration()
        With SingleServerConfig
            .BaseAddresses = Me.BaseAddresses
            .DiagnosticsEnabled = mDiagnosticsEnabled
            .MaxSessionCount = mMaxSessionCount
            .MinSessionTimeout = mMinSessionTimeout
            .MaxSessionTimeout = mMaxSessionTimeout
            .MaxBrowseContinuationPoints = mMaxBrowseContinuationPoints
            .MaxQueryContinuationPoints = mMaxQueryContinuationPoints
            .MaxHistoryContinuationPoints = mMaxHistoryContinuationPoints
            .MaxRequestAge = mMaxRequestAge
            .MinPublishingInterval = mMinPublishingInterval
            .MaxPublishingInterval = mMaxPublishingInterval
            .PublishingResolution = mPublishingResolution
            .MaxSubscriptionLifetime = mMaxSubscriptionLifetime
            .MaxMessageQueueSize = mMaxMessageQueueSize
            .MaxNotificationQueueSize = mMaxNotificationQueueSize
            .MaxNotificationsPerPublish = mMaxNotificationsPerPublish
            .MinMetadataSamplingInterval = mMinMetadataSamplingInterval
            .MaxRegistrationInterval = mMaxRegistrationInterval
            .MaxSubscriptionCount = mMaxSubscriptionCount
            .AvailableSamplingRates = New SamplingRateGroupCollection()
            With .AvailableSamplingRates
                .Add(New SamplingRateGroup(5, 5, 20))
                .Add(New SamplingRateGroup(100, 100, 4))
                .Add(New SamplingRateGroup(500, 250, 2))
                .Add(New SamplingRateGroup(1000, 500, 20))
            End With

            With .SecurityPolicies
                .Add(New ServerSecurityPolicy() With {
                    .SecurityMode = MessageSecurityMode.SignAndEncrypt,
                    .SecurityLevel = 3,
                    .SecurityPolicyUri = SecurityPolicies.Basic128Rsa15
                })

                .Add(New ServerSecurityPolicy() With {
                    .SecurityMode = MessageSecurityMode.Sign,
                    .SecurityLevel = 2,
                    .SecurityPolicyUri = SecurityPolicies.Basic256
                })

                .Add(New ServerSecurityPolicy() With {
                    .SecurityMode = MessageSecurityMode.None,
                    .SecurityLevel = 1,
                    .SecurityPolicyUri = SecurityPolicies.None
                })
            End With

            With .UserTokenPolicies
                .Add(New UserTokenPolicy() With {.TokenType = UserTokenType.Anonymous})
                .Add(New UserTokenPolicy() With {.TokenType = UserTokenType.UserName})
                .Add(New UserTokenPolicy() With {.TokenType = UserTokenType.Certificate})
            End With

        End With
        Return SingleServerConfig
    End Function

    Public Sub New()


    End Sub


    Public Function GetFirewallAccessPorts() As List(Of Integer)

        Return GetFirewallAccess(Marcom.Configurazione.App.Path)
    End Function

    Public Function SetFirewallAccessPorts() As List(Of Integer)
        If Not UserUtils.IsAdministrator() Then Return GetFirewallAccessPorts()

        RemoveFirewallAccess(GetFirewallAccessPorts)

        Dim ports As New List(Of Integer)
        If HttpEnable Then
            ports.Add(HttpPort)
        End If

        If TcpEnable Then
            ports.Add(TcpPort)
        End If

        If ports.Count > 0 Then
            SetFirewallAccess(Marcom.Configurazione.App.Path, ports)
        End If

        Return ports
    End Function

    Public Sub RemoveFirewallAccessPorts()
        RemoveFirewallAccess(GetFirewallAccessPorts)
    End Sub

End Class
End Namespace
