''' <summary>
''' Work on the planning board's scheduler that is posted to its UI thread.
''' </summary>
Public Delegate Sub RefreshSchedulerControl()
