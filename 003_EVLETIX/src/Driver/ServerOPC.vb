' Wraps the native WtOPCSvr library as an OPC server. Initialize clamps the update rate, sets the
' vendor string, uses the application GUID as the class ID, hooks the managed callbacks, starts a
' one-second poll of the client count and then reports the server as running. AddTag and RemoveTag
' create or drop native tags and keep two maps, one from handle to variable and one from item ID
' to variable. The callbacks use these maps to find the IVariable behind a native handle or name.
' Client writes, requests for unknown items and item removals are routed to the variable's
' WriteValue, to the dynamic add/remove hooks, or to the Disconnect event. Initialize has to run
' first, because it sets the logger and callbacks the other members rely on.
Imports System.Runtime.InteropServices
Imports System.Timers
Imports Landador
Imports Landador.McLog
Imports Landador.Utils
Imports Landador.Extensions
Imports EVLETIX.OPC

Namespace Driver

''' <summary>
''' OPC Server
''' </summary>
Public Class ServerOPC
    ''' <summary>
    ''' Bounds applied by both Initialize and the ServerRate setter. A rate outside 10..10000 is
    ''' clamped rather than rejected, so 5 becomes 10.
    ''' </summary>
    Public Const ServerRateMin As Integer = 10
    Public Const ServerRateMax As Integer = 10000
    ''' <summary>
    ''' Default rate until Initialize or the setter replaces it.
    ''' </summary>
    Private mServerRate As Integer = 500

    ''' <summary>
    ''' Internal variable that mirrors the native client connection count and is refreshed by the
    ''' timer.
    ''' </summary>
    Private mVariableClientConnected As VarInternal
    Private WithEvents mTimer As System.Timers.Timer
    ''' <summary>
    ''' Keyed by native tag handle and read by the write and removal callbacks. Every access is
    ''' locked on this dictionary so AddTag and RemoveTag cannot change it during a lookup.
    ''' </summary>
    Private mOPCItemsHandle As New Dictionary(Of Int32, IVariable)
    ''' <summary>
    ''' Keyed by item ID, so UnknownItemCallback can find an already created tag by name. AddTag and
    ''' RemoveTag keep it in step with the handle map.
    ''' </summary>
    Private mOPCItemsID As New Dictionary(Of String, IVariable)

    Private mLogger As Log

    ''' <summary>
    ''' Optional hooks passed to Initialize. The add hook is asked to produce a variable for a name
    ''' that has no tag yet, and the remove hook receives dynamic items a client drops.
    ''' </summary>
    Private mOnAddDynamicItem As AddDynamicItemDelegate
    Private mOnRemoveDynamicItem As RemoveDynamicItemDelegate


#Region " Strutture - Enumerativi "

    ''' <summary>
    ''' Values for SetServerState; Initialize sets only the running state.
    ''' </summary>
    Private Enum OPCSERVERSTATE As Integer
        OPC_STATUS_RUNNING = 1
        OPC_STATUS_FAILED = 2
        OPC_STATUS_NOCONFIG = 3
        OPC_STATUS_SUSPENDED = 4
        OPC_STATUS_TEST = 5
    End Enum

    ''' <summary>
    ''' The two 32-bit halves of a Windows FILETIME, low part first, as filled by the native
    ''' read-with-timestamp call.
    ''' </summary>
    Private Structure FileTime
        Public dwLowDateTime As Integer
        Public dwHighDateTime As Integer
    End Structure

#End Region


    ' Definizione Delegate
#Region " DELEGATE DEFINITION "
    ''' <summary>
    ''' Signatures the native library calls back. The ByRef parameters are how the managed side
    ''' hands results back, such as the device error.
    ''' </summary>
    Private Delegate Sub WriteDelegate(ByVal itemHandle As Int32, ByRef newValue As Object, ByRef deviceError As Int32)
    Private Delegate Sub UnknownItemDelegate(ByVal path As String, ByVal item As String)
    Private Delegate Sub ItemRemovedDelegate(ByVal itemhandle As Int32, ByVal pathName As String, ByVal itemName As String)
    Private Delegate Sub DisconnectDelegate(ByVal nConnects As Int32)
    Private Delegate Sub EventMsgDelegate(ByVal msg As String)
    Private Delegate Sub DeviceReadDelegate(ByVal tagHandle As Int32, ByRef newValue As Object, ByRef quality As Short, ByRef timestamp As Date)
#End Region

    ' Dichiarazione Delegate
#Region " DELEGATE DECLARATION "
    ''' <summary>
    ''' Kept in fields so each delegate stays referenced for the life of this object. The native
    ''' side holds only a function pointer, and a collected delegate would leave it calling into
    ''' freed code.
    ''' </summary>
    Private mWriteCallbackPtr As WriteDelegate
    Private mUnknownItemCallbackPtr As UnknownItemDelegate
    Private mItemRemovedCallbackPtr As ItemRemovedDelegate
    Private mDisconnectCallbackPtr As DisconnectDelegate
    Private EventMsgCallbackPtr As EventMsgDelegate
    Private mDeviceReadCallbackPtr As DeviceReadDelegate
#End Region


#Region " Definizione costruttore "
    ''' <summary>
    ''' Binds every callback field to its handler before Initialize passes them to the native
    ''' library.
    ''' </summary>
    Public Sub New()
        ' Delegate creation
        mWriteCallbackPtr = AddressOf WriteCallback
        mUnknownItemCallbackPtr = AddressOf UnknownItemCallback
        mItemRemovedCallbackPtr = AddressOf ItemRemovedCallback
        mDisconnectCallbackPtr = AddressOf DisconnectCallback
        EventMsgCallbackPtr = AddressOf EventMsgCallback
        mDeviceReadCallbackPtr = AddressOf DeviceReadCallback
    End Sub
#End Region


#Region " API Creazione Server "

    Private Declare Function WTOPCsvrRevision Lib "WtOPCSvr" Alias "_WTOPCsvrRevision@0" () As Int16
    ''' <summary>
    ''' Takes the first byte of the class ID by reference, so the native side reads the whole
    ''' 16-byte GUID starting at that address.
    ''' </summary>
    Private Declare Function InitWTOPCsvr Lib "WtOPCSvr" Alias "_InitWTOPCsvr@8" (ByRef CLSID_Svr As Byte, ByVal ServerRate As Int32) As Int32
    Private Declare Function UninitWTOPCsvr Lib "WtOPCSvr" Alias "_UninitWTOPCsvr@0" () As Int32
    Private Declare Function ResetServerRate Lib "WtOPCSvr" Alias "_ResetServerRate@4" (ByVal serverRate As Int32) As Int32
    Private Declare Function SetVendorInfo Lib "WtOPCSvr" Alias "_SetVendorInfo@4" (ByVal VendorInfo As String) As Int32
    Private Declare Function UpdateRegistry Lib "WtOPCSvr" Alias "_UpdateRegistry@16" (ByRef CLSID_Svr As Byte, ByVal Name As String, ByVal Descr As String, ByVal ExePath As String) As Int32
    Private Declare Function AddLocalServiceKeysToRegistry Lib "WtOPCSvr" Alias "_AddLocalServiceKeysToRegistry@4" (ByVal Name As String) As Int32
    Private Declare Function UnregisterServer Lib "WtOPCSvr" Alias "_UnregisterServer@8" (ByRef CLSID_Svr As Byte, ByVal Name As String) As Int32

#End Region

#Region " API Gestione Variabili "

    ''' <summary>
    ''' Returns the new tag handle, or -1 when creation fails, which is the value AddTag checks.
    ''' </summary>
    Private Declare Function CreateTag Lib "WtOPCSvr" Alias "_CreateTag@28" (ByVal name As String, ByVal value As Object, ByVal initialQuality As Int16, ByVal isWritable As Int32) As Int32
    Private Declare Function UpdateTag Lib "WtOPCSvr" Alias "_UpdateTag@24" (ByVal tagHandle As Int32, ByVal value As Object, ByVal quality As Int16) As Int32

    ''' <summary>
    ''' Timestamp is a FILETIME held in a 64-bit integer, as produced by DateTime.ToFileTime.
    ''' </summary>
    Private Declare Function UpdateTagWithTimeStamp Lib "WtOPCSvr" Alias "_UpdateTagWithTimeStamp@32" (ByVal TagHandle As Int32, ByVal Value As Object, ByVal Quality As Int16, ByVal Timestamp As Int64) As Int32

    Private Declare Function UpdateTagByName Lib "WtOPCSvr" Alias "_UpdateTagByName@24" (ByVal Name As String, ByVal Value As Object, ByVal Quality As Int16) As Int32
    Private Declare Function StartUpdateTags Lib "WtOPCSvr" Alias "_StartUpdateTags@0" () As Int32
    Private Declare Function UpdateTagToList Lib "WtOPCSvr" Alias "_UpdateTagToList@24" (ByVal TagHandle As Int32, ByVal Value As Object, ByVal Quality As Int16) As Integer
    Private Declare Function EndUpdateTags Lib "WtOPCSvr" Alias "_EndUpdateTags@0" () As Int32
    Private Declare Function SetTagProperties Lib "WtOPCSvr" Alias "_SetTagProperties@28" (ByVal tagHandle As Int32, ByVal propertyID As Int32, ByVal description As String, ByVal value As Object) As Int32
    Private Declare Function ReadTag Lib "WtOPCSvr" Alias "_ReadTag@8" (ByVal TagHandle As Int32, ByRef Value As Object) As Int32

    Private Declare Function ReadTagWithTimeStamp Lib "WtOPCSvr" Alias "_ReadTagWithTimeStamp&16" (ByVal TagHandle As Int32, ByRef Value As Object, ByRef Quality As Int16, ByRef Timestamp As FileTime) As Int32

    ''' <summary>
    ''' Stops or resumes change updates for one tag. True and -1 both pass as -1 in Int32, False as
    ''' 0.
    ''' </summary>
    Private Declare Function SuspendTagUpdates Lib "WtOPCSvr" Alias "_SuspendTagUpdates@8" (ByVal tagHandle As Int32, ByVal onOff As Int32) As Int32
    Private Declare Function RemoveTag Lib "WtOPCSvr" Alias "_RemoveTag@4" (ByVal tagHandle As Int32) As Int32

#End Region

#Region " API Gestione Client "

    Private Declare Function NumbrClientConnections Lib "WtOPCSvr" Alias "_NumbrClientConnections@0" () As Int32
    Private Declare Sub SetServerState Lib "WtOPCSvr" Alias "_SetServerState@4" (ByVal svrState As OPCSERVERSTATE)
    Private Declare Function RefreshAllClients Lib "WtOPCSvr" Alias "_RefreshAllClients@0" () As Int32

#End Region

#Region " API Funzioni di servizio "
    Private Declare Function ConvertVBDateToFileTime1 Lib "WtOPCSvr" Alias "_ConvertVBDateToFileTime1@8" (ByRef VBDate As Date, ByRef Timestamp As Double) As Int32
    Private Declare Function ConvertFileTimeToVBDate1 Lib "WtOPCSvr" Alias "_ConvertFileTimeToVBDate1@8" (ByRef Timestamp As Double, ByRef VBDate As Date) As Int32
#End Region

#Region " API Gestione Callback "

    Private Declare Function EnableWriteNotification Lib "WtOPCSvr" Alias "_EnableWriteNotification@8" (ByVal callback As WriteDelegate, ByVal convertToNative As Int32) As Integer
    Private Declare Function EnableUnknownItemNotification Lib "WtOPCSvr" Alias "_EnableUnknownItemNotification@4" (ByVal callback As UnknownItemDelegate) As Integer
    Private Declare Function EnableItemRemovalNotification Lib "WtOPCSvr" Alias "_EnableItemRemovalNotification@4" (ByVal callback As ItemRemovedDelegate) As Integer
    Private Declare Function EnableDisconnectNotification Lib "WtOPCSvr" Alias "_EnableDisconnectNotification@4" (ByVal callback As DisconnectDelegate) As Integer
    Private Declare Function EnableEventMsgs Lib "WtOPCSvr" Alias "_EnableEventMsgs@4" (ByVal callback As EventMsgDelegate) As Integer
    Private Declare Function EnableDeviceRead Lib "WtOPCSvr" Alias "_EnableDeviceRead@4" (ByVal callback As DeviceReadDelegate) As Integer

#End Region

    Private Declare Function Deactivate30MinTimer Lib "WtOPCSvr" Alias "_Deactivate30MinTimer@4" (ByVal authorization As String) As Integer
    ''' <summary>
    ''' The underscore keeps this import apart from the public RequestDisconnect wrapper.
    ''' </summary>
    Private Declare Sub _RequestDisconnect Lib "WtOPCSvr" Alias "_RequestDisconnect@0" ()

    Private Declare Function UserAEMessage Lib "WtOPCSvr" Alias "_UserAEMessage@8" (ByRef Msg As Byte, ByVal Severity As Int32) As Int32
    Private Declare Function SetItemLevelAlarm Lib "WtOPCSvr" Alias "_SetItemLevelAlarm@20" (ByVal TagHandle As Int32, ByVal LevelID As Int32, ByVal Limit As Single, ByVal Severity As Int32, ByVal Enabled As Int32) As Int32
    Private Declare Function GetItemLevelAlarm Lib "WtOPCSvr" Alias "_GetItemLevelAlarm@20" (ByVal TagHandle As Int32, ByVal LevelID As Int32, ByRef Limit As Single, ByRef Severity As Int32, ByRef Enabled As Int32) As Int32


    ''' <summary>
    ''' Raised only through OnDisconnect, which passes Nothing as sender and empty EventArgs.
    ''' </summary>
    Event Disconnect(ByVal sender As Object, ByVal e As EventArgs)
    Private Sub OnDisconnect()
        Dim args As New EventArgs
        RaiseEvent Disconnect(Nothing, args)
    End Sub

    Public ReadOnly Property VariableClientConnected() As VarInternal
        Get
            Return mVariableClientConnected
        End Get
    End Property

    ''' <summary>
    ''' Asks the native library on every read, so it can differ from VariableClientConnected for up
    ''' to one timer interval.
    ''' </summary>
    Public ReadOnly Property ClientConnections() As Integer
        Get
            Return NumbrClientConnections()
        End Get
    End Property


    ''' <summary>
    ''' The setter clamps the value and pushes it to the running native server, so 20000 is stored
    ''' and sent as 10000.
    ''' </summary>
    Public Property ServerRate() As Integer
        Get
            Return mServerRate
        End Get
        Set(ByVal value As Integer)
            If value < ServerRateMin Then value = ServerRateMin
            If value > ServerRateMax Then value = ServerRateMax

            mServerRate = value
            ResetServerRate(mServerRate)
        End Set
    End Property

    Public ReadOnly Property Logger() As Log
        Get
            Return mLogger
        End Get
    End Property


#Region " Metodi principali "

    Private Sub initTags()
        ' Created only after the native server is initialised; the timer below keeps its value
        ' current.
        mVariableClientConnected = New VarInternal("ClientConnected", String.Empty, False, 0, Nothing, True)

        ' One-second poll. System.Timers.Timer raises Elapsed on a thread-pool thread, not on the
        ' caller's thread.
        mTimer = New System.Timers.Timer(1000)
        mTimer.Start()
    End Sub

    Private Sub mTimer_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles mTimer.Elapsed
        ' Writes the variable only when the count changes: a reading of 2 followed by 2 again
        ' leaves it untouched, so listeners see real changes only.
        Dim currentState As Integer = NumbrClientConnections()
        If currentState <> CInt(mVariableClientConnected.Value) Then
            mVariableClientConnected.Value = currentState
        End If
    End Sub

#Region " Creazione server OPC "

    ''' <summary>
    ''' Overload without dynamic-item hooks, so requests for unknown items are only logged as
    ''' errors.
    ''' </summary>
    Public Sub Initialize(ByVal serverRate As Integer, ByVal logger As Log, ByVal demo As Boolean)
        Initialize(serverRate, logger, demo, Nothing, Nothing)
    End Sub

    Public Sub Initialize(ByVal serverRate As Integer, ByVal logger As Log, ByVal demo As Boolean, ByVal onAddDynamicItem As AddDynamicItemDelegate, ByVal onRemoveDynamicItem As RemoveDynamicItemDelegate)
        mOnAddDynamicItem = onAddDynamicItem
        mOnRemoveDynamicItem = onRemoveDynamicItem

        mLogger = logger

        Dim clsID As Byte()
        Dim str As String
        Dim err As Int32

        str = "YOUR-WTOPCSVR-AUTHORIZATION-CODE"
        Deactivate30MinTimer(str)

        ' Clamped like the ServerRate setter but without ResetServerRate, since the native server
        ' is not initialised until below.
        If serverRate < ServerRateMin Then serverRate = ServerRateMin
        If serverRate > ServerRateMax Then serverRate = ServerRateMax
        mServerRate = serverRate

        ' The vendor string shown to OPC clients comes from the application configuration.
        str = Configurazione.App.Azienda
        SetVendorInfo(str)

        clsID = Configurazione.App.GUID.ToByteArray
        ' The configured application GUID becomes the server class ID.
        err = InitWTOPCsvr(clsID(0), serverRate)

        ' Callbacks are hooked after the native server starts and before any tag is created.
        err = EnableWriteNotification(mWriteCallbackPtr, False)
        err = EnableDisconnectNotification(mDisconnectCallbackPtr)
        err = EnableUnknownItemNotification(mUnknownItemCallbackPtr)
        err = EnableItemRemovalNotification(mItemRemovedCallbackPtr)


        ' Tags and the poll timer come after native initialisation because the timer queries the
        ' native client count.
        initTags()

        ' Running state is reported last, once callbacks and the connection variable are in place.
        SetServerState(OPCSERVERSTATE.OPC_STATUS_RUNNING)
    End Sub

#End Region

    ''' <summary>
    ''' Aggiunge variabile al server
    ''' </summary>
    Public Sub AddTag(ByVal item As IVariable, ByVal quality As Quality)
        With item   ' IVariable
            ' Only items with an ID and no handle yet (0 or negative) are created, so a second
            ' AddTag for a registered variable does nothing.
            If Not String.IsNullOrEmpty(.ItemID) AndAlso .Handle <= 0 Then
                .Handle = CreateTag(.ItemID, .Value, quality, .IsWritable)
                ' A failed create leaves Handle at -1, which still passes the <= 0 test, so a
                ' later AddTag tries again.
                If .Handle <> -1 Then
                    ' New tags start with updates suspended. UnknownItemCallback resumes them when
                    ' a client asks for the item.
                    SuspendTagUpdates(.Handle, -1)
                    SyncLock mOPCItemsHandle
                        mOPCItemsHandle.Add(.Handle, item)
                    End SyncLock
                    ' Dictionary.Add throws if another variable already holds this item ID.
                    mOPCItemsID.Add(.ItemID, item)
                Else
                    mLogger.WriteError("Add Var NOT OK: " & item.ItemID)
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Rimuove variabile dal server
    ''' </summary>
    Public Sub RemoveTag(ByVal item As IVariable, ByVal quality As Quality)
        With item   ' IVariable
            ' Skips items that were never added (handle 0) or whose creation failed (-1).
            If .Handle > 0 Then
                SyncLock mOPCItemsHandle
                    mOPCItemsHandle.Remove(.Handle)
                End SyncLock
                mOPCItemsID.Remove(.ItemID)
                ' Resolves to the native handle overload. The maps are cleared first, so a
                ' callback for this handle no longer finds the item.
                RemoveTag(.Handle)
                ' Reset to 0 so AddTag can register the variable again.
                .Handle = 0
            End If
        End With
    End Sub


    ''' <summary>
    ''' Aggiorna tags.
    ''' </summary>
    ''' <remarks>
    ''' <para>.ItemID = nome completo variabile (ad esempio "Header.Location")</para>
    ''' <para>.Handle = "tagHandle"</para>
    ''' <para>.Value = new value</para>
    ''' <para>.Quality = new quality</para>
    ''' </remarks>
    Public Sub UpdateTag(ByVal item As IVariable, ByVal quality As Quality)
        With item   ' IVariable
            ' Resolves to the native overload that takes a handle, with quality passed as Int16.
            UpdateTag(.Handle, .Value, quality)
        End With
    End Sub

    ''' <summary>
    ''' Aggiorna tag (con timestamp)
    ''' </summary>
    Public Sub UpdateTagWithTimeStamp(ByVal item As IVariable, ByVal quality As Quality, ByVal timestamp As DateTime)
        With item   ' IVariable
            ' DateTime.ToFileTime converts local time into UTC 100-nanosecond ticks since 1601,
            ' the format the native call takes.
            UpdateTagWithTimeStamp(.Handle, .Value, quality, timestamp.ToFileTime)
        End With
    End Sub

    Public Sub RequestDisconnect()
        _RequestDisconnect()
    End Sub

#End Region


#Region " Implementazione Callbacks "

    ''' <summary>
    ''' Chiamata quando un client OPC scrive su un item del server 
    ''' </summary>
    Private Sub WriteCallback(ByVal itemHandle As Int32, ByRef newValue As Object, ByRef deviceError As Int32)
        Dim Msg As String = "Write OPC Item <<"
        Dim Item As IVariable
        Dim bRV As Boolean

        ' Cleared first, so an unknown handle or an accepted write reports no device error.
        deviceError = 0

        SyncLock mOPCItemsHandle
            ' Locked so AddTag or RemoveTag cannot change the map during the lookup.
            mOPCItemsHandle.TryGetValue(itemHandle, Item)
        End SyncLock

        If Item IsNot Nothing Then
            Msg &= Item.ItemID & ">>: "
            ' The variable decides whether to accept the value. A refusal goes back to the client
            ' as a device error, and no trace is written.
            bRV = Item.WriteValue(newValue)
            If Not bRV Then
                deviceError = -1073479669   ' Value not accepted (0xC004000B)
                Exit Sub
            End If
        Else
            ' Unknown handles are ignored silently, with deviceError left at 0.
            Exit Sub
        End If

        Msg &= Converter.AllToString(newValue)
        mLogger.WriteTrace(Msg)
    End Sub

    ''' <summary>
    ''' Quando un client richiede un tag sconosciuto (non ancora registrato sul server) 
    ''' </summary>
    Private Sub UnknownItemCallback(ByVal path As String, ByVal item As String)
        mLogger.WriteTrace(Risorse.Testi.OPC_Requested_Item & item)

        Dim v As IVariable

        ' A tag that already exists is only resumed and marked subscribed, and the dynamic hook is
        ' not called.
        If mOPCItemsID.ContainsKey(item) Then
            v = mOPCItemsID(item)
            SuspendTagUpdates(v.Handle, False)
            v.Subscribed = True

            Exit Sub
        End If

        If mOnAddDynamicItem Is Nothing Then
            mLogger.WriteError(Risorse.Testi.StrOPCitem.FormatWith(item))
        Else
            ' The hook returns the variable to serve. A Nothing result leaves the request answered
            ' only by the trace above.
            v = mOnAddDynamicItem(item)

            If v IsNot Nothing Then
                SuspendTagUpdates(v.Handle, False)
                v.Subscribed = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Quando un Client OPC rimuove dal server un item 
    ''' </summary>
    Private Sub ItemRemovedCallback(ByVal itemHandle As Int32, ByVal pathName As String, ByVal itemName As String)
        Dim Msg As String = Risorse.Testi.OPC_Removed_Item

        Dim item As IVariable = Nothing
        SyncLock mOPCItemsHandle
            mOPCItemsHandle.TryGetValue(itemHandle, item)
        End SyncLock
        If item IsNot Nothing Then

            ' Updates are suspended again so the tag stops publishing while no client uses it. The
            ' tag stays registered unless the dynamic hook removes it.
            SuspendTagUpdates(item.Handle, True)
            item.Subscribed = False

            Msg &= item.ItemID

            If item.Dynamic Then
                ' Only items flagged Dynamic are handed to the remove hook.
                mOnRemoveDynamicItem(item)
            End If
        End If

        ' Logged even for an unknown handle, in which case the message carries no item ID.
        mLogger.WriteTrace(Msg)
    End Sub

    ''' <summary>
    ''' Un Client OPC ha disconnesso 
    ''' </summary>
    Private Sub DisconnectCallback(ByVal nConnects As Int32)
        mLogger.WriteTrace(Risorse.Testi.OPC_disconnect)
        ' nConnects is not passed on; handlers can read ClientConnections for the current count.
        OnDisconnect()
    End Sub

    Private Sub EventMsgCallback(ByVal msg As String)
        mLogger.WriteTrace("OPC Event Msg: " & msg)
    End Sub

    ''' <summary>
    ''' Aggiorna un tag con device read
    ''' </summary>
    Private Sub DeviceReadCallback(ByVal tagHandle As Int32, ByRef newValue As Object, ByRef quality As Short, ByRef timestamp As Date)
        ' Only traces the call; the ByRef value, quality and timestamp are left as the native side
        ' passed them.
        mLogger.WriteTrace("OPC Device Read")
    End Sub

#End Region

End Class

End Namespace
