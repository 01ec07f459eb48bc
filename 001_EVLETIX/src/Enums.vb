Public Enum Languages
    Italiano
    English
End Enum

''' <summary>
''' Not the same type as EVLETIX.Driver.StatoEnum: value 3 is Connecting here and Indefinito there.
''' </summary>
Public Enum StatoEnum
    Disconnesso = 0
    Connesso = 1
    Errore = 2
    Connecting = 3
End Enum
