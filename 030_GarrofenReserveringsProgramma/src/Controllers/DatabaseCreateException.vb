' Serializable exception type with the standard constructors; the protected one rebuilds an
' instance from SerializationInfo during deserialization.
Imports System.Runtime.Serialization

Namespace Controllers
<Serializable()>
Public Class DatabaseCreateException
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

    Protected Sub New(info As SerializationInfo, context As StreamingContext)
        MyBase.New(info, context)
    End Sub

End Class
End Namespace
