' Extends a channel room with a promotion name and description, both plain strings.
Imports Garrofen.Gateways.Interfaces.ChannelManagers

Public Class ChannelRoomView
    Inherits ChannelRoom

    Public Property PromotionName As String

    Public Property PromotionDescription As String
End Class
