''' <summary>
''' Declares no members or event handlers of its own.
''' </summary>
Public Class ctlCalibIntestazione

End Class
