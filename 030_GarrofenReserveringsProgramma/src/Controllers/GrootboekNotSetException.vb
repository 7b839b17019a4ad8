' Exception type with no extra state; each constructor hands its arguments unchanged to the
' Exception base class.
Namespace Controllers

    ''' <summary>
    ''' Exception when required grootboekrekeningId is not set
    ''' </summary>
    Public Class GrootboekNotSetException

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

        ''' <summary>
        ''' Serialization constructor, so the exception can be rebuilt from serialized data with the
        ''' message and inner exception that Exception keeps.
        ''' </summary>
        Protected Sub New(info As System.Runtime.Serialization.SerializationInfo,
                          context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub

    End Class

End Namespace
