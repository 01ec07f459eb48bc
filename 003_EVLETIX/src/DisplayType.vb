''' <summary>
''' Tipo di pagina (colonna Type di Pages) a cui ctlDisplay applica il suo filtro dei canali:
''' 1 è la pagina dei canali analogici, 0 quella dei digitali (ctlPagine).
''' </summary>
Public Enum DisplayType
    Analogic = 1
End Enum
