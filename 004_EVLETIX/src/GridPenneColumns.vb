Option Explicit On
Option Strict On

''' <summary>
''' Elenco delle colonne nella griglia delle penne
''' </summary>
''' <remarks></remarks>
Public Enum GridPenneColumns
    ''' <summary>
    ''' Explicit values are column positions in the pen grid. Keep them in step with the grid's
    ''' column order.
    ''' </summary>
    Selezione = 0
    Checked = 1
    Colore = 2
    Canale = 3
    Range = 4
    ValoreZero = 5
    UdM = 6
    Descrizione = 7
    CursorValue = 8
    Average = 9
    Max = 10
    Min = 11
End Enum
