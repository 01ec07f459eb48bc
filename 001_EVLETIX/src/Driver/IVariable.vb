Namespace Driver
''' <summary>
''' Tipi di proprietà del tag
''' </summary>
Public Enum Quality As Short
    ''' <summary>
    ''' Bad
    ''' </summary>
    [Bad] = 0
    ''' <summary>
    ''' Non-good codes step by 4 below 64. Masking with 192 separates Bad (0), Uncertain (64) and
    ''' Good (192).
    ''' </summary>
    ConfigurationError = 4
    ''' <summary>
    ''' Not Connected
    ''' </summary>
    NotConnected = 8
    ''' <summary>
    ''' Device Failure
    ''' </summary>
    DeviceFailure = 12
    ''' <summary>
    ''' Sensor Failure
    ''' </summary>
    SensorFailure = 16
    ''' <summary>
    ''' LastKnownValue
    ''' </summary>
    LastKnownValue = 20
    ''' <summary>
    ''' Comm Failure
    ''' </summary>
    CommFailure = 24
    ''' <summary>
    ''' Out of Service
    ''' </summary>
    OutOfService = 28
    ''' <summary>
    ''' Uncertain
    ''' </summary>
    Uncertain = 64
    ''' <summary>
    ''' Good
    ''' </summary>
    [Good] = 192
End Enum

''' <summary>
''' Contratto che espone i servizi richiesti da un tag.
''' </summary>
''' <remarks>
''' Viene implementata dalle porprietà degli elementi aggiungibili all'OPCBrowser.
''' </remarks>
Public Interface IVariable
    ''' <summary>
    ''' indica se il tag è scrivibile
    ''' </summary>
    ReadOnly Property IsWritable As Boolean
    ''' <summary>
    ''' Valore dell'elemento
    ''' </summary>
    Property Value As Object
    Property Subscribed As Boolean
    Property Dynamic As Boolean
    ''' <summary>
    ''' Effettua la scrittura del valore newValue.
    ''' </summary>
    Function WriteValue(ByRef newValue As Object) As Boolean
    ReadOnly Property Name As String
    Property Description As String
    Property Handle As Int32
    ReadOnly Property ItemID As String
    Sub UpdateTag(ByVal value As Object, ByVal quality As Quality, ByVal timestamp As Date)
End Interface

End Namespace
