''' <summary>
''' Event data telling handlers whether the edited object was changed.
''' </summary>
Public Class FormStateEventArgs : Inherits EventArgs

    Public Property ObjectChanged As Boolean

End Class
