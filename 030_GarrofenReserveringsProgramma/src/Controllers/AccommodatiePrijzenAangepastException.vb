' Exception type raised under the name of changed accommodation prices; it adds no state and
' passes every constructor argument straight to Exception.
Namespace Controllers

    Public Class AccommodatiePrijzenAangepastException

        Inherits Exception

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(message As String)
            MyBase.New(message)
        End Sub

        Public Sub New(message As String, innerException As Exception)
            MyBase.New(message, innerException)
        End Sub

        ''' <summary>
        ''' Serialization constructor, so an instance can be rebuilt from serialized data with its
        ''' message and inner exception intact.
        ''' </summary>
        Protected Sub New(info As System.Runtime.Serialization.SerializationInfo,
                           context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub

    End Class

End Namespace
