' Extends a channel reservation with a list of customers and a list of rooms that carry promotion
' details.
Imports Garrofen.Gateways.Interfaces.ChannelManagers

Public Class ChannelReservationView
    Inherits ChannelReservation

    Public Property CustomerView As List(Of ChannelPerson)

    Public Property RoomsView As List(Of ChannelRoomView)

End Class
