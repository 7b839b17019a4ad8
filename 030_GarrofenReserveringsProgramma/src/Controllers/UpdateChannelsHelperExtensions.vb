Imports System.Runtime.CompilerServices
Imports Garrofen.Business.Interfaces.Helpers
Imports Garrofen.Data.Models

Namespace Controllers
    ''' <summary>
    ''' UpdateChannelForAccommodatie, as AccommodatieBeheerController calls it on IUpdateChannelsHelper.
    ''' </summary>
    Public Module UpdateChannelsHelperExtensions
        ''' <summary>
        ''' Sends the accommodation to every channel; the helper drops the channels that are not set up.
        ''' </summary>
        <Extension>
        Public Function UpdateChannelForAccommodatie(helper As IUpdateChannelsHelper, accommodatieId As Integer) As Task
            Return helper.UpdateAccommodation(CType([Enum].GetValues(GetType(Channel)), Channel()), accommodatieId)
        End Function
    End Module
End Namespace
