' Defines an exception type for the Controllers namespace; each of its four constructors passes
' its message, inner exception or serialization data straight to the base Exception.
Imports System.Runtime.Serialization

Namespace Controllers
    Public Class InstellingenException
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
