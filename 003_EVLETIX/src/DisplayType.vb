''' <summary>
''' Tipo di pagina (colonna Type di Pages) a cui ctlDisplay applica il suo filtro dei canali.
''' </summary>
Public Enum DisplayType
    Analogic = 0
End Enum
