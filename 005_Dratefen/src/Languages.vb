''' <summary>
''' Enumerates two languages, Italiano and English, as named integer values.
''' </summary>
<System.Reflection.Obfuscation(Exclude:=True)>
Public Enum Languages
    Italiano
    English
End Enum
