Namespace Driver
''' <summary>
''' Enumerato che rappresenta lo stato dell'interfaccia (e del device) al quale ci si connette.
''' </summary>
Public Enum StatoEnum
    ''' <summary>
    ''' Values 0 to 2 match EVLETIX.StatoEnum; 3 differs, and 4 exists only here.
    ''' </summary>
    Disconnesso = 0
    Connesso = 1
    Errore = 2
    Indefinito = 3
    LastKnowValue = 4
End Enum
End Namespace
