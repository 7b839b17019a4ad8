Option Strict On
Option Explicit On
Option Infer Off
Namespace Controllers
    ''' <summary>
    ''' NOG NIET GEBRUIKT
    ''' Gooi deze exceptie in geval van het aanmaken van een factuur.
    ''' Afhankelijk van de melding kan het geven van kortingen ook een geldige reden zijn voor aanpassing.   
    ''' </summary>
    Public Class DeleteFactuurException
        Inherits Exception

        Public Sub New()
        End Sub

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub

        Public Sub New(ByVal message As String, innerException As Exception)
            MyBase.New(message, innerException)
        End Sub

        ''' <summary>
        ''' Needed so the exception can be rebuilt when it is deserialized.
        ''' </summary>
        Protected Sub New(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub

    End Class

End Namespace
