Option Explicit On
Option Strict On

''' <summary>
''' Handler signature for events that pass an OperationCompletedEventArgs along with the sender.
''' </summary>
Public Delegate Sub OperationCompletedEventHandler(ByVal sender As Object, ByVal e As OperationCompletedEventArgs)
