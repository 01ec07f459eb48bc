Namespace Modbus
''' <summary>
''' Tipi di Dati del tag
''' </summary>
Public Enum TipoDiDati
    ''' <summary>
    ''' Boolean
    ''' </summary>
    [BOOL]

    ''' <summary>
    ''' Intero a 16 bits
    ''' </summary>
    [INT]

    ''' <summary>
    ''' Intero senza segno a 16 bits
    ''' </summary>
    [UINT]

    ''' <summary>
    ''' Doppia Precisione a 32 bits
    ''' </summary>
    [DINT]

    ''' <summary>
    ''' Doppia Precisione senza segno a 32 bits
    ''' </summary>
    [UDINT]

    ''' <summary>
    ''' Reale a 32 bits IEEE 754
    ''' </summary>
    [REAL]

    ''' <summary>
    ''' semiword a 8 bit senza segno
    ''' </summary>
    [USINT]

    ''' <summary>
    ''' semiword a 8 bit con segno
    ''' </summary>
    [SINT] = 8
End Enum
End Namespace
