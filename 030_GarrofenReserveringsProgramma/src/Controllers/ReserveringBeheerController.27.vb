' Checks the reservation held in varReservering before it is saved and throws a typed exception
' with a user-facing message at the first rule that fails, so the order of the checks decides
' which message the user sees. The checks cover user rights, required fields, date order,
' settlement and collective-invoice locks, traveller counts, per-line rules and whether the line
' total matches the reservation total. For most statuses they also look for double bookings of an
' accommodation, first inside the reservation and then against other reservations read through
' _UnitOfWork. Several skip fields turn single checks off, and _costController supplies stock data
' for extra costs.
Imports Garrofen.Data.Models
Imports Garrofen.Business.Interfaces.Controllers
Imports Garrofen.Shared
Imports System.Data.SqlTypes
Imports Garrofen.Data.Interfaces
Imports System.Threading
Imports Garrofen.Models.Interfaces
Imports Garrofen.Business.Interfaces
Imports Garrofen.Business.Interfaces.Models
Imports Garrofen.Business.Interfaces.Models.Reports
Imports Garrofen.Business.Interfaces.Models.Emailing
Imports System.Drawing
Imports Garrofen.ReserveringsProgramma.Forms
Imports System.Data.Entity
Imports Garrofen.Data
Imports Z.EntityFramework.Plus

Namespace Controllers

    Partial Public Class ReserveringBeheerController
        Inherits Observable(Of Garrofen.Data.Models.Reservering, ViewUpdateArgs)
        Implements IReserveringBeheerController, IDisposable

#Region "Control"
        ''' <summary>
        ''' Does nothing when varReservering is Nothing. excludeId names one more reservation,
        ''' besides this one, whose lines are left out of both database overlap queries at the end.
        ''' </summary>
        Private Sub ControleerReservering(Optional excludeId As Integer? = Nothing)

            If Me.varReservering IsNot Nothing Then

                ' Editing rights are only checked for a reservation already stored, where ID > 0;
                ' a new reservation with ID 0 passes this check.
                If varReservering.ID > 0 AndAlso Not GebruikerBeheerController.ActieToegestaan("Planbord.Reserveringen.Wijzigen") Then
                    Throw New ReserveringNummerException("U heeft geen rechten om reserveringen te wijzigen.")
                End If

                ' A source is required unless the user holds the right that allows an empty one; a
                ' value of only whitespace counts as empty.
                If Not GebruikerBeheerController.ActieToegestaanV2("_Reservations_NewEdit_EmptySourceAllowed") AndAlso varReservering.Bron.IsNullOrEmptyOrWhiteSpace Then
                    Throw New ReserveringNummerException("Het is verplicht om een bron in te vullen.")
                End If

                If Not GebruikerBeheerController.ActieToegestaanV2("_Reservations_NewEdit_EmptyTouroperatorAllowed") Then
                    If Not varReservering.TouroperatorID.HasValue Then
                        Throw New ReserveringNummerException("Het is verplicht om een touroperator in te vullen.")
                    End If
                End If

                ' A KlantID of 0 is treated as no customer set.
                If varReservering.KlantID = 0 Then
                    Throw New KlantNotSetException(My.Resources.ControllerStrings.KlantIsVerplichtBijEenReservering)
                End If

                ' When FactuurNaar is set, a separate invoice customer must be present as well.
                If varReservering.FactuurNaar Then
                    If Not varReservering.FactuurKlantID.HasValue Then
                        Throw New KlantNotSetException(My.Resources.ControllerStrings.FactuurNaarStaatAanMaarErIsGeenFactuurklan)
                    End If
                End If

                ' Equal dates are rejected too, so a stay whose departure falls on its arrival
                ' date fails here.
                If varReservering.Vertrekdatum <= varReservering.Aankomstdatum Then
                    Throw New ReserveringDatumRangeException(My.Resources.ControllerStrings.DeVertrekdatumMagNietVoorDeAankomstdatumLi)
                End If

                If Reservering.VerzamelFactuurID.HasValue AndAlso Not Reservering.Geblokkeerd Then
                    Throw New ReserveringNummerException(My.Resources.ControllerStrings.FactuurIsVerwerktInEenVerzamelfactuurEnMag1)
                End If

                If varReservering.VerrekendInEindafrekening.HasValue Then
                    Throw New ReserveringNummerException(My.Resources.ControllerStrings.ReserveringIsVerwerktInEenEindafrekeningEn)
                End If

                ' The number of linked travellers may not exceed AantalPersonen; for example 2
                ' persons with 3 travellers throws. _skipReizigerCheckIfItWasAlreadyWrong turns
                ' this check off.
                If Not _skipReizigerCheckIfItWasAlreadyWrong AndAlso varReservering.AantalPersonen < varReservering.ReserveringReiziger.Count Then
                    Throw New ReserveringNummerException(String.Format(My.Resources.ControllerStrings.InReserveringX0IsHetAantalPersonenIsKleine, varReservering.Reserveringnummer))
                End If

                ' A traveller assigned to an accommodation needs at least one line for that same
                ' accommodation. Travellers without an accommodation are not checked.
                If varReservering.ReserveringReiziger.Any(Function(r)
                                                              Return r.Accommodatie.HasValue _
                                                              AndAlso Not varReservering.ReserveringRegel.Any(Function(rr) rr.Accommodatie.HasValue AndAlso rr.Accommodatie.Value = r.Accommodatie.Value)
                                                          End Function) Then
                    Throw New ReserveringNummerException(String.Format(My.Resources.ControllerStrings.InReserveringX0ZijnReizigersGekoppeldAanAc, varReservering.Reserveringnummer))
                End If

                ' Being processed in a final settlement blocks the save, except for status 2
                ' combined with Reservering.Geblokkeerd. SkipEindafrekeningCheck turns off both
                ' this check and the next one.
                If Not SkipEindafrekeningCheck AndAlso varReservering.VerwerktInEindafrekening.HasValue Then
                    If varReservering.Status = 2 AndAlso Reservering.Geblokkeerd Then
                        'allow for now
                    Else
                        Throw New ReserveringNummerException(My.Resources.ControllerStrings.ReserveringIsVerwerktInEenEindafrekeningEn)
                    End If
                End If

                ' For status 10 the linked source reservation is loaded. If it was processed in a
                ' final settlement, the save is refused unless this reservation is blocked. A
                ' source ID with no matching row passes.
                If Not SkipEindafrekeningCheck AndAlso varReservering.Status = 10 Then
                    If varReservering.BronReserveringID.HasValue Then
                        Dim bronReservering = _UnitOfWork.Reservering.FindWhere(Function(r) r.ID = varReservering.BronReserveringID.Value).FirstOrDefault

                        If bronReservering IsNot Nothing Then

                            If bronReservering.VerwerktInEindafrekening.HasValue AndAlso Not varReservering.Geblokkeerd Then
                                Throw New ReserveringNummerException(My.Resources.ControllerStrings.ReserveringIsVerwerktInEenEindafrekeningEn)
                            End If

                        End If
                    End If
                End If

                ' Collects accommodations from lines that are both hidden on print and locked; the
                ' first database overlap query below leaves such lines out.
                Dim accommodatiesToCheck As New List(Of Integer)
                ' Maps each accommodation to the periods this reservation occupies it; the overlap
                ' checks at the end are built from these periods.
                Dim accomAanwezigheidsPeriodes As New Dictionary(Of Integer?, List(Of DateRange))

                Dim totaalbedrag As Decimal = 0

                ' Counts the distinct rate plans used across all lines; the loop uses this count
                ' to reject a rate plan that cannot be combined with others.
                Dim aantalToegepasteRateplans = varReservering.ReserveringRegel.Where(Function(r) r.ToegepasteRateplan.HasValue).Select(Function(r) r.ToegepasteRateplan.Value).Distinct.Count

                ' Builds the date window for the outstanding-cost lookup from the earliest line
                ' start and the latest line end, then widens it to arrival and departure. Lines
                ' without dates default to MaxValue or MinValue, so they never move the minimum or
                ' maximum. Example: lines on days 12–14 with a stay from day 10 to 17 give a
                ' window of 10–17.
                Dim eersteDatum As Date = If(Not varReservering.ReserveringRegel.Any, Date.MaxValue, varReservering.ReserveringRegel.Min(Function(rr) rr.KostenVanaf.GetValueOrDefault(Date.MaxValue)))
                Dim laatsteDatum As Date = If(Not varReservering.ReserveringRegel.Any, Date.MinValue, varReservering.ReserveringRegel.Max(Function(rr) rr.KostenTotEnMet.GetValueOrDefault(Date.MinValue)))

                If varReservering.Aankomstdatum < eersteDatum Then
                    eersteDatum = varReservering.Aankomstdatum
                End If

                If varReservering.Vertrekdatum > laatsteDatum Then
                    laatsteDatum = varReservering.Vertrekdatum
                End If

                ' Stays empty when the cost check is skipped, so the stock test in the loop cannot
                ' fire.
                Dim outstandingCosts As New List(Of CostOutstanding)
                If Not _skipOutstandingCostsCheck Then
                    outstandingCosts = _costController.GetOutstandingCosts(eersteDatum, laatsteDatum, False, varReservering.ID, True, "", True, True)
                End If

                For Each mvrRegel As ReserveringRegel In varReservering.ReserveringRegel

                    ' The running total only takes lines that are printed, are not of kind 5 and
                    ' are not part of an arrangement. Example: visible lines of 100 and 50 plus a
                    ' hidden line of 20 give 150, which must equal TotaalInclusiefBtw after the
                    ' loop.
                    If Not mvrRegel.HideOnPrint AndAlso mvrRegel.RegelSoort <> 5 Then
                        If Not mvrRegel.ArrangementID.HasValue Then
                            totaalbedrag += mvrRegel.PrijsInclusief
                        End If
                    End If

                    If mvrRegel.ToegepasteRateplan.HasValue Then
                        ' A rate plan that cannot be combined is rejected as soon as two distinct
                        ' rate plans appear on the reservation, even when the other plan allows
                        ' combining.
                        If Not GetRateplan(mvrRegel.ToegepasteRateplan.Value).CanCombine AndAlso aantalToegepasteRateplans > 1 Then
                            Throw New ReserveringNummerException(String.Format(My.Resources.ControllerStrings.X0CannotBeCombinedWithOtherRateplans, GetRateplan(mvrRegel.ToegepasteRateplan.Value).Naam))
                        End If
                    End If

                    ' A composite accommodation line must have sub lines, while a line of kind 3
                    ' may not have any.
                    If mvrRegel.RegelSoort = RegelSoort.AccommodatieSamengesteld AndAlso mvrRegel.SubRegels.Count = 0 Then
                        Throw New ReserveringNummerException(String.Format(My.Resources.ControllerStrings.RegelX0IsEenSamengesteldeRegelZonderSubreg, mvrRegel.Omschrijving))
                    End If

                    If mvrRegel.RegelSoort = 3 AndAlso mvrRegel.SubRegels.Count > 0 Then
                        Throw New ReserveringNummerException(String.Format(My.Resources.ControllerStrings.RegelX0IsEenKostenregelMetSubregelsCorrige, mvrRegel.Omschrijving))
                    End If

                    ' Line dates must lie within the stay. A missing date defaults to the boundary
                    ' itself, so undated lines pass.
                    If mvrRegel.KostenVanaf.GetValueOrDefault(varReservering.Aankomstdatum) < varReservering.Aankomstdatum Then
                        Throw New ReserveringNummerException($"Datum op de reserveringregel '{mvrRegel.Omschrijving}' is kleiner dan de hoofd aankomstdatum")
                    End If

                    If mvrRegel.KostenTotEnMet.GetValueOrDefault(varReservering.Vertrekdatum) > varReservering.Vertrekdatum Then
                        Throw New ReserveringNummerException($"Datum op de reserveringregel '{mvrRegel.Omschrijving}' is groter dan de hoofd vertrekdatum")
                    End If

                    ' For status 10 or 9, accommodation lines may only carry zero or negative
                    ' amounts.
                    If varReservering.Status = 10 OrElse varReservering.Status = 9 Then

                        If mvrRegel.RegelSoort = RegelSoort.Accommodatie Then
                            If mvrRegel.PrijsInclusief > 0 Then
                                Throw New ReserveringNummerException($"Alleen negatieve bedragen toegestaan op een accommodatieregel op een aanvullende factuur")
                            End If
                        End If

                    End If

                    ' For statuses outside this list, and unless skipExtraKostenCheck is set,
                    ' priced lines must be linked to a cost and stock is checked.
                    If varReservering.Status <> 11 AndAlso
                            varReservering.Status <> 15 AndAlso
                            varReservering.Status <> 4 AndAlso
                            varReservering.Status <> 5 AndAlso
                            varReservering.Status <> 7 AndAlso varReservering.Status <> 6 AndAlso Not skipExtraKostenCheck Then

                        If Not mvrRegel.Extrakosten.HasValue Then
                            ' A line with a non-zero price must point to an extra cost or an
                            ' accommodation, unless it is of kind OneroWinst or a package line
                            ' (priced as the sum of its sub lines). Zero-priced lines are exempt.
                            If Not mvrRegel.Accommodatie.HasValue AndAlso
                                        mvrRegel.RegelSoort <> RegelSoort.OneroWinst AndAlso mvrRegel.RegelSoort <> RegelSoort.Arrangement AndAlso
                                        mvrRegel.PrijsInclusief <> 0 Then
                                Throw New ReserveringNummerException(My.Resources.ControllerStrings.EenRegelMetEenPrijsMoetGekoppeldZijnAanEen)
                            End If
                        End If


                        If Not _skipOutstandingCostsCheck Then
                            ' Fails when the outstanding-cost row for this line's extra cost has
                            ' positive stock but no rest left. Costs with a stock of 0 never
                            ' trigger it.
                            If mvrRegel.Extrakosten.HasValue AndAlso outstandingCosts.Any(Function(ek) ek.CostID = mvrRegel.Extrakosten.Value AndAlso ek.Stock > 0 AndAlso ek.Rest <= 0) Then
                                Throw New ReserveringNummerException(String.Format(My.Resources.ControllerStrings.ErIsOnvoldoendeVoorraadVoorX0, mvrRegel.Omschrijving))
                            End If
                        End If

                    End If

                    ' Only accommodation lines that are neither composite nor OneroWinst add
                    ' occupancy periods.
                    If mvrRegel.Accommodatie.HasValue Then

                        If mvrRegel.RegelSoort <> RegelSoort.AccommodatieSamengesteld AndAlso mvrRegel.RegelSoort <> RegelSoort.OneroWinst Then

                            If mvrRegel.RegelSoort = RegelSoort.Object AndAlso Not mvrRegel.KostenVanaf.HasValue AndAlso mvrRegel.KostenTotEnMet.HasValue Then
                                Throw New ReserveringNummerException(My.Resources.ControllerStrings.BijObjectenMoetZowelDeVanafAlsDeTotEnMetDa)
                            End If

                            If Not accomAanwezigheidsPeriodes.ContainsKey(mvrRegel.Accommodatie.Value) Then
                                accomAanwezigheidsPeriodes.Add(mvrRegel.Accommodatie.Value, New List(Of DateRange))
                            End If

                            ' A line with its own start date adds its own period; otherwise the
                            ' line occupies the whole stay from arrival to departure.
                            If mvrRegel.KostenVanaf.HasValue Then
                                accomAanwezigheidsPeriodes(mvrRegel.Accommodatie.Value).Add(New DateRange(mvrRegel.KostenVanaf.Value, mvrRegel.KostenTotEnMet.Value, True))
                            Else
                                accomAanwezigheidsPeriodes(mvrRegel.Accommodatie.Value).Add(New DateRange(varReservering.Aankomstdatum, varReservering.Vertrekdatum, True))
                            End If

                            ' Hidden, locked accommodation lines are noted so the first database
                            ' query below can leave them out.
                            If mvrRegel.HideOnPrint AndAlso mvrRegel.Lock Then
                                If mvrRegel.Accommodatie.HasValue Then
                                    accommodatiesToCheck.Add(mvrRegel.Accommodatie.Value)
                                End If
                            End If

                        End If

                    End If

                Next

                ' The comparison is exact on Decimal, so any rounding difference between the lines
                ' and the header total fails.
                If totaalbedrag <> varReservering.TotaalInclusiefBtw Then
                    Throw New ReserveringNummerException(My.Resources.ControllerStrings.TotaalbedragIsNietGelijkAanHetTotaalVanDeR)
                End If

                ' For statuses outside this list, at least one accommodation is required and the
                ' double-booking checks run.
                If varReservering.Status <> 6 AndAlso
                    varReservering.Status <> 3 AndAlso
                    varReservering.Status <> 12 AndAlso
                    varReservering.Status <> 13 AndAlso
                    varReservering.Status <> 8 AndAlso
                    varReservering.Status <> 9 AndAlso varReservering.Status <> 11 AndAlso varReservering.Status <> 10 AndAlso varReservering.Status <> 15 Then

                    If accomAanwezigheidsPeriodes.Count = 0 Then
                        Throw New ReserveringNummerException(My.Resources.ControllerStrings.ErZijnGeenAccommodatiesGeselecteerd)
                    End If

                    'two checks, first to see if no overlapping accommodations
                    For Each accommodatiePeriodes In accomAanwezigheidsPeriodes

                        ' Compares every pair of periods for the same accommodation within this
                        ' reservation. Two lines that book one accommodation over intersecting
                        ' ranges throw here.
                        For periodeIndex = 0 To accommodatiePeriodes.Value.Count - 1
                            For secondIndex = 0 To accommodatiePeriodes.Value.Count - 1
                                If periodeIndex <> secondIndex AndAlso accommodatiePeriodes.Value(periodeIndex).IntersectsWith(accommodatiePeriodes.Value(secondIndex)) Then
                                    Throw New ReserveringNummerException(My.Resources.ControllerStrings.DatumsVanObjectenMogenNietOverlappen)
                                End If
                            Next
                        Next

                        For Each periode In accommodatiePeriodes.Value

                            ' Reservations in these statuses never count as a conflicting booking.
                            Dim uitgeslotenStatussen = {3, 5, 8, 10, 9, 12, 13}

                            ' Finds other reservations whose accommodation line for this
                            ' accommodation has no start date of its own and so covers the whole
                            ' stay. A row matches when the other reservation's arrival lies inside
                            ' the period, or when its departure is on or after the start while its
                            ' arrival is on or before the end. Deleted reservations, excluded
                            ' statuses, this reservation and excludeId are skipped. The result is
                            ' the first conflicting reservation number, or the default when none
                            ' matches.
                            Dim aantalExcludedOverlappingAccommodaties = (From r In _UnitOfWork.Reservering.AsNoTracking
                                                                          Join rr In _UnitOfWork.ReserveringRegel.AsNoTracking On r.ID Equals rr.Reservering
                                                                          Where r.IsDeleted Is Nothing And
                                                                                rr.Accommodatie = accommodatiePeriodes.Key And
                                                                                rr.KostenVanaf Is Nothing AndAlso
                                                                                rr.RegelSoort = CInt(RegelSoort.Accommodatie) And
                                                                                Not (accommodatiesToCheck.Contains(rr.Accommodatie.Value) And rr.HideOnPrint And rr.Lock) And
                                                                                (r.Aankomstdatum >= periode.StartDate And r.Aankomstdatum <= periode.EndDate Or
                                                                                 r.Vertrekdatum >= periode.StartDate And r.Aankomstdatum <= periode.EndDate) And
                                                                                r.ID <> varReservering.ID And
                                                                                Not uitgeslotenStatussen.Contains(r.Status) And
                                                                                (excludeId Is Nothing OrElse r.ID <> excludeId.Value)
                                                                          Select r.Reserveringnummer).FirstOrDefault

                            ' The conflicting reservation number found above is shown in the
                            ' message together with this stay's dates.
                            If aantalExcludedOverlappingAccommodaties > 0 Then
                                Throw New ReserveringDatumRangeException(String.Format(My.Resources.ControllerStrings.OpDeOpgegevenDatumsAankomstX0DVertrekX1DIs, varReservering.Aankomstdatum, varReservering.Vertrekdatum, aantalExcludedOverlappingAccommodaties))
                            End If

                            ' Loads other reservations' dated accommodation lines for any
                            ' accommodation of this reservation whose range touches the current
                            ' period. The database condition only narrows the candidates; the loop
                            ' below decides overlap with IntersectsWith.
                            Dim overlapRegels = (From r In _UnitOfWork.Reservering.AsNoTracking
                                                 Join rr In _UnitOfWork.ReserveringRegel.AsNoTracking On r.ID Equals rr.Reservering
                                                 Where rr.RegelSoort = CInt(RegelSoort.Accommodatie) AndAlso
                                                       r.IsDeleted Is Nothing AndAlso
                                                       accomAanwezigheidsPeriodes.Keys.Contains(rr.Accommodatie) AndAlso
                                                       rr.KostenVanaf IsNot Nothing AndAlso
                                                       (rr.KostenVanaf >= periode.StartDate AndAlso rr.KostenVanaf <= periode.EndDate Or
                                                        rr.KostenTotEnMet >= periode.StartDate AndAlso rr.KostenVanaf <= periode.EndDate) AndAlso
                                                       r.ID <> varReservering.ID AndAlso
                                                       Not uitgeslotenStatussen.Contains(r.Status) And
                                                       (excludeId Is Nothing OrElse r.ID <> excludeId.Value)
                                                 Select rr).ToList

                            For Each overlapRegel In overlapRegels
                                ' The key is present because the query only returns accommodations
                                ' found in accomAanwezigheidsPeriodes. Each loaded line is tested
                                ' against every period of its accommodation, so a touching
                                ' candidate only fails when DateRange reports an intersection.
                                For Each periode2 In accomAanwezigheidsPeriodes(overlapRegel.Accommodatie)

                                    If periode2.IntersectsWith(New DateRange(overlapRegel.KostenVanaf.Value, overlapRegel.KostenTotEnMet.Value, True)) Then
                                        Throw New ReserveringNummerException(String.Format(My.Resources.ControllerStrings.DatumsVanObjectregelsMogenNietOverlappenOp, overlapRegel.Omschrijving))
                                    End If
                                Next
                            Next
                        Next

                    Next

                End If

            End If

        End Sub

#End Region

    End Class

End Namespace
