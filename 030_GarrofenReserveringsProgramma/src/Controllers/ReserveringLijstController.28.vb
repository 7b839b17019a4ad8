' Declares part of a controller observable over a list of list items with view-update arguments,
' and a plain holder for one reservation's status, accommodation, dates and optional number.
Imports Garrofen.Business.Interfaces.Models.Reports
Imports Garrofen.Gateways.Interfaces.Models
Imports Garrofen.ReserveringsProgramma.Utils
Imports Garrofen.ReserveringsProgramma.Webservices.ReserveringenWebReference
Namespace Controllers
Partial Public NotInheritable Class ReserveringLijstController
    Inherits Observable(Of List(Of ReserveringLijstItem), ViewUpdateArgs)

End Class

Public Class BeschikbaarheidReservering
    Public Property Status As Integer
    Public Property Accommodatie As Integer
    ''' <summary>
    ''' Unlike Aankomst and Vertrek, these dates are nullable and may be left empty.
    ''' </summary>
    Public Property AankomstRegel As Date?
    Public Property VertrekRegel As Date?
    Public Property Aankomst As Date
    Public Property Vertrek As Date
    ''' <summary>
    ''' Nullable, so a record can exist without a number.
    ''' </summary>
    Public Property Resnr As Integer?
End Class
End Namespace
