''' <summary>
''' Holds one logged channel reservation as plain properties; Start and End are nullable dates, and
''' End is bracketed because it is a Visual Basic keyword.
''' </summary>
Public Class ChannelReservationLogItem

    Public Property Status As Integer

    Public Property ChannelReservationId As String

    Public Property Start As Date?

    Public Property [End] As Date?

    Public Property ReceivedAt As Date

    Public Property ChannelType As Integer

    Public Property ID As Integer

    Public Property Source As String

    Public Property CreationDate As Date
End Class
