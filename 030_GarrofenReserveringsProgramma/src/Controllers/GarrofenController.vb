Imports Garrofen.Business.Interfaces.Helpers
Imports Garrofen.Data.Models
Imports Unity

Namespace Controllers
    ''' <summary>
    ''' Sends changes of the program to the channel managers.
    ''' </summary>
    Public NotInheritable Class GarrofenController
        ''' <summary>
        ''' Sends the prices of the accommodation over the changed price's period (Datum to EindDatum)
        ''' to the given channels; the helper drops the channels that are not set up.
        ''' </summary>
        Public Shared Async Function UpdateChannelManagerAvailabilities(acco As Accommodatie, prijs As Boekingstabel, channels As List(Of Channel)) As Task
            Using helper = Garrofen.[Shared].Container.RootContainer.Resolve(Of IUpdateChannelsHelper)()
                Await helper.UpdatePrices(prijs.Datum, prijs.EindDatum, acco.ID, prijs.ID, channels.ToArray())
            End Using
        End Function
    End Class
End Namespace
