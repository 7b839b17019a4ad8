' Derives a reservation's payment dates and a line's description from stored settings and
' accommodation data. BerekenBetaaldatums takes the payment rules from the rate plan of the first
' reservation line that has an accommodation, an applied rate plan and a deposit period. Otherwise
' it uses the general settings. It writes the deposit, payment and expiry dates onto
' varReservering, and also the option expiry date, but only on the settings path.
' WijzigOmschrijvingViaAccommodatie picks a description in the customer's language, or else the
' reservation language or language 1, and hands it to WijzigOmschrijvingInternal.
Imports System.Data.Entity
Imports System.Net.Http
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports ServiceStack

Namespace Controllers
    Partial Public Class ReserveringBeheerController
        Inherits Observable(Of Data.Models.Reservering, ViewUpdateArgs)


#Region "Bereken Datums Aanbetaling/Betaling"

        ''' <summary>
        ''' Herbereken Aanbetalingsddatum, Betaaldatum en Vervaldatum
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub BerekenBetaaldatums() Implements IReserveringBeheerController.BerekenBetaaldatums
            ' Setting DisableBereken suppresses all recalculation, leaving every date on the
            ' reservation as it is.
            If DisableBereken Then Return
            Dim periode, voorNaPeriode As Integer
            ' datum starts at Date.MinValue, so the later guards skip an assignment when no Select
            ' Case branch has set it yet.
            Dim datum As Date

            ' A VoorNa value of 0 means counting back from the base date (sign -1); any other
            ' value, or a missing one, counts forward (+1).
            voorNaPeriode = If(GetInstellingen.AanbetalingsVoorNa.GetValueOrDefault = 0, -1, 1)

            ' Only the first line that has an accommodation, an applied rate plan and a deposit
            ' period decides the dates; the Return below ends the method there, so the option
            ' expiry is not recomputed on this path.
            For Each regel In Reservering.ReserveringRegel

                If regel.Accommodatie IsNot Nothing AndAlso regel.ToegepasteRateplan IsNot Nothing Then

                    Dim regelRateplan = GetRateplan(regel.ToegepasteRateplan)
                    voorNaPeriode = If(regelRateplan.AanbetalingsVoorNa.GetValueOrDefault = 0, -1, 1)

                    If regelRateplan.Aanbetalingsperiode IsNot Nothing Then
                        Select Case CType(regelRateplan.AanbetalingsDatumsoort.GetValueOrDefault, InstellingenBeheerController.DatumSoort)
                            Case InstellingenBeheerController.DatumSoort.Reserveerdatum
                                datum = If(varReservering.Datum, Date.Now.Date)
                            Case InstellingenBeheerController.DatumSoort.Aankomstdatum
                                datum = varReservering.Aankomstdatum.Date
                            Case InstellingenBeheerController.DatumSoort.Vertrekdatum
                                datum = varReservering.Vertrekdatum.Date
                            Case InstellingenBeheerController.DatumSoort.Bevestigingsdatum
                                ' A missing confirmation date falls back to the reservation date,
                                ' then to today.
                                datum = If(varReservering.Bevestigingdatum, If(varReservering.Datum, Date.Now.Date))
                        End Select
                        ' Example: arrival on the 20th, deposit period 10 and AanbetalingsVoorNa 0
                        ' give a deposit date of the 10th.
                        If datum > Date.MinValue Then varReservering.Aanbetalingsdatum = datum.AddDays(regelRateplan.Aanbetalingsperiode.GetValueOrDefault * voorNaPeriode)


                        voorNaPeriode = If(regelRateplan.BetaalVoorNa.GetValueOrDefault = 0, -1, 1)
                        Select Case CType(regelRateplan.BetaalDatumsoort.GetValueOrDefault, InstellingenBeheerController.DatumSoort)
                            Case InstellingenBeheerController.DatumSoort.Reserveerdatum
                                datum = If(varReservering.Datum, Date.Now.Date)
                            Case InstellingenBeheerController.DatumSoort.Aankomstdatum
                                datum = varReservering.Aankomstdatum.Date
                            Case InstellingenBeheerController.DatumSoort.Vertrekdatum
                                datum = varReservering.Vertrekdatum.Date
                            Case InstellingenBeheerController.DatumSoort.Bevestigingsdatum
                                datum = If(varReservering.Bevestigingdatum, If(varReservering.Datum, Date.Now.Date))
                        End Select
                        If datum > Date.MinValue Then
                            varReservering.Betaaldatum = datum.AddDays(regelRateplan.Betaalperiode.GetValueOrDefault * voorNaPeriode)
                            ' Dates that would lie in the past move to today, and the deposit
                            ' never falls after the payment date; e.g. a payment period of 30
                            ' before an arrival 20 days away lands 10 days ago and becomes today.
                            If varReservering.Betaaldatum < Date.Now Then varReservering.Betaaldatum = Date.Now.Date
                            If varReservering.Aanbetalingsdatum < Date.Now Then varReservering.Aanbetalingsdatum = Date.Now.Date
                            If varReservering.Aanbetalingsdatum > varReservering.Betaaldatum Then varReservering.Aanbetalingsdatum = varReservering.Betaaldatum
                            ' The expiry date is always 14 days after the final payment date.
                            varReservering.Vervaldatum = varReservering.Betaaldatum.Value.AddDays(14)
                        End If
                        Return
                    End If
                End If
            Next

            ' Settings path: a missing OptieDatumsoort defaults to 2, and only arrival and
            ' reservation date are handled as base dates here.
            Select Case CType(If(GetInstellingen.OptieDatumsoort, 2), InstellingenBeheerController.DatumSoort)
                Case InstellingenBeheerController.DatumSoort.Aankomstdatum
                    datum = varReservering.Aankomstdatum.Date
                Case InstellingenBeheerController.DatumSoort.Reserveerdatum
                    datum = If(varReservering.Datum, Date.Now.Date)
            End Select

            ' A missing OptieVoorNa counts forward and a missing Optieperiode means 14 days.
            periode = If(If(GetInstellingen.OptieVoorNa, 1) = 0, -1, 1)
            If datum > Date.MinValue Then varReservering.OptieVervaldatum = datum.AddDays(If(GetInstellingen.Optieperiode, 14) * periode)
            ' An option that would expire by tomorrow, or after arrival, is cleared; e.g. reserved
            ' today, 14 days forward, with arrival in 10 days, gives a date past arrival, so it
            ' becomes Nothing.
            If varReservering.OptieVervaldatum <= Date.Now.Date.AddDays(1) OrElse varReservering.OptieVervaldatum > varReservering.Aankomstdatum Then
                varReservering.OptieVervaldatum = Nothing
            End If


            Select Case CType(GetInstellingen.AanbetalingsDatumsoort.GetValueOrDefault, InstellingenBeheerController.DatumSoort)
                Case InstellingenBeheerController.DatumSoort.Reserveerdatum
                    datum = If(varReservering.Datum, Date.Now.Date)
                Case InstellingenBeheerController.DatumSoort.Aankomstdatum
                    datum = varReservering.Aankomstdatum.Date
                Case InstellingenBeheerController.DatumSoort.Vertrekdatum
                    datum = varReservering.Vertrekdatum.Date
                Case InstellingenBeheerController.DatumSoort.Bevestigingsdatum
                    datum = If(varReservering.Bevestigingdatum, If(varReservering.Datum, Date.Now.Date))
            End Select
            ' voorNaPeriode still holds the last value set: from the settings, or from the rate
            ' plan of the last line examined in the loop.
            If datum > Date.MinValue Then varReservering.Aanbetalingsdatum = datum.AddDays(GetInstellingen.Aanbetalingsperiode.GetValueOrDefault * voorNaPeriode)


            voorNaPeriode = If(GetInstellingen.BetaalVoorNa.GetValueOrDefault = 0, -1, 1)
            Select Case CType(GetInstellingen.BetaalDatumsoort.GetValueOrDefault, InstellingenBeheerController.DatumSoort)
                Case InstellingenBeheerController.DatumSoort.Reserveerdatum
                    datum = If(varReservering.Datum, Date.Now.Date)
                Case InstellingenBeheerController.DatumSoort.Aankomstdatum
                    datum = varReservering.Aankomstdatum.Date
                Case InstellingenBeheerController.DatumSoort.Vertrekdatum
                    datum = varReservering.Vertrekdatum.Date
                Case InstellingenBeheerController.DatumSoort.Bevestigingsdatum
                    datum = If(varReservering.Bevestigingdatum, If(varReservering.Datum, Date.Now.Date))
            End Select
            ' Same clamping as on the rate-plan path: not before today, deposit not after payment,
            ' expiry 14 days after payment.
            If datum > Date.MinValue Then
                varReservering.Betaaldatum = datum.AddDays(GetInstellingen.Betaalperiode.GetValueOrDefault * voorNaPeriode)
                If varReservering.Betaaldatum < Date.Now Then varReservering.Betaaldatum = Date.Now.Date
                If varReservering.Aanbetalingsdatum < Date.Now Then varReservering.Aanbetalingsdatum = Date.Now.Date
                If varReservering.Aanbetalingsdatum > varReservering.Betaaldatum Then varReservering.Aanbetalingsdatum = varReservering.Betaaldatum
                varReservering.Vervaldatum = varReservering.Betaaldatum.Value.AddDays(14)
            End If

        End Sub

#End Region

#Region "Bepaal de omschrijving van de regel"
        ''' <summary>
        ''' Chooses the description for the line at regelIndex from the accommodation's per-language
        ''' texts, passing whether the line is a rental line to the lookup, and hands the result to
        ''' WijzigOmschrijvingInternal even when it is empty.
        ''' </summary>
        Private Sub WijzigOmschrijvingViaAccommodatie(ByVal regelIndex As Integer, regel As ReserveringRegel)
            ' DB ophalen
            Dim omschriftaal As IEnumerable(Of AccommodatieLand) = GetAccommodationById(regel.Accommodatie,
                regel.RegelSoort = RegelSoort.Huur)?.AccommodatieLand
            Dim omschr As String = String.Empty
            ' When the accommodation is not found, omschriftaal is Nothing, so the loop or Where
            ' below throws and the catch leaves the description empty.
            Try
                ' Klanttaal omschrijving invullen
                If varReservering.KlantID <> 0 Then
                    For Each item As AccommodatieLand In omschriftaal
                        ' The customer is fetched again for each language entry; when several
                        ' entries match, the last one wins.
                        If item.Land = _customerController.FetchByID(varReservering.KlantID).Taal Then omschr = item.Omschrijving
                    Next
                End If
                ' Nederlandse omschrijving scannen
                If omschr.IsNullOrEmptyOrWhiteSpace Then
                    ' The fallback uses the reservation's LanguageId, or language 1 when none is
                    ' set, and takes the first match.
                    Dim dutchTaal As IEnumerable(Of AccommodatieLand) =
                        omschriftaal.Where(Function(l) If(Not varReservering.LanguageId Is Nothing, l.Land = varReservering.LanguageId.Value, l.Land = 1))
                    If dutchTaal.Count > 0 Then omschr = dutchTaal.ElementAtOrDefault(0).Omschrijving
                End If
            Catch ex As Exception
                omschr = ""
            End Try
            WijzigOmschrijvingInternal(regelIndex, omschr)
        End Sub

#End Region


    End Class
End Namespace
