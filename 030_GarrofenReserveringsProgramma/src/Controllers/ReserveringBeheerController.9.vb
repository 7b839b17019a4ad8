' Manages package deals (arrangementen) on the reservation held in varReservering by adding,
' removing and rebuilding its package lines with their rent and extra-cost sub lines, and also
' changes the arrival date and the language. AddArrangment, RemoveArrangment and
' ConvertArrangement all read or build a list of ArrangementAccommodatie entries and hand it to
' WijzigArrangement, which reconciles the lines against that list. Package line totals come from
' their sub lines in BerekenArrangementPrijs. The mutating methods switch DisableNotify on while
' they work and put back its earlier value afterwards, then send a single Notify to observers.
Imports BeheerControls.Enums
Imports Garrofen.Business.Interfaces
Imports Garrofen.Business.Interfaces.Rates
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.ReserveringsProgramma.Data
Imports Garrofen.ReserveringsProgramma.Interface
Imports Garrofen.Shared
Imports Garrofen.UI.Shared.Models
Imports Org.BouncyCastle.Utilities.Collections
Imports System.Resources
Imports System.Threading


Namespace Controllers
Partial Public Class ReserveringBeheerController
    Inherits Observable(Of Data.Models.Reservering, ViewUpdateArgs)
    Implements IReserveringBeheerController


#Region " Private Fields "

#End Region

    ''' <summary>
    ''' Turns a package set on the reservation itself into package lines: stale package lines and
    ''' hidden package extras are removed, then WijzigArrangement rebuilds the package around the
    ''' accommodation of the first accommodation line.
    ''' </summary>
    Public Sub ConvertArrangement() Implements IReserveringBeheerController.ConvertArrangement
        If varReservering.ArrangementID Is Nothing Then Return
        ' The first package line takes over the reservation-level ArrangementID before the removal
        ' loop below runs.
        varReservering.ReserveringRegel.Where(Function(r) r.RegelSoort = RegelSoort.Arrangement).FirstOrDefault.ArrangementID = varReservering.ArrangementID
        Dim Arrangementregel As ReserveringRegel = varReservering.ReserveringRegel.Where(Function(r) r.RegelSoort = RegelSoort.Accommodatie).FirstOrDefault
        Dim Arrangement As Arrangement = GetArrangement(varReservering.ArrangementID)

        ' Runs backwards so that removing line i does not shift lines not yet visited; the index
        ' is re-checked because the list may shrink during the loop.
        For i = varReservering.ReserveringRegel.Count - 1 To 0 Step -1
            If i <= varReservering.ReserveringRegel.Count - 1 Then
                Dim Regel As ReserveringRegel = varReservering.ReserveringRegel(i)
                ' A hidden line is removed only when its extra cost is one of this package's extra
                ' costs; other hidden lines are kept unless they are package lines.
                If Regel.HideOnPrint Then
                    If Regel.Extrakosten IsNot Nothing Then
                        If Arrangement.ArrangementExtraKosten.Any(Function(a) a.ExtraKosten = Regel.Extrakosten) Then
                            RemoveReserveringRegel(i)
                            Continue For
                        End If
                    End If
                End If
                If Regel.RegelSoort = RegelSoort.Arrangement Then RemoveReserveringRegel(i)
            End If
        Next

        ' Builds a one-entry list from the package ID and the accommodation of the first
        ' accommodation line found before the loop.
        Dim Accommodaties As New List(Of ArrangementAccommodatie)
        Accommodaties.Add(New ArrangementAccommodatie(varReservering.ArrangementID, Arrangementregel.Accommodatie))
        ' The reservation-level ArrangementID is cleared before rebuilding, so the package now
        ' lives only on the lines.
        varReservering.ArrangementID = Nothing
        WijzigArrangement(Accommodaties)
    End Sub


    ''' <summary>
    ''' Adds one package to those already on the lines and reapplies the whole set through
    ''' WijzigArrangement.
    ''' </summary>
    Public Sub AddArrangment(arrangmentAccommodatie As ArrangementAccommodatie) Implements IReserveringBeheerController.AddArrangment
        Dim Arrangementen As List(Of ArrangementAccommodatie) = GetCurrentArrangementAccommodaties()
        Arrangementen.Add(arrangmentAccommodatie)
        WijzigArrangement(Arrangementen)
    End Sub

    Public Sub RemoveArrangment(arrangementAccommodatie As ArrangementAccommodatie) Implements IReserveringBeheerController.RemoveArrangment
        Dim Arrangementen As List(Of ArrangementAccommodatie) = GetCurrentArrangementAccommodaties()
        ' Single throws when no current entry, or more than one, has this accommodation.
        Dim Arrangement As ArrangementAccommodatie = Arrangementen.Where(Function(x) x.Accommodatie = arrangementAccommodatie.Accommodatie).Single
        Arrangementen.Remove(Arrangement)
        WijzigArrangement(Arrangementen)
    End Sub

    ''' <summary>
    ''' Each line carrying both an ArrangementID and an ArrangementAccommodatieID becomes one entry,
    ''' and the entry keeps a reference to its line so WijzigArrangement can match it by
    ''' Regelnummer.
    ''' </summary>
    Public Function GetCurrentArrangementAccommodaties() As List(Of ArrangementAccommodatie) Implements IReserveringBeheerController.GetCurrentArrangementAccommodaties
        Return varReservering.ReserveringRegel.Where(Function(x) x.ArrangementID.HasValue And x.ArrangementAccommodatieID.HasValue).Select(Function(x) New ArrangementAccommodatie With {
           .Accommodatie = x.ArrangementAccommodatieID.Value,
           .Arrangement = x.ArrangementID.Value,
           .ReserveringRegel = x}).ToList
    End Function


    ''' <summary>
    ''' Makes the package lines agree with the given list: existing package lines whose entry has an
    ''' accommodation are kept and not rebuilt, the other package lines are removed, then each
    ''' remaining entry gets a new package line with its rent line and extra costs as sub lines.
    ''' </summary>
    Public Sub WijzigArrangement(arrangementen As List(Of ArrangementAccommodatie)) Implements IReserveringBeheerController.WijzigArrangement
        Dim RemovableArrangements As New List(Of ArrangementAccommodatie)
        Dim SomethingHasChanged As Boolean = False
        ' Observers are silenced for the many intermediate edits; the earlier value is restored in
        ' Finally so nested callers keep their own setting.
        Dim currentValue = DisableNotify
        DisableNotify = True
        Try

            'Remove fixed accommodations
            For i = varReservering.ReserveringRegel.Count - 1 To 0 Step -1
                If i <= varReservering.ReserveringRegel.Count - 1 Then
                    Dim Regel As ReserveringRegel = varReservering.ReserveringRegel(i)
                    If Regel.RegelSoort = RegelSoort.Arrangement Then
                        ' Entries are tied to existing lines only through the line reference from
                        ' GetCurrentArrangementAccommodaties, so new entries without a line never
                        ' match here.
                        Dim arr = arrangementen.FirstOrDefault(Function(a) a.ReserveringRegel IsNot Nothing AndAlso a.ReserveringRegel.Regelnummer = Regel.Regelnummer)
                        ' A matching entry with an accommodation marks the line as kept; otherwise
                        ' the package line goes, after its sub line whose Extrakosten equals the
                        ' line's EenheidPrijs is detached.
                        If arr.Accommodatie <> Nothing Then
                            RemovableArrangements.Add(arr)
                        Else
                            SomethingHasChanged = True
                            Dim SubRegel = Regel.SubRegels.FirstOrDefault(Function(sr) sr.Extrakosten = Regel.EenheidPrijs)
                            If SubRegel IsNot Nothing Then
                                SubRegel.Parent = Nothing
                                Regel.SubRegels.Remove(SubRegel)
                            End If
                            RemoveReserveringRegel(i)
                        End If
                    End If
                End If
            Next

            For Each FixedAccommodations In arrangementen
                ' Entries whose package line was kept in the first loop are not built again, which
                ' prevents duplicate package lines.
                If RemovableArrangements.Contains(FixedAccommodations) Then Continue For
                Dim arrangement = GetArrangement(FixedAccommodations.Arrangement)
                If arrangement Is Nothing Then Continue For
                Dim accommodatie As ArrangementAccommodaties = arrangement.ArrangementAccommodaties.Where(Function(a) a.Accommodatie = FixedAccommodations.Accommodatie).FirstOrDefault
                ' An entry naming an accommodation that the package does not list stops the whole
                ' update with an exception.
                If accommodatie Is Nothing Then Throw New Exception(My.Resources.ControllerStrings.GeenArrangementGevondenVoorDezeAccommodati.ToString)
                RemoveEmptyRegels()
                ' Blocks automatic empty lines while the package is assembled; reset at the end of
                ' each entry.
                DisableAddEmptyRegel = True
                Dim Nr As Integer
                ' The new package line starts with quantity 1 and BTW setting 1; its price is
                ' filled in later by BerekenArrangementPrijs.
                Nr = AddReserveringRegel(RegelSoort.Arrangement)
                varReservering.ReserveringRegel(Nr).ArrangementID = FixedAccommodations.Arrangement
                varReservering.ReserveringRegel(Nr).ArrangementAccommodatieID = FixedAccommodations.Accommodatie
                WijzigOmschrijvingViaArrangement(Nr, arrangement)
                WijzigAantal(Nr, 1)
                WijzigBtwInternal(Nr, 1)
                If arrangement.IsAccommodationIncluded Then
                    ' The rent line is matched first on Accommodatie, then on ArrangementAccommodatieID. A match on
                    ' ArrangementAccommodatieID is nested under the package line. A match on Accommodatie hands its
                    ' sub lines to the package line and is then deleted.
                    Dim accommdationRegel = varReservering.ReserveringRegel.Where(Function(reg) reg.RegelSoort = RegelSoort.Accommodatie AndAlso reg.Accommodatie = FixedAccommodations.Accommodatie).FirstOrDefault
                    If accommdationRegel Is Nothing Then
                        accommdationRegel = varReservering.ReserveringRegel.Where(Function(reg) reg.RegelSoort = RegelSoort.Accommodatie AndAlso reg.ArrangementAccommodatieID = FixedAccommodations.Accommodatie).FirstOrDefault
                        If accommdationRegel IsNot Nothing Then
                            accommdationRegel.Parent = varReservering.ReserveringRegel(Nr)
                            varReservering.ReserveringRegel(Nr).SubRegels.Add(accommdationRegel)
                            ' The package line takes the rent line's Regelnummer, so the package
                            ' now stands in the rent line's place in the numbering.
                            varReservering.ReserveringRegel(Nr).Regelnummer = accommdationRegel.Regelnummer
                            If arrangement.VerplichtRateplan IsNot Nothing Then WijzigRateplan(varReservering.ReserveringRegel.IndexOf(accommdationRegel), arrangement.VerplichtRateplan)
                        End If
                    Else
                        ' Sub lines with an accommodation get the package's mandatory rate plan
                        ' before they move under the package line.
                        For Each Subregel In accommdationRegel.SubRegels
                            If Subregel.Accommodatie IsNot Nothing Then
                                If arrangement.VerplichtRateplan IsNot Nothing Then WijzigRateplan(varReservering.ReserveringRegel.IndexOf(Subregel), arrangement.VerplichtRateplan)
                            End If
                            Subregel.Parent = varReservering.ReserveringRegel(Nr)
                            varReservering.ReserveringRegel(Nr).SubRegels.Add(Subregel)
                        Next
                        varReservering.ReserveringRegel(Nr).Regelnummer = accommdationRegel.Regelnummer
                        ' The rent line is deleted from the unit of work as well as removed from
                        ' the list, so it is not saved again.
                        _UnitOfWork.ReserveringRegel.Delete(accommdationRegel)
                        If varReservering.ReserveringRegel.Contains(accommdationRegel) Then varReservering.ReserveringRegel.Remove(accommdationRegel)
                    End If
                End If

                For Each ArrKosten In arrangement.ArrangementExtraKosten
                    ' IndexOf on Nothing gives -1, so idx is -1 when no standalone option line for
                    ' this cost exists yet.
                    Dim idx = varReservering.ReserveringRegel.IndexOf(varReservering.ReserveringRegel.Where(Function(r) r.Extrakosten IsNot Nothing AndAlso r.Extrakosten = ArrKosten.ExtraKosten AndAlso r.IsArrangementOptie).FirstOrDefault)
                    ' The package line is found again by its IDs on every pass, because the adds
                    ' and removals above can move its index.
                    Nr = varReservering.ReserveringRegel.FindIndex(Function(r) r.ArrangementAccommodatieID.GetValueOrDefault = FixedAccommodations.Accommodatie AndAlso r.ArrangementID.GetValueOrDefault = FixedAccommodations.Arrangement)
                    If idx < 0 Then
                        ' A cost already present as a sub line of this package is not added twice.
                        If varReservering.ReserveringRegel(Nr).SubRegels.Any(Function(sr) sr.Extrakosten = ArrKosten.ExtraKosten AndAlso sr.IsArrangementOptie) Then Continue For
                        idx = AddReserveringRegel(RegelSoort.ExtraKostenArrangement)
                    End If
                    Dim Cost As ExtraKosten = GetCostById(ArrKosten.ExtraKosten)
                    ' A cost limited to certain accommodations is applied only when this package's
                    ' accommodation is among them.
                    If Cost.AccommodatieKosten.Count > 0 AndAlso Not Cost.AccommodatieKosten.Any(Function(k) k.Accommodatie = FixedAccommodations.Accommodatie) Then Continue For
                    ' Suspends rent-cost recalculation while code, description and price are set,
                    ' then recomputes the inclusive and exclusive prices once.
                    DisableBerekenKostenInHuur = True
                    WijzigCode(idx, Cost)
                    WijzigOmschrijvingViaExtraKostenCode(idx, Cost)
                    ' A percentage discount is taken off the cost's inclusive price: for a cost of
                    ' 80 and a package value of 25, the unit price is 80 - 80/100*25 = 60.
                    If ArrKosten.isPercentageDiscount Then
                        WijzigEenheidPrijs(idx, Cost.PrijsInclusiefBtw - (Cost.PrijsInclusiefBtw / 100 * ArrKosten.Prijs))
                    Else
                        WijzigEenheidPrijs(idx, ArrKosten.Prijs)
                    End If
                    DisableBerekenKostenInHuur = False
                    BerekenInExBtw(varReservering.ReserveringRegel(idx))
                    'Maak relatie naar subregels
                    If Not varReservering.ReserveringRegel(Nr).SubRegels.Contains(varReservering.ReserveringRegel(idx)) Then
                        If Not varReservering.ReserveringRegel(Nr) Is varReservering.ReserveringRegel(idx) Then
                            varReservering.ReserveringRegel(idx).Parent = varReservering.ReserveringRegel(Nr)
                            varReservering.ReserveringRegel(Nr).SubRegels.Add(varReservering.ReserveringRegel(idx))
                        End If
                    End If
                Next
                ' Recomputes every package line's price from its sub lines, now including this
                ' package's extra costs.
                BerekenArrangementPrijs(varReservering)
                ' For all-inclusive packages with a rent discount, each line for the package's
                ' accommodation gets that discount.
                If arrangement.PriceType = PriceType.AllInclusiveArrangement AndAlso arrangement.KortingHuur <> 0 Then
                    For k = 0 To varReservering.ReserveringRegel.Count - 1
                        If varReservering.ReserveringRegel(k).Accommodatie IsNot Nothing AndAlso varReservering.ReserveringRegel(k).Accommodatie = accommodatie.Accommodatie Then
                            varReservering.ReserveringRegel(k).Korting = arrangement.KortingHuur
                        End If
                    Next
                End If
                SomethingHasChanged = True
                DisableAddEmptyRegel = False
            Next

            ' On a locked rent sub line, the prices of sibling cost lines whose IngebrepenBijHuur
            ' is 2 are taken off, so a locked rent of 500 with such costs of 30 and 20 becomes
            ' 450.
            If SomethingHasChanged Then
                For Each Accommodatieregel As ReserveringRegel In varReservering.ReserveringRegel
                    For Each Huur In Accommodatieregel.SubRegels
                        If Huur.Accommodatie.GetValueOrDefault = Accommodatieregel.ArrangementAccommodatieID Then
                            If Huur.Lock Then
                                Huur.EenheidPrijs = Huur.EenheidPrijs - Accommodatieregel.SubRegels.Where(Function(r) r.Extrakosten IsNot Nothing AndAlso GetCostById(r.Extrakosten).IngebrepenBijHuur = 2).Sum(Function(r) If(Me._settings.Value.PrijzenInclusiefBtw, r.PrijsInclusief, r.PrijsExclusief))
                            End If
                        End If
                    Next
                Next
                ' Accommodation and automatic cost lines are refreshed only after a change, using
                ' the settled package structure.
                WerkAccommodatieRegelsBij(-1)
                WerkAutoKostenRegelsBij(False)
            End If
        Finally
            DisableNotify = currentValue
        End Try
        ' Notify sits after the Try block, so observers hear of the change only when it completed
        ' without an exception.
        Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "WijzigArrangement()", Nothing))
    End Sub


    'Gaat er vanuit dat alle kosten op de arrangementregel staan
    Private Sub BerekenArrangementPrijs(reservering As Reservering)
        ' Price inclusive and exclusive are the sums over the sub lines, and quantity is forced to
        ' 1; a package without sub lines ends with prices 0, Btw 0 and Percentage 1.
        Dim arrangementen As List(Of ReserveringRegel) = reservering.ReserveringRegel.Where(Function(r) r.RegelSoort = RegelSoort.Arrangement).ToList
        Dim Prijs As Decimal
        Dim PrijsExBtw As Decimal
        Dim btw As Decimal?
        Dim Percentage As Integer?
        For Each Arrangement As ReserveringRegel In arrangementen
            Prijs = 0
            PrijsExBtw = 0
            Arrangement.Aantal = 1
            ' BTW and percentage start from the first sub line and are compared against every sub
            ' line below.
            btw = Arrangement.SubRegels.FirstOrDefault?.Btw
            Percentage = Arrangement.SubRegels.FirstOrDefault?.Percentage

            For Each Subregel In Arrangement.SubRegels
                Prijs += Subregel.PrijsInclusief
                PrijsExBtw += Subregel.PrijsExclusief
                ' Mixed rates collapse the package line's values: sub lines at 21 and 9 give Btw
                ' 0, and differing percentages give 1.
                If btw <> Subregel.Btw Then btw = 0
                If Percentage <> Subregel.Percentage Then Percentage = 1
            Next
            Arrangement.Percentage = If(Percentage, 1)
            Arrangement.Btw = If(btw, 0D)
            Arrangement.PrijsInclusief = Prijs
            Arrangement.PrijsExclusief = PrijsExBtw
            ' The unit price follows the PrijzenInclusiefBtw setting, so the shown price matches
            ' the sub lines' pricing basis.
            If GetInstellingen.PrijzenInclusiefBtw Then
                Arrangement.EenheidPrijs = Prijs
            Else
                Arrangement.EenheidPrijs = PrijsExBtw
            End If
        Next
    End Sub


    ''' <summary>
    ''' Sets the arrival date with the time given by the caller, recalculating dependent lines and
    ''' payment dates only when the calendar day changed.
    ''' </summary>
    Public Sub WijzigAankomstDatumMetTijd(datum As Date) Implements IReserveringBeheerController.WijzigAankomstDatumMetTijd
        Dim OudeDatum As Date = varReservering.Aankomstdatum
        Dim currentValue = DisableNotify
        Try
            ' Only the date parts are compared, so a change of time alone skips the recalculation
            ' below.
            Dim DatumGewijzigd As Boolean = varReservering.Aankomstdatum.Date <> datum.Date
            varReservering.Aankomstdatum = datum
            Try
                ' Departure is recomputed from the first accommodation when it no longer falls
                ' after arrival; any failure there is ignored.
                If Reservering.Vertrekdatum <= Reservering.Aankomstdatum Then
                    BepaalVertrekDatumVolgensEersteAccommodatie()
                End If
            Catch ex As Exception
            End Try
            ' With setting BepaalFactuurDatum equal to 1, an existing invoice date follows the
            ' arrival date.
            If varReservering.Factuurdatum.HasValue AndAlso GetInstellingen.BepaalFactuurDatum = 1 Then
                varReservering.Factuurdatum = varReservering.Aankomstdatum
            End If
            If DatumGewijzigd Then
                WerkAccommodatieRegelsBij(-1)
                WerkAutoKostenRegelsBij(False)
                BerekenBetaaldatums()
            End If
        Catch ex As Exception
            ' On failure the previous arrival date is put back before the exception is rethrown.
            varReservering.Aankomstdatum = OudeDatum
            Throw
        Finally
            DisableNotify = currentValue
            ' Notification is in Finally, so observers are told even when the change failed and
            ' was rolled back.
            Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "WijzigAankomstDatum()", datum))
        End Try
    End Sub


    ''' <summary>
    ''' Sets the arrival day and takes the time of day from the first visible accommodation line,
    ''' the settings, or the given value itself.
    ''' </summary>
    Public Sub WijzigAankomstDatum(datum As Date) Implements IReserveringBeheerController.WijzigAankomstDatum
        Dim OudeDatum As Date = varReservering.Aankomstdatum
        Dim currentValue = DisableNotify
        Dim Aankomsttijd As Date?
        Try
            DisableNotify = True
            ' Only the first visible line with an accommodation decides the time; both branches
            ' leave the loop.
            For Each Regel As ReserveringRegel In varReservering.ReserveringRegel
                If Regel.Accommodatie.HasValue AndAlso Not Regel.HideOnPrint Then
                    Dim Accommodation As Accommodatie = GetAccommodationById(Regel.Accommodatie.Value, Regel.RegelSoort = RegelSoort.Accommodatie)
                    ' For an object-type accommodation the time of the passed-in value is kept.
                    If Accommodation.IsObject Then
                        Aankomsttijd = datum
                        Exit For
                    End If
                    Aankomsttijd = Accommodation.Aankomsttijd
                    Exit For
                End If
            Next
            ' When the accommodation has no arrival time, the settings' arrival time is used; with
            ' none there either, GetValueOrDefault yields midnight.
            If Not Aankomsttijd.HasValue Then
                Aankomsttijd = GetInstellingen.Aankomsttijd
            End If
            ' Seconds are dropped: a chosen day with an accommodation arrival time of 15:00
            ' becomes that day at 15:00:00.
            varReservering.Aankomstdatum = New Date(datum.Year, datum.Month, datum.Day, Aankomsttijd.GetValueOrDefault.Hour, Aankomsttijd.GetValueOrDefault.Minute, 0)
            ' Departure is recomputed only while calculation is enabled; its errors are swallowed
            ' so the arrival change still goes through.
            If Not DisableBereken Then
                Try
                    BepaalVertrekDatumVolgensEersteAccommodatie()
                Catch ex As Exception
                End Try
            End If
            If varReservering.Factuurdatum.HasValue AndAlso GetInstellingen.BepaalFactuurDatum = 1 Then
                varReservering.Factuurdatum = varReservering.Aankomstdatum
            End If
            ' Unlike WijzigAankomstDatumMetTijd, the lines and payment dates are always
            ' recalculated here.
            WerkAccommodatieRegelsBij(-1)
            WerkAutoKostenRegelsBij(False)
            BerekenBetaaldatums()
        Catch ex As Exception
            varReservering.Aankomstdatum = OudeDatum
            Throw
        Finally
            DisableNotify = currentValue
            Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "WijzigAankomstDatum()", datum))
        End Try
    End Sub


    ''' <summary>
    ''' Stores the new language and lets RegelsVertalen translate the reservation lines into it.
    ''' </summary>
    Public Sub WijzigTaal(languageId As Integer) Implements IReserveringBeheerController.WijzigTaal
        varReservering.LanguageId = languageId
        RegelsVertalen(Nothing)
    End Sub

End Class
End Namespace
