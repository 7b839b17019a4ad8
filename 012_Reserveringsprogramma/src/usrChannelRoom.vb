' Shows one room of a channel reservation as a card. It covers the room code, the guests assigned
' to that room, the price including services, the comment, the special requests and the promotion.
' It also lists each rate with a resolved rateplan name and each service, then sizes itself. All
' the work happens in the data constructor. Option Compare Text makes the string equality tests
' below case-insensitive.
Option Compare Text

Imports System.Text
Imports Garrofen.Data.Models
Imports Garrofen.Utils
Imports Garrofen.Gateways.Interfaces.ChannelManagers
Imports Garrofen.ReserveringsProgramma.Controllers

Public Class usrChannelRoom
    Private _channelReservation As ChannelReservation
    Private _room As ChannelRoom
    ''' <summary>
    ''' Leaves every label at its designer value.
    ''' </summary>
    Public Sub New()
        InitializeComponent()

    End Sub
    Public Sub New(channelReservation As ChannelReservation, room As ChannelRoom)
        InitializeComponent()
        _channelReservation = channelReservation
        _room = room
        grpRoom.Text = $"Room code: {room.RoomCode} Description: {room.RoomDescription}"
        lblGuestsNumberValue.Text = $"{room.GuestCount}"
        If channelReservation.Guests IsNot Nothing Then
            ' Only guests whose identifier appears in the room's GuestIdentifiers are listed,
            ' joined by a comma without a space.
            lblGuestsValue.Text = String.Join(",",
                                              channelReservation.Guests.Where(Function(c) room.GuestIdentifiers.Any(Function(i) i = c.GuestIdentifier)) _
                                                  .Select(Function(g) $"{g.GivenName} {g.Surname}"))
        End If
        ' Hides the guest row when no names end up in the label.
        If String.IsNullOrWhiteSpace(lblGuestsValue.Text) Then
            lblGuestsValue.Visible = False
            lblGuestsName.Visible = False
        End If
        ' Services with no price count as zero, and no service list adds zero. For example, a
        ' total of 200 with services of 15 and no price shows 215.
        Dim value As Decimal = room.Total + If(room.Services?.Sum(Function(s) s.Price.GetValueOrDefault()), 0D)
        lblPriceValue.Text = value.ToString("c")
        lblcomment.Text = room.Comment
        If room.SpecialRequests IsNot Nothing Then
            lblRequestsValue.Text = String.Join(",", room.SpecialRequests)
        Else
            lblRequestsValue.Text = ""
        End If

        lblPromotion.Text = room.Promotion?.Name
        Dim rateText As New StringBuilder
        For Each rate As ChannelRate In room.Rates
            Dim rateplan As Rateplan
            ' A rateplan matches a rate when its channel manager code or one of its channel
            ' settings' rate codes equals the rate's plan code.
            For Each rp In RateplanLijstController.InstanceGet.FetchAll
                If rp.ChannelManagerCode = rate.RatePlanCode Then

                    rateplan = rp
                    Exit For
                Else

                    For Each s In rp.RateplanChannelSettings
                        If s.ChannelRateCode = rate.RatePlanCode Then

                            rateplan = rp
                            Exit For
                        End If
                    Next

                End If
            Next

            ' Without a named rateplan the line falls back to "Standard rate". Either way it shows
            ' the room's plan code, not the rate's.
            If Not String.IsNullOrWhiteSpace(rateplan?.Naam) Then
                rateText.Append($"From {rate.Start:dd-MM-yyyy}: {rate.Total:c} - {room.RatePlanCode} ({rateplan?.Naam})")
            Else
                rateText.Append($"From {rate.Start:dd-MM-yyyy}: {rate.Total:c} - {room.RatePlanCode} (Standard rate)")
            End If

            rateText.AppendLine()
        Next

        LabelControl1.Text = rateText.ToString
        Dim servicestext As New StringBuilder
        If room.Services IsNot Nothing Then
            For Each s In room.Services
                servicestext.AppendFormat("{0}: {1:c}", s.Description, s.Price)
                servicestext.AppendLine()
            Next
        End If

        ' Puts the services labels 8 pixels below the comment label.
        LabelControl4.Top = lblcomment.Top + lblcomment.Height + 8
        LabelControl2.Top = LabelControl4.Top
        LabelControl2.Text = servicestext.ToString

        ' Height takes the longer of the rate list and the service list, at 16 pixels per line
        ' over a base of 130. For example, 3 rates and 5 services give 210 pixels before scaling.
        Height = Math.Max(DrawingUtils.PixelsToScreen(130 + (room.Rates.Count * 16)), DrawingUtils.PixelsToScreen(130 + If(room.Services?.Count() * 16, 0)))
        Height = Math.Max(DrawingUtils.PixelsToScreen(130 + (room.Rates.Count * 16)), DrawingUtils.PixelsToScreen(130 + If(room.Services?.Count() * 16, 0)))
    End Sub

    Private Sub LabelControl3_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub lblRequestsValue_Click(sender As Object, e As EventArgs) Handles lblRequestsValue.Click

    End Sub

    Private Sub lblPriceValue_Click(sender As Object, e As EventArgs) Handles lblPriceValue.Click

    End Sub

    Private Sub lblGuestsValue_Click(sender As Object, e As EventArgs) Handles lblGuestsValue.Click

    End Sub

    Private Sub lblGuestsNumberValue_Click(sender As Object, e As EventArgs) Handles lblGuestsNumberValue.Click

    End Sub
End Class
