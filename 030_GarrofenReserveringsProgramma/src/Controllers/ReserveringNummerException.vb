' Exception type with the standard constructors: no arguments, a message, a message with an inner
' exception, and the protected serialization constructor that rebuilds it from SerializationInfo.
Namespace Controllers
Public Class ReserveringNummerException
    Inherits Exception

    Public Sub New()
        MyBase.New()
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
