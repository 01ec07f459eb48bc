Option Explicit On
Option Strict On

''' <summary>
''' Elenco delle normalizzazioni sui canali analogici
''' </summary>
''' <remarks></remarks>
Public Enum TipoNormalizzazione
    ''' <summary>
    ''' Implicit values 0 to 3 follow declaration order. Inserting a member renumbers those after
    ''' it.
    ''' </summary>
    Nessuna
    MaxMin
    FondoScala
    ZeroCentrale
End Enum
