' Builds a cancellation counterpart for the reservation held in varReservering and checks that its
' reservation number is unique among non-deleted reservations. AnnuleringVerwerkenAsync loads the
' original reservation untracked with its lines and travellers and resets its keys and numbering
' records. It then reprices, drops or locks each line from the cancellation settings held in the
' controller's fields, adds an optional fee line and recalculates totals. The unsaved copy it
' returns is Nothing when cancellation is not requested or a status-3 counterpart already exists.
Imports System.Threading.Tasks
Imports Garrofen.Data.Models
Imports Garrofen.Models
Imports Garrofen.Shared.Enums
Imports Garrofen.Shared.Returns
Imports Garrofen.Models.Interfaces
Imports Garrofen.Business.Interfaces
Imports System.Data.Entity
Imports Garrofen.Data.Interfaces.Interfaces
Imports Garrofen.Shared

Namespace Controllers

    Partial Public Class ReserveringBeheerController
        Inherits Observable(Of Data.Models.Reservering, ViewUpdateArgs)
        Implements IReserveringBeheerController, IDisposable

        Private Async Function AnnuleringVerwerkenAsync() As Task(Of Data.Models.Reservering)

            Dim newRes As Data.Models.Reservering = Nothing

            'Daadwerkelijk annuleren
            If _VerwerkAnnulering AndAlso (varReservering.Status = 13 OrElse varReservering.Status = 8) Then

                ' Looks for an existing reservation with status 3 whose BronReserveringID points
                ' at this one, so a second copy is not created.
                Dim deleted = Await _UnitOfWork.Reservering _
                                                .AsNoTracking() _
                                                .Where(Function(r) r.BronReserveringID = varReservering.ID AndAlso r.Status = 3) _
                                                .AnyAsync()

                If deleted Then Return Nothing

                ' The graph is loaded untracked, so editing it does not change the stored
                ' original.
                Dim oRes = Await (From r In _UnitOfWork.Reservering.IncludeAsNoTracking("ReserveringRegel").Include("ReserveringReiziger")
                                  Where r.ID = varReservering.ID
                                  Select r).FirstOrDefaultAsync()

                'Maak nieuwe reservering A.D.H.V. bestaande
                newRes = oRes

                ' With ID 0 the copy is treated as a new row rather than an update of the source.
                newRes.ID = 0

                ' The copy clears its payments and gets fresh, unassigned invoice and reservation
                ' number records, so it does not reuse the original's numbers.
                newRes.Betaling.Clear()
                newRes.FactuurNummerRecord = New FactuurNummer
                newRes.FactuurNummerId = Nothing

                newRes.ReserveringNummerRecord = New ReserveringNummer()
                newRes.ReserveringNummerId = Nothing

                newRes.Annuleringdatum = varReservering.Annuleringdatum

                ' A setting of 0 keeps the original invoice date; any other value dates the
                ' invoice today.
                If _settings.Value.BepaalAnulleringFactuurDatum = 0 Then
                    newRes.Factuurdatum = varReservering.Factuurdatum
                Else
                    newRes.Factuurdatum = Date.Now.Date
                End If

                newRes.JournaalpostId = Nothing
                newRes.ExternalBookkeepingId = ""

                newRes.BronReserveringID = varReservering.ID

                ' Original status 8 maps to 3, and the only other allowed status, 13, maps to 12.
                newRes.Status = If(varReservering.Status = 8, 3, 12)

                ' Lines of kind OptieAchteraf and ToeristenBelasting are zeroed here and skipped
                ' by the loop below, so they stay in the copy at no charge and unlocked.
                For Each x In newRes.ReserveringRegel
                    If x.RegelSoort = RegelSoort.OptieAchteraf OrElse x.RegelSoort = RegelSoort.ToeristenBelasting Then
                        x.EenheidPrijs = 0D
                        x.PrijsExclusief = 0D
                        x.PrijsInclusief = 0D
                    End If
                Next

                'Opgegeven regels weghalen ipv opnieuw aanmaken, zodat de automatisch bij te voegen regels ook de juiste nummer krijgen! 
                Dim regel As Data.Models.ReserveringRegel
                ' Iterates from the end so RemoveAt(i) does not shift the indexes still to be
                ' visited.
                For i = newRes.ReserveringRegel.Count - 1 To 0 Step -1

                    regel = newRes.ReserveringRegel(i)
                    ' Clearing the owning reservation key lets the line attach to the new
                    ' reservation.
                    regel.Reservering = 0
                    Dim parent As Data.Models.ReserveringRegel = Nothing

                    If regel.RegelSoort <> RegelSoort.OptieAchteraf AndAlso
                       regel.RegelSoort <> RegelSoort.ToeristenBelasting Then

                        'Voeg de parent toe indien aanwezig
                        If regel.ParentID IsNot Nothing Then
                            ' The parent is matched by line number and linked by object reference,
                            ' and ParentID is cleared so the link does not depend on stored keys.
                            parent = newRes.ReserveringRegel.Where(Function(x) Nullable.Equals(x.Regelnummer, regel.ParentID)).FirstOrDefault()

                            regel.Parent = parent
                            regel.ParentID = Nothing
                        End If

                        ' When there is no extra-cost ID, -1 is passed to GetCostById.
                        Dim ec = GetCostById(If(regel.Extrakosten, -1))

                        ' The null-conditional gives Nothing when no per-line cancellation choices
                        ' were set, so the fallback rules apply.
                        Dim teller = _cancellationLines?.Where(Function(x) x.Line.Regelnummer = regel.Regelnummer).FirstOrDefault()

                        If teller IsNot Nothing Then

                            ' A line marked for cancellation becomes one unit, priced at its
                            ' cancellation amount. An unmarked line is dropped.
                            If teller.CancelLine = True Then
                                regel.AantalNachten = Nothing
                                regel.Aantal = 1

                                If newRes.Status = 3 Then regel.Korting = 0
                                regel.EenheidPrijs = teller.CancellationAmount
                            Else
                                newRes.ReserveringRegel.RemoveAt(i)
                            End If

                        ElseIf regel.Accommodatie IsNot Nothing OrElse (regel.Extrakosten IsNot Nothing AndAlso ec.TeruggaveBijAnnuleren) OrElse regel.ArrangementAccommodatieID IsNot Nothing OrElse varReservering.Status = 13 Then

                            If regel.Accommodatie IsNot Nothing OrElse regel.ArrangementAccommodatieID IsNot Nothing Then
                                ' The credit is the price minus the retained percentage, negated.
                                ' For example, a price of 200 at 25 percent gives 200 - 200/100*25
                                ' = 150, so -150.
                                regel.EenheidPrijs = -1 * (regel.EenheidPrijs.GetValueOrDefault() - regel.EenheidPrijs.GetValueOrDefault() / 100 * _percentageAnnuleren)
                            Else
                                ' If ec is Nothing, the condition is Nothing and counts as false,
                                ' so the full price is credited.
                                If ec?.CancelConformPercentage Then
                                    regel.EenheidPrijs = -1 * (regel.EenheidPrijs.GetValueOrDefault() - regel.EenheidPrijs.GetValueOrDefault() / 100 * _percentageAnnuleren)
                                Else
                                    regel.EenheidPrijs = -1 * regel.EenheidPrijs.GetValueOrDefault()
                                End If
                            End If

                            'Als een reservering wordt geannuleerd zonder kosten worden derden weer gegeven korting op toeslagen.
                            If newRes.Status = 3 Then
                                regel.Korting = 0
                            End If

                        Else
                            newRes.ReserveringRegel.RemoveAt(i)
                        End If

                        ' The line is passed to BerekenInExBtw after its unit price is final, so
                        ' the exclusive and inclusive prices follow from it.
                        BerekenInExBtw(regel)

                        'Parent aanpassen
                        If Not (parent Is Nothing) Then
                            ' The child's prices are added to its parent. A parent at 100 with a
                            ' child at -30 ends at 70.
                            parent.EenheidPrijs = parent.EenheidPrijs + regel.EenheidPrijs
                            parent.PrijsExclusief = parent.PrijsExclusief + regel.PrijsExclusief
                            parent.PrijsInclusief = parent.PrijsInclusief + regel.PrijsInclusief
                        End If

                        ' Every processed line is locked.
                        regel.Lock = True
                    End If
                Next

                'Annuleringbedrag toevoegen (bij CancelCost)
                If _AnnuleringBedrag IsNot Nothing Then
                    Dim rc As New Data.Models.ReserveringRegel
                    ' The fee line takes the original's highest line number, or 0 if it has no
                    ' lines. For lines numbered 1, 2 and 5 it gets 5.
                    rc.Regelnummer = If(varReservering.ReserveringRegel.Count > 0, varReservering.ReserveringRegel.Max(Function(r) r.Regelnummer), 0)
                    rc.RegelSoort = RegelSoort.Kosten
                    If _AnnuleringExtraKosten IsNot Nothing Then
                        rc.Extrakosten = _AnnuleringExtraKosten.ID
                        rc.Omschrijving = _AnnuleringExtraKosten.Omschrijving
                    Else
                        ' Without a configured extra-cost record the fee gets this fixed
                        ' description.
                        rc.Omschrijving = "Cancellation fee"
                    End If
                    rc.Aantal = 1
                    rc.AantalNachten = 1
                    rc.EenheidPrijs = _AnnuleringBedrag

                    BerekenInExBtw(rc)

                    rc.Lock = True
                    newRes.ReserveringRegel.Add(rc)
                End If

                ' Travellers are detached from the original in the same way as the lines.
                For Each r In newRes.ReserveringReiziger
                    r.Reservering = 0
                Next

                ' Commission and totals are computed last, so they see the final set of lines,
                ' including the fee.
                BerekenProvisie(newRes)
                BerekenTouroperatorProvisie(newRes)
                BerekenTotalen(newRes)

                newRes.Geblokkeerd = False
                newRes.JournaalpostId = Nothing

                newRes.BronReserveringID = varReservering.ID
                newRes.CancellationReason = _cancellationreason

            End If

            Return newRes
        End Function

        Private Async Function ControleerReserveringnummerAsync() As Task
            ' Counts other non-deleted reservations that use the same number, excluding this
            ' reservation's own ID, and throws with the duplicate number appended to the message.
            Dim nrCheck = Await _UnitOfWork.Reservering.FindAll().Where(Function(r) r.Reserveringnummer = varReservering.Reserveringnummer And
                                                                                     r.IsDeleted Is Nothing And
                                                                                     r.ID <> varReservering.ID).CountAsync()
            If nrCheck > 0 Then Throw New ReserveringNummerException(My.Resources.ControllerStrings.ReserveringnummerBestaatAl & " - " & varReservering.Reserveringnummer)
        End Function

    End Class

End Namespace
