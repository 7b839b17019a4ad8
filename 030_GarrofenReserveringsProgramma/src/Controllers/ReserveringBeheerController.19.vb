' Computes a reservation's deposit and pay-on-arrival amounts, merges duplicate cost lines, keeps
' automatically added cost lines in step with the reservation, and stores the excluded tasks. All
' of these work on the current reservation held in varReservering. They change its lines through
' shared helpers such as WijzigAantal, WijzigCode and RemoveReserveringRegel. The public methods
' then report the result to observers through Notify. VoegAutoKostenRegelsToe suspends empty-line
' adding while it runs and restores it even on an exception.
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.Data
Imports Garrofen.Business.Interfaces.Models.Reports
Imports Garrofen.Shared
Imports Garrofen.Business.Interfaces.Models.SmartHotel
Imports Garrofen.Data.Models.Interfaces

Namespace Controllers
Partial Public Class ReserveringBeheerController
    Inherits Observable(Of Reservering, ViewUpdateArgs)
    Implements IReserveringBeheerController

#Region "Members"

#End Region

    ''' <summary>
    ''' Sets the reservation's deposit. A summed fixed amount takes precedence over a percentage,
    ''' and the reservation's own settings are only used when neither was found on its lines. Then
    ''' it collects the pay-on-arrival total and adjusts the deposit for it.
    ''' </summary>
    Private Sub BerekenBetaalBedragen(reservering As Reservering)

        Dim aanbetalingsPercentage As Decimal?
        Dim aanbetalingsBedrag As Decimal?

        For Each regel As ReserveringRegel In reservering.ReserveringRegel
            If regel.Accommodatie Is Nothing Then Continue For

            ' Als deze regel niet geprint hoeft te worden, raden we het aanbedalingbedrag ook niet automatisch aan voor deze regel.
            If regel.HideOnPrint Then Continue For

            ' A rateplan with a percentage overrides any percentage taken from earlier lines and
            ' ends the scan. Fixed amounts summed so far are kept and still take precedence below.
            If regel.ToegepasteRateplan IsNot Nothing Then
                Dim rateplan = GetRateplan(regel.ToegepasteRateplan.Value)
                If rateplan.Aanbetalingspercentage IsNot Nothing Then
                    aanbetalingsPercentage = rateplan.Aanbetalingspercentage
                    Exit For
                End If

            Else
                Dim accommodatie As Accommodatie
                ' The second argument is False only for AccommodatieInclExtraNacht lines; every
                ' other kind passes True.
                If regel.RegelSoort = RegelSoort.Accommodatie OrElse regel.RegelSoort = RegelSoort.AccommodatieInclExtraNacht Then
                    accommodatie = GetAccommodationById(regel.Accommodatie, regel.RegelSoort = RegelSoort.Accommodatie)
                Else
                    accommodatie = GetAccommodationById(regel.Accommodatie, True)
                End If
                ' Only the first non-empty accommodation percentage is kept, while fixed amounts
                ' from all accommodations are added up.
                If aanbetalingsPercentage Is Nothing Then
                    aanbetalingsPercentage = accommodatie?.AanbetalingsPercentage
                End If

                If accommodatie?.AanbetalingsBedrag IsNot Nothing Then
                    If aanbetalingsBedrag Is Nothing Then
                        aanbetalingsBedrag = 0D
                    End If
                    aanbetalingsBedrag += accommodatie.AanbetalingsBedrag
                    Continue For
                End If

            End If

        Next

        ' The settings are a fallback only when the lines produced neither a fixed amount nor a
        ' percentage.
        If aanbetalingsBedrag Is Nothing AndAlso aanbetalingsPercentage Is Nothing Then
            aanbetalingsBedrag = GetInstellingen.AanbetalingsBedrag
            aanbetalingsPercentage = GetInstellingen.Aanbetalingspercentage
        End If

        If aanbetalingsBedrag IsNot Nothing Then
            reservering.Aanbetalingbedrag = aanbetalingsBedrag
        Else
            ' Example: total 500 and percentage 30 gives 500 / 100 * 30 = 150. If the percentage
            ' is still Nothing, the nullable arithmetic yields Nothing.
            reservering.Aanbetalingbedrag = reservering.TotaalInclusiefBtw / 100 * aanbetalingsPercentage
        End If

        ' Nu het Pay on Arrival
        Dim paymentWhenArrived = 0D
        ' Pay on arrival counts only extra-cost lines whose cost is marked PayOnArrival and not
        ' excluded from the invoice.
        For Each regel As ReserveringRegel In reservering.ReserveringRegel
            If regel.Extrakosten Is Nothing Then Continue For

            Dim kost = GetCostById(regel.Extrakosten)

            If kost.PayOnArrival AndAlso kost.ExcludeFromInvoice = False Then
                paymentWhenArrived += regel.PrijsInclusief
            End If
        Next

        ' A zero total leaves any earlier PayOnArrival value untouched.
        If (paymentWhenArrived > 0) Then
            reservering.PayOnArrival = paymentWhenArrived
        End If

        If reservering.PayOnArrival IsNot Nothing AndAlso
            reservering.PayOnArrival <> 0 AndAlso
                GetInstellingen.SubtractPayOnArrivalAccoringToPercentage Then
            ' This uses the settings percentage, not the one found on the lines. Example:
            ' PayOnArrival 40 and percentage 25 lowers the deposit by 10.00.
            reservering.Aanbetalingbedrag -= Math.Round(CDec(reservering.PayOnArrival / 100 * GetInstellingen.Aanbetalingspercentage), 2)
        ElseIf reservering.Openstaand < 0 Then
            ' A negative outstanding amount is added, so an outstanding amount of -20 lowers the
            ' deposit by 20.
            reservering.Aanbetalingbedrag = reservering.Aanbetalingbedrag + reservering.Openstaand

        End If
    End Sub


#Region "TabbladKostenautoregels"

    ''' <summary>
    ''' Merges pairs of extra-cost lines with the same cost, description and unit price into one
    ''' line carrying their combined quantity. For example, quantities 2 and 3 become one line of 5.
    ''' Locked lines take part only when geblokkeerdSamenvoegen is True.
    ''' </summary>
    Public Sub SamenvoegenRegels(ByVal geblokkeerdSamenvoegen As Boolean) Implements IReserveringBeheerController.SamenvoegenRegels
        Dim blockSingleRule As Boolean

        For i = varReservering.ReserveringRegel.Count - 1 To 0 Step -1

            For j = varReservering.ReserveringRegel.Count - 1 To 0 Step -1

                If i <> j AndAlso Not varReservering.ReserveringRegel(i).Extrakosten Is Nothing AndAlso Not varReservering.ReserveringRegel(j).Extrakosten Is Nothing Then

                    If ((geblokkeerdSamenvoegen OrElse varReservering.ReserveringRegel(i).Lock = False) AndAlso (geblokkeerdSamenvoegen OrElse varReservering.ReserveringRegel(j).Lock = False)) Then
                        If varReservering.ReserveringRegel(i).Extrakosten = varReservering.ReserveringRegel(j).Extrakosten AndAlso varReservering.ReserveringRegel(i).Omschrijving = varReservering.ReserveringRegel(j).Omschrijving Then
                            If varReservering.ReserveringRegel(i).EenheidPrijs = varReservering.ReserveringRegel(j).EenheidPrijs Then
                                ' Line j's lock is cleared for the quantity and price changes and
                                ' then restored, so the merged line keeps its own lock state.
                                blockSingleRule = varReservering.ReserveringRegel(j).Lock
                                varReservering.ReserveringRegel(j).Lock = False
                                WijzigAantal(j, varReservering.ReserveringRegel(i).Aantal + varReservering.ReserveringRegel(j).Aantal)
                                WijzigEenheidPrijs(j, varReservering.ReserveringRegel(j).EenheidPrijs)
                                varReservering.ReserveringRegel(j).Lock = blockSingleRule
                                ' Line i is dropped after its quantity has been moved onto j.
                                RemoveReserveringRegel(i)
                            End If

                        End If
                    End If

                End If

            Next

        Next

        ' Observers are notified once, after all merges.
        Me.Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "SamenvoegenRegels()", ""))
    End Sub

    ''' <summary>
    ''' Brings the automatic cost lines in line with the costs that currently apply: stale unlocked
    ''' ones are removed and missing ones are added. Extra orders are skipped entirely.
    ''' </summary>
    Private Sub VoegAutoKostenRegelsToe(inAutoKostenBijwerken As Boolean)
        If _isExtraOrder Then Exit Sub

        RemoveEmptyRegels()
        ' Empty-line adding is switched off for the whole update and switched back on in the
        ' Finally block.
        DisableAddEmptyRegel = True
        Try
            ' Eerst eventueel te verwijderen auto kostenregels bepalen
            Dim accList As New List(Of Accommodatie)
            ' Collects the accommodations of visible lines, which are passed on to determine which
            ' costs apply automatically.
            For j = varReservering.ReserveringRegel.Count - 1 To 0 Step -1

                Dim ddh = varReservering.ReserveringRegel(j)
                If ddh.Accommodatie IsNot Nothing AndAlso Not ddh.HideOnPrint Then
                    Dim acc = GetAccommodationById(ddh.Accommodatie, ddh.RegelSoort = RegelSoort.Accommodatie)
                    If acc IsNot Nothing Then
                        accList.Add(acc)
                    End If
                End If
            Next
            Dim costsOutstanding = _costController.GetOutstandingCosts(Reservering.Aankomstdatum, Reservering.Vertrekdatum, False, Reservering.ID, True, "", True, True)
            Dim costList = KostenLijstController.GetkostenLijstAutotoevoegen(varReservering, accList, AllCosts(), _isOwner, costsOutstanding)
            If varReservering.TouroperatorID IsNot Nothing Then
                ' The touroperator cost IDs are cached per touroperator ID and only queried again
                ' when the reservation's touroperator differs from the cached key.
                If touroperatorcosts.Key <> varReservering.TouroperatorID Then
                    touroperatorcosts = New KeyValuePair(Of Integer, List(Of Integer))(varReservering.TouroperatorID, _UnitOfWork.TouroperatorCosts.FindWhere(Function(c) c.TouroperatorId = varReservering.TouroperatorID.Value AndAlso c.TourOperatorCostType = 1).Select(Function(c) c.CostID).ToList())
                End If
                ' Costs of type 1 for the reservation's touroperator are never added automatically
                ' here.
                costList.RemoveAll(Function(t) touroperatorcosts.Value.Contains(t.ID))
            End If

            For j = varReservering.ReserveringRegel.Count - 1 To 0 Step -1

                ' Skips an index that lies past the end, in case the list shrank during this loop.
                If j > varReservering.ReserveringRegel.Count - 1 Then Continue For
                Dim ddh = varReservering.ReserveringRegel(j)
                If ddh.Lock Then Continue For

                If ddh.Extrakosten IsNot Nothing AndAlso ddh.Autoregel Then
                    Dim kost = costList.Where(Function(t) t.ID = ddh.Extrakosten).Count
                    ' Lines whose calculation is AutoCostAddedForRateplan survive even when their
                    ' cost is no longer in the list.
                    If kost = 0 AndAlso ddh.Calculation <> AutoCostAddedForRateplan Then
                        RemoveReserveringRegel(j)
                    End If
                End If
            Next

            ' Toevoegen
            Dim count = varReservering.ReserveringRegel.Count
            For Each ddj In costList
                Dim ddjj = ddj
                ' A cost is added only if no booking line and no informational line already
                ' carries it (Equals: a line without a cost is no match, where = gives Nothing).
                If Reservering.ReserveringRegel.Where(Function(t) t.Extrakosten.Equals(ddjj.ID)).Count <= 0 AndAlso Reservering.InformationalReservationLines.Where(Function(t) t.Extrakosten.Equals(ddjj.ID)).Count <= 0 Then
                    Dim ddh = New ReserveringRegel
                    varReservering.ReserveringRegel.Add(ddh)
                    ' Numbers the new line one above the highest line number in the reservation.
                    ddh.Regelnummer = varReservering.ReserveringRegel.Max(Function(r) r.Regelnummer) + 1
                    ddh.RegelSoort = RegelSoort.Extra
                    ' count is the list size before the Add, so it indexes the line just added.
                    WijzigCode(count, ddj)
                    ddh.Autoregel = True
                    count = varReservering.ReserveringRegel.Count
                End If
            Next

            ' Unless the flag is set, the automatic cost lines are also updated through
            ' WerkAutoKostenRegelsBij(False).
            If Not inAutoKostenBijwerken Then WerkAutoKostenRegelsBij(False)
        Finally
            DisableAddEmptyRegel = False
        End Try
        ' The touroperator is applied again after the lines have changed.
        If varReservering.TouroperatorID IsNot Nothing Then
            WijzigTouroperator(varReservering.TouroperatorID)
        End If

        RemoveEmptyRegels()
        AddRegelIfNeeded()
    End Sub
#End Region


#Region "TabbladOpties"

    Public Sub WijzigExcludedTasks(items As List(Of Integer)) Implements IReserveringBeheerController.WijzigExcludedTasks
        ' Stores the task IDs as a comma-separated string, for example {3, 7} becomes "3,7" and an
        ' empty list becomes an empty string.
        Dim seperatedTasks = String.Join(",", items)

        varReservering.ExcludedTasks = seperatedTasks
        Me.Notify(varReservering, New ViewUpdateArgs(False, CrudActie.None, "WijzigExcludedTasks()", items))
    End Sub


#End Region

End Class
End Namespace
