' Signals that a delete was refused because a payment exists. Its four constructors only pass
' their arguments to Exception, and the protected one rebuilds the exception during serialization.
Option Strict On
Option Explicit On

Imports Garrofen.ReserveringsProgramma.Controllers

Namespace Controllers

    Public Class UnableToDeleteBecausePaymentExistsException
        Inherits Exception

        Public Sub New()
        End Sub

        Public Sub New(message As String)
            MyBase.New(message)
        End Sub

        Public Sub New(message As String, innerException As Exception)
            MyBase.New(message, innerException)
        End Sub

        Protected Sub New(info As Runtime.Serialization.SerializationInfo, context As Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub
    End Class

End Namespace
