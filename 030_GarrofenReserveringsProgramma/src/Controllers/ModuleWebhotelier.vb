Imports Garrofen.Data.Models

Namespace Controllers
    ''' <summary>
    ''' Sends the availability of one accommodation to Webhotelier after its blockings changed, by
    ''' queueing a block update for the Webhotelier channel.
    ''' </summary>
    Public Module ModuleWebhotelier
        Public Function SendAccommodationAvailability(accommodatieId As Integer, vanaf As Date, totEnMet As Date) As Task
            Return ModuleCubilis.QueueBlockUpdate(accommodatieId, vanaf, totEnMet, Channel.Webhotelier)
        End Function
    End Module
End Namespace
