''' <summary>
''' Shared constants for the alarm Access database file, the data table name, NUMPUNTI and the limit
''' of 2000 channels per table.
''' </summary>
Public Module Constants

    Public Const EXT_MDB As String = ".mdb"
    Public Const ALARM As String = "Alarm"
    Public Const ALARM_FILE As String = "Alarm.mdb"

    Public Const NUMPUNTI As Integer = 600

    Public Const DATA_TABLE_NAME As String = "DataTable"
    Public Const CHANNELxDATA_TABLE As Integer = 2000 ' Numero massimo di canali per tabella

End Module
