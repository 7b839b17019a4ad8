Imports Garrofen.Business.Interfaces.Helpers
Imports Garrofen.Data.Models
Imports Garrofen.Shared
Imports Unity

Namespace Controllers
    ''' <summary>
    ''' Sends the availability of one accommodation to Cubilis after its blockings changed, by
    ''' queueing a block update for the Cubilis channel; the channel worker reads the blockings from
    ''' the database, so AccommomodatieVrij (False: not free) is not sent on.
    ''' </summary>
    Public Module ModuleCubilis
        Public Function SendAccommodationAvailability(accommodatieId As Integer, AccommomodatieVrij As Boolean, vanaf As Date, totEnMet As Date) As Task
            Return QueueBlockUpdate(accommodatieId, vanaf, totEnMet, Channel.Cubilis)
        End Function

        Friend Async Function QueueBlockUpdate(accommodatieId As Integer, vanaf As Date, totEnMet As Date, kanaal As Channel) As Task
            Using helper = Container.RootContainer.Resolve(Of IUpdateChannelsHelper)()
                Await helper.UpdateAvailabilityAsync(vanaf, totEnMet, accommodatieId, accommodatieId, UpdateType.Block, {kanaal})
            End Using
        End Function
    End Module
End Namespace
