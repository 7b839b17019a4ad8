' Recalculates a reservation's lines and totals. Bereken is the entry point. It reprices each
' unlocked extra-cost line, then KostenInHuurSamenvoegen folds rent-related costs into combined
' rows per accommodation, then BerekenTotalen sums the lines into the VAT buckets and runs the
' commission and payment steps, and finally observers are notified. All steps work on the
' reservation's shared line collection. The Disable flags stop steps from running, and the merge
' sets two of them itself so a nested merge returns at once.
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports System.Windows
Imports Garrofen.shared
Imports Garrofen.BasisApplicatie
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.Data.Models.Interfaces
Imports Garrofen.Data.Interfaces
Imports Garrofen.Gateways.Interfaces
Imports Garrofen.ReserveringsProgramma.Interfaces


Namespace Controllers
    Partial Public Class ReserveringBeheerController
        Inherits Observable(Of Reservering, ViewUpdateArgs)


#Region "Declaraties"

#End Region


        ''' <summary>
        ''' Folds extra-cost lines whose cost is marked to be taken out of the rent or added to it
        ''' into the accommodation lines. For each such cost it makes sure there is a cost line per
        ''' accommodation, hangs it under a combined row for that accommodation, and for take-out
        ''' costs lowers the accommodation line's prices by the cost line's price.
        ''' </summary>
        Private Sub KostenInHuurSamenvoegen()


            ' This flag is also set by the merge itself, so a call that reaches this point while a
            ' merge is running returns immediately.
            If DisableBerekenKostenInHuur Then Exit Sub 'returnen als berekenen uitstaat.

            If DisableBerekenKostenInHuurSamenvoegen Then Exit Sub 'returnen als berekenen uitstaat.

            ' Both flags stay set for the whole merge and are cleared in the Finally, so a pass
            ' that throws does not leave recalculation and empty-line insertion switched off.
            DisableBerekenKostenInHuur = True
            DisableAddEmptyRegel = True

            Try


                ' count is the index of the cost line being placed. It starts at the current line
                ' and changes whenever a line is added or looked up.
                Dim count As Integer = 0
                For i As Integer = 0 To Reservering.ReserveringRegel.Count - 1

                    If Reservering.ReserveringRegel(i).Extrakosten.HasValue = True Then

                        ' The cost definition may not be found, and then the line is left as it
                        ' is.
                        Dim ek = GetCostById(Reservering.ReserveringRegel(i).Extrakosten.Value)

                        If ek IsNot Nothing Then


                            ' Only the two rent-related modes are merged; lines for any other cost
                            ' stay as separate lines.
                            If ek.IngebrepenBijHuur = InbegrepenBijHuur.UitHuurHalen OrElse ek.IngebrepenBijHuur = InbegrepenBijHuur.OptellenBijHuur Then

                                ' Locked lines keep their quantity and prices. Unlocked ones are
                                ' repriced first, passing the parent's arrangement and
                                ' accommodation when a parent is set.
                                If Reservering.ReserveringRegel(i).Lock = False Then
                                    BepaalAantalVanPrijsSoort(i, ek.PrijsSoort)
                                    WijzigEenheidPrijsInternal(i, BepaalPrijsVoorExtraKosten(ek, varReservering.ReserveringRegel(i).Parent?.ArrangementID, varReservering.ReserveringRegel(i).Parent?.Accommodatie, i))
                                    ' The VAT split is recomputed after the unit price, so the
                                    ' inclusive and exclusive prices read next match it.
                                    BerekenInExBtw(Reservering.ReserveringRegel(i))
                                End If

                                'totalen berekenen	 
                                Dim prijsInclusief As Decimal = varReservering.ReserveringRegel(i).PrijsInclusief
                                Dim prijsExclusief As Decimal = varReservering.ReserveringRegel(i).PrijsExclusief

                                Dim totaalAantalAccommodaties As Integer = GetTotaalAantalAccommodaties(ek, -1)
                                ' count2 is how many cost lines are still missing. For example, if
                                ' GetTotaalAantalAccommodaties returns 3 and one line already
                                ' carries this cost's ID, 3 - 1 = 2 new lines get added.
                                Dim count2 As Integer = totaalAantalAccommodaties - (From rr In varReservering.ReserveringRegel Where rr.Extrakosten = ek.ID).Count

                                ' With no accommodations counted, nothing is merged for this cost.
                                If totaalAantalAccommodaties > 0 Then
                                    Dim prijsInclusiefPerAccommodatie As Decimal = prijsInclusief / totaalAantalAccommodaties
                                    Dim prijsExclusiefPerAccommodatie As Decimal = prijsExclusief / totaalAantalAccommodaties
                                    count = i
                                    'regels toevoegen.
                                    For ii = varReservering.ReserveringRegel.Count - 1 To 0 Step -1

                                        ' Lines are walked from last to first, over the range
                                        ' fixed when this loop starts.
                                        Dim rr = varReservering.ReserveringRegel(ii)

                                        ' Only accommodation lines are candidates here; lines of
                                        ' kind Kosten are passed over.
                                        If rr.Accommodatie.HasValue AndAlso Not rr.RegelSoort = RegelSoort.Kosten Then

                                            ' A line that is both locked and hidden on print is
                                            ' left out.
                                            If rr.Lock = False OrElse rr.HideOnPrint = False Then

                                                ' A top-level accommodation line gets a fresh cost
                                                ' line while lines are still missing, using up one
                                                ' from count2. Once count2 reaches zero, it reuses
                                                ' the first existing line with this cost's ID, or is
                                                ' skipped if there is none.
                                                If rr.Parent Is Nothing Then

                                                    If count2 > 0 Then
                                                        count = AddReserveringRegel(RegelSoort.genexLein)
                                                        WijzigCode(count, ek)
                                                        count2 -= 1
                                                    Else
                                                        'Zoek nieuwe index voor regel.
                                                        count = Me.Reservering.ReserveringRegel.FindIndex(Function(rrr As ReserveringRegel) EqualityComparer(Of Nullable(Of Integer)).Default.Equals(rrr.Extrakosten, ek.ID))
                                                        If count < 0 Then Continue For
                                                    End If

                                                    ' The cost is tied to this accommodation only when
                                                    ' one of its AccommodatieKosten entries names it;
                                                    ' otherwise the line stays unchanged.
                                                    If ek.AccommodatieKosten.Any(Function(ak) ak.Accommodatie = rr.Accommodatie) Then
                                                        'Voeg CombiRegel toe
                                                        Dim indexCombiRegel = Me.varReservering.ReserveringRegel.IndexOf(Me.varReservering.ReserveringRegel.FirstOrDefault(Function(sr) sr.RegelSoort = RegelSoort.AccommodatieSamengesteld AndAlso sr.Accommodatie = rr.Accommodatie))

                                                        ' There is one combined row per accommodation. It is
                                                        ' created on first need, and the accommodation line
                                                        ' becomes its first sub line.
                                                        If indexCombiRegel < 0 Then
                                                            indexCombiRegel = AddReserveringRegel(RegelSoort.AccommodatieSamengesteld)
                                                            rr.Parent = Reservering.ReserveringRegel(indexCombiRegel)
                                                            Reservering.ReserveringRegel(indexCombiRegel).Accommodatie = rr.Accommodatie
                                                            Reservering.ReserveringRegel(indexCombiRegel).SubRegels.Add(rr)
                                                        End If

                                                        Reservering.ReserveringRegel(count).Parent = Reservering.ReserveringRegel(indexCombiRegel)

                                                        ' A cost line that has just joined the combined row
                                                        ' is repriced with the combined row as its parent
                                                        ' and takes over the accommodation line's lock. A
                                                        ' line that was already a sub line keeps its price.
                                                        If Not Reservering.ReserveringRegel(indexCombiRegel).SubRegels.Contains(Reservering.ReserveringRegel(count)) Then
                                                            Reservering.ReserveringRegel(indexCombiRegel).SubRegels.Add(Reservering.ReserveringRegel(count))
                                                            Reservering.ReserveringRegel(count).Parent = Reservering.ReserveringRegel(indexCombiRegel)

                                                            BepaalAantalVanPrijsSoort(count, ek.PrijsSoort)
                                                            WijzigEenheidPrijsInternal(count, BepaalPrijsVoorExtraKosten(ek, varReservering.ReserveringRegel(count).Parent?.ArrangementID, varReservering.ReserveringRegel(count).Parent?.Accommodatie, count))
                                                            BerekenInExBtw(Reservering.ReserveringRegel(count))
                                                            Reservering.ReserveringRegel(count).Lock = rr.Lock
                                                        End If

                                                        ' The combined row takes the accommodation line's
                                                        ' number before the sort and renumber at the end of
                                                        ' the merge.
                                                        Reservering.ReserveringRegel(indexCombiRegel).Regelnummer = rr.Regelnummer

                                                        ' The unit price follows the VAT setting. For a
                                                        ' take-out cost it is the accommodation price minus
                                                        ' the cost line's price; for example, 500 rent
                                                        ' inclusive and a 50 cost line give 450. For an
                                                        ' add-to-rent cost it stays at the accommodation
                                                        ' price.
                                                        If (_settings.Value.PrijzenInclusiefBtw) Then
                                                            rr.EenheidPrijs = If(ek.IngebrepenBijHuur = InbegrepenBijHuur.UitHuurHalen, rr.PrijsInclusief - Me.Reservering.ReserveringRegel(count).PrijsInclusief, rr.PrijsInclusief)
                                                        Else
                                                            rr.EenheidPrijs = If(ek.IngebrepenBijHuur = InbegrepenBijHuur.UitHuurHalen, rr.PrijsExclusief - Me.Reservering.ReserveringRegel(count).PrijsExclusief, rr.PrijsExclusief)
                                                        End If
                                                        ' These two assignments must follow the unit price,
                                                        ' because EenheidPrijs reads rr's prices before they
                                                        ' are lowered here; putting them first would
                                                        ' subtract the cost twice, giving 400 instead of
                                                        ' 450.
                                                        rr.PrijsInclusief = If(ek.IngebrepenBijHuur = InbegrepenBijHuur.UitHuurHalen, rr.PrijsInclusief - Me.Reservering.ReserveringRegel(count).PrijsInclusief, rr.PrijsInclusief)
                                                        rr.PrijsExclusief = If(ek.IngebrepenBijHuur = InbegrepenBijHuur.UitHuurHalen, rr.PrijsExclusief - Me.Reservering.ReserveringRegel(count).PrijsExclusief, rr.PrijsExclusief)
                                                    End If
                                                    ' Once a top-level line has been handled, the loop
                                                    ' moves on to the next candidate.
                                                    Continue For
                                                End If

                                                If rr.RegelSoort = RegelSoort.Kosten AndAlso If(rr.Parent Is Nothing, False, rr.Parent.RegelSoort <> RegelSoort.Kosten) = False Then

                                                    If rr.SubRegels.Any(Function(sr) sr.Extrakosten = ek.ID) Then
                                                        count2 -= 1
                                                        Continue For
                                                    End If

                                                    If rr.Parent IsNot Nothing AndAlso rr.Parent.RegelSoort = RegelSoort.Kosten Then
                                                        If rr.Parent.SubRegels.Any(Function(sr) sr.Extrakosten = ek.ID) Then
                                                            count2 -= 1
                                                            Continue For
                                                        End If

                                                    End If


                                                    If ek.AccommodatieKosten.Any(Function(ak) ak.Accommodatie = rr.Accommodatie) Then

                                                        'regels zonder gekoppelde kamer toevoegen NA AccommodatieKosten in combiregel.
                                                        If count2 > 0 Then
                                                            'voeg genexlein regel toe
                                                            count = AddReserveringRegel(RegelSoort.genexLein)
                                                            WijzigCode(count, ek)
                                                            count2 -= 1
                                                        Else
                                                            'Zoek nieuwe index voor regel.
                                                            count = Me.Reservering.ReserveringRegel.FindIndex(Function(rrr As ReserveringRegel) EqualityComparer(Of Nullable(Of Integer)).Default.Equals(rrr.Extrakosten, ek.ID))
                                                            If count < 0 Then Continue For

                                                        End If

                                                        'Voeg CombiRegel toe
                                                        Dim indexCombiRegel = Me.varReservering.ReserveringRegel.IndexOf(Me.varReservering.ReserveringRegel.FirstOrDefault(Function(sr) sr.RegelSoort = RegelSoort.AccommodatieSamengesteld AndAlso sr.Accommodatie = rr.Accommodatie))
                                                        If indexCombiRegel < 0 Then
                                                            indexCombiRegel = AddReserveringRegel(RegelSoort.AccommodatieSamengesteld)

                                                            rr.Parent = Reservering.ReserveringRegel(indexCombiRegel)
                                                            Reservering.ReserveringRegel(indexCombiRegel).Accommodatie = rr.Accommodatie
                                                            Reservering.ReserveringRegel(indexCombiRegel).SubRegels.Add(rr)
                                                        End If

                                                        Reservering.ReserveringRegel(count).Parent = Reservering.ReserveringRegel(indexCombiRegel)

                                                        If Not Reservering.ReserveringRegel(indexCombiRegel).SubRegels.Contains(Reservering.ReserveringRegel(count)) Then
                                                            Reservering.ReserveringRegel(indexCombiRegel).SubRegels.Add(Reservering.ReserveringRegel(count))
                                                            BepaalAantalVanPrijsSoort(count, ek.PrijsSoort)
                                                            WijzigEenheidPrijsInternal(count, BepaalPrijsVoorExtraKosten(ek, varReservering.ReserveringRegel(count).Parent?.ArrangementID, varReservering.ReserveringRegel(count).Parent?.Accommodatie, count))
                                                            BerekenInExBtw(Reservering.ReserveringRegel(count))
                                                        End If

                                                        If _settings.Value.PrijzenInclusiefBtw Then
                                                            rr.EenheidPrijs = If(ek.IngebrepenBijHuur = InbegrepenBijHuur.UitHuurHalen, rr.PrijsInclusief - Me.Reservering.ReserveringRegel(indexCombiRegel).SubRegels.Where(Function(sr) sr.Extrakosten = ek.ID).Sum(Function(k) k.PrijsInclusief), rr.PrijsInclusief)
                                                        Else
                                                            rr.EenheidPrijs = If(ek.IngebrepenBijHuur = InbegrepenBijHuur.UitHuurHalen, rr.PrijsExclusief - Me.Reservering.ReserveringRegel(indexCombiRegel).SubRegels.Where(Function(sr) sr.Extrakosten = ek.ID).Sum(Function(k) k.PrijsExclusief), rr.PrijsExclusief)
                                                        End If

                                                        rr.PrijsInclusief = If(ek.IngebrepenBijHuur = InbegrepenBijHuur.UitHuurHalen, rr.PrijsInclusief - Me.Reservering.ReserveringRegel(indexCombiRegel).SubRegels.Where(Function(sr) sr.Extrakosten = ek.ID).Sum(Function(k) k.PrijsInclusief), rr.PrijsInclusief)
                                                        rr.PrijsExclusief = If(ek.IngebrepenBijHuur = InbegrepenBijHuur.UitHuurHalen, rr.PrijsExclusief - Me.Reservering.ReserveringRegel(indexCombiRegel).SubRegels.Where(Function(sr) sr.Extrakosten = ek.ID).Sum(Function(k) k.PrijsExclusief), rr.PrijsExclusief)

                                                        Me.Reservering.ReserveringRegel(indexCombiRegel).Regelnummer = rr.Regelnummer

                                                    End If

                                                End If
                                            End If

                                        End If
                                    Next


                                End If


                            End If
                        End If

                    End If

                Next

                ' Runs once after all costs are merged, still inside the Try, so both flags remain
                ' set while the lines are reordered.
                SortAndRenumberRegels()


            Finally

                DisableBerekenKostenInHuur = False
                DisableAddEmptyRegel = False


            End Try
            ' This call sits outside the Try, so it is reached only when the merge did not throw,
            ' and only after both flags have been cleared.
            KostenInHuurBerekenen()
        End Sub

        ''' <summary>
        ''' Main recalculation. It reprices each unlocked extra-cost line, merges the rent-related
        ''' costs, refills the totals, then runs the after-hook and notifies observers.
        ''' </summary>
        Public Sub Bereken() Implements IReserveringBeheerController.Bereken

            If DisableBerekenTotalen Then Exit Sub 'returnen als berekenen uitstaat.

            For i As Integer = 0 To Reservering.ReserveringRegel.Count - 1

                ' Locked lines and lines without a cost ID keep their stored values.
                If Reservering.ReserveringRegel(i).Extrakosten.HasValue = True AndAlso Reservering.ReserveringRegel(i).Lock = False Then

                    Dim ek = GetCostById(Reservering.ReserveringRegel(i).Extrakosten.Value)

                    ' The quantity is derived only when the cost has a price type.
                    If ek.PrijsSoort <> PrijsSoort.GeenExtraKosten Then
                        BepaalAantalVanPrijsSoort(i, ek.PrijsSoort)
                    End If

                    'Als prijsrgel en kostprijsvoorwaarde niet 0
                    If ek.PrijsSoort <> PrijsSoort.GeenExtraKosten OrElse ek.PrijsInclusiefBtw <> 0 Then
                        ' A cost with no price type is still repriced when its inclusive price is
                        ' non-zero; a cost with neither is left alone.
                        WijzigEenheidPrijsInternal(i, BepaalPrijsVoorExtraKosten(ek, varReservering.ReserveringRegel(i).Parent?.ArrangementID, varReservering.ReserveringRegel(i).Parent?.Accommodatie, i))
                        BerekenRegel(i)
                    End If
                End If

                ' The For bound was evaluated once at the start. When the line list has become
                ' shorter than i, i is pulled back to the last current index.
                If i > Reservering.ReserveringRegel.Count - 1 Then
                    i = Reservering.ReserveringRegel.Count - 1
                End If
            Next

            ' Merging runs after all lines are repriced, so the rent adjustments use the fresh
            ' cost prices. It runs before the totals, so those include the adjusted rent.
            KostenInHuurSamenvoegen()

            BerekenTotalen()

            OnAfterBereken()
            ' Observers are told after the hook, with the reservation and an update carrying no
            ' CRUD action.
            Notify(Reservering, New ViewUpdateArgs(True, CrudActie.None, "Bereken()", Reservering))
        End Sub

        ''' <summary>
        ''' Rebuilds all six totals from zero on every call, so running it twice gives the same
        ''' sums.
        ''' </summary>
        Private Sub BerekenTotalen(reservering As Reservering)

            reservering.TotaalInclusiefBtw = 0
            reservering.TotaalExclusiefBtw = 0
            reservering.TotaalBtwHoog = 0
            reservering.TotaalBtwLaag = 0
            reservering.TotaalbtwOverig = 0
            reservering.TotaalBtwNul = 0

            For Each rr In reservering.ReserveringRegel

                ' Remark and combined rows add nothing to the totals or the VAT split, nor does a
                ' package line with sub lines: its amount is their sum, and they count themselves.
                If rr.RegelSoort <> RegelSoort.Tekst AndAlso rr.RegelSoort <> RegelSoort.AccommodatieSamengesteld AndAlso Not (rr.RegelSoort = RegelSoort.Arrangement AndAlso rr.SubRegels.Any()) Then

                    ' Each counted line adds its inclusive and exclusive price; the VAT part is
                    ' the difference between them.
                    reservering.TotaalInclusiefBtw += rr.PrijsInclusief
                    reservering.TotaalExclusiefBtw += rr.PrijsExclusief

                    'Terugrekenen btw verlengde. ALs percentage 0 dan btw tarief 1 zetten.
                    If rr.Percentage = 0 Then
                        ' This writes to the line itself, so a stored rate code of 0 becomes 1
                        ' after totals run. Both codes land in the zero-rate bucket below.
                        rr.Percentage = 1
                    End If

                    ' Lines are bucketed by rate code, not by a computed percentage: a line of 121
                    ' inclusive and 100 exclusive with code 3 adds 21 to TotaalBtwHoog. Any code
                    ' other than 3, 2 and 5 falls into TotaalBtwNul, whatever its difference.
                    Select Case rr.Percentage
                        Case 3 '21%
                            reservering.TotaalBtwHoog += (rr.PrijsInclusief - rr.PrijsExclusief)
                        Case 2 '6%
                            reservering.TotaalBtwLaag += (rr.PrijsInclusief - rr.PrijsExclusief)
                        Case 5 '9%
                            reservering.TotaalbtwOverig += (rr.PrijsInclusief - rr.PrijsExclusief)
                        Case Else '0%
                            reservering.TotaalBtwNul += (rr.PrijsInclusief - rr.PrijsExclusief)

                    End Select

                End If
            Next
        End Sub

        ''' <summary>
        ''' The totals are refilled on the reservation first; commission, tour operator commission
        ''' and payment amounts follow in that fixed order.
        ''' </summary>
        Private Sub BerekenTotalen()

            BerekenTotalen(varReservering)

            BerekenProvisie(varReservering)
            BerekenTouroperatorProvisie(varReservering)
            BerekenBetaalBedragen(varReservering)

        End Sub

    End Class
End Namespace
