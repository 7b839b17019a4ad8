' Cancellation handling on the booking controller: blocking or unblocking the loaded booking,
' finding a booking's cancellation, and rebuilding a cancellation's lines from chosen lines of its
' source booking. HerberekenAnnulering loads the cancellation into the controller's Reservering
' and unblocks it through WijzigBlokkering. It then replaces the cancellation's lines with copies
' priced at the given cancellation amounts and recalculates with several calculation steps
' switched off. Finally it calls VerrekenAnnulering to book the offsetting payment pair on both
' bookings before saving. The shared state is the controller's loaded booking and the Disable
' flags, which are set only around the Bereken call.
Imports System.Data.Entity
Imports System.Diagnostics.CodeAnalysis
Imports System.Threading
Imports Garrofen.Business.Interfaces
Imports Garrofen.Common
Imports Garrofen.Data
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.Models
Imports Garrofen.ReserveringsProgramma.ConnectedServices.VinX
Imports Garrofen.Shared

Namespace Controllers
    Partial Public Class ReserveringBeheerController
        Inherits Observable(Of Data.Models.Reservering, ViewUpdateArgs)
        Implements IReserveringBeheerController, IDisposable

#Region "Fields"

#End Region

        ''' <summary>
        ''' Throws when the booking, or the booking it was made from, is already in a final
        ''' settlement, or when the booking is on a collective invoice; Geblokkeerd is set only if
        ''' none of these hold. Observers are notified only when updateView is True, so
        ''' HerberekenAnnulering, which passes nothing, changes the flag silently.
        ''' </summary>
        Public Sub WijzigBlokkering(blokkering As Boolean, Optional updateView As Boolean = False) Implements IReserveringBeheerController.WijzigBlokkering
            If varReservering.BronReserveringID IsNot Nothing Then
                ' The source booking is read through the unit of work, so a cancellation is also
                ' locked once its original has been settled.
                If _UnitOfWork.Reservering.FindById(varReservering.BronReserveringID.Value).VerwerktInEindafrekening IsNot Nothing Then Throw New Exception(My.Resources.ControllerStrings.DezeReserveringIsAlVerwerktInEenEindafreke)
            End If
            If varReservering.VerwerktInEindafrekening IsNot Nothing Then Throw New Exception(My.Resources.ControllerStrings.DezeReserveringIsAlVerwerktInEenEindafreke)
            If varReservering.VerzamelFactuurID IsNot Nothing Then Throw New Exception(My.Resources.ControllerStrings.ReserveringIsVerwerktInEenVerzamelfactuurU)
            varReservering.Geblokkeerd = blokkering
            If updateView Then Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "WijzigBlokkering()", blokkering))
        End Sub

        Public Function GetCancellationId(reservationId As Integer) As Integer Implements IReserveringBeheerController.GetCancellationId
            Dim dig = reservationId
            ' Returns the ID of the first booking with status Annulering whose BronReserveringID
            ' is the given ID. With no such booking, FirstOrDefault yields 0 for an Integer, so
            ' callers must read 0 as none found.
            Return _UnitOfWork.Reservering.AsNoTracking _
                .Where(Function(r) r.BronReserveringID = dig And r.Status = ReserveringStatus.Annulering) _
                .Select(Function(r) r.ID) _
                .FirstOrDefault()
        End Function

        Public Sub HerberekenAnnulering(originalId As Integer, cancellationId As Integer, percentageAnnuleren As Decimal, cancellationLines As List(Of CancellationLine)) Implements IReserveringBeheerController.HerberekenAnnulering
            ' Read makes the cancellation the controller's Reservering, and Bereken,
            ' RemoveEmptyRegels and the final Update all act on it, so this must come first.
            ' WijzigBlokkering then throws before any line is changed if the cancellation or its
            ' original is settled.
            Read(cancellationId)
            SkipAnnuleringCheck = True
            WijzigBlokkering(False)
            Dim varAnnulering = Reservering

            ' Read without tracking, so the copies below take values from it without attaching the
            ' original's entities. It is loaded again with tracking after Bereken to receive the
            ' payment.
            Dim varOriginal = _UnitOfWork.Reservering _
                .FindAll _
                .AsNoTracking _
                .Include("UsedPricePart") _
                .Include("FactuurNummerRecord") _
                .Include("ReserveringNummerRecord") _
                .Include("ReserveringRegel.Acties") _
                .Include("Betaling") _
                .Include("ReserveringReiziger") _
                .Include("Klant") _
                .Where(Function(r) r.ID = originalId) _
                .FirstOrDefault
            ' Removing by index from the end keeps the remaining indexes valid while the
            ' collection shrinks; an empty list skips the loop.
            For i = varAnnulering.ReserveringRegel.Count - 1 To 0 Step -1
                RemoveReserveringRegel(i)
            Next

            ' Cost and discount lines of the original are copied with every price at zero, so the
            ' cancellation keeps their description and VAT but charges nothing for them until
            ' sublines add to them.
            Dim extraKosten = varOriginal.ReserveringRegel.Where(Function(r) r.RegelSoort = RegelSoort.Kosten Or r.RegelSoort = RegelSoort.Korting)
            For Each regel In extraKosten
                Dim newRegel = varAnnulering.ReserveringRegel.AddNew()
                newRegel.Accommodatie = regel.Accommodatie
                newRegel.Omschrijving = regel.Omschrijving
                newRegel.Aantal = regel.Aantal
                newRegel.Korting = 0
                newRegel.AantalNachten = regel.AantalNachten
                newRegel.KostenVanaf = regel.KostenVanaf
                newRegel.KostenTotEnMet = regel.KostenTotEnMet
                newRegel.ArrangementAccommodatieID = regel.ArrangementAccommodatieID
                newRegel.ArrangementID = regel.ArrangementID
                newRegel.Btw = regel.Btw
                newRegel.Percentage = regel.Percentage
                newRegel.EenheidPrijs = 0
                newRegel.PrijsInclusief = 0
                newRegel.PrijsExclusief = 0
                newRegel.RegelSoort = regel.RegelSoort
                newRegel.ParentID = regel.ID
            Next

            'Regels toevoegen
            For Each mvrItem As CancellationLine In cancellationLines
                ' Only lines marked CancelLine get a copy; the other lines of the original are
                ' left out of the cancellation.
                If mvrItem.CancelLine Then
                    Dim mvrOriginalRegel = varOriginal.ReserveringRegel.Where(Function(r) r.ID = mvrItem.Line.ID).FirstOrDefault
                    ' AddReserveringRegel returns the index of the new line, which is used to
                    ' fetch that line from the collection.
                    Dim newRegel = varAnnulering.ReserveringRegel(AddReserveringRegel(mvrOriginalRegel.RegelSoort))
                    newRegel.Accommodatie = mvrOriginalRegel.Accommodatie
                    newRegel.Omschrijving = mvrOriginalRegel.Omschrijving
                    newRegel.Aantal = mvrOriginalRegel.Aantal
                    newRegel.Korting = 0
                    newRegel.AantalNachten = mvrOriginalRegel.AantalNachten
                    newRegel.KostenVanaf = mvrOriginalRegel.KostenVanaf
                    newRegel.KostenTotEnMet = mvrOriginalRegel.KostenTotEnMet
                    newRegel.Extrakosten = mvrOriginalRegel.Extrakosten
                    newRegel.ArrangementAccommodatieID = mvrOriginalRegel.ArrangementAccommodatieID
                    newRegel.Btw = mvrOriginalRegel.Btw
                    newRegel.Percentage = mvrOriginalRegel.Percentage
                    newRegel.EenheidPrijs = mvrOriginalRegel.EenheidPrijs
                    newRegel.PrijsInclusief = mvrOriginalRegel.PrijsInclusief
                    newRegel.PrijsExclusief = mvrOriginalRegel.PrijsExclusief
                    Dim parentRegel As ReserveringRegel = Nothing
                    ' When the original line hung under another line, the copy is attached to the
                    ' cancellation line whose ID matches that parent ID.
                    If mvrOriginalRegel.ParentID IsNot Nothing Then
                        parentRegel = varAnnulering.ReserveringRegel.Where(Function(r) r.ID = mvrOriginalRegel.ParentID).FirstOrDefault
                        parentRegel.SubRegels.Add(newRegel)
                    End If
                    GetCostById(If(newRegel.Extrakosten, -1))
                    ' A fixed amount replaces the quantity-based price. With Aantal 1 and no
                    ' nights, a CancellationAmount of 120 gives an EenheidPrijs of 120, from which
                    ' BerekenInExBtw derives the amounts with and without VAT.
                    newRegel.AantalNachten = Nothing
                    newRegel.Aantal = 1

                    newRegel.EenheidPrijs = mvrItem.CancellationAmount
                    BerekenInExBtw(newRegel)

                    If parentRegel IsNot Nothing Then
                        ' The parent accumulates the prices of its sublines. A copied cost line
                        ' starts at zero, so sublines of 120 and 30 leave it at 150.
                        parentRegel.EenheidPrijs = parentRegel.EenheidPrijs + newRegel.EenheidPrijs
                        parentRegel.PrijsExclusief = parentRegel.PrijsExclusief + newRegel.PrijsExclusief
                        parentRegel.PrijsInclusief = parentRegel.PrijsInclusief + newRegel.PrijsInclusief
                    End If

                    newRegel.Lock = True
                End If
            Next

            For Each regel In extraKosten
                regel.ParentID = Nothing
            Next

            Try
                ' The four flags are True only during this Bereken call. Finally clears them even
                ' when Bereken throws, so later calculations on this controller run every step.
                DisableBerekenKostenInHuur = True
                _disableAccommodationCalculation = True
                DisableBerekenKostenInHuurSamenvoegen = True

                DisableWerkAccommodatieRegelsBij = True

                ' Herberekenen.
                Bereken()
            Finally
                DisableBerekenKostenInHuur = False
                _disableAccommodationCalculation = False
                DisableBerekenKostenInHuurSamenvoegen = False
                DisableWerkAccommodatieRegelsBij = False
            End Try

            ' Loaded again, this time without AsNoTracking and after the recalculation, so the
            ' payment written by VerrekenAnnulering and the Update below act on a tracked entity.
            Dim varNewOriginal = _UnitOfWork.Reservering _
            .FindAll _
            .Include("UsedPricePart") _
            .Include("FactuurNummerRecord") _
            .Include("ReserveringNummerRecord") _
            .Include("ReserveringRegel.Acties") _
            .Include("Betaling") _
            .Include("ReserveringReiziger") _
            .Include("Klant") _
            .Where(Function(r) r.ID = originalId) _
            .FirstOrDefault
            ' Must follow Bereken, because the payment amounts are taken from the cancellation's
            ' recalculated TotaalInclusiefBtw.
            VerrekenAnnulering(varAnnulering, varNewOriginal)

            varFactuurnummerToekennen = False

            RemoveEmptyRegels()

            ' Reizigers verwijderen.
            For i As Integer = varAnnulering.ReserveringReiziger.Count - 1 To 0 Step -1
                ' Each traveller is deleted through the unit of work and also removed from the
                ' collection. Iterating backwards keeps ElementAt valid as items go.
                Dim mvrReiziger = varAnnulering.ReserveringReiziger.ElementAt(i)
                _UnitOfWork.ReserveringReiziger.Delete(mvrReiziger)
                varAnnulering.ReserveringReiziger.Remove(mvrReiziger)
            Next

            _UnitOfWork.Reservering.Update(varNewOriginal)

            ' The final Update saves the cancellation together with its lines and the credit-side
            ' payment.
            Update(UpdateCheckAction.Ignore, True, True, False)
        End Sub

        ''' <summary>
        ''' Books the settlement pair of a cancellation, when it is saved (Update) and again on
        ''' "Annulering herberekenen": the credit's total as a payment on the credit and its negative on
        ''' the source booking, each paid via the other (Via 3, BetaalwijzeEnum.Factuur), both referring
        ''' to the credit's invoice number. An earlier pair is reused. Each Betaald becomes the sum of its
        ''' payments, so the two open amounts net to what is to be paid back.
        ''' </summary>
        Private Sub VerrekenAnnulering(varAnnulering As Reservering, varNewOriginal As Reservering)
            ' Geld overzetten van annulering naar oorspronkelijke reservering.
            ' GetValueOrDefault: a payment not paid via another booking (Nothing) would make the lifted
            ' comparison Nothing, which a Boolean lambda cannot return.
            Dim mvrBetaling = varAnnulering.Betaling.Where(Function(r) r.BetaaldViaReservering.GetValueOrDefault = varNewOriginal.ID).FirstOrDefault
            ' With no earlier transfer to the source booking, a new payment is added to the
            ' cancellation; otherwise the existing one is overwritten in place.
            If mvrBetaling Is Nothing Then
                mvrBetaling = varAnnulering.Betaling.AddNew()
            End If
            ' A credit total of 250 gives 250 here and -250 on the source booking below. A missing
            ' total counts as 0, which writes a pair of zero payments.
            mvrBetaling.Bedrag = varAnnulering.TotaalInclusiefBtw.GetValueOrDefault()
            mvrBetaling.BetalingVanReservering = varAnnulering.ID
            mvrBetaling.BetaaldViaReservering = varNewOriginal.ID
            mvrBetaling.Via = 3
            mvrBetaling.Datum = Date.Now
            ' The reference uses the credit's invoice number, or 0 when it has none.
            mvrBetaling.Referentie = String.Format(My.Resources.ControllerStrings.VerrekeningFactuurX0, varAnnulering.Factuurnummer.GetValueOrDefault())

            ' Geld overzetten van originele reservering naar annulering.
            ' An earlier transfer for this cancellation is reused, so recalculating again does not
            ' add a second payment.
            Dim mvrBetalingAnnuleren = varNewOriginal.Betaling.Where(Function(r) r.BetaaldViaReservering.GetValueOrDefault = varAnnulering.ID).FirstOrDefault
            If mvrBetalingAnnuleren Is Nothing Then
                mvrBetalingAnnuleren = varNewOriginal.Betaling.AddNew()
            End If
            mvrBetalingAnnuleren.Bedrag = -varAnnulering.TotaalInclusiefBtw.GetValueOrDefault()
            mvrBetalingAnnuleren.BetalingVanReservering = varNewOriginal.ID
            mvrBetalingAnnuleren.BetaaldViaReservering = varAnnulering.ID
            mvrBetalingAnnuleren.Via = 3
            mvrBetalingAnnuleren.Datum = Date.Now
            mvrBetalingAnnuleren.Referentie = String.Format(My.Resources.ControllerStrings.VerrekeningFactuurX0, varAnnulering.Factuurnummer.GetValueOrDefault())

            ' Only the source-side payment is passed to the unit of work here. The credit-side
            ' payment belongs to the cancellation, which the caller saves.
            _UnitOfWork.Betaling.Update(mvrBetalingAnnuleren)

            ' Betaald is recomputed as the sum of all payments rather than increased.
            ' Recalculating again with the reused pair therefore leaves it unchanged while the
            ' total stays the same. For example, an earlier payment of 100 on the original plus
            ' the -250 transfer gives Betaald -150.
            varAnnulering.Betaald = varAnnulering.Betaling.Sum(Function(mvrItem) mvrItem.Bedrag)
            varNewOriginal.Betaald = varNewOriginal.Betaling.Sum(Function(mvrItem) mvrItem.Bedrag)
        End Sub

    End Class
End Namespace
