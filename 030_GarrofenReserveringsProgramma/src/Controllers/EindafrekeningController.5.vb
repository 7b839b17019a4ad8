' Computes an owner's final settlement over a date range from that owner's invoices and extra
' lines, and can also record it as a new invoice. Both public entry points call a private instance
' method that fetches the data, which then calls a shared method that totals rent, extras per VAT
' band and provision into an EindAfrekening and derives the amount to hand over. When saving, an
' invoice with summary lines is stored, the chosen earlier invoices are offset against it, and the
' source invoices, their qualifying lines and the extra lines are then stamped with the new
' invoice ID in a separate unit of work.
Imports Garrofen.Business.Interfaces.Models.Reports
Imports Garrofen.Data
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models

Namespace Controllers
    Partial Public Class EindafrekeningController

        ''' <summary>
        ''' Records one payment on an existing reservation by loading it, adding an empty payment,
        ''' filling that payment through the ID it returns, and saving. The Read has to come first,
        ''' because AddBetaling and WijzigBetaling act on the loaded reservation.
        ''' </summary>
        Public Sub AddBetaling(reservering As Integer, betaalwijze As Betaalwijze, bedrag As Decimal, referentie As String, betaaldatum As Date)
            Using controller As New ReserveringBeheerController
                controller.Read(reservering)
                Dim iD As Integer = controller.AddBetaling()
                controller.WijzigBetaling(iD, betaaldatum, betaalwijze, Nothing, bedrag, referentie)
                controller.Update(UpdateCheckAction.ThrowException, False, True, False)
            End Using
        End Sub

#Region "Static"

        Private Shared Function GenereerEindafrekening(vanaf As Date, totEnMet As Date, facturen As IEnumerable(Of Reservering), mvrEigenaar As Klant, vooruitbetalenBedrag As Decimal, teVerrekenenFacturen As List(Of Integer), bestaandid As Integer?, unitOfWork As IUnitOfWork, instellingen As Instelling, instellingenController As Business.Interfaces.ISettingsController, customerController As Business.Interfaces.ICustomerController, paymentmethodsController As Business.Interfaces.IBookkeepingController, opVertrekdatum As Boolean, extraRegels As List(Of AccommodatieEigenaarRegel), isJaarOverzicht As Boolean) As EindAfrekening
            ' A unit of work is only created here when the caller passes none, which is always the
            ' case on the path from the instance GenereerEindafrekening.
            If unitOfWork Is Nothing Then unitOfWork = New UnitOfWork(DatabaseController.ConnectionStringEF)
            Dim eindAfrekening As EindAfrekening = New EindAfrekening(instellingen, unitOfWork)
            Dim extraOmzetExclusiefBtw As Decimal = 0
            Dim extraOmzetInclusiefBtw As Decimal = 0
            Dim extraBtwA As Decimal
            Dim extraBtwB As Decimal
            Dim extraBtwC As Decimal
            Dim extraBtwNul As Decimal
            Dim extraGrondslagA As Decimal
            Dim extraGrondslagB As Decimal
            Dim extraGrondslagC As Decimal
            Dim extraGrondslagNul As Decimal
            Dim extraPercentageA As Decimal
            Dim extraPercentageB As Decimal
            Dim extraPercentageC As Decimal
            Dim extraPercentageNul As Decimal
            Dim totaalInclusiefBtw As Decimal
            Dim totaalHuurBtw As Decimal
            Dim totaalHuurBtwPercentage As Decimal
            Dim totaalProvisie As Decimal

            ' Each invoice is turned by the helper into a pair: Item1 holds its extras and Item2
            ' its settlement rows.
            For Each rijReservering In facturen
                Dim retVal As Tuple(Of List(Of Extra), List(Of EindAfrekeningRegel)) = GetEindafrekeningRegelFromReservering(mvrEigenaar.ID, rijReservering, unitOfWork, instellingen, bestaandid, vanaf, totEnMet, opVertrekdatum, isJaarOverzicht)
                Dim rijen As List(Of EindAfrekeningRegel) = retVal.Item2

                ' Extras are merged by Omschrijving, so each description appears once in
                ' ExtraDetails. A matching entry has this extra's fields added to it, and only an
                ' unmatched extra is appended. Appending inside the loop also lets later extras of
                ' the same invoice merge into it.
                For Each rijExtra As Extra In retVal.Item1
                    Dim toev As Boolean = False
                    For Each bestaand As Extra In eindAfrekening.ExtraDetails
                        If rijExtra.Omschrijving = bestaand.Omschrijving Then
                            toev = True
                            bestaand.BedragExclusief += rijExtra.BedragExclusief
                            bestaand.BedragInclusief += rijExtra.BedragInclusief
                            bestaand.BtwBedrag += rijExtra.BtwBedrag
                            bestaand.BtwPercentage += rijExtra.BtwPercentage
                        End If
                    Next

                    If toev = False Then eindAfrekening.ExtraDetails.Add(rijExtra)
                Next

                eindAfrekening.Reserveringen.AddRange(rijen)
                For Each rijEA As EindAfrekeningRegel In rijen
                    ' Rent including VAT is built from the exclusive amount plus its VAT rather
                    ' than read directly, so the two are consistent with totaalHuurBtw.
                    totaalInclusiefBtw += rijEA.HuurExclusief + rijEA.HuurBtw
                    totaalHuurBtw += rijEA.HuurBtw
                    extraOmzetExclusiefBtw += rijEA.ExtraExclusief
                    extraBtwA += rijEA.ExtraBtwA
                    extraBtwB += rijEA.ExtraBtwB
                    extraBtwC += rijEA.ExtraBtwC
                    extraBtwNul += rijEA.ExtraBtwNul
                    extraGrondslagA += rijEA.ExtraGrondslagA
                    extraGrondslagB += rijEA.ExtraGrondslagB
                    extraGrondslagC += rijEA.ExtraGrondslagC
                    extraGrondslagNul += rijEA.ExtraGrondslagNul
                    ' The rent percentage and the four extra percentages are overwritten on each
                    ' row, so the settlement carries the values of the last row processed. With no
                    ' rows they stay 0.
                    totaalHuurBtwPercentage = rijEA.HuurBtwPercentage
                    ' This is recomputed from the running totals on every row, so after the loop
                    ' it equals the exclusive extras plus VAT bands A, B and C. The zero band is
                    ' not added.
                    extraOmzetInclusiefBtw = extraOmzetExclusiefBtw + extraBtwA + extraBtwB + extraBtwC
                    extraPercentageA = rijEA.ExtraBtwPercentgeA
                    extraPercentageB = rijEA.ExtraBtwPercentgeB
                    extraPercentageC = rijEA.ExtraBtwPercentgeC
                    extraPercentageNul = rijEA.ExtraBtwPercentgeNul
                    ' A row without a provision counts as 0.
                    totaalProvisie += rijEA.Provisie.GetValueOrDefault()
                Next
            Next

            ' Extra lines are added to the rent totals. For example, PrijsInclusief 121 and
            ' PrijsExclusief 100 add 121 to the inclusive total and 21 to the rent VAT. Their
            ' provision is taken as exclusive or inclusive according to the same setting that is
            ' used below to split the provision total.
            For Each rijExtraRegel In extraRegels
                eindAfrekening.ExtraRegels.Add(GetEindafrekeningRegelFromExtraRegel(rijExtraRegel))
                totaalInclusiefBtw += rijExtraRegel.PrijsInclusief
                totaalHuurBtw += rijExtraRegel.PrijsInclusief - rijExtraRegel.PrijsExclusief
                If instellingen.BerekendeProvisieIsExclusiefBtw Then
                    totaalProvisie += rijExtraRegel.ProvisieBedragExclusief
                Else
                    totaalProvisie += rijExtraRegel.ProvisieBedragInclusief
                End If

            Next

            eindAfrekening.Eigenaar = KlantPlaceholderHelper.LoadKlant(mvrEigenaar)
            eindAfrekening.Vanaf = vanaf
            eindAfrekening.TotEnMet = totEnMet
            eindAfrekening.TotaalHuurInclusiefBtw = totaalInclusiefBtw
            eindAfrekening.TotaalHuurBtw = totaalHuurBtw
            eindAfrekening.TotaalHuurBtwPercentage = totaalHuurBtwPercentage
            ' The exclusive rent is derived as inclusive minus VAT instead of being summed
            ' separately.
            eindAfrekening.TotaalHuurExclusiefBtw = totaalInclusiefBtw - totaalHuurBtw
            eindAfrekening.TotaalExtraExclusiefBtw = extraOmzetExclusiefBtw
            eindAfrekening.TotaalExtraInclusiefBtw = extraOmzetInclusiefBtw
            eindAfrekening.TotaalExtraBtwA = extraBtwA
            eindAfrekening.TotaalExtraBtwB = extraBtwB
            eindAfrekening.TotaalExtraBtwC = extraBtwC
            eindAfrekening.TotaalExtraBtwNul = extraBtwNul
            eindAfrekening.TotaalExtraGrondslagA = extraGrondslagA
            eindAfrekening.TotaalExtraGrondslagB = extraGrondslagB
            eindAfrekening.TotaalExtraGrondslagC = extraGrondslagC
            eindAfrekening.TotaalExtraGrondslagNul = extraGrondslagNul
            eindAfrekening.TotaalExtraBtwPercentageA = extraPercentageA
            eindAfrekening.TotaalExtraBtwPercentageB = extraPercentageB
            eindAfrekening.TotaalExtraBtwPercentageC = extraPercentageC
            eindAfrekening.TotaalExtraBtwPercentageNul = extraPercentageNul
            eindAfrekening.Voorschot = vooruitbetalenBedrag
            ' With no existing settlement ID the value passed is 0. That always happens from the
            ' instance method, which passes Nothing.
            eindAfrekening.VerrekeningVorigVoorschot = GetBedragVorigeVoorschotten(mvrEigenaar.ID, bestaandid.GetValueOrDefault(), unitOfWork)
            ' Clearing first makes the list equal the passed IDs exactly, even if the constructor
            ' filled it.
            eindAfrekening.VerrekendeFactuurIds.Clear()
            eindAfrekening.VerrekendeFactuurIds.AddRange(teVerrekenenFacturen)
            ' The provision VAT percentage used is the one valid on the start date of the period.
            eindAfrekening.ProvisieBtwPercentage = instellingen.BtwPercentage1.GeldigPercentage(vanaf)

            ' When the provision was computed excluding VAT, VAT is added on top. For example, 100
            ' at 21 gives 100 * 1.21 - 100 = 21.00. Otherwise the total is treated as inclusive
            ' and split: 121 / 1.21 = 100.00 exclusive and 121 - 100 = 21.00 VAT. Both parts are
            ' rounded to cents, half away from zero.
            If instellingen.BerekendeProvisieIsExclusiefBtw Then
                eindAfrekening.ProvisieExclusiefBtw() = Decimal.Round(totaalProvisie, 2, MidpointRounding.AwayFromZero)
                eindAfrekening.ProvisieBtw() = Decimal.Round(totaalProvisie * (1 + (eindAfrekening.ProvisieBtwPercentage / 100)) - totaalProvisie, 2, MidpointRounding.AwayFromZero)
            Else
                eindAfrekening.ProvisieExclusiefBtw() = Decimal.Round(totaalProvisie / (1 + (eindAfrekening.ProvisieBtwPercentage / 100)), 2, MidpointRounding.AwayFromZero)
                eindAfrekening.ProvisieBtw() = Decimal.Round(totaalProvisie - eindAfrekening.ProvisieExclusiefBtw, 2, MidpointRounding.AwayFromZero)
            End If
            ' The inclusive provision is the sum of the two rounded parts, so it never differs
            ' from them by a rounding cent.
            eindAfrekening.ProvisieInclusiefBtw() = eindAfrekening.ProvisieExclusiefBtw() + eindAfrekening.ProvisieBtw()

            ' Owed to the owner is rent plus extras (both including VAT) plus the advance, less
            ' the provision including VAT, earlier advances and the invoices offset against it.
            ' For example 1000 + 100 + 50 - 121 - 30 - 0 = 999.
            eindAfrekening.AfTeDragenOmzet() = totaalInclusiefBtw + extraOmzetInclusiefBtw + eindAfrekening.Voorschot - (eindAfrekening.ProvisieExclusiefBtw + eindAfrekening.ProvisieBtw()) - eindAfrekening.VerrekeningVorigVoorschot - eindAfrekening.VerrekendeFacturen(instellingenController, customerController, paymentmethodsController).Sum(Function(r) r.TotaalInclusiefBtw) ' Bedrag openstaand van alle voorgaande facturen

            Return eindAfrekening
        End Function

        ''' <summary>
        ''' Loads the reservations whose ID is in the given list. An empty list gives an empty
        ''' result. ToList runs the query before the unit of work is disposed.
        ''' </summary>
        Public Shared Function TeVerrekenenFacturen(verrekendeFacturen As List(Of Integer)) As List(Of Reservering)
            Dim result As List(Of Reservering)

            Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
                result = uow.Reservering.FindWhere(Function(r) verrekendeFacturen.Contains(r.ID)).ToList()
            End Using

            Return result
        End Function

        ''' <summary>
        ''' Returns the owner's historic reservations that still have a nonzero outstanding amount
        ''' and one of status 10, 12 or 13.
        ''' </summary>
        Public Shared Function TeVerrekenenFacturen(eigenaar As Integer) As List(Of Reservering)
            Dim reserveringen As List(Of Reservering) = ReserveringLijstController.GetHistorieLijstReserveringenKlant(eigenaar)
            Return reserveringen.Where(Function(f) f.Openstaand <> 0 AndAlso (f.Status = 10 OrElse f.Status = 13 OrElse f.Status = 12)).ToList()
        End Function

#End Region

        Private Function GenereerEindafrekening(eigenaar As Integer, vanaf As Date, totEnMet As Date, vooruitbetalenBedrag As Decimal, teVerrekenenFacturen As List(Of Integer), opslaan As Boolean, opVertrekDatum As Boolean, inclusiefAnnuleringen As Boolean, factuurdatum As Date, isJaarOverzicht As Boolean) As EindAfrekening
            ' An unset Date equals Nothing, so nothing is built when either bound is missing.
            If vanaf = Nothing OrElse totEnMet = Nothing Then Return Nothing

            ' Invoices and extra lines are fetched with the same owner, period and year-overview
            ' filters. These same lists are stamped as processed later when saving.
            Dim facturen As List(Of Reservering) = ReserveringLijstController.AlleFacturenVoorEindAfrekening(eigenaar, vanaf, totEnMet, opVertrekDatum, inclusiefAnnuleringen, isJaarOverzicht)
            Dim extraRegels As List(Of AccommodatieEigenaarRegel) = ReserveringLijstController.AlleExtraRegelsVoorEindAfrekening(eigenaar, vanaf, totEnMet, isJaarOverzicht)

            Dim myKlant As Klant = KlantBeheerController.FetchByID(eigenaar)
            ' Listeners get the event after the data is fetched and before any totals are
            ' computed.
            RaiseEvent OnBeforeGenereerEindafrekening(Me, New BeforeGenereerEindafrekeningArgs)

            ' The shared overload is given no existing ID, no unit of work and no controllers. It
            ' creates its own unit of work and computes the previous advance for ID 0.
            Dim eindAfrekening As EindAfrekening = GenereerEindafrekening(vanaf, totEnMet, facturen, myKlant, vooruitbetalenBedrag, teVerrekenenFacturen, Nothing, Nothing, InstellingenBeheerController.InstanceGet().GetObservableObject(), Nothing, Nothing, Nothing, opVertrekDatum, extraRegels, isJaarOverzicht)
            Dim mvrReservering As Integer

            If opslaan Then
                Using beheercontroller As New ReserveringBeheerController
                    Dim controller = beheercontroller

                    ' reservering aanmaken
                    controller.Create()
                    controller.WijzigKlant(myKlant, True)
                    controller.WijzigAankomstDatum(vanaf)
                    controller.WijzigVertrekDatum(totEnMet)
                    controller.WijzigDatum(Date.Now)
                    controller.MaakFactuur(factuurdatum)
                    controller.Reservering.Status = 11
                    controller.WijzigFactuurDatum(factuurdatum)

                    ' Rent is entered with quantity -1 and the inclusive rent as unit price, while
                    ' the provision line further down uses quantity 1. The rent, extras and
                    ' advance lines all take the negative sign in this way.
                    Dim regel As Integer = controller.AddReserveringRegel(RegelSoort.Normaal)
                    controller.WijzigOmschrijving(regel, conTotaalHuur)
                    controller.WijzigEenheidPrijs(regel, eindAfrekening.TotaalHuurInclusiefBtw)
                    controller.WijzigBtw(regel, 1)
                    controller.WijzigAantal(regel, -1)

                    regel = controller.AddReserveringRegel(RegelSoort.Normaal)
                    controller.WijzigOmschrijving(regel, conTotaalProvisie)
                    ' The provision line's price follows the prices-including-VAT setting:
                    ' inclusive provision when set, exclusive otherwise. Its VAT code falls back
                    ' to 2 when the setting is empty.
                    If InstellingenBeheerController.InstanceGet.GetObservableObject().PrijzenInclusiefBtw Then
                        controller.WijzigEenheidPrijs(regel, (eindAfrekening.ProvisieExclusiefBtw + eindAfrekening.ProvisieBtw()))
                    Else
                        controller.WijzigEenheidPrijs(regel, eindAfrekening.ProvisieExclusiefBtw)
                    End If
                    controller.WijzigBtw(regel, InstellingenBeheerController.InstanceGet.GetObservableObject().BtwPercentageEindafrekening.GetValueOrDefault(2))
                    controller.WijzigAantal(regel, 1)

                    regel = controller.AddReserveringRegel(RegelSoort.Normaal)
                    controller.WijzigOmschrijving(regel, conTotaalExtra)
                    controller.WijzigEenheidPrijs(regel, eindAfrekening.TotaalExtraInclusiefBtw)
                    controller.WijzigBtw(regel, 1)
                    controller.WijzigAantal(regel, -1)

                    regel = controller.AddReserveringRegel(RegelSoort.Normaal)
                    ' The amount to hand over is added with quantity 0.
                    controller.WijzigOmschrijving(regel, conTotaalAfTeDragen)
                    controller.WijzigEenheidPrijs(regel, eindAfrekening.AfTeDragenOmzet)
                    controller.WijzigBtw(regel, 1)
                    controller.WijzigAantal(regel, 0)

                    regel = controller.AddReserveringRegel(RegelSoort.Normaal)
                    controller.WijzigOmschrijving(regel, conTotaalVooruitBetaald)
                    controller.WijzigEenheidPrijs(regel, vooruitbetalenBedrag)
                    controller.WijzigBtw(regel, 1)
                    controller.WijzigAantal(regel, -1)

                    regel = controller.AddReserveringRegel(RegelSoort.Normaal)
                    controller.WijzigOmschrijving(regel, conTotaalVoorigVoorschot)
                    ' The previous-advance amount is negated here and given quantity -1, so the
                    ' two signs cancel.
                    controller.WijzigEenheidPrijs(regel, -eindAfrekening.VerrekeningVorigVoorschot)
                    controller.WijzigBtw(regel, 1)
                    controller.WijzigAantal(regel, -1)

                    ' The invoice has to be saved before the chosen invoices can be offset against
                    ' it. Each ID in teVerrekenenFacturen is offset once.
                    controller.Update(UpdateCheckAction.ThrowException, False, True, False)

                    For Each bestaand In teVerrekenenFacturen
                        controller.VerrekenFactuurMetEindAfrekening(bestaand)
                    Next

                    ' laten we nu nochmaals opslaan zodat ook de verrekeningen worden verwerkt
                    controller.Update(UpdateCheckAction.ThrowException, False, True, False)

                    ' The number, dates and ID are read back only after saving. Value throws if
                    ' any of them is still unset.
                    eindAfrekening.Nummer = controller.Reservering.Factuurnummer.Value
                    eindAfrekening.Datum = controller.Reservering.Datum.Value
                    eindAfrekening.FactuurDatum = controller.Reservering.Factuurdatum.Value
                    eindAfrekening.Id = controller.Reservering.ID
                    mvrReservering = controller.Reservering.ID

                End Using

                ' Marking as processed uses its own unit of work with one Commit at the end, so
                ' these updates are stored together.
                Using nuow As New UnitOfWork(DatabaseController.ConnectionStringEF)
                    ' werk alle regels op

                    For Each res In facturen
                        ' Every fetched invoice is stamped with the new invoice ID. Its lines are
                        ' stamped only when they meet the conditions below.
                        res.VerwerktInEindafrekening = mvrReservering
                        For Each regel In res.ReserveringRegel
                            ' A line qualifies when it has an accommodation owned by this owner,
                            ' is not of kind Afrekening or Beschrijving, and is not hidden on
                            ' print.
                            If regel.Accommodatie IsNot Nothing AndAlso regel.RegelSoort <> RegelSoort.Afrekening AndAlso regel.RegelSoort <> RegelSoort.Beschrijving AndAlso regel.Accommodatie1.Eigenaar = eigenaar Then
                                If regel.HideOnPrint = False Then
                                    Dim wordOp As Boolean
                                    ' The date checked depends on the mode: the end date of the
                                    ' costs when settling on departure date, otherwise the start
                                    ' date. A line without that date always counts. Only the date
                                    ' part is compared, so a time on the last day of the period
                                    ' still falls inside it.
                                    If opVertrekDatum Then
                                        wordOp = If(regel.KostenTotEnMet Is Nothing, True, (regel.KostenTotEnMet.Value.Date >= vanaf.Date AndAlso regel.KostenTotEnMet.Value.Date <= totEnMet.Date))
                                    Else
                                        wordOp = If(regel.KostenVanaf Is Nothing, True, (regel.KostenVanaf.Value.Date >= vanaf.Date AndAlso regel.KostenVanaf.Value.Date <= totEnMet.Date))
                                    End If

                                    If wordOp Then
                                        ' Lines already stamped by an earlier settlement keep that
                                        ' ID.
                                        If regel.VerwerktInEindafrekening Is Nothing Then
                                            regel.VerwerktInEindafrekening = mvrReservering
                                            nuow.ReserveringRegel.Update(regel)
                                        End If
                                    End If
                                End If
                            End If
                        Next
                        ' The invoice is updated even when none of its lines changed, because its
                        ' own stamp was set above.
                        nuow.Reservering.Update(res)
                    Next

                    ' All fetched extra lines are stamped, with no further date or owner check
                    ' beyond the earlier fetch.
                    For Each bestaandeExtraRegel In extraRegels
                        bestaandeExtraRegel.VerwerktInEindafrekening = mvrReservering
                        nuow.AccommodatieEigenaarRegel.Update(bestaandeExtraRegel)
                    Next


                    nuow.Commit()
                End Using

            Else
                ' An unsaved preview that is not a year overview gets the negated owner ID as its
                ' number. A year overview keeps the default number.
                If isJaarOverzicht = False Then eindAfrekening.Nummer = -eigenaar
            End If


            Return eindAfrekening
        End Function

        ''' <summary>
        ''' Builds the settlement without saving anything.
        ''' </summary>
        Public Function GenereerEindafrekening(eigenaar As Integer, vanaf As Date, totEnMet As Date, vooruitbetalenBedrag As Decimal, teVerrekenenFacturen As List(Of Integer), opVertrekdatum As Boolean, inclusiefAnnuleringen As Boolean, factuurdatum As Date, isJaarOverzicht As Boolean) As EindAfrekening
            Return GenereerEindafrekening(
                eigenaar,
                vanaf,
                totEnMet,
                vooruitbetalenBedrag,
                teVerrekenenFacturen,
                False,
                opVertrekdatum,
                inclusiefAnnuleringen,
                factuurdatum,
                isJaarOverzicht)
        End Function

        ''' <summary>
        ''' Builds the settlement, saves it as an invoice and marks the source data as processed.
        ''' </summary>
        Public Function EindafrekeningMakenEnOpslaan(eigenaar As Integer, vanaf As Date, totEnMet As Date, vooruitbetalenBedrag As Decimal, teVerrekenenFacturen As List(Of Integer), opVertrekDatum As Boolean, inclusiefAnnuleringen As Boolean, factuurdatum As Date, isJaarOverzicht As Boolean) As EindAfrekening
            Return GenereerEindafrekening(
                eigenaar,
                vanaf,
                totEnMet,
                vooruitbetalenBedrag,
                teVerrekenenFacturen,
                True,
                opVertrekDatum,
                inclusiefAnnuleringen,
                factuurdatum,
                isJaarOverzicht)
        End Function
    End Class
End Namespace
