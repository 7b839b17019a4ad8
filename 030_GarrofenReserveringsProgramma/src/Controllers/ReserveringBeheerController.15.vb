' Handles the edits a view makes to reservation rows (quantity, nights, cost period, unit price,
' discount, VAT), and also the pet count, the traveller list, the invoice-deletion check and
' status rollback. Most public Wijzig methods check the row index, set guard flags such as
' DisableBerekenKostenInHuurSamenvoegen or _disableAccommodationCalculation, and call the matching
' Internal setter. They then recalculate through BerekenRegel or BerekenTotalen, clear the flags
' in a Finally block, and notify observers with a ViewUpdateArgs carrying the method name and new
' value. Most Internal variants only change the row, so the caller must recalculate afterwards.
' All methods share the varReservering instance, the guard flags and the Berekend marker.
Option Strict On
Imports System.Globalization
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.Dto
Imports Garrofen.Dto.Models
Imports Garrofen.Gateways.Interfaces
Imports Garrofen.Models
Imports Garrofen.Models.Interfaces
Imports Garrofen.ReserveringsProgramma.Controllers.ExtensionMethoden
Imports Garrofen.Shared
Imports DevExpress.Data.Extensions

Namespace Controllers

    Partial Class ReserveringBeheerController : Inherits Observable(Of Reservering, ViewUpdateArgs)
        Implements IReserveringBeheerController


#Region " Alle wijzigingen aan regels die door een view kunnen gebeuren "

        ''' <summary>
        ''' Sets a row's quantity without recalculating or notifying. For rows tied to an extra
        ''' cost, the quantity is capped at that cost's MaxAantal. For example, MaxAantal 5 and
        ''' aantal 8 store 5.
        ''' </summary>
        Public Sub WijzigAantalInternal(ByVal regelIndex As Integer, ByVal aantal As Decimal?) Implements IReserveringBeheerController.WijzigAantalInternal
            If varReservering.ReserveringRegel.IsValidIndex(regelIndex) Then
                If varReservering.ReserveringRegel(regelIndex).Extrakosten IsNot Nothing Then
                    Dim extra = Me.GetCostById(varReservering.ReserveringRegel(regelIndex).Extrakosten.Value)
                    ' A MaxAantal of 0 skips the cap entirely. A missing MaxAantal becomes
                    ' Integer.MaxValue, which in practice never caps.
                    If extra.MaxAantal.GetValueOrDefault(Integer.MaxValue) <> 0 Then
                        Dim maxaantal As Decimal = extra.MaxAantal.GetValueOrDefault(Integer.MaxValue)
                        ' The comparison is against a nullable, so a Nothing aantal gives Nothing
                        ' and the cap is not applied.
                        If maxaantal < aantal Then
                            aantal = extra.MaxAantal.Value
                        End If
                    End If
                End If


                varReservering.ReserveringRegel(regelIndex).Aantal = aantal
            End If
        End Sub

        Public Sub WijzigAantal(ByVal regelIndex As Integer, ByVal aantal As Decimal?) Implements IReserveringBeheerController.WijzigAantal

            If varReservering.ReserveringRegel.IsValidIndex(regelIndex) Then

                ' Suppresses the merge and quantity-determination steps of the in-rent cost
                ' calculation while this single row is recalculated. Accommodation recalculation
                ' is suppressed only for top-level rows, meaning rows without a Parent.
                DisableBerekenKostenInHuurSamenvoegen = True
                DisableBerekenKostenInHuurAantalBepaling = True
                _disableAccommodationCalculation = (varReservering.ReserveringRegel(regelIndex).Parent Is Nothing)

                ' The Finally block always resets all three flags, so a failing calculation cannot
                ' leave later edits with calculations switched off.
                Try
                    WijzigAantalInternal(regelIndex, aantal)
                    BerekenRegel(regelIndex)
                    AddRegelIfNeeded()
                Finally
                    DisableBerekenKostenInHuurSamenvoegen = False
                    DisableBerekenKostenInHuurAantalBepaling = False
                    _disableAccommodationCalculation = False
                End Try

                ' Notification runs after the Try block, so an exception from BerekenRegel or
                ' AddRegelIfNeeded propagates and observers are not told.
                Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, NameOf(WijzigAantal) & "()", aantal))


            End If
        End Sub

        ''' <summary>
        ''' The term is stored in AantalNachten, with no recalculation and no notification.
        ''' </summary>
        Public Sub WijzigTermijnInternal(ByVal regelIndex As Integer, ByVal termijn As Decimal?) Implements IReserveringBeheerController.WijzigTermijnInternal
            If varReservering.ReserveringRegel.IsValidIndex(regelIndex) Then
                varReservering.ReserveringRegel(regelIndex).AantalNachten = termijn
            End If
        End Sub

        Public Sub WijzigTermijn(ByVal regelIndex As Integer, ByVal termijn As Decimal?) Implements IReserveringBeheerController.WijzigTermijn
            If varReservering.ReserveringRegel.IsValidIndex(regelIndex) Then
                ' Unlike WijzigAantal, only the merge step is suppressed here. The
                ' quantity-determination and accommodation calculations still run during
                ' BerekenRegel.
                Try
                    DisableBerekenKostenInHuurSamenvoegen = True
                    WijzigTermijnInternal(regelIndex, termijn)
                    BerekenRegel(regelIndex)
                    AddRegelIfNeeded()
                Finally
                    DisableBerekenKostenInHuurSamenvoegen = False
                End Try
                Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, NameOf(WijzigTermijn) & "()", termijn))

            End If
        End Sub

        Public Sub WijzigKostenVanaf(ByVal regelIndex As Integer, ByVal datum As Date?) Implements IReserveringBeheerController.WijzigKostenVanaf
            If varReservering.ReserveringRegel.IsValidIndex(regelIndex) Then
                varReservering.ReserveringRegel(regelIndex).KostenVanaf = datum
                ' When no end date is set yet, the end defaults to the reservation's departure
                ' date, so the period is closed before quantities are derived.
                If varReservering.ReserveringRegel(regelIndex).KostenTotEnMet Is Nothing Then
                    varReservering.ReserveringRegel(regelIndex).KostenTotEnMet = varReservering.Vertrekdatum
                End If
                Try
                    Dim kostenRegel As ExtraKosten = Nothing
                    ' The row kind decides how the changed period feeds back. Extra-cost rows
                    ' re-derive their quantity from the cost's price kind, accommodation rows
                    ' update their accommodation rows, and object rows update by Regelnummer.
                    If varReservering.ReserveringRegel(regelIndex).Extrakosten IsNot Nothing Then
                        kostenRegel = GetCostById(varReservering.ReserveringRegel(regelIndex).Extrakosten.Value)
                        BepaalAantalVanPrijsSoort(regelIndex, kostenRegel.PrijsSoort)

                    ElseIf varReservering.ReserveringRegel(regelIndex).RegelSoort = RegelSoort.Accommodatie Then
                        WerkAccommodatieRegelsBij(regelIndex)
                    ElseIf varReservering.ReserveringRegel(regelIndex).RegelSoort = RegelSoort.Object Then
                        WerkObjectRegelsBij(False, varReservering.ReserveringRegel(regelIndex).Regelnummer)
                    End If

                Finally
                    ' The row is recalculated even if the branch above throws. The exception still
                    ' propagates, so Notify is then skipped.
                    BerekenRegel(regelIndex)
                End Try
                Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, NameOf(WijzigKostenVanaf) & "()", datum))
            End If
        End Sub

        Public Sub WijzigKostenTotEnMet(ByVal regelIndex As Integer, ByVal datum As Date?) Implements IReserveringBeheerController.WijzigKostenTotEnMet
            If varReservering.ReserveringRegel.IsValidIndex(regelIndex) Then
                ' Mirrors WijzigKostenVanaf, except that the start date is not defaulted when
                ' missing.
                varReservering.ReserveringRegel(regelIndex).KostenTotEnMet = datum
                Try
                    Dim kostenRegel As ExtraKosten = Nothing
                    If varReservering.ReserveringRegel(regelIndex).Extrakosten IsNot Nothing Then
                        kostenRegel = GetCostById(varReservering.ReserveringRegel(regelIndex).Extrakosten.Value)
                        BepaalAantalVanPrijsSoort(regelIndex, kostenRegel.PrijsSoort)

                    ElseIf varReservering.ReserveringRegel(regelIndex).RegelSoort = RegelSoort.Accommodatie Then
                        WerkAccommodatieRegelsBij(regelIndex)
                    ElseIf varReservering.ReserveringRegel(regelIndex).RegelSoort = RegelSoort.Object Then
                        WerkObjectRegelsBij(False, varReservering.ReserveringRegel(regelIndex).Regelnummer)
                    End If

                Finally
                    BerekenRegel(regelIndex)
                End Try
                Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, NameOf(WijzigKostenTotEnMet) & "()", datum))
            End If

        End Sub

        ''' <summary>
        ''' Stores the unit price rounded to cents with Decimal.Round's default to-even rule: 12.345
        ''' becomes 12.34 and 12.355 becomes 12.36. Nothing clears the price.
        ''' </summary>
        Public Sub WijzigEenheidPrijsInternal(ByVal regelIndex As Integer, ByVal prijs As Decimal?) Implements IReserveringBeheerController.WijzigEenheidPrijsInternal
            If varReservering.ReserveringRegel.IsValidIndex(regelIndex) Then
                If prijs Is Nothing Then
                    varReservering.ReserveringRegel(regelIndex).EenheidPrijs = Nothing
                Else
                    varReservering.ReserveringRegel(regelIndex).EenheidPrijs = Decimal.Round(prijs.GetValueOrDefault, 2)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Stores caller-supplied HTML as the row's calculation text, unchanged.
        ''' </summary>
        Public Sub WijzigCalculation(ByVal regelIndex As Integer, ByVal htmlText As String) Implements IReserveringBeheerController.WijzigCalculation
            varReservering.ReserveringRegel(regelIndex).Calculation = htmlText
        End Sub

        ''' <summary>
        ''' Builds the row's calculation HTML from the PrijsStatus kept in the row's Tag. Setting
        ''' Berekend marks the reservation as calculated. The Tag must hold a PrijsStatus.
        ''' </summary>
        Private Sub WijzigCalculation(ByVal regelIndex As Integer)
            Dim NederlandseCulture As New CultureInfo("nl-NL")
            Me.Berekend = True
            Dim regel = varReservering.ReserveringRegel(regelIndex)

            Dim ps As PrijsStatus = CType(regel.Tag, PrijsStatus)
            ' When the price already carries its own calculation text, each line becomes a list
            ' item, so "A" newline "B" gives "<ul><li>A</li><li>B</li></ul>".
            If Not String.IsNullOrWhiteSpace(ps.Prijs.Calculation) Then
                regel.Calculation = "<ul><li>"
                regel.Calculation += ps.Prijs.Calculation.Replace(Environment.NewLine, "</li><li>")
                regel.Calculation += "</li></ul>"
            Else
                ' Otherwise the HTML is assembled from three parts: the actions, then the
                ' discounts, then a per-period table. Amounts are formatted with Dutch culture.
                Dim ActieString As String = "<div>"
                Dim HasActies As Boolean = False
                For Each Actie As PriceAction In ps.Prijs.UsedActions
                    HasActies = True
                    ' Amount-based actions show their discount as currency. Percentage actions
                    ' show the percentage, except staffel discounts, which show only a label.
                    If Actie.BedragenKorting Then
                        ActieString += String.Format(NederlandseCulture, "<b>Actie</b>: {0} ({1:c})</br>", Actie.Naam, Actie.KortingBedrag)
                    Else
                        If Actie.ActionType <> ActionType.StaffelKorting Then
                            ActieString += String.Format(NederlandseCulture, "<b>Actie</b>: {0} ({1} %)</br>", Actie.Naam, Actie.Percentage)
                        Else
                            ActieString += String.Format(NederlandseCulture, "<b>Actie</b>: {0} (staffelkorting)</br>", Actie.Naam)
                        End If
                    End If
                Next
                If HasActies Then
                    ' The action total sums ToegepasteKorting over all used actions and is written
                    ' only when at least one action exists.
                    ActieString += String.Format(NederlandseCulture, "<b>Totale acties</b>: {0:c}</p>", ps.Prijs.UsedActions.Sum(Function(a) a.ToegepasteKorting))
                End If

                Dim HasKortingen As Boolean = False
                For Each actie As PriceAction In ps.Prijs.UsedDiscounts
                    HasKortingen = True
                    ' Staffel is checked first, so a staffel discount shows only the label even
                    ' when it is amount-based.
                    If actie.ActionType = ActionType.StaffelKorting Then
                        ActieString += String.Format("<b>Korting</b>: {0} (Staffel)</br>", actie.Naam, actie.KortingBedrag)
                    ElseIf actie.BedragenKorting Then
                        ActieString += String.Format(NederlandseCulture, "<b>Korting</b>: {0} ({1:c})</br>", actie.Naam, actie.KortingBedrag)
                    Else
                        ActieString += String.Format(NederlandseCulture, "<b>Korting</b>: {0} ({1} %)</br>", actie.Naam, actie.Percentage)
                    End If
                Next
                If HasKortingen Then
                    ' The discount total comes from the price's DiscountAmount, not from the
                    ' discounts listed above.
                    ActieString += String.Format(NederlandseCulture, "<b>Totale Korting</b>: {0:c}</p>", ps.Prijs.DiscountAmount)
                End If


                ActieString += "<table><tr><td style='width:70;'><b>Van</b></td><td style='width:70;'><b>Tot</b></td><td style='width:180'><b>Prijs</b></td><td style='width:80;'><b>Korting</b></td><td style='width:80;'><b>Na korting</b></td><td><b>Gebruikte kortingen</b></td></tr>"
                For Each part As BoekTabel In ps.Prijs.UsedPriceParts
                    Dim kortingBedrag As Decimal = 0
                    Dim kortingenEnActies As String = ""
                    ' For each price part, the names of the discounts applied to it are joined and
                    ' their amounts summed, giving that row's discount column.
                    For Each kortingsPart As Tuple(Of PriceAction, Decimal) In part.UsedDiscounts
                        kortingenEnActies = kortingenEnActies & kortingsPart.Item1.Naam & ", "
                        kortingBedrag = kortingBedrag + kortingsPart.Item2
                    Next

                    ' Removes the trailing separator, so "A, B, " becomes "A, B".
                    If kortingenEnActies.EndsWith(", ") Then
                        kortingenEnActies = kortingenEnActies.Remove(kortingenEnActies.LastIndexOf(","))
                    End If

                    ' With a surcharge, the price cell also shows the base and the surcharge. For
                    ' example, Prijs 120 and SurChargeAmount 20 read "€ 120,00 (€ 100,00+€
                    ' 20,00)". The after-discount column is Prijs minus the summed discounts.
                    If part.SurChargeAmount <> 0 Then
                        ActieString += String.Format(NederlandseCulture, "<tr><td>{0:d}</td><td>{1:d}</td><td>{2:c} ({7:c}+{5:c})</td><td>{3:c}</td><td>{6:c}</td><td>{4}</td></tr>", part.Datum, part.EindDatum, part.Prijs, kortingBedrag, kortingenEnActies, part.SurChargeAmount, part.Prijs - kortingBedrag, part.Prijs - part.SurChargeAmount)
                    Else
                        ActieString += String.Format(NederlandseCulture, "<tr><td>{0:d}</td><td>{1:d}</td><td>{2:c}</td><td>{3:c}</td><td>{6:c}</td><td>{4}</td></tr>", part.Datum, part.EindDatum, part.Prijs, kortingBedrag, kortingenEnActies, part.SurChargeAmount, part.Prijs - kortingBedrag)
                    End If
                Next

                ActieString += "</table>"
                ActieString += "</div>"
                regel.Calculation = ActieString
            End If

        End Sub

        ''' <summary>
        ''' Wijzigt de prijs per eenheid en er worden geen berekeningen gedaan.
        ''' </summary>
        Public Sub WijzigEenheidPrijs(ByVal regelIndex As Integer, ByVal prijs As Decimal?) Implements IReserveringBeheerController.WijzigEenheidPrijs
            If varReservering.ReserveringRegel.IsValidIndex(regelIndex) Then
                _disableAccommodationCalculation = True
                Try
                    ' A directly entered price replaces the calculation text. Clearing Tag means
                    ' no PrijsStatus from an earlier tariff calculation is kept on the row.
                    varReservering.ReserveringRegel(regelIndex).Calculation = $"<div>Directe invoer {prijs:c}</div>"
                    varReservering.ReserveringRegel(regelIndex).Tag = Nothing
                    Me.Berekend = True
                    WijzigEenheidPrijsInternal(regelIndex, prijs)
                    ' Only the incl/excl VAT amounts are derived, instead of BerekenRegel, so the
                    ' typed unit price is not overwritten by a tariff calculation.
                    BerekenInExBtw(varReservering.ReserveringRegel(regelIndex))

                    ' Only child rows affect the in-rent costs of their parent, so only they
                    ' trigger KostenInHuurBerekenen before the totals are redone.
                    If varReservering.ReserveringRegel(regelIndex).Parent IsNot Nothing Then
                        KostenInHuurBerekenen()
                    End If
                    BerekenTotalen()
                    AddRegelIfNeeded

                Finally
                    _disableAccommodationCalculation = False
                End Try

                Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "wijzigeenheidPrijs()", prijs))
            End If
        End Sub


        ''' <summary>
        ''' Changes a row's discount, recalculates it and notifies, unless the row is locked.
        ''' </summary>
        Public Sub WijzigKortingInternal(ByVal regelIndex As Integer, ByVal korting As Decimal?) Implements IReserveringBeheerController.WijzigKortingInternal
            ' Nullable equality yields Nothing when either side is Nothing, so this early exit
            ' fires only when both values are equal non-null numbers.
            If varReservering.ReserveringRegel(regelIndex).Korting = korting Then Exit Sub
            ' When both the old and new discount are Nothing, nothing changes and no notification
            ' is sent.
            If varReservering.ReserveringRegel(regelIndex).Korting IsNot Nothing OrElse korting IsNot Nothing Then
                If varReservering.ReserveringRegel(regelIndex).Lock = False Then
                    ' When an object row under the same accommodation exists, the first such row's
                    ' ArrangementID is looked up. If that arrangement is priced as an arrangement,
                    ' its KortingHuur is added: user discount 5 plus KortingHuur 10 stores 15.
                    If varReservering.ReserveringRegel(regelIndex).Accommodatie IsNot Nothing AndAlso varReservering.ReserveringRegel.Any(Function(r) r.Parent IsNot Nothing AndAlso r.Parent.Accommodatie.Equals(varReservering.ReserveringRegel(regelIndex).Accommodatie) AndAlso r.RegelSoort = RegelSoort.Object) Then
                        Dim ArrangementID = (From r In varReservering.ReserveringRegel
                                             Where r.Parent IsNot Nothing AndAlso r.Parent.Accommodatie.Equals(varReservering.ReserveringRegel(regelIndex).Accommodatie) AndAlso r.RegelSoort = RegelSoort.Object AndAlso r.ArrangementID IsNot Nothing
                                             Select arrId = r.ArrangementID).FirstOrDefault()


                        Dim Arrangement = GetArrangement(ArrangementID.Value)
                        If Arrangement.PriceType = PriceType.Arrangement Then

                            korting = korting.GetValueOrDefault() + Arrangement.KortingHuur
                        End If
                    End If

                    varReservering.ReserveringRegel(regelIndex).Korting = korting
                    BerekenRegel(regelIndex)

                    Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, NameOf(WijzigKortingInternal) & "()", korting))

                End If
            End If
        End Sub

        ''' <summary>
        ''' Stores the discount exactly as given and recalculates. There is no index check, lock
        ''' check, equality check or arrangement addition here.
        ''' </summary>
        Public Sub WijzigKorting(ByVal regelIndex As Integer, ByVal korting As Decimal?) Implements IReserveringBeheerController.WijzigKorting
            varReservering.ReserveringRegel(regelIndex).Korting = korting
            BerekenRegel(regelIndex)
            Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, NameOf(WijzigKorting) & "()", korting))
        End Sub


        ''' <summary>
        ''' Percentage holds the VAT code's ID. Btw receives the rate valid on the invoice date, and
        ''' without an invoice date Date.MaxValue selects the rate valid at the latest date. An ID
        ''' not among the active percentages leaves Btw unchanged.
        ''' </summary>
        Public Sub WijzigBtw(ByVal regelIndex As Integer, ByVal btw As Integer) Implements IReserveringBeheerController.WijzigBtw
            If varReservering.ReserveringRegel.IsValidIndex(regelIndex) Then
                varReservering.ReserveringRegel(regelIndex).Percentage = btw
                Dim btwpc = _activePercentages.Value.Where(Function(b) b.ID = btw).FirstOrDefault
                If btwpc IsNot Nothing Then
                    varReservering.ReserveringRegel(regelIndex).Btw = btwpc.GeldigPercentage(GetFactuurDatum(varReservering).GetValueOrDefault(Date.MaxValue))
                End If
                BerekenRegel(regelIndex)
                Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, NameOf(WijzigBtw) & "()", btw))
            End If
        End Sub

        ''' <summary>
        ''' Wijzig de btw van een regelflow andere cijfers toegepast.
        ''' </summary>
        Public Sub WijzigBtw(ByVal regelIndex As Integer, ByVal btw As BtwPercentage) Implements IReserveringBeheerController.WijzigBtw
            ' Delegates to the ID overload, which already recalculates and notifies, so observers
            ' receive two notifications for one change.
            WijzigBtw(regelIndex, btw.ID)
            BerekenRegel(regelIndex) ' zorg dat de correcte percentages zijn verwerkt.
            Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "wijzigbtw()", btw))
        End Sub

        ''' <summary>
        ''' Same VAT lookup as WijzigBtw, but without BerekenRegel, so the caller must recalculate.
        ''' The notification uses the WijzigBtw name.
        ''' </summary>
        Public Sub WijzigBtwInternal(ByVal regelIndex As Integer, ByVal btw As Integer) Implements IReserveringBeheerController.WijzigBtwInternal
            If varReservering.ReserveringRegel.IsValidIndex(regelIndex) Then
                varReservering.ReserveringRegel(regelIndex).Percentage = btw
                Dim btwpc = _activePercentages.Value.Where(Function(b) b.ID = btw).FirstOrDefault
                If btwpc IsNot Nothing Then
                    varReservering.ReserveringRegel(regelIndex).Btw = btwpc.GeldigPercentage(GetFactuurDatum(varReservering).GetValueOrDefault(Date.MaxValue))
                End If
                Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, NameOf(WijzigBtw) & "()", btw))
            End If
        End Sub

        ''' <summary>
        ''' Wijzig de btw met een alternatief percentage
        ''' </summary>
        Public Sub WijzigBtwInternal(ByVal regelIndex As Integer, ByVal btw As BtwPercentage) Implements IReserveringBeheerController.WijzigBtwInternal
            WijzigBtwInternal(regelIndex, btw.ID)
            Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "wijzigbtw()", btw))
        End Sub

#End Region


        Public Sub WijzigAantalHuisdier(ByVal aantal As Integer?) Implements IReserveringBeheerController.WijzigAantalHuisdier
            ' DisableNotify keeps the accommodation and auto-cost updates from notifying
            ' individually. The Finally block re-enables notification and sends one update, even
            ' when an update throws.
            DisableNotify = True
            Try
                varReservering.Huisdier = aantal
                Me.WerkAccommodatieRegelsBij()
                Me.WerkAutoKostenRegelsBij(True)
            Finally
                DisableNotify = False
                Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, NameOf(WijzigAantalKind) & "()", aantal))
            End Try
        End Sub

        Public Sub SetReizigers(ByVal reizigers As List(Of ReserveringReiziger), Optional updateKostenRegels As Boolean = True) Implements IReserveringBeheerController.SetReizigers
            ' Resets the flag before syncing, so a traveller check that was skipped earlier runs
            ' again.
            _skipReizigerCheckIfItWasAlreadyWrong = False
            ' Walks backwards, so RemoveReiziger(i) does not shift the indexes still to be
            ' visited.
            For i = varReservering.ReserveringReiziger.Count - 1 To 0 Step -1
                ' Travellers are matched by ID. Existing travellers absent from the new list are
                ' removed, and matched ones are overwritten field by field. Kenteken and IdKaart
                ' are not copied on this update path.
                Dim rr As ReserveringReiziger = reizigers.FirstOrDefault(Function(r) r.ID = varReservering.ReserveringReiziger(i).ID)

                If rr Is Nothing Then
                    RemoveReiziger(i)
                Else
                    varReservering.ReserveringReiziger(i).Accommodatie = rr.Accommodatie
                    varReservering.ReserveringReiziger(i).Adres = rr.Adres
                    varReservering.ReserveringReiziger(i).Aankomst = rr.Aankomst
                    varReservering.ReserveringReiziger(i).Vertrek = rr.Vertrek
                    varReservering.ReserveringReiziger(i).Email = rr.Email
                    varReservering.ReserveringReiziger(i).Geboortedatum = rr.Geboortedatum
                    varReservering.ReserveringReiziger(i).Geboortejaar = rr.Geboortejaar
                    varReservering.ReserveringReiziger(i).Plaats = rr.Plaats
                    varReservering.ReserveringReiziger(i).Land = rr.Land
                    varReservering.ReserveringReiziger(i).Naam = rr.Naam
                    varReservering.ReserveringReiziger(i).Postcode = rr.Postcode
                    varReservering.ReserveringReiziger(i).Telefoon = rr.Telefoon
                    varReservering.ReserveringReiziger(i).Geslacht = rr.Geslacht
                    varReservering.ReserveringReiziger(i).IdKaartType = rr.IdKaartType
                    varReservering.ReserveringReiziger(i).IdKaartDatum = rr.IdKaartDatum

                    ' Matched entries are removed from the caller's list, so after the loop it
                    ' holds only new travellers. The passed list is changed in place.
                    reizigers.Remove(rr)
                End If
            Next

            ' Every remaining entry becomes a new row through AddNew, with its fields copied,
            ' including Kenteken and IdKaart.
            For Each nr In reizigers
                Dim r As ReserveringReiziger = varReservering.ReserveringReiziger.AddNew()
                r.Naam = nr.Naam
                r.Accommodatie = nr.Accommodatie
                r.Geboortejaar = nr.Geboortejaar
                r.Geboortedatum = nr.Geboortedatum
                r.Email = nr.Email
                r.Telefoon = nr.Telefoon
                r.Adres = nr.Telefoon
                r.Postcode = nr.Postcode
                r.Plaats = nr.Plaats
                r.Land = nr.Land
                r.Kenteken = nr.Kenteken
                r.IdKaart = nr.IdKaart
                r.Adres = nr.Adres
                r.Aankomst = nr.Aankomst
                r.Vertrek = nr.Vertrek
                r.Geslacht = nr.Geslacht
                r.IdKaartType = nr.IdKaartType
                r.IdKaartDatum = nr.IdKaartDatum
            Next


            If updateKostenRegels Then
                WerkAutoKostenRegelsBij(False)
            End If

            ' By this point reizigers contains only the added travellers, so that is what
            ' observers receive as the value.
            Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, NameOf(SetReizigers) & "()", reizigers))

        End Sub

        ''' <summary>
        ''' Returns True when the reservation may be deleted. Returns False with a message in
        ''' melding for blocked invoice statuses or existing history. Throws when payments exist or
        ''' the invoice has been processed elsewhere.
        ''' </summary>
        Public Shared Function MagFactuurVerwijderen(reservering As Reservering, ByRef melding As String) As Boolean

            If reservering Is Nothing Then Return True

            ' Only the net sum of payments counts, so payments of +50 and -50 do not block
            ' deletion.
            If reservering.Betaling.Sum(Function(b) b.Bedrag) <> 0 Then
                Throw New UnableToDeleteBecausePaymentExistsException("Reservering is betaald en mag daarom niet verwijderd worden.")
            End If

            ' A reservation outside these six statuses and without an invoice number can always be
            ' deleted.
            If reservering.Status <> ReserveringStatus.Contracten AndAlso reservering.Status <> ReserveringStatus.Factuur AndAlso reservering.Status <> ReserveringStatus.OptieLijst AndAlso reservering.Status <> ReserveringStatus.ReserveringLijst AndAlso reservering.Status <> ReserveringStatus.VraagLijst AndAlso reservering.Status <> ReserveringStatus.LuxeReizen AndAlso reservering.Factuurnummer Is Nothing Then  'Statusses waarbij nog geen nummer is aangemaakt, dus altijd weg mag.
                Return True
            End If

            If reservering Is Nothing Then
                Return True
            Else

                ' Processing checks come before the status check: a final settlement, a collective
                ' invoice, and, except for LuxeReizen, a journal posting each throw with their own
                ' message.
                If reservering.VerwerktInEindafrekening IsNot Nothing Then
                    Throw New ReserveringNummerException(My.Resources.ControllerStrings.FactuurIsVerwerktInEenEindafrekeningEnMagD)
                End If
                If reservering.VerzamelFactuurID IsNot Nothing Then
                    Throw New ReserveringNummerException(My.Resources.ControllerStrings.FactuurIsVerwerktInEenVerzamelfactuurEnMag)
                End If
                If reservering.Status <> ReserveringStatus.LuxeReizen AndAlso reservering.JournaalpostId IsNot Nothing Then
                    Throw New ReserveringNummerException(My.Resources.ControllerStrings.FactuurIsVerwerktInDeBoekhoudingEnMagDaaro)
                End If

                ' Invoice-type statuses are refused with a message rather than an exception.
                If reservering.Status = ReserveringStatus.Factuur OrElse reservering.Status = ReserveringStatus.OptieLijst OrElse reservering.Status = ReserveringStatus.ReserveringLijst OrElse reservering.Status = ReserveringStatus.VraagLijst OrElse reservering.Status = ReserveringStatus.LuxeReizen Then
                    melding = My.Resources.ControllerStrings.FacturenMogenNietVerwijderdWorden
                    Return False
                End If
                ' A reservation with entries in its history list is refused, with the message
                ' formatted using a line break.
                If ReserveringLijstController.GetHistorieLijstReserveringen(reservering.ID).Any Then
                    melding = String.Format(My.Resources.ControllerStrings.DezeFactuurHeeftOnderliggendeOrdersEnOfFac, vbNewLine)
                    Return False
                End If

                Return True
            End If
        End Function

        ''' <summary>
        ''' Refuses to proceed for cancellations and credits by throwing. For any other status
        ''' nothing happens.
        ''' </summary>
        Public Sub MaakReservering() Implements IReserveringBeheerController.MaakReservering
            'Als je t van status facutur naar annulering zet dan mag je dat terugdraaien 
            'Dit moet dan ook teruggedraaid kunnen worden gebruik hiervoor de bronreserveringid.
            If varReservering.Status = ReserveringStatus.Annulering OrElse varReservering.Status = ReserveringStatus.Credit Then
                Throw New AnnuleringException(My.Resources.ControllerStrings.UKuntEenAnnuleringOfFactuurNietTerugdraaie)
            End If

        End Sub

        Public Sub VerwijderStatus() Implements IReserveringBeheerController.VerwijderStatus
            ' Steps the status back one level. A confirmation becomes a reservation, and its
            ' confirmation date is cleared.
            Select Case varReservering.Status
                Case ReserveringStatus.Bevestiging
                    varReservering.Status = ReserveringStatus.Reservering
                    varReservering.Bevestigingdatum = Nothing
                Case ReserveringStatus.Annulering
                    ' A cancellation with a BronReserveringID stays unchanged. Only one without a
                    ' source reservation reverts to a confirmation.
                    If Not varReservering.BronReserveringID.HasValue Then
                        varReservering.Status = ReserveringStatus.Bevestiging
                        varReservering.Annuleringdatum = Nothing
                    End If
                ' These statuses are left as they are, without an error. Any status not handled
                ' above throws.
                Case ReserveringStatus.Reservering, ReserveringStatus.Factuur, ReserveringStatus.Contracten
                Case Else
                    Throw New NotImplementedException(My.Resources.ControllerStrings.GeenImplementatieVoorHetVerwijderenVanDeze)

            End Select
            ' Observers are notified even when the status did not change.
            Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, NameOf(VerwijderStatus) & "()", ""))
        End Sub



    End Class

End Namespace
