' Recalculates the prices of accommodation lines on the reservation held in varReservering and
' works out which rate plans each line may use. WerkObjectRegelsBij walks the object lines and
' picks up automatic actions and VAT. It prices each unlocked line through BepaalAccommodatiePrijs
' and then hands it to WijzigCalculation and BerekenRegel. FillPossibleRateplans only refreshes
' the candidate plans of accommodation lines. Both share the _GetCurrentRateplans cache, and
' GetAccommodationById fills the _accs cache in batches so each accommodation is looked up once.
Imports System.Runtime.CompilerServices
Imports System.Windows.Forms
Imports Garrofen.Business
Imports Garrofen.Business.Interfaces
Imports Garrofen.Classes.SpecialOfferSystems
Imports Garrofen.Cubilis.Classes
Imports Garrofen.Data
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.Models
Imports Garrofen.Models.Interfaces
Imports Garrofen.Shared
Imports DevExpress.Office.History
Imports DevExpress.Utils.About
Imports Google.Apis.Gmail.v1.Data
Imports Microsoft.VisualBasic.Devices
Imports Newtonsoft.Json
Imports ServiceStack
Imports ServiceStack.Host

Namespace Controllers
Partial Public Class ReserveringBeheerController
    Inherits Observable(Of Reservering, ViewUpdateArgs)






    ''' <summary>
    ''' Reprices object lines. With aantalpersonenGewijzigd set, only lines whose accommodation is
    ''' priced per person are touched. A regelnummer other than -1 limits the work to the line whose
    ''' Regelnummer matches it.
    ''' </summary>
    Private Sub WerkObjectRegelsBij(aantalpersonenGewijzigd As Boolean, Optional regelnummer As Integer = -1)

        ' Recalculation does nothing at all while DisableBereken is set, and a blocked reservation
        ' throws instead of being changed.
        If DisableBereken Then Exit Sub

        If varReservering.Geblokkeerd Then Throw New Exception(My.Resources.ControllerStrings.FactuurIsGeblokkeerdAccommodatieregelsMoge)

         ' regelNr is the position in ReserveringRegel, which WijzigActies, WijzigBtwInternal,
         ' WijzigCalculation and BerekenRegel take. It starts at -1 and is raised before any skip,
         ' so the first line is 0 and skipped lines still count.
         Dim regelNr = -1

        For Each regel In varReservering.ReserveringRegel
            regelNr += 1
            If regel.RegelSoort = RegelSoort.Object Then

                If regel.Accommodatie Is Nothing Then Continue For

                Dim accommodatie = AccommodatieLijstController.InstanceGet().GetObjectById(regel.Accommodatie.Value)
                If aantalpersonenGewijzigd AndAlso Not accommodatie.PrijsPerPersoon Then
                    Continue For
                End If
                ' The filter compares with the line's Regelnummer property, not with the loop
                ' position regelNr.
                If regelnummer <> -1 AndAlso regelnummer <> regel.Regelnummer Then Continue For

                ' Automatic actions are only re-evaluated when the line has no applied action or
                ' when an earlier pass applied one automatically, so a manually chosen action is
                ' kept. This code never resets actieAutomatischToegepast, so once set, later lines
                ' and calls keep recomputing.
                If Not regel.ToegepasteActie.HasValue OrElse actieAutomatischToegepast Then

                    Dim acties = _actionController.GetCurrentActionWithoutCoupon(regel.Accommodatie.Value, varReservering.Aankomstdatum, varReservering.Vertrekdatum, varReservering.Datum.GetValueOrDefault(Date.Now), varReservering.Baby.GetValueOrDefault, varReservering.Kind.GetValueOrDefault, varReservering.Senior.GetValueOrDefault, varReservering.TouroperatorID.ToString)


                    If acties.Count > 0 Then
                        WijzigActies(regelNr, acties.Select(Function(a) a.ID).ToList)
                        actieAutomatischToegepast = True
                    Else
                        ' An empty list clears a previous automatic action once none applies any
                        ' more.
                        WijzigActies(regelNr, New List(Of Integer))
                    End If



                End If
                regel.PrijsStatus = Data.Models.Status.Normaal
                ' VAT falls back to the general accommodation percentage from the settings when
                ' the accommodation has no rate of its own.
                If accommodatie.BtwTarief Is Nothing Then
                    WijzigBtwInternal(regelNr, GetInstellingen.BtwPercentageAccommodaties)
                Else
                    WijzigBtwInternal(regelNr, accommodatie.BtwTarief.Value)

                End If
                Dim acties2 As New List(Of Actie)
                For Each actie In regel.Acties
                    acties2.Add(GetAction(regel.ToegepasteActie.Value))
                Next


                ' Locked lines keep their price, nights and plans; only the actions, price status
                ' and VAT set above are refreshed.
                If Not regel.Lock Then

                    Dim rekenresultaat As PrijsStatus
                    ' Cache keys are built from short-date strings: the period alone, the period
                    ' plus the booking date for discounts, and the period plus the accommodation
                    ' ID for rate plans. A change in any of these forces a new query.
                    Dim geldigheidCode = String.Format("{0:d}{1:d}", varReservering.Aankomstdatum, varReservering.Vertrekdatum)
                    Dim geldigheidCodeKorting = String.Format("{0}{1:d}", geldigheidCode, varReservering.Datum.GetValueOrDefault(Date.Now))
                    Dim geldigheidCodeRateplans = String.Format("{0}{1}", geldigheidCode, accommodatie.ID)


                    ' _GetCurrentDiscounts is a single-entry cache, so discounts are fetched again
                    ' only when the key differs from the stored one.
                    If _GetCurrentDiscounts.Key <> geldigheidCodeKorting Then
                        _GetCurrentDiscounts = New KeyValuePair(Of String, List(Of Actie))(geldigheidCodeKorting, _actionController.GetCurrentDiscounts(varReservering.Aankomstdatum, varReservering.Vertrekdatum, varReservering.Datum.GetValueOrDefault(Date.Now)))
                    End If

                    ' When the first stored key does not start with the current period, the whole
                    ' dictionary is dropped, which keeps it from mixing periods.
                    If _GetCurrentRateplans.Any Then
                        Dim key = _GetCurrentRateplans.First
                        If Not key.Key.StartsWith(geldigheidCode) Then
                            _GetCurrentRateplans.Clear()
                        End If
                    End If

                    If Not _GetCurrentRateplans.ContainsKey(geldigheidCodeRateplans) Then
                        Dim rateplans = _rateplanController.GetCurrentRateplans(varReservering.Aankomstdatum, varReservering.Vertrekdatum, accommodatie.ID)

                        ' Rate plans already applied to any line are added unless that same object
                        ' is already in the list. A chosen plan therefore stays among the
                        ' candidates even when the period query leaves it out.
                        Dim rps = Reservering.ReserveringRegel.Where(Function(r) r.ToegepasteRateplan.HasValue).Select(Function(r) r.ToegepasteRateplan).ToList()
                        For Each rp In rps
                            If Not rateplans.Any(Function(rpl) rpl Is Me._rateplanController.GetById(rp.Value)) Then
                                rateplans.Add(_rateplanController.GetById(rp.Value))

                            End If
                        Next

                        _GetCurrentRateplans.Add(geldigheidCodeRateplans, rateplans.ToList)

                    End If

                    ' KostenVanaf and KostenTotEnMet must be set here, because .Value on an empty
                    ' Nullable throws. The applied rate plan is looked up by ID in the cached list
                    ' and is Nothing when the line has none.
                    rekenresultaat = BepaalAccommodatiePrijs(regel, accommodatie, regel.KostenVanaf.Value, regel.KostenTotEnMet.Value, acties2, _GetCurrentDiscounts.Value, _GetCurrentRateplans.Item(geldigheidCodeRateplans), _GetCurrentRateplans.Item(geldigheidCodeRateplans).FirstOrDefault(Function(r) r.ID = regel.ToegepasteRateplan), Nothing)

                    regel.EenheidPrijs = rekenresultaat.Prijs.Price


                    ' Every line with a subline for this accommodation gets this price minus the
                    ' unit prices of its sublines whose extra cost is included in the rent. For
                    ' example, 500 with included sublines of 50 and 20 gives 430.
                    For Each reg In varReservering.ReserveringRegel


                        For Each subreg In reg.SubRegels

                            If subreg.Accommodatie.GetValueOrDefault = accommodatie.ID Then
                                reg.EenheidPrijs = regel.EenheidPrijs - reg.SubRegels.Where(Function(r) If(r.Extrakosten Is Nothing, False, (KostenLijstController.InstanceGet().GetKostenById(r.Extrakosten.Value, Nothing).IngebrepenBijHuur = InbegrepenBijHuur.Ja))).Sum(Function(r) r.EenheidPrijs)

                            End If

                        Next
                    Next

                    regel.PrijsStatus = rekenresultaat.Status
                    regel.Tag = rekenresultaat

                    regel.Aantal = 1
                    ' Only calendar dates count: arriving in the afternoon and leaving two days
                    ' later in the morning gives 2 nights.
                    regel.AantalNachten = DateDiff(DateInterval.Day, varReservering.Aankomstdatum.Date, varReservering.Vertrekdatum.Date)
                    ' Candidates are the cached plans whose ID the calculation reported as
                    ' possible.
                    regel.PossibleRateplans = _GetCurrentRateplans.Item(geldigheidCodeRateplans).Where(Function(r) rekenresultaat.Prijs.PossibleRateplans.Any(Function(p) p.RateplanID = r.ID)).ToList
                    ' Each candidate is priced again with that plan over the reservation's own
                    ' arrival and departure, not over the line's cost period.
                    For Each rateplan In regel.PossibleRateplans

                        ' Only discounts linked to this accommodation apply to the
                        ' per-plan price.
                        rateplan.PriceAfterPlan = BepaalAccommodatiePrijs(regel, accommodatie, varReservering.Aankomstdatum, varReservering.Vertrekdatum, acties2, _GetCurrentDiscounts.Value.Where(Function(d) d.ActieAccommodatie.Any(Function(aa) aa.Accommodatie = accommodatie.ID)).ToList, _GetCurrentRateplans.Item(geldigheidCodeRateplans), rateplan, Nothing).Prijs.Price

                        rateplan.ForAccommodation = regel.Accommodatie.Value
                    Next

                    ' The calculation and line totals are updated only after price, nights and
                    ' plans are in place.
                    WijzigCalculation(regelNr)

                    BerekenRegel(regelNr)
                End If


            End If


        Next

    End Sub

    ''' <summary>
    ''' Returns an accommodation from the _accs cache. On a miss, the requested id is loaded in one
    ''' call together with every accommodation on the reservation's lines that is not yet cached, so
    ''' later lookups for those lines hit the cache.
    ''' </summary>
    Private Function GetAccommodationById(id As Integer, isObject As Boolean) As Accommodatie

        If Not _accs.ContainsKey(id) Then
            Dim ids = New List(Of Integer)
            ids.Add(id)
            If varReservering IsNot Nothing Then
                For Each regel In varReservering.ReserveringRegel
                    If (regel.Accommodatie.HasValue AndAlso Not _accs.ContainsKey(regel.Accommodatie.Value)) Then ids.Add(regel.Accommodatie.Value)
                Next
            End If
            Dim accs = _accommodatieLijstController.GetByIds(ids.ToArray, isObject, True)
            For Each itm In accs
                    If Not _accs.ContainsKey(itm.ID) Then _accs.Add(itm.ID, itm)
            Next

        End If
        ' If the batch did not return the id, the unit of work is asked directly and its result is
        ' cached as it is, so the same id is not fetched again.
        If Not _accs.ContainsKey(id) Then _accs.Add(id, _UnitOfWork.Accommodatie.FindById(id))
        Return _accs.Item(id)


    End Function
    ''' <summary>
    ''' Sets PossibleRateplans on accommodation lines without touching prices, actions or VAT.
    ''' </summary>
    Private Sub FillPossibleRateplans()
        For d = 0 To varReservering.ReserveringRegel.Count - 1
            Dim regel = varReservering.ReserveringRegel(d)

            If regel.RegelSoort = RegelSoort.Accommodatie Then


                If regel.Accommodatie Is Nothing Then Continue For

                Dim accommodatie = GetAccommodationById(regel.Accommodatie.Value, regel.RegelSoort = RegelSoort.Object)
                If accommodatie Is Nothing Then Continue For

                ' A line without its own cost period uses the reservation's arrival and departure.
                Dim kostenVanaf = If(regel.KostenVanaf.HasValue, regel.KostenVanaf.Value, varReservering.Aankomstdatum)
                Dim kostenTot = If(regel.KostenTotEnMet.HasValue, regel.KostenTotEnMet.Value, varReservering.Vertrekdatum)

                Dim geldigheidCode = String.Format("{0:d}{1:d}", kostenVanaf, kostenTot)

                Dim geldigheidCodeRateplans = String.Format("{0}{1}", geldigheidCode, accommodatie.ID)

                ' Cache handling matches WerkObjectRegelsBij but is keyed on the line's cost
                ' period. Lines with different periods, or switching between the two methods, can
                ' therefore empty the cache.
                If _GetCurrentRateplans.Any Then
                    Dim key = _GetCurrentRateplans.First
                    If Not key.Key.StartsWith(geldigheidCode) Then
                        _GetCurrentRateplans.Clear()
                    End If
                End If

                If Not _GetCurrentRateplans.ContainsKey(geldigheidCodeRateplans) Then
                    Dim rateplans = _rateplanController.GetCurrentRateplans(kostenVanaf, kostenTot, accommodatie.ID)

                    Dim rps = Reservering.ReserveringRegel.Where(Function(r) r.ToegepasteRateplan.HasValue).Select(Function(r) r.ToegepasteRateplan).ToList()
                    For Each rp In rps
                        If Not rateplans.Any(Function(rpl) rpl Is Me._rateplanController.GetById(rp.Value)) Then
                            rateplans.Add(_rateplanController.GetById(rp.Value))

                        End If
                    Next

                    _GetCurrentRateplans.Add(geldigheidCodeRateplans, rateplans.ToList)

                End If


                ' Pricing runs with empty action and discount lists. The result only shows which
                ' plans are possible, and its price is not stored.
                Dim rekenresultaat = BepaalAccommodatiePrijs(regel, accommodatie, kostenVanaf, kostenTot, New List(Of Actie), New List(Of Actie), _GetCurrentRateplans.Item(geldigheidCodeRateplans), _GetCurrentRateplans.Item(geldigheidCodeRateplans).FirstOrDefault(Function(r) r.ID = regel.ToegepasteRateplan), Nothing)

                regel.PossibleRateplans = _GetCurrentRateplans.Item(geldigheidCodeRateplans).Where(Function(r) rekenresultaat.Prijs.PossibleRateplans.Any(Function(p) p.RateplanID = r.ID)).ToList
            End If

        Next
    End Sub

#Region "Reservering"



#End Region

#Region "Standaard"

#Region "Bieberpad"




#End Region

#End Region

End Class
End Namespace
