' Declares an exception type that adds no members of its own and only passes its constructor
' arguments on to the base Exception, including the protected serialization constructor.
Namespace Controllers

    Public Class SyncException
        Inherits Exception

        Public Sub New()
        End Sub
        Public Sub New(message As String)
            MyBase.New(message)
        End Sub

        Public Sub New(message As String, innerException As System.Exception)
            MyBase.New(message, innerException)
        End Sub

        Protected Sub New(info As Runtime.Serialization.SerializationInfo, context As Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub
    End Class

End Namespace
