' Declares the delegate signature for handlers of events that pass CommandCompletedEventArgs.
Option Explicit On
Option Strict On

Public Delegate Sub CommandCompletedEventHandler(ByVal sender As Object, ByVal e As CommandCompletedEventArgs)
