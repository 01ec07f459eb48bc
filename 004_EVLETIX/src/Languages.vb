Option Explicit On
Option Strict On

''' <summary>
''' Lingue disponibili
''' </summary>
''' <remarks></remarks>
Public Enum Languages
    ''' <summary>
    ''' Members after Italiano take values 1 to 4 implicitly. Inserting one renumbers those after
    ''' it.
    ''' </summary>
    Italiano = 0
    English
    German
    French
    Spanish
End Enum
