''' <summary>
''' Defines the handler signature for events that pass their sender and ClickItemEventArgs.
''' </summary>
Public Delegate Sub ClickItemEventHandler(ByVal sender As Object, ByVal e As ClickItemEventArgs)
