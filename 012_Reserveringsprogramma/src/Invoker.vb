''' <summary>
''' A call without arguments, marshalled to the UI thread with Control.Invoke.
''' </summary>
Public Delegate Sub Invoker()
