Namespace Driver
''' <summary>
''' Permette di aggiungere un nuovo item nella lista delle variabili su OPCBrowser.
''' </summary>
'''<param name="item">L' item con i requisiti specifici del dispositivo</param>
Public Delegate Function AddDynamicItemDelegate(ByVal item As String) As IVariable

''' <summary>
''' Permette di rimuovere un item dalla lista delle variabili su OPCBrowser.
''' </summary>
'''<param name="item">L' item da dimuovere</param>
Public Delegate Sub RemoveDynamicItemDelegate(ByVal item As IVariable)

''' <summary>
''' TagDelegate carries no time. Use TagWithTimestampDelegate when a timestamp has to be passed
''' along with the quality.
''' </summary>
Public Delegate Sub TagDelegate(ByVal item As IVariable, ByVal quality As Quality)
Public Delegate Sub TagWithTimestampDelegate(ByVal item As IVariable, ByVal quality As Quality, ByVal timestamp As DateTime)
End Namespace
