''' <summary>
''' Handler signature taking a sender and StateChangedEventArgs for state-change events.
''' </summary>
Public Delegate Sub StateChangedEventHandler(ByVal sender As Object, ByVal e As StateChangedEventArgs)
