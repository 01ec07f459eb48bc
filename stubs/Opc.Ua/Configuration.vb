' Stand-in for the OPC Foundation UA SDK (Opc.Ua): the application configuration, saved to and
' loaded from an XML file; certificates and transports are only described, never opened.
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization

Namespace Opc.Ua

    Public Enum ApplicationType
        Server = 0
        Client = 1
        ClientAndServer = 2
        DiscoveryServer = 3
    End Enum

    Public Class ApplicationConfiguration
        Public Property ApplicationName As String
        Public Property ApplicationUri As String
        Public Property ProductUri As String
        Public Property ApplicationType As ApplicationType
        Public Property SecurityConfiguration As SecurityConfiguration
        Public Property TransportQuotas As TransportQuotas
        Public Property ServerConfiguration As ServerConfiguration
        Public Property TraceConfiguration As TraceConfiguration
        ''' <summary>Application-defined sections, each an XML element named after its type.</summary>
        Public Property Extensions As New List(Of XmlElement)

        <XmlIgnore>
        Public ReadOnly Property CertificateValidator As New CertificateValidator

        Public Sub SaveToFile(filePath As String)
            Dim dir As String = Path.GetDirectoryName(Path.GetFullPath(filePath))
            If Not Directory.Exists(dir) Then Directory.CreateDirectory(dir)
            Using w As New StreamWriter(filePath, False, Text.Encoding.UTF8)
                ' Writes with XmlSerializer, unlike the SDK, which uses a DataContractSerializer,
                ' so the file layout differs from one the SDK writes, and Load here expects this
                ' layout.
                Call New XmlSerializer(GetType(ApplicationConfiguration)).Serialize(w, Me)
            End Using
        End Sub

        ''' <summary>
        ''' Loads a configuration saved by SaveToFile. It must be of the application type given; an
        ''' empty ApplicationUri becomes "urn:host:ApplicationName"; with applyTraceSettings an old
        ''' trace file is deleted when the trace configuration asks for it.
        ''' </summary>
        Public Shared Function Load(file As FileInfo, applicationType As ApplicationType, systemType As Type, applyTraceSettings As Boolean) As ApplicationConfiguration
            If Not file.Exists Then Throw New FileNotFoundException("Configuration file does not exist: " & file.FullName, file.FullName)
            Dim cfg As ApplicationConfiguration
            Using r As New StreamReader(file.FullName)
                cfg = DirectCast(New XmlSerializer(If(systemType, GetType(ApplicationConfiguration))).Deserialize(r), ApplicationConfiguration)
            End Using
            If cfg.ApplicationType <> applicationType AndAlso cfg.ApplicationType <> ApplicationType.ClientAndServer Then
                Throw New InvalidDataException("Configuration file is for a " & cfg.ApplicationType.ToString & ", not a " & applicationType.ToString & ".")
            End If
            If String.IsNullOrEmpty(cfg.ApplicationUri) Then cfg.ApplicationUri = "urn:" & Environment.MachineName & ":" & cfg.ApplicationName
            If applyTraceSettings AndAlso cfg.TraceConfiguration IsNot Nothing AndAlso cfg.TraceConfiguration.DeleteOnLoad AndAlso
               Not String.IsNullOrEmpty(cfg.TraceConfiguration.OutputFilePath) AndAlso IO.File.Exists(cfg.TraceConfiguration.OutputFilePath) Then
                IO.File.Delete(cfg.TraceConfiguration.OutputFilePath)
            End If
            Return cfg
        End Function

        ''' <summary>The extension section of type T, Nothing when there is none.</summary>
        Public Function ParseExtension(Of T)() As T
            ' Picks the first element whose local name equals the type's name, with its namespace
            ' ignored, and reads it with XmlSerializer; the SDK matches the data-contract
            ' qualified name instead.
            For Each e As XmlElement In Extensions
                If e.LocalName = GetType(T).Name Then
                    Using r As New XmlNodeReader(e)
                        Return DirectCast(New XmlSerializer(GetType(T)).Deserialize(r), T)
                    End Using
                End If
            Next
            Return Nothing
        End Function
    End Class

    Public Class TransportQuotas
        Public Property OperationTimeout As Integer
        Public Property MaxStringLength As Integer
        Public Property MaxByteStringLength As Integer
        Public Property MaxArrayLength As Integer
        Public Property MaxMessageSize As Integer
        Public Property MaxBufferSize As Integer
        Public Property ChannelLifetime As Integer
        Public Property SecurityTokenLifetime As Integer
    End Class

    Public Class TraceConfiguration
        Public Property OutputFilePath As String
        Public Property DeleteOnLoad As Boolean
        Public Property TraceMasks As Integer
    End Class

    Public NotInheritable Class CertificateStoreType
        ''' <summary>
        ''' Only the directory store type is defined in this stub; the SDK also names an X509Store
        ''' type for the Windows certificate store.
        ''' </summary>
        Public Const Directory As String = "Directory"

        Private Sub New()
        End Sub
    End Class

    Public Class CertificateStoreIdentifier
        Public Property StoreType As String
        Public Property StorePath As String
    End Class

    Public Class CertificateTrustList
        Inherits CertificateStoreIdentifier
    End Class

    Public Class CertificateIdentifier
        Inherits CertificateStoreIdentifier

        Public Property SubjectName As String
    End Class

    Public Class SecurityConfiguration
        Public Property ApplicationCertificate As CertificateIdentifier
        Public Property TrustedIssuerCertificates As New CertificateTrustList
        Public Property TrustedPeerCertificates As New CertificateTrustList
        Public Property RejectedCertificateStore As CertificateStoreIdentifier
        Public Property AutoAcceptUntrustedCertificates As Boolean
    End Class

    Public Class CertificateValidationEventArgs
        Inherits EventArgs

        ''' <summary>Set by a handler to accept a certificate that is not trusted.</summary>
        Public Property Accept As Boolean
    End Class

    Public Delegate Sub CertificateValidationEventHandler(sender As CertificateValidator, e As CertificateValidationEventArgs)

    ''' <summary>Checks the certificates of peers; with no network stack no peer ever offers one.</summary>
    Public Class CertificateValidator
        ''' <summary>
        ''' Nothing raises this event in this stub, unlike the SDK, where the validator raises it
        ''' for a certificate that fails validation so that a handler may accept it.
        ''' </summary>
        Public Event CertificateValidation As CertificateValidationEventHandler
    End Class

    Public Class StringCollection
        Inherits List(Of String)
    End Class

    Public Class SamplingRateGroup
        Public Property Start As Integer
        Public Property Increment As Integer
        Public Property Count As Integer

        Public Sub New()
        End Sub

        Public Sub New(start As Integer, increment As Integer, count As Integer)
            Me.Start = start
            Me.Increment = increment
            Me.Count = count
        End Sub
    End Class

    Public Class SamplingRateGroupCollection
        Inherits List(Of SamplingRateGroup)
    End Class

    Public Enum MessageSecurityMode
        Invalid = 0
        None = 1
        Sign = 2
        SignAndEncrypt = 3
    End Enum

    Public NotInheritable Class SecurityPolicies
        Public Const None As String = "http://opcfoundation.org/UA/SecurityPolicy#None"
        Public Const Basic128Rsa15 As String = "http://opcfoundation.org/UA/SecurityPolicy#Basic128Rsa15"
        Public Const Basic256 As String = "http://opcfoundation.org/UA/SecurityPolicy#Basic256"

        Private Sub New()
        End Sub
    End Class

    Public Class ServerSecurityPolicy
        Public Property SecurityMode As MessageSecurityMode
        Public Property SecurityLevel As Byte
        Public Property SecurityPolicyUri As String
    End Class

    Public Enum UserTokenType
        Anonymous = 0
        UserName = 1
        Certificate = 2
        IssuedToken = 3
    End Enum

    Public Class UserTokenPolicy
        Public Property TokenType As UserTokenType
    End Class

    Public Class ServerConfiguration
        Public Property BaseAddresses As New StringCollection
        Public Property DiagnosticsEnabled As Boolean
        Public Property MaxSessionCount As Integer
        Public Property MinSessionTimeout As Integer
        Public Property MaxSessionTimeout As Integer
        Public Property MaxBrowseContinuationPoints As Integer
        Public Property MaxQueryContinuationPoints As Integer
        Public Property MaxHistoryContinuationPoints As Integer
        Public Property MaxRequestAge As Integer
        Public Property MinPublishingInterval As Integer
        Public Property MaxPublishingInterval As Integer
        Public Property PublishingResolution As Integer
        Public Property MaxSubscriptionLifetime As Integer
        Public Property MaxMessageQueueSize As Integer
        Public Property MaxNotificationQueueSize As Integer
        Public Property MaxNotificationsPerPublish As Integer
        Public Property MinMetadataSamplingInterval As Integer
        Public Property MaxRegistrationInterval As Integer
        Public Property MaxSubscriptionCount As Integer
        Public Property AvailableSamplingRates As New SamplingRateGroupCollection
        Public Property SecurityPolicies As New List(Of ServerSecurityPolicy)
        Public Property UserTokenPolicies As New List(Of UserTokenPolicy)
    End Class

    Public NotInheritable Class Utils
        Private Sub New()
        End Sub

        ''' <summary>
        ''' These version helpers read the entry program's assembly, or this one if there is none,
        ''' unlike the SDK, whose helpers describe the SDK's own assembly.
        ''' </summary>
        Private Shared Function programma() As Reflection.Assembly
            Return If(Reflection.Assembly.GetEntryAssembly(), GetType(Utils).Assembly)
        End Function

        ''' <summary>The program's informational version (else its assembly version).</summary>
        Public Shared Function GetAssemblySoftwareVersion() As String
            Dim a = programma()
            Dim info = DirectCast(Attribute.GetCustomAttribute(a, GetType(Reflection.AssemblyInformationalVersionAttribute)), Reflection.AssemblyInformationalVersionAttribute)
            Return If(info IsNot Nothing, info.InformationalVersion, a.GetName().Version.ToString())
        End Function

        ''' <summary>The build part of the program's assembly version.</summary>
        Public Shared Function GetAssemblyBuildNumber() As String
            Return programma().GetName().Version.Build.ToString()
        End Function

        ''' <summary>When the program's file was written (UTC).</summary>
        Public Shared Function GetAssemblyTimestamp() As Date
            Return IO.File.GetLastWriteTimeUtc(programma().Location)
        End Function
    End Class

End Namespace

Namespace Opc.Ua.Server

    ''' <summary>The fixed properties a server shows (its build information).</summary>
    Public Class ServerProperties
        Public Property ManufacturerName As String
        Public Property ProductName As String
        Public Property ProductUri As String
        Public Property SoftwareVersion As String
        Public Property BuildNumber As String
        Public Property BuildDate As Date
    End Class

End Namespace

Namespace Opc.Ua.Test

    ''' <summary>Random values of the built-in types, for test servers.</summary>
    Public Class DataGenerator
        Private ReadOnly mRandom As Random

        Public Sub New(random As Random)
            mRandom = If(random, New Random())
        End Sub

        ''' <summary>Percentage of values that are a boundary (the type's minimum or maximum).</summary>
        Public Property BoundaryValueFrequency As Integer

        ''' <summary>A random value of the data type; an array of arrayDimensions(0) elements for a value rank of 0 or more.</summary>
        Public Function GetRandom(expectedType As NodeId, valueRank As Integer, arrayDimensions As UInteger(), typeTree As ITypeTable) As Object
            ' typeTree is ignored in this stub; the SDK generator uses it to find the built-in
            ' type behind a subtype.
            Dim bt As BuiltInType = TypeInfo.GetBuiltInType(expectedType)
            If valueRank < 0 Then Return scalare(bt)
            Dim t As Type = TypeInfo.ClrType(bt)
            If t Is Nothing Then Return Nothing
            ' Only one-dimensional arrays are made here, sized by the first dimension or at random
            ' from 1 to 10; the SDK builds multi-dimensional values for a value rank above 1.
            Dim n As Integer = If(arrayDimensions IsNot Nothing AndAlso arrayDimensions.Length > 0, CInt(arrayDimensions(0)), mRandom.Next(1, 11))
            Dim a As Array = Array.CreateInstance(t, n)
            For i As Integer = 0 To n - 1
                a.SetValue(scalare(bt), i)
            Next
            Return a
        End Function

        Private Function scalare(bt As BuiltInType) As Object
            Dim limite As Boolean = BoundaryValueFrequency > 0 AndAlso mRandom.Next(100) < BoundaryValueFrequency
            Dim t As Type = TypeInfo.ClrType(bt)
            If limite AndAlso t IsNot Nothing AndAlso t.IsPrimitive AndAlso t IsNot GetType(Boolean) Then
                Return t.GetField(If(mRandom.Next(2) = 0, "MinValue", "MaxValue")).GetValue(Nothing)
            End If
            Dim b(7) As Byte
            mRandom.NextBytes(b)
            Select Case bt
                Case BuiltInType.Boolean : Return mRandom.Next(2) = 1
                Case BuiltInType.SByte : Return CSByte(b(0) - 128)
                Case BuiltInType.Byte : Return b(0)
                Case BuiltInType.Int16 : Return BitConverter.ToInt16(b, 0)
                Case BuiltInType.UInt16 : Return BitConverter.ToUInt16(b, 0)
                Case BuiltInType.Int32 : Return BitConverter.ToInt32(b, 0)
                Case BuiltInType.UInt32 : Return BitConverter.ToUInt32(b, 0)
                Case BuiltInType.Int64 : Return BitConverter.ToInt64(b, 0)
                Case BuiltInType.UInt64 : Return BitConverter.ToUInt64(b, 0)
                Case BuiltInType.Float : Return CSng((mRandom.NextDouble() - 0.5) * 2000)
                Case BuiltInType.Double : Return (mRandom.NextDouble() - 0.5) * 2000
                Case BuiltInType.String : Return "Text" & mRandom.Next(1000).ToString()
                Case BuiltInType.DateTime : Return New Date(2000, 1, 1, 0, 0, 0, DateTimeKind.Utc).AddSeconds(mRandom.Next())
                Case BuiltInType.Guid : Return Guid.NewGuid()
                Case BuiltInType.ByteString : Return b
                Case BuiltInType.XmlElement
                    Dim d As New XmlDocument()
                    Dim e As XmlElement = d.CreateElement("Value")
                    e.InnerText = mRandom.Next().ToString()
                    Return e
                ' Other built-in types, such as NodeId or LocalizedText, give Nothing in this
                ' stub, whereas the SDK generator makes values for them.
                Case Else : Return Nothing
            End Select
        End Function
    End Class

End Namespace
