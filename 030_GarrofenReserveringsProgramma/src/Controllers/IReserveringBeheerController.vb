' Declares everything a caller can do with one reservation held by the controller. Members load it
' (Read, ReadAsync, ReadByNumber, SetReservering, all returning ReserveringStatus) and change
' single fields through the Wijzig members. Lines, accommodations, travelers, payments and
' arrangements are added or removed by index or ID. Members also recalculate prices, cancellations
' and VAT, move the status (quotation, confirmation, invoice, credit note, cancellation), and save
' through Update or its channel variant. Several switches and a conflict event are part of the
' shared state.
Imports Garrofen.Data.Models
Imports Garrofen.Business.Interfaces
Imports Garrofen.Shared

Namespace Controllers
    ''' <summary>
    ''' Editing and saving one reservation (ReserveringBeheerController); used by the screens, the
    ''' Business request handlers and SnelStartSync through the container.
    ''' </summary>
    Public Interface IReserveringBeheerController
        Inherits IModel
        ''' <summary>
        ''' The returned Integer is an index or ID chosen by the implementation. The cost dates
        ''' default to Nothing, and shouldUpdateReizigers defaults to False; that same optional flag
        ''' recurs on RemoveAccommodatie and the five person-count Wijzig members.
        ''' </summary>
        Function AddAccommodatie(accommodatieId As Integer, kostenregelsToevoegen As Boolean, Optional kostenVanaf As Date? = Nothing, Optional kostenTotEnMet As Date? = Nothing, Optional shouldUpdateReizigers As Boolean = False) As Integer
        Sub AddArrangment(arrangmentAccommodatie As ArrangementAccommodatie)
        Function AddBetaling() As Integer
        ''' <summary>
        ''' Among the start-payment members, only this one returns a value, a
        ''' ReserveringPaymentStatus; the terminal, virtual-card and refund variants are Subs.
        ''' </summary>
        Function AddNormalCreditCardStartPayment(paymentId As String, reservationId As Integer, amount As Decimal, token As String, confirm3DSecureUrl As String) As Data.Models.ReserveringPaymentStatus
        Sub AddRegelIfNeeded()
        Sub AddReiziger(naam As String, datum As Date?, email As String, telefoon As String, adres As String, postcode As String, plaats As String, land As Integer, kenteken As String, idKaart As String, Optional accommodatieId As Integer? = Nothing)
        ''' <summary>
        ''' Without an argument, the new line has RegelSoort.Tekst.
        ''' </summary>
        Function AddReserveringRegel(Optional regelsoort As RegelSoort = RegelSoort.Tekst) As Integer
        Sub AddStartRefund(payment As PaymentResult, reservationId As Integer, redirectId As String, webhookUrl As String)
        Sub AddTerminalStartPayment(payment As PaymentResult, reservationId As Integer, webhookUrl As String, returnUrl As String, redirectId As String)
        Sub AddVirtualCreditCardStartPayment(payment As PaymentResult, reservationId As Integer, webhookUrl As String, returnUrl As String, token As String)
        Function AllCosts() As List(Of ExtraKosten)
        Sub AttachAndSet(reserveringToSet As Reservering)
        Function AutoAssignTravelers() As List(Of AccommodationWithTravelers)
        ''' <summary>
        ''' Every input to the price is passed explicitly (line, accommodation, dates, actions,
        ''' discounts, rate plans and arrangement), and the outcome comes back as a PrijsStatus.
        ''' </summary>
        Function BepaalAccommodatiePrijs(regel As Garrofen.Data.Models.ReserveringRegel, accommodatie As Garrofen.Data.Models.Accommodatie, aankomstdatum As Date, vertrekdatum As Date, acties As List(Of Garrofen.Data.Models.Actie), kortingen As List(Of Garrofen.Data.Models.Actie), possibleRateplans As List(Of Garrofen.Data.Models.Rateplan), chosenRateplan As Garrofen.Data.Models.Rateplan, chosenArrangement As Garrofen.Data.Models.Arrangement) As Garrofen.Data.Models.PrijsStatus
        Sub BepaalInstellingenVolgensEersteAccommodatie()
        Sub Bereken()
        Sub BerekenBetaaldatums()
        Property BerekenGeblokkeerdeAccommodaties As Boolean
        Sub BerekenInExBtw(mvrRegel As ReserveringRegel)
        Sub BtwTarievenCorrigeren()
        ''' <summary>
        ''' CalculateCancellationLine, HerberekenAnnulering and TotalenHerberekenen all build on the
        ''' CancellationPreview or cancellation lines that come from here, so those members expect a
        ''' preview to exist first.
        ''' </summary>
        Function CalculateCancellation(recalculate As Boolean, percentageAnnuleren As Decimal) As CancellationPreview
        Function CalculateCancellationLine(cancellation As CancellationPreview, index As Integer, percentageAnnuleren As Decimal) As CancellationPreview
        Property CanChangeDownloadStatus As Boolean
        Function CanCombineArrangement(ByVal checkedItems As List(Of ArrangementAccommodatie), ByVal arrangementToAdd As ArrangementAccommodatie) As Boolean
        Sub Cancel()
        Sub ClearCreditCard()
        Function ControleerBtw() As Boolean
        Sub ConvertArrangement()
        Sub Create()
        Sub CreateOrderAccommodatie(accommodatieId As Integer)
        ''' <summary>
        ''' The two overloads differ only in the explicit list of lines; the other takes none.
        ''' </summary>
        Sub CreateOrderReservering(reserveringId As Integer)
        Sub CreateOrderReservering(reserveringId As Integer, lines As List(Of ReserveringRegel))
        Sub Delete()
        ''' <summary>
        ''' This is the awaitable twin of Delete. The same sync/async pairing exists for Read,
        ''' Update and UpdateFromChannel.
        ''' </summary>
        Function DeleteAsync() As Task
        ''' <summary>
        ''' The Disable switches are read-write properties held by the controller instance, so
        ''' whatever a caller sets stays in place for that instance's later calls until it is set
        ''' again.
        ''' </summary>
        Property DisableAddEmptyRegel As Boolean
        Property DisableBereken As Boolean
        Property DisableBerekenKostenInHuur As Boolean
        Property DisableBerekenRegel As Boolean
        Property DisableChannelsForDelete As Boolean
        ''' <summary>
        ''' The empty parentheses declare an ordinary parameterless property, the same as the other
        ''' switches.
        ''' </summary>
        Property DisableNotify() As Boolean
        Function EigenaarMagBoeken() As String
        Function GetAccommodatiesInReservering() As System.Collections.Generic.List(Of Accommodatie)
        Function GetAccommodatiesInReserveringForExtraKosten() As System.Collections.Generic.List(Of Accommodatie)
        Function GetCancellationId(reservationId As Integer) As Integer
        Function GetCompareObjectByID(id As Integer) As Reservering
        Function GetCurrentArrangementAccommodaties() As List(Of ArrangementAccommodatie)
        Function GetFactuurDatum(reservering As Reservering) As Date?
        Function GetFirstEigenaarInReservering() As Integer?
        Function GetNumberByFreeField5(freefield As String) As Integer?
        Function GetObjectenInReserveringForExtraKosten() As System.Collections.Generic.List(Of Accommodatie)
        ''' <summary>
        ''' The five counts come back as an unnamed tuple, so callers must read Item1 through Item5
        ''' by position.
        ''' </summary>
        Function GetPersons(accommodatieId As Integer) As (Integer, Integer, Integer, Integer, Integer)
        ''' <summary>
        ''' By default, release prices are off and the index is -1.
        ''' </summary>
        Function GetPricesWithoutRestrictions(regel As ReserveringRegel, Optional releaseprices As Boolean = False, Optional index As Integer = -1) As List(Of PriceResult)
        Sub HerberekenAnnulering(originalId As Integer, cancellationId As Integer, percentageAnnuleren As Decimal, cancellationLines As List(Of CancellationLine))
        Sub Herberekenen()
        Sub LockRow(ByVal regel As Integer, ByVal lock As Boolean)
        ''' <summary>
        ''' Date, percentage and lines are required. The fee and extra costs default to Nothing, and
        ''' the reason defaults to an empty string.
        ''' </summary>
        Sub MaakAnnulering(datum As Date, percentageHuurAnnuleren As Decimal, cancellationLines As List(Of CancellationLine), Optional cancellationFee As Decimal? = Nothing, Optional extraKosten As ExtraKosten = Nothing, Optional reason As String = "")
        Sub MaakBevestiging(datum As Date)
        Sub MaakCreditering(datum As Date)
        Sub MaakFactuur(datum As Date)
        Function MaakKopie(accommodatieId As Integer) As Reservering
        ''' <summary>
        ''' The previous status is passed as a plain Integer, not as an enum.
        ''' </summary>
        Sub MaakLaatsteStatusOngedaan(oudeStatus As Integer)
        Sub MaakReservering()
        Function MeldingenVooropslaan() As String
        Sub MoveToAccommodation(oldAccommodatieId As Integer, newAccommodatie As Integer, Optional aankomstdatum As Date? = Nothing, Optional vertrekdatum As Date? = Nothing, Optional kostenVanaf As Date? = Nothing, Optional kostenTotEnMet As Date? = Nothing)
        ''' <summary>
        ''' This property has the same name as IModel's NeedsSave function and hides it by name.
        ''' Code holding this interface sees the property, while an implementing class must still
        ''' provide both members.
        ''' </summary>
        Property NeedsSave As Boolean
        Sub ReCalculateBetaald()
        Function Read(id As Integer) As ReserveringStatus
        Function ReadAsync(id As Integer) As Task(Of ReserveringStatus)
        Function ReadByNumber(number As Integer) As ReserveringStatus
        Sub RemoveAccommodatie(accommodatieId As Integer, Optional shouldUpdateReizigers As Boolean = False)
        Sub RemoveActie(indexregel As Integer, indexActie As Integer)
        Sub RemoveArrangment(arrangementAccommodatie As ArrangementAccommodatie)
        Sub RemoveBetaling(index As Integer)
        Sub RemoveEmptyRegels()
        Sub RemoveInformationalLine(regelIndex As Integer)
        Sub RemoveReiziger(index As Integer)
        Sub RemoveReserveringRegel(regelIndex As Integer)
        ''' <summary>
        ''' The property has only a getter, so the reservation object cannot be swapped through it;
        ''' the object's own contents can still be changed.
        ''' </summary>
        ReadOnly Property Reservering As Reservering
        Sub SamenvoegenRegels(ByVal geblokkeerdSamenvoegen As Boolean)
        Sub SetCreditCard(authKey As String, cardname As String, Optional balance As Decimal? = Nothing, Optional isBusinessToBusiness As Boolean = False)
        Sub SetOrderAccommodatie(accommodatieId As Integer)
        Sub SetReizigers(ByVal reizigers As List(Of ReserveringReiziger), Optional updateKostenRegels As Boolean = True)
        ''' <summary>
        ''' Like the Read members, this returns a ReserveringStatus instead of the reservation
        ''' itself.
        ''' </summary>
        Function SetReservering(reservering As Reservering) As ReserveringStatus
        Sub SortAndRenumberRegels()
        Function SplitLines(ids As List(Of Integer)) As List(Of ReserveringRegel)
        Sub SplitsAccommodatiePrijzen(ByVal regel As ReserveringRegel)
        Sub SwapAccommodationsOfReservations(sourceReservationId As Integer, targetReservationId As Integer, sourceAccommodationId As Integer, targetAccommodationId As Integer)
        Function TotalenHerberekenen(cancellation As CancellationPreview) As CancellationPreview
        ''' <summary>
        ''' The result is an unnamed pair of two Reservering objects. Strict and ignoreHistory are
        ''' required, and ignoreFacturatie defaults to False.
        ''' </summary>
        Function Update(checkAction As UpdateCheckAction, strict As Boolean, ignoreHistory As Boolean, Optional ignoreFacturatie As Boolean = False) As (Reservering, Reservering)
        Function UpdateAsync(checkAction As UpdateCheckAction, strict As Boolean, ignoreHistory As Boolean, Optional ignoreFacturatie As Boolean = False) As Task(Of (Reservering, Reservering))
        ''' <summary>
        ''' Compared with Update, the channel variant takes no strict or history flags, and
        ''' datumTijdWijzigen defaults to True.
        ''' </summary>
        Function UpdateFromChannel(ByVal updateAction As UpdateCheckAction, Optional datumTijdWijzigen As Boolean = True) As (Reservering, Reservering)
        Function UpdateFromChannelAsync(updateAction As UpdateCheckAction, Optional datumTijdWijzigen As Boolean = True) As Task(Of (Data.Models.Reservering, Data.Models.Reservering))
        Sub UpdateReizigers(Optional updateKostenRegels As Boolean = True)
        Function VertrekDatumMogelijk() As String
        Sub VerwijderStatus()
        Sub WijzigAanbetalingBedrag(ByVal editValue As Decimal?)
        Sub WijzigAanbetalingDatum(value As Date?)
        Sub WijzigAankomstDatum(datum As Date)
        Sub WijzigAankomstDatumMetTijd(datum As Date)
        Sub WijzigAantal(ByVal regelIndex As Integer, ByVal aantal As Decimal?)
        Sub WijzigAantalBaby(editValue As Integer?, Optional shouldUpdateReizigers As Boolean = False)
        Sub WijzigAantalHuisdier(ByVal aantal As Integer?)
        ''' <summary>
        ''' The Internal members (Aantal, Btw, EenheidPrijs, Korting, Omschrijving, Termijn) have
        ''' the same parameters as their public-named twins, so the name alone selects which one is
        ''' called.
        ''' </summary>
        Sub WijzigAantalInternal(ByVal regelIndex As Integer, ByVal aantal As Decimal?)
        Sub WijzigAantalJongeren(jongeren As Integer?, Optional shouldUpdateReizigers As Boolean = False)
        Sub WijzigAantalKind(editValue As Integer?, Optional shouldUpdateReizigers As Boolean = False)
        Sub WijzigAantalSenior(aantal As Integer?, Optional shouldUpdateReizigers As Boolean = False)
        Sub WijzigAantalVolwassen(aantalPersonen As Integer, Optional shouldUpdateReizigers As Boolean = False)
        Sub WijzigAccommodatie(ByVal regelIndex As Integer, ByVal id As Integer?)
        Sub WijzigActie(index As Integer, actie As Integer?)
        Sub WijzigActies(regelIndex As Integer, acties As List(Of Integer))
        Sub WijzigArrangement(arrangementen As List(Of ArrangementAccommodatie))
        Sub WijzigBetalenVoorDatum(value As Date?)
        ''' <summary>
        ''' One overload takes a Betaalwijze and the other a plain Integer for via. The Integer form
        ''' also accepts a value such as BronBetaling.Verrekening, which has no Betaalwijze of its
        ''' own.
        ''' </summary>
        Sub WijzigBetaling(index As Integer, datum As DateTime, via As Betaalwijze, journaalpostId As Integer?, bedrag As Decimal, referentie As String)
        Sub WijzigBetaling(index As Integer, datum As DateTime, via As Integer, journaalpostId As Integer?, bedrag As Decimal, referentie As String)
        Sub WijzigBlokkering(blokkering As Boolean, Optional updateView As Boolean = False)
        Sub WijzigBron(ByVal bron As String)
        ''' <summary>
        ''' The BtwPercentage and Integer overloads are chosen by the type of the btw argument.
        ''' </summary>
        Sub WijzigBtw(ByVal regelIndex As Integer, ByVal btw As BtwPercentage)
        Sub WijzigBtw(ByVal regelIndex As Integer, ByVal btw As Integer)
        Sub WijzigBtwInternal(ByVal regelIndex As Integer, ByVal btw As BtwPercentage)
        Sub WijzigBtwInternal(ByVal regelIndex As Integer, ByVal btw As Integer)
        Sub WijzigCalculation(ByVal regelIndex As Integer, ByVal htmlText As String)
        Sub WijzigCashRegisterSplitTicketsPerTraveler(cashRegisterSplitTicketsPerTraveler As Boolean)
        Sub WijzigCashRegisterTicketsToNewInvoice(cashRegisterTicketsToNewInvoice As Boolean)
        Sub WijzigCode(ByVal regelIndex As Integer, ByVal kosten As ExtraKosten)
        Sub WijzigCode(regelIndex As Integer, code As Integer)
        ''' <summary>
        ''' The overload with an index sets a date at that position. The overload with only a
        ''' nullable date also accepts Nothing.
        ''' </summary>
        Sub WijzigDatum(ByVal index As Integer, ByVal datum As Date)
        Sub WijzigDatum(datum As Date?)
        Sub WijzigEenheidPrijs(ByVal regelIndex As Integer, ByVal prijs As Decimal?)
        Sub WijzigEenheidPrijsInternal(ByVal regelIndex As Integer, ByVal prijs As Decimal?)
        Sub WijzigEigenKenmerk(ByVal kenmerk As String)
        Sub WijzigExcludedTasks(items As List(Of Integer))
        Sub WijzigExternReserveringsnummer(ByVal externReserveringsnummer As String)
        Sub WijzigFactuurDatum(datum As Date?)
        Sub WijzigFactuurKlant(factuurKlant As Integer?)
        Sub WijzigFactuurNaar(factuurNaarAndereKlant As Boolean)
        Sub WijzigFactuurnummer(nummer As Integer?)
        Sub WijzigGevondenVia(text As String)
        Sub WijzigHousekeeping1(v As Decimal)
        Sub WijzigHousekeeping2(v As Decimal)
        Sub WijzigHousekeeping3(v As Decimal)
        Sub WijzigHousekeeping4(v As Decimal)
        Sub WijzigHousekeeping5(v As Decimal)
        Sub WijzigHousekeepingText(text As String)
        Sub WijzigHousekeepingText2(text As String)
        Sub WijzigHousekeepingText3(text As String)
        Sub WijzigHousekeepingText4(text As String)
        Sub WijzigHousekeepingText5(text As String)
        ''' <summary>
        ''' The caller supplies a callback that receives a String and answers with a Boolean.
        ''' </summary>
        Sub WijzigIngechecked(ByVal ingechecked As Boolean, ByVal overrideDelegate As Func(Of String, Boolean))
        ''' <summary>
        ''' The customer can be passed as an object or by ID, and both overloads also carry whether
        ''' the country changed.
        ''' </summary>
        Sub WijzigKlant(klant As Klant, landChanged As Boolean)
        Sub WijzigKlant(klantid As Integer, landChanged As Boolean)
        Sub WijzigKleur(ByVal kleur As Integer?)
        Sub WijzigKorting(ByVal regelIndex As Integer, ByVal korting As Decimal?)
        Sub WijzigKortingInternal(ByVal regelIndex As Integer, ByVal korting As Decimal?)
        Sub WijzigKostenTotEnMet(ByVal regelIndex As Integer, ByVal datum As Date?)
        Sub WijzigKostenVanaf(ByVal regelIndex As Integer, ByVal datum As Date?)
        Sub WijzigMemo(memo As String)
        Sub WijzigMemoIntern(memo As String)
        Sub WijzigNoodNaam(text As String)
        Sub WijzigNoodNummer(text As String)
        Sub WijzigObject(regelIndex As Integer, id As Integer?)
        Sub WijzigOmschrijving(ByVal regelIndex As Integer, ByVal omschrijving As String)
        Sub WijzigOmschrijvingInternal(ByVal regelIndex As Integer, ByVal omschrijving As String)
        Sub WijzigPayOnArrival(payOnArrival As Decimal)
        Sub WijzigPaymentLock([lock] As Boolean)
        Sub WijzigRateplan(ByVal regel As Integer, ByVal rateplanId As Integer?)
        Sub WijzigRefferedBy(eigenaar As Integer?)
        Sub WijzigRegelSoort(rowHandle As Integer, row As RegelSoort)
        Sub WijzigReserveringsnummer(nummer As Integer)
        Sub WijzigTaal(languageId As Integer)
        Sub WijzigTermijn(ByVal regelIndex As Integer, ByVal termijn As Decimal?)
        Sub WijzigTermijnInternal(ByVal regelIndex As Integer, ByVal termijn As Decimal?)
        Sub WijzigTouroperator(touroperator As Touroperator)
        ''' <summary>
        ''' Because the ID is nullable, Nothing can be passed here, which the overload taking a
        ''' Touroperator object does not make explicit.
        ''' </summary>
        Sub WijzigTouroperator(touroperatorId As Integer?)
        Sub WijzigTouroperatorProvisieBedrag(bedrag As Decimal?)
        Sub WijzigTouroperatorProvisiePercentage(percentage As Decimal?)
        Sub WijzigVertrekDatum(ByVal datum As Date)
        Sub WijzigVertrekDatumMetTijd(ByVal datum As Date)
        Sub WijzigVervalDatum(datum As Date?)
        Sub WijzigVervalOptie(datum As Date?)
        Sub WijzigVlag(ByVal vlag As Integer?)
        Sub WijzigVrijveld1(ByVal vrijveldwaarde As String)
        Sub WijzigVrijveld2(ByVal vrijveldwaarde As String)
        Sub WijzigVrijveld3(ByVal vrijveldwaarde As String)
        Sub WijzigVrijveld4(ByVal vrijveldwaarde As String)
        Sub WijzigVrijveld5(ByVal vrijveldwaarde As String)
        Function GetReportPlaceholder() As ReportPlaceholder
        ''' <summary>
        ''' The report is built from the given status, layout ID and locale string.
        ''' </summary>
        Function GetReport(status As Garrofen.Data.Models.ReserveringStatus, layoutId As Integer, locale As String) As DevExpress.XtraReports.UI.XtraReport
        Function GetBijlagen(id As Integer, businessType As BusinessType) As List(Of Bijlage)
        ''' <summary>
        ''' This is the only event on the interface. Subscribers attach with AddHandler and receive
        ''' a ReserveringIsAlGewijzigdEventArgs.
        ''' </summary>
        Event ReserveringIsAlGewijzigd As EventHandler(Of ReserveringIsAlGewijzigdEventArgs)
    End Interface
End Namespace
