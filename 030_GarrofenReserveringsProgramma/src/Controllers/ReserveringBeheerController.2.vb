' Part of the reservation management controller: it builds cancellation previews for the current
' reservation, spreads the booked number of persons over its accommodations, reads its earliest
' channel log entry with channel type 5, and produces the next numbers for two free fields. All
' cancellation amounts are taken through GetPrice, so the settings flag decides whether prices are
' compared inclusive or exclusive of VAT. CalculateCancellation builds a full preview.
' CalculateCancellationLine only refreshes one line after its CancelLine flag is toggled, so
' TotalenHerberekenen must be called afterwards to bring the totals back in line. All members read
' the loaded reservation in varReservering and query through _UnitOfWork.
Imports System.Data.Entity.Infrastructure
Imports System.Data.Entity.Validation
Imports System.Linq.Expressions
Imports System.Net.Http
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data
Imports Garrofen.Data.BaseClasses
Imports Garrofen.Data.Extensions
Imports Garrofen.Data.Helpers
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.Dto
Imports Garrofen.Models
Imports Garrofen.Models.Interfaces
Imports Garrofen.Shared.Extensions
Imports Garrofen.Shared.Wrappers
Imports Garrofen.Web.Api.ServiceModel.API.Responses
Imports CalendarInvitation.Exceptions
Imports DevExpress.XtraReports.UI

Namespace Controllers
    Partial Public Class ReserveringBeheerController
        Inherits Observable(Of Reservering, ViewUpdateArgs)
        Implements IReserveringBeheerController, IDisposable

        ''' <summary>
        ''' Picks the price basis for cancellation amounts from the settings flag, so every line in
        ''' a preview uses the same inclusive or exclusive figure.
        ''' </summary>
        Private Function GetPrice(regel As ReserveringRegel) As Decimal
            If _settings.Value.PrijzenInclusiefBtw Then
                Return regel.PrijsInclusief
            End If
            Return regel.PrijsExclusief
        End Function

        ''' <summary>
        ''' Mutates and returns the same preview. The line amounts are negative credits, so with an
        ''' original of 500, 200 paid and lines summing to -300, the total comes to 500 - 200 - 300
        ''' = 0.
        ''' </summary>
        Public Function TotalenHerberekenen(cancellation As CancellationPreview) As CancellationPreview Implements IReserveringBeheerController.TotalenHerberekenen
            With cancellation
                .CancellationAmount = cancellation.Lines.Sum(Function(l) l.CancellationAmount)
                .Total = cancellation.TotalOriginal - cancellation.Payed + cancellation.CancellationAmount
            End With

            Return cancellation
        End Function

        ''' <summary>
        ''' Both conditions must hold: the source must match "Airbnb" exactly, and
        ''' DateExtensions.IsNullOrEmptyOrWhiteSpace must return False for ExternReserveringnummer.
        ''' </summary>
        Public Function IsAirbnbReservation() As Boolean
            Return varReservering.Bron = "Airbnb" AndAlso Not DateExtensions.IsNullOrEmptyOrWhiteSpace(varReservering.ExternReserveringnummer)
        End Function

        ''' <summary>
        ''' Returns the earliest received log entry with channel type 5 for the current reservation,
        ''' read without change tracking, or Nothing when there is none.
        ''' </summary>
        Public Function GetAirbnbReservationItem() As ChannelReservationLog
            Return _UnitOfWork.ChannelReservationLog.AsNoTracking().Where(Function(c) c.InternalReservationId = varReservering.ID AndAlso c.ChannelType = 5).OrderBy(Function(c) c.ReceivedAt).FirstOrDefault()
        End Function

        ''' <summary>
        ''' Recomputes only the line at index and leaves the preview totals stale; the index must
        ''' exist in Lines. Accommodation lines, and extra costs flagged CancelConformPercentage,
        ''' are credited the price minus the retained share: a price of 400 at 25 percent gives
        ''' -(400 - 100) = -300. Other extra costs are credited in full, and an unchecked line gets
        ''' 0.
        ''' </summary>
        Public Function CalculateCancellationLine(cancellation As CancellationPreview, index As Integer, percentageAnnuleren As Decimal) As CancellationPreview Implements IReserveringBeheerController.CalculateCancellationLine
            Dim lijn = cancellation.Lines(index)
            If lijn.CancelLine Then
                'Regel wordt geannuleerd
                Dim regel = lijn.Line
                ' A line without extra costs looks up ID 0; the null-conditional below turns a
                ' missing record into False.
                Dim extrakost = _UnitOfWork.ExtraKosten.FindById(regel.Extrakosten.GetValueOrDefault)

                If regel.Accommodatie.HasValue OrElse regel.ArrangementAccommodatieID.HasValue Then
                    lijn.CancellationAmount = -(GetPrice(regel) - GetPrice(regel) / 100 * percentageAnnuleren)
                Else
                    If (extrakost?.CancelConformPercentage).GetValueOrDefault Then
                        'Extrakosten afhankelijk van percentage annuleren
                        lijn.CancellationAmount = -(GetPrice(regel) - GetPrice(regel) / 100 * percentageAnnuleren)
                    Else
                        'Overige extrakosten
                        lijn.CancellationAmount = -GetPrice(regel)
                    End If
                End If
            Else
                lijn.CancellationAmount = 0
            End If

            Return cancellation
        End Function

        ''' <summary>
        ''' Every line that is listed is set to Lock = True, so building a preview changes the
        ''' reservation's lines as a side effect. When recalculate is set, the cancellation ID is
        ''' looked up from the cancellation reservation (status 8) or from the source of the current
        ''' reservation.
        ''' </summary>
        Public Function CalculateCancellation(recalculate As Boolean, percentageAnnuleren As Decimal) As CancellationPreview Implements IReserveringBeheerController.CalculateCancellation
            Dim cancellation = New CancellationPreview
            Dim te_annuleren_reservering = Reservering

            If recalculate Then
                Dim b_reservering As Reservering
                ' Status 8 means the current reservation is itself the cancellation, so it serves
                ' as the base for the cancellation ID lookup.
                If Reservering.Status = 8 Then
                    b_reservering = Reservering
                Else
                    'Als er nog geen annulering is aangemaakt, maak deze aan met alle regels aangevinkt
                    If Reservering.BronReserveringID IsNot Nothing Then
                        ' The source reservation is loaded through a separate controller, and that
                        ' booking becomes the one whose lines and payments are cancelled.
                        Using ctrl = New ReserveringBeheerController
                            ctrl.Read(Reservering.BronReserveringID.Value)
                            b_reservering = ctrl.Reservering
                            te_annuleren_reservering = ctrl.Reservering
                            cancellation.ReserveringToCancel = te_annuleren_reservering.ID
                        End Using
                    End If
                End If

                Dim cId = GetCancellationId(b_reservering.ID)
                cancellation.ReserveringToCancel = b_reservering.ID
                cancellation.CancellationId = cId
            End If

            ' Whatever was set in the recalculate branch, the reservation whose lines are
            ' processed is the one recorded as ReserveringToCancel.
            cancellation.ReserveringToCancel = te_annuleren_reservering.ID

            With cancellation
                .TotalOriginal = te_annuleren_reservering.TotaalInclusiefBtw.GetValueOrDefault
                ' What was paid on the booking: the settlement with its own credit (paid via the credit)
                ' is left out, as the recalculation books that pair anew.
                .Payed = te_annuleren_reservering.Betaling.Where(Function(b) cancellation.CancellationId = 0 OrElse b.BetaaldViaReservering.GetValueOrDefault <> cancellation.CancellationId).Sum(Function(b) b.Bedrag)
            End With

            'Annulerings regels aanmaken
            For Each regel In te_annuleren_reservering.ReserveringRegel
                ' Only lines tied to an accommodation or to extra costs are candidates, and hidden
                ' lines and sub-lines are left out of the preview entirely.
                If (Not regel.Accommodatie Is Nothing OrElse Not regel.Extrakosten Is Nothing) Then
                    If Not regel.HideOnPrint AndAlso regel.RegelSoort <> RegelSoort.SubRegel Then
                        Dim extrakost = _UnitOfWork.ExtraKosten.FindById(regel.Extrakosten.GetValueOrDefault)

                        'Voeg regel ALTIJD toe
                        '->Voorheen: Alleen bij niet-nul-bedrag, ivm VISA_PAYMENT_PROVIDER afboeking
                        '->02-03-2022 -> deze afboeking is NIET gewenst, en her-introduceer dubbele afboking ->> deze dubbele afboking is juist de reden dat we de nul-bedrag begonnen uit te filteren

                        If regel.Accommodatie.HasValue OrElse
                            (regel.Extrakosten.HasValue AndAlso (extrakost.TeruggaveBijAnnuleren)) OrElse
                            regel.ArrangementAccommodatieID.HasValue Then

                            ' Refundable lines are pre-checked with the same amount rules as
                            ' CalculateCancellationLine, so toggling a line back on later gives
                            ' the same figure.
                            If regel.Accommodatie.HasValue OrElse regel.ArrangementAccommodatieID.HasValue Then
                                cancellation.Lines.Add(New CancellationLine(regel, -(GetPrice(regel) - GetPrice(regel) / 100 * percentageAnnuleren), True))
                            Else
                                If (extrakost?.CancelConformPercentage).GetValueOrDefault Then
                                    'Extrakosten afhankelijk van percentage annuleren
                                    cancellation.Lines.Add(New CancellationLine(regel, -(GetPrice(regel) - GetPrice(regel) / 100 * percentageAnnuleren), True))
                                Else
                                    'Overige extrakosten
                                    cancellation.Lines.Add(New CancellationLine(regel, -GetPrice(regel), True))
                                End If
                            End If
                        Else
                            ' Non-refundable extra costs are still listed, unchecked and at 0, so
                            ' the user can include them manually.
                            cancellation.Lines.Add(New CancellationLine(regel, 0, False))
                        End If

                        regel.Lock = True
                    End If
                End If

            Next

            cancellation = TotalenHerberekenen(cancellation)

            Return cancellation
        End Function

        ''' <summary>
        ''' Spreads AantalPersonen over the visible accommodation lines and fills the travelers'
        ''' lists, assigning travelers who have no accommodation yet.
        ''' </summary>
        Public Function AutoAssignTravelers() As List(Of AccommodationWithTravelers) Implements IReserveringBeheerController.AutoAssignTravelers
            Dim billNumberOfPersons = Reservering.AantalPersonen

            Dim regels = Reservering.ReserveringRegel.Where(Function(r) r.Accommodatie.HasValue AndAlso r.RegelSoort = RegelSoort.Accommodatie AndAlso Not r.HideOnPrint)

            Dim accommodaties As New List(Of AccommodatieMetAankomstVertrek)
            Dim percentage As Integer = 0
            Dim persons As Integer = regels.Count
            ' Integer assignment rounds the quotient to the nearest whole number, with ties going
            ' to even: 5 persons over 2 accommodations gives 2.5, which becomes 2.
            If persons > 0 Then percentage = billNumberOfPersons / persons

            For Each regel In regels
                accommodaties.Add(New AccommodatieMetAankomstVertrek With {
                    .Accommodatie = GetAccommodationById(regel.Accommodatie.Value, False), .Aankomst = regel.KostenVanaf, .Vertrek = regel.KostenTotEnMet
                })
            Next

            Dim totaalAantalToewijzen As Integer
            Dim returnList As New List(Of AccommodationWithTravelers)
            Dim klant = Reservering.Klant
            For Each accommodatie In accommodaties
                Dim reizigersVantoestel = Reservering.ReserveringReiziger.Where(Function(r) r.Accommodatie = accommodatie.Accommodatie.ID).ToList
                ' The target is the even share, capped by Slaapplaatsen when that is set, but
                ' never below the travelers already assigned. For 5 persons over beds of 2 and 4,
                ' the first gets min(2, 2) = 2, the remainder becomes 3, and the second gets
                ' min(4, 3) = 3.
                totaalAantalToewijzen = Math.Max(reizigersVantoestel.Count(), Math.Min(If(accommodatie.Accommodatie.Slaapplaatsen, percentage), percentage))
                returnList.Add(New AccommodationWithTravelers(accommodatie.Accommodatie, reizigersVantoestel, totaalAantalToewijzen, klant, accommodatie.Aankomst, accommodatie.Vertrek))

                billNumberOfPersons -= totaalAantalToewijzen
                persons -= 1

                ' The share is recomputed over the accommodations still to come, so capped beds
                ' push their surplus onward.
                If billNumberOfPersons > 0 And persons > 0 Then
                    percentage = billNumberOfPersons / persons
                End If
            Next

            persons = returnList.Count
            ' Persons still left after capping are spread across all accommodations on top of
            ' their counts, using the same rounding; 3 over 2 gives 2, then 1.
            If billNumberOfPersons > 0 Then
                For Each accommodationWithTravelers In returnList
                    totaalAantalToewijzen = billNumberOfPersons / persons
                    accommodationWithTravelers.Persons += totaalAantalToewijzen
                    billNumberOfPersons -= totaalAantalToewijzen
                    persons -= 1
                Next
            End If

            If Reservering.ReserveringReiziger.Any(Function(r) r.Accommodatie Is Nothing) Then
                For Each resRes In Reservering.ReserveringReiziger.Where(Function(r) r.Accommodatie Is Nothing).ToList
                    For Each accommodatie In returnList
                        For i = 0 To accommodatie.Travelers.Count - 1
                            ' Travelers with ID 0 are open slots; each unassigned traveler takes
                            ' the first open slot found and gets that accommodation's ID.
                            If accommodatie.Travelers(i).ID = 0 Then
                                accommodatie.Travelers(i) = resRes
                                resRes.Accommodatie = accommodatie.ID
                                Exit For
                            End If
                        Next
                        If Not resRes.Accommodatie Is Nothing Then Exit For
                    Next
                Next
            End If

            ' When the reservation has no travelers at all, the customer's contact person is named
            ' as the first traveler of the first accommodation; any exception here is ignored and
            ' the result is still returned.
            Try
                If Reservering.ReserveringReiziger.Count = 0 Then
                    If returnList.Count > 0 Then
                        'ID 0 = naam is meegegeven via inputscherm...
                        If (returnList(0).Travelers.Count = 0) Then
                            returnList(0).Travelers.Add(New ReserveringReiziger())
                        End If
                        returnList(0).Travelers(0).Naam = klant?.Contactpersoon
                    End If
                End If
            Catch ex As Exception
            End Try

            ' Open slots with ID 0 are dropped, walking backwards so that removals keep indices
            ' valid, while the total across all accommodations exceeds AantalPersonen. Travelers
            ' with a real ID are never removed.
            For i = returnList.Count - 1 To 0 Step -1
                With returnList(i)
                    For j = returnList(i).Travelers.Count - 1 To 0 Step -1
                        Dim reiziger = returnList(i).Travelers(j)
                        If returnList.SelectMany(Function(r) r.Travelers).Count > Reservering.AantalPersonen AndAlso reiziger.ID = 0 Then
                            returnList(i).Travelers.Remove(reiziger)
                        End If
                    Next
                End With
            Next

            Return returnList
        End Function

        Public ReadOnly Property Reservering As Reservering Implements IReserveringBeheerController.Reservering
            Get
                Return varReservering
            End Get
        End Property

        ''' <summary>
        ''' Takes the 100 reservations with the highest ID, converts the maximum Vrijveld3 with CInt
        ''' and adds one, for example 1041 gives "1042". A separate unit of work is opened for this
        ''' query.
        ''' </summary>
        Public Function NextVrijVeld3Daldavex() As String
            Using uow = New UnitOfWork(DatabaseController.ConnectionStringEF)
                Return (CInt(uow.Reservering.FindAll().OrderByDescending(Function(r) r.ID).Take(100).Max(Function(r) r.Vrijveld3)) + 1).ToString()
            End Using
        End Function

        ''' <summary>
        ''' Only non-empty Vrijveld4 values among the 500 most recently changed reservations count;
        ''' their maximum is converted with CInt and incremented, then returned as text.
        ''' </summary>
        Public Function NextVrijVeld4ADW() As String
            Using uow = New UnitOfWork(DatabaseController.ConnectionStringEF)
                Return (CInt(uow.Reservering.FindAll().Where(Function(r) r.Vrijveld4 <> "" AndAlso r.Vrijveld4 IsNot Nothing).OrderByDescending(Function(r) r.DatumtijdLaatstGewijzigd).Take(500).Max(Function(r) r.Vrijveld4)) + 1).ToString()
            End Using
        End Function
    End Class
End Namespace
