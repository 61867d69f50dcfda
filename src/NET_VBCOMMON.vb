 'SET_userControysCommon
Public Delegate Sub ItemClickEventHandler(ByVal sender As Object, ByVal eventArgs As ItemClickEventArgs)
''' <summary>
''' Handlers with this signature receive the raising object and its SelectionChangedEventArgs.
''' </summary>
Public Delegate Sub SelectionChangedEventHandler(ByVal sender As Object, ByVal eventArgs As SelectionChangedEventArgs)
