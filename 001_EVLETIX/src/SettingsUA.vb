' OPC UA settings stored through UserSettingsBase. Both properties build default objects lazily in
' their getters when the backing field is Nothing, so a fresh instance, or a file lacking them,
' still yields usable quotas and ports. The two Restore overloads hide the base ones and return
' the typed class. RestoreOrEmpty falls back to a new instance when the file is missing or cannot
' be restored.
Imports Landador.Configurazione
Imports System.Xml.Serialization
Imports System.IO
Imports System.Reflection
Imports Opc.Ua

''' <summary>
''' Settings per OPC UA
''' </summary>
<Obfuscation(Exclude:=True)>
Public Class SettingsUA
    Inherits UserSettingsBase

    Private mTransportQuotas As TransportQuotas
    Public Property TransportQuotas() As TransportQuotas
        Get
            ' Defaults are in milliseconds and sizes. OperationTimeout 600000 is 10 minutes,
            ' ChannelLifetime 300000 is 5 minutes and SecurityTokenLifetime 3600000 is one hour.
            ' MaxMessageSize 4194304 is 4 Mi and the string limits of 1048576 are 1 Mi.
            If mTransportQuotas Is Nothing Then
                mTransportQuotas = New TransportQuotas
                With mTransportQuotas
                    .OperationTimeout = 600000
                    .MaxStringLength = 1048576
                    .MaxByteStringLength = 1048576
                    .MaxArrayLength = 65535
                    .MaxMessageSize = 4194304
                    .MaxBufferSize = 65535
                    .ChannelLifetime = 300000
                    .SecurityTokenLifetime = 3600000
                End With
            End If
            Return mTransportQuotas
        End Get
        Set(value As TransportQuotas)
            mTransportQuotas = value
        End Set
    End Property

    Private mServerConfiguration As EVLETIX.Driver.ServerConfiguration
    Public Property ServerConfiguration As Driver.ServerConfiguration
        Get
            ' A new configuration starts on ports 40001 and 40002, the same as HttpDefaultPort
            ' and TcpDefaultPort; ports restored from file or set by the user are kept.
            If mServerConfiguration Is Nothing Then
                mServerConfiguration = New Driver.ServerConfiguration
                mServerConfiguration.HttpPort = 40001
                mServerConfiguration.TcpPort = 40002
            End If
            Return mServerConfiguration
        End Get
        Set(value As Driver.ServerConfiguration)
            mServerConfiguration = value
        End Set
    End Property


    Public Shadows Shared Function Restore(ByVal file As String) As SettingsUA
        Return UserSettingsBase.Restore(Of SettingsUA)(file)
    End Function

    Public Shadows Shared Function Restore() As SettingsUA
        Return UserSettingsBase.Restore(Of SettingsUA)
    End Function

    Public Shared Function RestoreOrEmpty(ByVal file As String) As SettingsUA
        If System.IO.File.Exists(file) Then
            Try
                Return UserSettingsBase.Restore(Of SettingsUA)(file)
            Catch ex As Exception
                Return New SettingsUA
            End Try
        Else
            Return New SettingsUA
        End If

    End Function

    Public Sub New()
    End Sub

    Public Sub New(ByVal file As String)
        MyBase.New(file)
    End Sub

End Class
