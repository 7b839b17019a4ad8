Imports Garrofen.Data
Imports Garrofen.Data.Models

Namespace Controllers

    ''' <summary>
    ''' Reads and writes the per-day availability corrections of the rooms a channel knows.
    ''' </summary>
    Public Class ChannelCorrectionController

        ''' <summary>
        ''' The channel's corrections for the days from the date of <paramref name="from"/> on.
        ''' </summary>
        Public Shared Function GetChannelCorrections(channel As Channel, from As DateTime, days As Integer) As List(Of ChannelCorrection)
            Dim van = from.Date, tot = from.Date.AddDays(days)
            Using uow = New UnitOfWork(DatabaseController.ConnectionStringEF)
                Return uow.ChannelCorrection.FindWhere(Function(c) c.Channel = channel AndAlso c.DateTime >= van AndAlso c.DateTime < tot).ToList()
            End Using
        End Function

        ''' <summary>
        ''' The channel's rooms: each room code set on accommodations (accommodation channel
        ''' settings), with as base allotment the number of accommodations that carry it. Channels
        ''' without room codes on accommodations give an empty list.
        ''' </summary>
        Public Shared Function GetChannelItems(channel As Channel) As List(Of ChannelItemBaseAllotment)
            Dim type As ChannelType
            Select Case channel
                Case Channel.BookingCom : type = ChannelType.BookingCom
                Case Channel.Airbnb : type = ChannelType.Airbnb
                Case Else : Return New List(Of ChannelItemBaseAllotment)
            End Select
            Using uow = New UnitOfWork(DatabaseController.ConnectionStringEF)
                Dim rooms = uow.AccommodatieChannelSetting.FindWhere(Function(s) s.ChannelType = type AndAlso s.ChannelAccommodatieIdentifier <> "" AndAlso s.Accommodatie.IsDeleted Is Nothing).
                    Select(Function(s) New With {s.ChannelAccommodatieIdentifier, s.Accommodatie.Naam}).ToList()
                Return rooms.GroupBy(Function(r) r.ChannelAccommodatieIdentifier).OrderBy(Function(g) g.Key).
                    Select(Function(g) New ChannelItemBaseAllotment With {.Code = g.Key, .Name = g.Key & " " & String.Join(", ", g.Select(Function(r) r.Naam)), .Allotment = g.Count()}).ToList()
            End Using
        End Function

        ''' <summary>
        ''' Replaces the room's corrections on the days from the date of <paramref name="from"/> to
        ''' that of <paramref name="until"/> by <paramref name="corrections"/>.
        ''' </summary>
        Public Shared Sub UpdateCorrections(corrections As List(Of ChannelCorrection), from As DateTime, until As DateTime, channel As Channel, code As String)
            Dim van = from.Date, tot = until.Date.AddDays(1)
            Using uow = New UnitOfWork(DatabaseController.ConnectionStringEF)
                uow.ChannelCorrection.RemoveRange(uow.ChannelCorrection.FindWhere(Function(c) c.Channel = channel AndAlso c.ChannelAccommodationCode = code AndAlso c.DateTime >= van AndAlso c.DateTime < tot).ToList())
                uow.ChannelCorrection.InsertAll(corrections)
                uow.Commit()
            End Using
        End Sub
    End Class
End Namespace
