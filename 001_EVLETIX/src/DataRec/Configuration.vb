Namespace DataRec

''' <summary>
''' Tipo d'allarme di un canale; il valore è anche l'indice di Configuration.TipiAllarme.
''' </summary>
Public Enum AlarmTypes
    None = 0
    LL
    L
    H
    HH
End Enum

''' <summary>
''' Orientamento dei display del grafico; il valore è l'indice di Configuration.Orientamento.
''' </summary>
Public Enum Orientations
    Horizontal = 0
    Vertical
End Enum

''' <summary>
''' Formato del valore di un canale, con i valori di Modbus.TipoDiDati.
''' </summary>
Public Enum ChannelFormats
    [Boolean] = Modbus.TipoDiDati.BOOL
End Enum

''' <summary>
''' Chiavi della tabella RegisterType, con i valori di Modbus.TipoVariabiliModbus.
''' </summary>
Public Enum RegisterTypeNames
    modbusOutputCoil = Modbus.TipoVariabiliModbus.modbusOutputCoil
    modbusOutputRegister = Modbus.TipoVariabiliModbus.modbusOutputRegister
End Enum

''' <summary>
''' Chiavi della tabella DataType per un canale acquisito: digitale (BOOL) o analogico (INT).
''' </summary>
Public Enum DataTypeNames
    Digitale = Modbus.TipoDiDati.BOOL
    Analogico = Modbus.TipoDiDati.INT
End Enum

''' <summary>
''' Chiavi della tabella DataType per un canale calcolato: digitale (BOOL) o numerico (REAL).
''' </summary>
Public Enum DataTypeEnum
    Digitale = Modbus.TipoDiDati.BOOL
    Numerica = Modbus.TipoDiDati.REAL
End Enum

''' <summary>
''' Nomi delle colonne della tabella Channels usati nei filtri.
''' </summary>
Public Enum ChannelsFields
    IDChannel
    ISFormula
End Enum

''' <summary>
''' Voce di una lista di scelta: chiave e nome mostrato.
''' </summary>
Public Class ConfigurationItem
    Public Sub New(ByVal id As Integer, ByVal nome As String)
        Me.ID = id
        Me.Nome = nome
    End Sub
    Public ReadOnly Property ID As Integer
    Public ReadOnly Property Nome As String
    Public Overrides Function ToString() As String
        Return Nome
    End Function
End Class

''' <summary>
''' Liste di scelta fisse del DataRecorder.
''' </summary>
Public Class Configuration

    ''' <summary>
    ''' Tipi d'allarme, nell'ordine di AlarmTypes.
    ''' </summary>
    Public Shared ReadOnly Property TipiAllarme As New List(Of ConfigurationItem) From {
        New ConfigurationItem(AlarmTypes.None, "None"),
        New ConfigurationItem(AlarmTypes.LL, "LL"),
        New ConfigurationItem(AlarmTypes.L, "L"),
        New ConfigurationItem(AlarmTypes.H, "H"),
        New ConfigurationItem(AlarmTypes.HH, "HH")}

    ''' <summary>
    ''' Tipi di pagina (colonna Type di Pages): 0 digitale, 1 analogica.
    ''' </summary>
    Public Shared ReadOnly Property TipiPagina As New List(Of ConfigurationItem) From {
        New ConfigurationItem(0, "Digitale"),
        New ConfigurationItem(1, "Analogica")}

    ''' <summary>
    ''' Durate della finestra del grafico; ID in minuti.
    ''' </summary>
    Public Shared ReadOnly Property GraphDurations As New List(Of ConfigurationItem) From {
        New ConfigurationItem(1, "1 min"),
        New ConfigurationItem(5, "5 min"),
        New ConfigurationItem(10, "10 min"),
        New ConfigurationItem(30, "30 min"),
        New ConfigurationItem(60, "1 h"),
        New ConfigurationItem(240, "4 h"),
        New ConfigurationItem(480, "8 h"),
        New ConfigurationItem(1440, "24 h")}

    ''' <summary>
    ''' Orientamenti del grafico, nell'ordine di Orientations.
    ''' </summary>
    Public Shared ReadOnly Property Orientamento As New List(Of ConfigurationItem) From {
        New ConfigurationItem(Orientations.Horizontal, "Orizzontale"),
        New ConfigurationItem(Orientations.Vertical, "Verticale")}

    ''' <summary>
    ''' Periodi della registrazione periodica dello schedulatore; ID in minuti.
    ''' </summary>
    Public Shared ReadOnly Property Periodo As New List(Of ConfigurationItem) From {
        New ConfigurationItem(1, "1 min"),
        New ConfigurationItem(5, "5 min"),
        New ConfigurationItem(10, "10 min"),
        New ConfigurationItem(15, "15 min"),
        New ConfigurationItem(30, "30 min"),
        New ConfigurationItem(60, "1 h"),
        New ConfigurationItem(120, "2 h"),
        New ConfigurationItem(360, "6 h"),
        New ConfigurationItem(720, "12 h"),
        New ConfigurationItem(1440, "24 h")}

End Class

End Namespace
