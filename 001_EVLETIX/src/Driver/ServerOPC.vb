Imports Opc.Ua
Imports Marcom.Extensions
Imports EVLETIX.OPCUA.Server
Imports Marcom.OPCUA
Imports Marcom.OPCUA.Configuration

Namespace Driver
''' <summary>
''' Hosts the OPC UA server and maps driver variables to server nodes: AddTag creates a node and
''' gives the variable a handle, and UpdateTag pushes values with a quality. The server calls back
''' into this class for client writes, unknown node ids and node removal. A one-second timer
''' publishes the open session count through the ClientConnected variable.
''' </summary>
Public Class ServerOPC
        Private mConfiguration As ApplicationConfiguration
        ''' <summary>
        ''' The server object exists from construction, but it is only started in Initialize with
        ''' the configuration built by LoadConfiguration.
        ''' </summary>
        Private mServer As New DratefenServer
        Private mLogger As Marcom.McLog.Log

        ''' <summary>
        ''' Declared WithEvents so that mTimer_Elapsed is attached as soon as initTags assigns a
        ''' timer.
        ''' </summary>
        Private WithEvents mTimer As Timers.Timer
        Private mVariableClientConnected As VarInternal
        ''' <summary>
        ''' Both maps are kept in step: AddTag adds to both and RemoveTag removes from both. Server
        ''' callbacks look items up by node, and getHandle checks the handle map to keep handles
        ''' unique.
        ''' </summary>
        Private mOPCItemsNode As New Dictionary(Of NodeState, IVariable)
        Private mOPCItemsID As New Dictionary(Of Integer, IVariable)

        ''' <summary>
        ''' Optional; when Nothing, unknown node ids are rejected and node removals are not
        ''' forwarded.
        ''' </summary>
        Private mOnAddDynamicItem As AddDynamicItemDelegate
        Private mOnRemoveDynamicItem As RemoveDynamicItemDelegate

        Public ReadOnly Property Server As DratefenServer
            Get
                Return mServer
            End Get
        End Property

        Public ReadOnly Property Configuration As ApplicationConfiguration
            Get
                Return mConfiguration
            End Get
        End Property

        ''' <summary>
        ''' True only after LoadConfiguration has read its saved file back without an exception.
        ''' </summary>
        Public ReadOnly Property IsConfigurationOK As Boolean
            Get
                Return mConfiguration IsNot Nothing
            End Get
        End Property

        Public ReadOnly Property VariableClientConnected As VarInternal
            Get
                Return mVariableClientConnected
            End Get
        End Property

        Public ReadOnly Property Logger As Marcom.McLog.Log
            Get
                Return mLogger
            End Get
        End Property

        Public ReadOnly Property ClientConnections As Integer
            Get
                ' Reads the published ClientConnected value rather than asking the server. It
                ' gives 0 while the server is stopped or before initTags has created the variable.
                If Not mServer.IsRunning Then Return 0
                If mVariableClientConnected IsNot Nothing Then
                    Return CInt(mVariableClientConnected.Value)
                Else
                    Return 0
                End If
            End Get
        End Property


        ''' <summary>
        ''' Builds the configuration in code, saves it to modMainDR.FileConfigUA and loads it back,
        ''' keeping only the loaded object. If loading fails, the error is logged and mConfiguration
        ''' stays Nothing.
        ''' </summary>
        Public Sub LoadConfiguration(logger As Marcom.McLog.Log, setting As SettingsUA)
            ' Cleared first so that a failed reload cannot leave an earlier configuration in
            ' place.
            mConfiguration = Nothing

            Dim appConfig As New ApplicationConfiguration

            With appConfig
                .ApplicationType = ApplicationType.Server
                .ApplicationName = "Contoso Z-NET4 Data Recorder"
                .ApplicationUri = String.Empty
                .ProductUri = "http://www.contoso.example/DataRecorder"

                ' Only the transport quotas and server settings come from the caller; every other
                ' setting is fixed here.
                .TransportQuotas = setting.TransportQuotas
                .ServerConfiguration = setting.ServerConfiguration.GetServerConfig

                .SecurityConfiguration = New SecurityConfiguration
                With .SecurityConfiguration

                    .ApplicationCertificate = New CertificateIdentifier()
                    With .ApplicationCertificate
                        .StoreType = CertificateStoreType.Directory
                        ' FormatWith fills the {0} placeholder; the %CommonApplicationData% token
                        ' is left as is in the path string.
                        .StorePath = "%CommonApplicationData%\{0}\CertificateStores\PrivateKeys".FormatWith("Contoso")
                        ' The certificate subject is the application name set above, so changing
                        ' the name changes the certificate looked for.
                        .SubjectName = appConfig.ApplicationName
                    End With

                    With .TrustedIssuerCertificates
                        .StoreType = CertificateStoreType.Directory
                        .StorePath = "%CommonApplicationData%\{0}\CertificateStores\CertificateAuthorities".FormatWith("Contoso")
                    End With

                    With .TrustedPeerCertificates
                        .StoreType = CertificateStoreType.Directory
                        .StorePath = "%CommonApplicationData%\{0}\CertificateStores\TrustList".FormatWith("Contoso")
                    End With

                    .RejectedCertificateStore = New CertificateStoreIdentifier()
                    With .RejectedCertificateStore
                        .StoreType = CertificateStoreType.Directory
                        .StorePath = "%CommonApplicationData%\{0}\CertificateStores\RejectedCertificates".FormatWith("Contoso")
                    End With

                End With

                .TraceConfiguration = New TraceConfiguration
                With .TraceConfiguration
                    .OutputFilePath = modMainDR.FileLogUA
                    ' Each load discards the previous trace file.
                    .DeleteOnLoad = True
                    .TraceMasks = -1
                End With

                ' The save must happen before the Load below, which reads the same file. An
                ' exception from saving is not caught here and reaches the caller.
                .SaveToFile(modMainDR.FileConfigUA)

            End With

            Dim tmpConfig As ApplicationConfiguration = Nothing
            Try
                tmpConfig = ApplicationConfiguration.Load(New IO.FileInfo(modMainDR.FileConfigUA), ApplicationType.Server, Nothing, True)
            Catch ex As Exception
                logger.WriteError("Could not load configuration file: " & ex.Message)
            End Try
            mConfiguration = tmpConfig

        End Sub


        Public Sub Initialize(logger As Marcom.McLog.Log)
            Initialize(logger, Nothing, Nothing)
        End Sub

        ''' <summary>
        ''' LoadConfiguration must have succeeded first, because mConfiguration is dereferenced
        ''' without a check. Certificate and start errors are only logged, and initTags runs in
        ''' every case.
        ''' </summary>
        Public Sub Initialize(logger As Marcom.McLog.Log, onAddDynamicItem As AddDynamicItemDelegate, onRemoveDynamicItem As RemoveDynamicItemDelegate)
            mOnAddDynamicItem = onAddDynamicItem
            mOnRemoveDynamicItem = onRemoveDynamicItem
            mLogger = logger
            ' Assigns a shared logger, so the most recent Initialize decides where the library
            ' logs.
            Marcom.OPCUA.Utility.Logger.Log = logger

            Try
                ' A certificate failure is logged with a hint about administrator rights, and
                ' startup continues.
                ApplicationInstance.CheckApplicationInstanceCertificate(mConfiguration, False, 0)
            Catch ex As Exception
                mLogger.WriteError(ex.Message & vbNewLine & "Try to start the application as 'Administrator' to install the certificate.")
            End Try

            If mConfiguration.SecurityConfiguration IsNot Nothing AndAlso mConfiguration.SecurityConfiguration.AutoAcceptUntrustedCertificates Then
                ' The validation handler is attached only when the security configuration enables
                ' auto-accepting untrusted certificates.
                AddHandler mConfiguration.CertificateValidator.CertificateValidation, New CertificateValidationEventHandler(AddressOf ApplicationInstance.certificateValidator_CertificateValidation)
            End If

            ' Avvio del server OPC-UA
            Try
                mServer.Start(mConfiguration)
            Catch ex As Exception
                mLogger.WriteError(ex.Message)
            End Try


            initTags()
        End Sub

        ''' <summary>
        ''' genera l'handle univoco da associare all'OPCItem
        ''' </summary>
        Private Function getHandle() As Integer
            ' The Static local keeps its value between calls, so handles start at 1 and never
            ' drop. With handles 1 to 3 in use, the next call returns 4. A freed handle 2 is not
            ' reused because the counter only moves forward. Since handles are positive, Handle 0
            ' can mean "not registered".
            Static s_tagHandle As Integer = 0

            s_tagHandle += 1
            While mOPCItemsID.ContainsKey(s_tagHandle)
                s_tagHandle += 1
            End While

            Return s_tagHandle
        End Function

        Public Sub AddTag(ByVal item As EVLETIX.Driver.IVariable, quality As Quality)

            With item
                ' Registration needs a non-empty ItemID, Handle 0 and an existing node manager;
                ' otherwise nothing happens and no error is raised.
                If Not String.IsNullOrEmpty(.ItemID) Then
                    If .Handle = 0 AndAlso mServer.DratefenNodeManager IsNot Nothing Then

                        'crea il tag e aggiungilo al Node Manager
                        Dim access As Marcom.OPCUA.AccessRights = AccessRights.Read Or AccessRights.Write
                        ' Read and write by default, reduced to read-only for items that are not
                        ' writable.
                        If Not .IsWritable Then
                            access = AccessRights.Read
                        End If

                        Dim tmp As NodeState
                        ' The node's data type comes from the item's current Value, so Value must
                        ' already hold the intended type, for example an Integer 0 gives an Int32
                        ' node.
                        tmp = mServer.DratefenNodeManager.AddVariable(.ItemID, TypeInfo.GetBuiltInType(TypeInfo.GetDataTypeId(.Value)), QualityToStatusCode(quality), Date.UtcNow, access)

                        If tmp IsNot Nothing Then
                            ' The handle is assigned only once the node exists; both maps are then
                            ' filled and the initial value is published with the given quality.
                            item.Handle = getHandle()
                            mOPCItemsNode.Add(tmp, item)
                            mOPCItemsID.Add(item.Handle, item)
                            UpdateTag(item, quality)
                        Else
                            ' Leaving Handle at 0 lets a later AddTag call try again.
                            item.Handle = 0
                        End If
                    End If
                End If
            End With
        End Sub


        Public Sub RemoveTag(ByVal item As EVLETIX.Driver.IVariable, quality As Quality)

            With item
                ' Only registered items are removed. Handle is reset to 0 so the item can be added
                ' again.
                If .Handle > 0 Then
                    ' The node is found by ItemID because the node map is keyed by the node
                    ' object.
                    Dim tmp = mServer.DratefenNodeManager.Find(.ItemID)

                    If tmp IsNot Nothing Then
                        mOPCItemsNode.Remove(tmp)
                    End If

                    mOPCItemsID.Remove(.Handle)
                    mServer.DratefenNodeManager.RemoveTag(.ItemID)
                    .Handle = 0
                End If
            End With
        End Sub

        Public Sub UpdateTag(ByVal item As EVLETIX.Driver.IVariable, quality As Quality)
            ' Stamps the value with the current UTC time.
            UpdateTagWithTimeStamp(item, quality, Date.UtcNow)
        End Sub

        Public Sub UpdateTagWithTimeStamp(ByVal item As EVLETIX.Driver.IVariable, quality As Quality, timestamp As Date)
            With item
                ' The value is pushed by ItemID with no handle check, so it relies on AddTag
                ' having created the node.
                mServer.DratefenNodeManager.UpdateTag(.ItemID, .Value, QualityToStatusCode(quality), timestamp)

            End With
        End Sub

        ''' <summary>
        ''' Conversion Quality to OPCUA
        ''' </summary>
        Public Shared Function QualityToStatusCode(ByVal quality As Quality) As Opc.Ua.StatusCode
            Dim s As Opc.Ua.StatusCode

            ' Driver failure kinds map to the matching Bad codes. LastKnownValue and Uncertain map
            ' to Uncertain codes, and Good maps to Good.
            Select Case quality
                Case EVLETIX.Driver.Quality.Bad
                    s = New Opc.Ua.StatusCode(StatusCodes.Bad)
                Case EVLETIX.Driver.Quality.CommFailure
                    s = New Opc.Ua.StatusCode(StatusCodes.BadCommunicationError)
                Case EVLETIX.Driver.Quality.ConfigurationError
                    s = New Opc.Ua.StatusCode(StatusCodes.BadConfigurationError)
                Case EVLETIX.Driver.Quality.DeviceFailure
                    s = New Opc.Ua.StatusCode(StatusCodes.BadDeviceFailure)
                Case EVLETIX.Driver.Quality.NotConnected
                    s = New Opc.Ua.StatusCode(StatusCodes.BadNotConnected)
                Case EVLETIX.Driver.Quality.OutOfService
                    s = New Opc.Ua.StatusCode(StatusCodes.BadOutOfService)
                Case EVLETIX.Driver.Quality.SensorFailure
                    s = New Opc.Ua.StatusCode(StatusCodes.BadSensorFailure)

                Case EVLETIX.Driver.Quality.LastKnownValue
                    s = New Opc.Ua.StatusCode(StatusCodes.UncertainLastUsableValue)
                Case EVLETIX.Driver.Quality.Uncertain
                    s = New Opc.Ua.StatusCode(StatusCodes.Uncertain)
                Case EVLETIX.Driver.Quality.Good
                    s = New Opc.Ua.StatusCode(StatusCodes.Good)
            End Select

            Return s
        End Function

#Region "InitTag"

        Private Sub initTags()
            mVariableClientConnected = New VarInternal("ClientConnected", String.Empty, False, 0, Nothing, True)
            ' Registered like any other tag, so it receives a handle and is published with Good
            ' quality.
            AddTag(mVariableClientConnected, EVLETIX.Driver.Quality.Good)

            If mServer.DratefenNodeManager IsNot Nothing Then
                ' Callbacks and the session timer are set up only when a node manager exists;
                ' without one, ClientConnected is never updated.
                mServer.DratefenNodeManager.OnWriteVariable = New NodeValueEventHandler(AddressOf OnWriteVariable)
                mServer.DratefenNodeManager.OnUnknownNodeId = New UnknownNodeIdDelegate(AddressOf OnUnknownNodeId)
                mServer.DratefenNodeManager.OnRemoveNode = New RemoveNodeDelegate(AddressOf OnRemoveNode)

                ' The interval is 1000 ms, and a System.Timers.Timer raises Elapsed on a
                ' thread-pool thread.
                mTimer = New Timers.Timer(1000)
                mTimer.Start()
            End If

        End Sub

        Private Sub mTimer_Elapsed(sender As Object, e As System.Timers.ElapsedEventArgs) Handles mTimer.Elapsed
            Dim count As Integer

            count = mServer.CurrentInstance.SessionManager.GetSessions().Count
            ' The value is written only when the count changes, so an unchanged count does not
            ' produce an update every second.
            If count <> CInt(mVariableClientConnected.Value) Then
                mVariableClientConnected.Value = count
            End If
        End Sub

        ''' <summary>
        ''' Only variables flagged Dynamic are passed on. Dictionary.Item throws for a node not in
        ''' the map; that exception is caught and logged here.
        ''' </summary>
        Private Sub OnRemoveNode(node As NodeState)
            If mOnRemoveDynamicItem IsNot Nothing Then
                Try
                    Dim tmp As Driver.IVariable = mOPCItemsNode.Item(node)

                    If tmp IsNot Nothing AndAlso tmp.Dynamic Then
                        mOnRemoveDynamicItem.Invoke(tmp)
                    End If
                Catch ex As Exception
                    mLogger.WriteError("Could not remove dynamic item: " & ex.Message)
                End Try
            End If
        End Sub

        ''' <summary>
        ''' Returns True when the add callback produced a non-Nothing result for the id. Only
        ''' namespace index 1 is handled, and the identifier is passed as text, so numeric id 42
        ''' becomes "42".
        ''' </summary>
        Private Function OnUnknownNodeId(nodeID As NodeId) As Boolean
            If mOnAddDynamicItem Is Nothing Then Return False

            'assumo solo ID numerici
            If nodeID.NamespaceIndex = 1 Then
                Return mOnAddDynamicItem.Invoke(nodeID.Identifier.ToString) IsNot Nothing
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Handles client writes: it checks the type, merges any index range into the current
        ''' array, logs the write and forwards it to the variable's WriteValue.
        ''' </summary>
        Private Function OnWriteVariable(ByVal context As Opc.Ua.ISystemContext, ByVal node As Opc.Ua.NodeState, ByVal indexRange As Opc.Ua.NumericRange, ByVal dataEncoding As Opc.Ua.QualifiedName, ByRef value As Object, ByRef statusCode As Opc.Ua.StatusCode, ByRef timestamp As Date) As Opc.Ua.ServiceResult
            Dim item As Opc.Ua.BaseVariableState = TryCast(node, Opc.Ua.BaseVariableState)
            ' A value that does not match the node's data type and rank is rejected with
            ' BadTypeMismatch before anything is logged or written.
            Dim valueTypeInfo As TypeInfo = TypeInfo.IsInstanceOfDataType(value, item.DataType, item.ValueRank, context.NamespaceUris, context.TypeTable)

            Dim message As String = "Write OPC Item <<"
            If valueTypeInfo Is Nothing OrElse valueTypeInfo Is TypeInfo.Unknown Then
                Return StatusCodes.BadTypeMismatch
            End If

            ' Applies only to non-negative value ranks, which are array nodes. A range such as
            ' element 2 is merged into the current array, so the whole array is what gets passed
            ' on.
            If item.ValueRank >= 0 Then
                'se valori ha un value rank deve fare il test per indexRange
                If indexRange <> NumericRange.Empty Then
                    Dim arrayValue As Object = item.Value

                    Dim status As ServiceResult = indexRange.UpdateRange(arrayValue, value)

                    If ServiceResult.IsBad(status) Then
                        Return status
                    End If

                    value = arrayValue
                End If
            End If

            ' Every node that can be written is expected to be in mOPCItemsNode through AddTag.
            Dim tmVariable As Driver.IVariable = mOPCItemsNode.Item(node)
            message &= tmVariable.ItemID & ">>: " & Marcom.Utils.Converter.AllToString(value)

            mLogger.WriteTrace(message)

            ' Only the variable's WriteValue result decides between Good and Bad.
            Dim outFlag As Boolean = tmVariable.WriteValue(value)
            If outFlag Then
                Return ServiceResult.Good
            End If


            Return StatusCodes.Bad
        End Function


#End Region


    End Class

End Namespace
