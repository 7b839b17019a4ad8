' Gives ICalculatePrice, which must include IDisposable, only the dispose pattern; nothing is
' released, and disposing just sets disposedValue.
Option Strict On
Option Explicit On

Namespace Controllers
    Public Class CalculatePrice
        Implements ICalculatePrice

        Private disposedValue As Boolean

        Protected Overridable Sub Dispose(disposing As Boolean)
            ' This guard makes a repeated Dispose call do nothing.
            If Not disposedValue Then
                disposedValue = True
            End If
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
    End Class
End Namespace
