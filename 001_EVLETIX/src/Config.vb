Imports Landador.Configurazione

''' <summary>
''' Configurazione del DataRecorder: guida, percorso del TrendViewer e tipi di progetto del
''' dispositivo.
''' </summary>
Public NotInheritable Class Config

    ''' <summary>
    ''' Tipo di progetto del dispositivo (attributo TipoProgetto della sua configurazione).
    ''' </summary>
    Public Enum TipiProgetto
        ''' <summary> Solo moduli I/O. </summary>
        Moduli = 0
        ''' <summary> Deposito: PLC e RTU1 oltre ai moduli. </summary>
        Deposito
        ''' <summary> PLC M100: le variabili si scelgono dal PLC. </summary>
        M100_PLC
    End Enum

    ''' <summary>
    ''' La guida del programma (la stessa di modMainDR).
    ''' </summary>
    Public Shared ReadOnly Property HTMLHelp As HTMLHelp
        Get
            Return modMainDR.HTMLHelp
        End Get
    End Property

    ''' <summary>
    ''' Il TrendViewer, installato accanto al DataRecorder.
    ''' </summary>
    Public Shared ReadOnly Property PathTrendViewer As String
        Get
            Return App.Directory & "TrendViewer.exe"
        End Get
    End Property

End Class
