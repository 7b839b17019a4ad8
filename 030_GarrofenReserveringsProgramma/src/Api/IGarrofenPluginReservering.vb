Imports Garrofen.ReserveringsProgramma.Controllers

Namespace Api
    ''' <summary>
    ''' A plug-in of the reservation screen: 012's PluginController offers it there, and Initialize
    ''' hands it the screen's reservation controller before Execute runs.
    ''' </summary>
    Public Interface IGarrofenPluginReservering
        Inherits IGarrofenPlugin
        Function Initialize(controller As ReserveringBeheerController) As Boolean
    End Interface
End Namespace
