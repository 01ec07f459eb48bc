Namespace Variabili

''' <summary>
''' Tipo di dato di una variabile del dispositivo. I valori coincidono con Modbus.TipoDiDati
''' (e con DataRecDS.DataType.IDDataType), perché frmAddChannels li copia in IDDataType.
''' </summary>
Public Enum TipiDato
    Booleano = 0
    Intero = 1
    InteroSenzaSegno = 2
    DoppioIntero = 3
    DoppioInteroSenzaSegno = 4
    Reale = 5
End Enum

''' <summary>
''' Tipo di dato visto dal canale: digitale (0) o analogico (1), come DataRec.DataTypeNames.
''' </summary>
Public Enum TipiDatoVar
    tipoDigitale = 0
    tipoAnalogico = 1
    Bit = 2
End Enum

''' <summary>
''' Una variabile (registro o coil) di un modulo I/O.
''' </summary>
Public Class Variable
    Public Property Nome As String = String.Empty
    Public Property Descrizione As String = String.Empty
    Public Property Enabled As Boolean = True
    Public Property ID As String = String.Empty
    Public Property TipoDato As TipiDato
    Public Property UdM As String = String.Empty
    ''' <summary> Posizione nella collezione Variables del modulo. </summary>
    Public Property Index As Integer
    ''' <summary> Indirizzo Modbus (slave) del modulo. </summary>
    Public Property IndirizzoModulo As Integer
    ''' <summary> Numero del registro (o coil) Modbus. </summary>
    Public Property NumRegistro As Integer
    ''' <summary> Tipo di registro (valore di Modbus.TipoVariabiliModbus). </summary>
    Public Property TipoRegistro As Integer
    Public Property Offset As Integer
    Public Property Scaled As Boolean
    Public Property IsOPC As Boolean = True
    ''' <summary> Scalatura (inizio e fondo scala) quando il modulo la fornisce. </summary>
    Friend Property HasScala As Boolean
    Friend Property ScalaMin As Double
    Friend Property ScalaMax As Double

    Public ReadOnly Property Indirizzo As Integer
        Get
            Return NumRegistro
        End Get
    End Property
End Class

Public Class Variables
    Inherits List(Of Variable)
End Class

''' <summary>
''' Un bit di una variabile (registro) del modulo.
''' </summary>
Public Class VariableBit
    Public Property Nome As String = String.Empty
    Public Property Descrizione As String = String.Empty
    Public Property Enabled As Boolean = True
    Public Property ID As String = String.Empty
    Public Property Variabile As Variable
    Public Property Bit As Integer
    Public Property IsOPC As Boolean = True

    Public ReadOnly Property Indirizzo As Integer
        Get
            Return Variabile.NumRegistro
        End Get
    End Property

    Public ReadOnly Property Offset As Integer
        Get
            Return Variabile.Offset
        End Get
    End Property
End Class

Public Class VariablesBit
    Inherits List(Of VariableBit)
End Class

End Namespace
