' Builds and advances a reservation in this controller, from a new record through confirmation and
' invoicing to undoing a status, and keeps its VAT rates and discount prices in line with the
' chosen date. Most methods work on the shared varReservering and end by calling Notify with a
' ViewUpdateArgs, so observers see every change. GetFactuurDatum is the common source of the
' invoice or VAT date for MaakFactuur, BtwTarievenCorrigeren and ControleerBtw. Invoice numbers
' come from GetInstellingen, and the flags varFactuurnummerToekennen and varFactuurnummerGewijzigd
' record whether a number was newly taken. BepaalKortingperiodeVoorDatum is a shared helper that
' picks the price period valid for one date.
Imports System.Linq.Expressions
Imports System.Threading
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.Data.Models.Enums
Imports Garrofen.ReserveringsProgramma.Controllers.Functies
Imports Garrofen.Services.BoekingService

Namespace Controllers
Partial Public Class ReserveringBeheerController
    Inherits Observable(Of Reservering, ViewUpdateArgs)

#Region "Fields"

#End Region

#Region "Reservering"

    Public Sub Create() Implements IReserveringBeheerController.Create
        ' Replaces any current reservation with a fresh one: it takes the next reservation number
        ' and the cash-register split settings from GetInstellingen, and starts with one adult.
        varReservering = New Reservering With {
            .Reserveringnummer = GetInstellingen.VolgendReserveringnummer,
            .CashRegisterSplitTicketsPerTraveler = GetInstellingen.CashRegisterSplitTicketsPerTraveler,
            .CashRegisterTicketsToNewInvoice = GetInstellingen.CashRegisterTicketsToNewInvoice,
            .Volwassen = 1
        }

        Dim tijdZone As TimeZoneInfo
        ' The configured time zone id is used when set, and "W. Europe Standard Time" otherwise.
        ' FindSystemTimeZoneById throws when the id is not known on the machine.
        If Not String.IsNullOrWhiteSpace(_settingsOnline.Value.TijdZone) Then
            tijdZone = TimeZoneInfo.FindSystemTimeZoneById(_settingsOnline.Value.TijdZone)
        Else
            tijdZone = TimeZoneInfo.FindSystemTimeZoneById("W. Europe Standard Time")
        End If
        ' Datum is today's date in that zone, so near midnight it can differ from the machine's
        ' local date.
        varReservering.Datum = TimeZoneInfo.ConvertTimeFromUtc(Date.UtcNow, tijdZone).Date
        varReservering.Status = ReserveringStatus.Reservering
        varReserveringNummerGewijzigd = False

        ' Arrival and departure use the machine's local date, not the zone above, and give a
        ' default stay of seven nights.
        WijzigAankomstDatum(Date.Now.Date)
        WijzigVertrekDatum(Date.Now.AddDays(7).Date)
        ' The new record counts as unsaved even though the user has not edited it yet.
        NeedsSave1 = True
        Notify(varReservering, New ViewUpdateArgs(True, CrudActie.Create, "Create", ""))

    End Sub

    Public Sub MaakLaatsteStatusOngedaan(oudeStatus As Integer) Implements IReserveringBeheerController.MaakLaatsteStatusOngedaan
        ' The fields to clear depend on the current status, so they must be handled before the
        ' status is overwritten below.
        If varReservering.Status = ReserveringStatus.Factuur OrElse varReservering.Status = ReserveringStatus.AanvullendeFactuur Then
            varReservering.Factuurnummer = Nothing
            varReservering.Factuurdatum = Nothing
            varFactuurnummerToekennen = False
            varFactuurnummerGewijzigd = False
        ElseIf varReservering.Status = ReserveringStatus.Bevestiging Then
            varReservering.Bevestigingdatum = Nothing
        End If
        ' oudeStatus is an Integer and is stored as the status without any check, so the caller
        ' must pass a valid ReserveringStatus value.
        varReservering.Status = oudeStatus

        Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "MaakLaatsteStatusOngedaan()", oudeStatus))
    End Sub

    ''' <summary>
    ''' Wijzigt de status naar Factuur. Deze methode kent een nieuw factuurnummer toe.
    ''' Wanneer MaakFactuur wordt uitgevoerd bij een reservering met status AanvullendeOrder zal de status worden gewijzigd naar AanvullendeFactuur.
    ''' In dat geval zal een factuurnummer worden toegekend.
    ''' </summary>
    ''' <param name="datum"></param>
    Public Sub MaakFactuur(datum As Date) Implements IReserveringBeheerController.MaakFactuur
        ' Cancelled and credited reservations cannot be invoiced, and neither can one already in a
        ' collective invoice. These checks run before anything is changed.
        If varReservering.Status = ReserveringStatus.Annulering OrElse
           varReservering.Status = ReserveringStatus.Creditering OrElse
           varReservering.Status = ReserveringStatus.GeannuleerdeFactuur OrElse
           varReservering.Status = ReserveringStatus.GecrediteerdeFactuur Then
            Throw New AnnuleringException(My.Resources.ControllerStrings.UKuntEenAnnuleringNietFactureren)
        ElseIf varReservering.VerzamelFactuurID IsNot Nothing Then
            Throw New AnnuleringException(My.Resources.ControllerStrings.ReserveringIsAlVerwerktInEenVerzamelfactuu)
        End If

        ' A number is taken only when none exists, so calling this again keeps the existing
        ' invoice number. The flags mark it as a new number, not a manual edit.
        If varReservering.Factuurnummer Is Nothing Then
            varFactuurnummerToekennen = True
            varFactuurnummerGewijzigd = False
            varReservering.Factuurnummer = GetInstellingen.VolgendFactuurnummer
        End If
        ' AanvullendeOrder and AanvullendeFactuur both end as AanvullendeFactuur. Every other allowed status
        ' becomes Factuur.
        If varReservering.Status = ReserveringStatus.AanvullendeOrder OrElse varReservering.Status = ReserveringStatus.AanvullendeFactuur Then
            varReservering.Status = ReserveringStatus.AanvullendeFactuur
            ' Only a supplementary invoice with a source reservation and no date yet takes its
            ' date from the source, following the BepaalAanvullendeFactuurDatum setting.
            If varReservering.Factuurdatum Is Nothing AndAlso varReservering.BronReserveringID IsNot Nothing Then
                ' Bepaal de factuurdatum op v.w.b. van andere ingestelde factuurdatum
                Dim processReservering As Reservering = _UnitOfWork.Reservering.FindById(varReservering.BronReserveringID.Value)

                Select Case GetInstellingen.BepaalAanvullendeFactuurDatum
                    Case BepaalFactuurdatum.AankomstdatumIsFactuurdatum
                        varReservering.Factuurdatum = processReservering.Aankomstdatum
                    Case BepaalFactuurdatum.VertrekdatumIsFactuurdatum
                        varReservering.Factuurdatum = processReservering.Vertrekdatum
                    Case BepaalFactuurdatum.FactuurdatumOvernemenVanFactuur
                        ' With FactuurdatumOvernemenVanFactuur, a source that has no invoice date
                        ' yet gives the current date and time.
                        varReservering.Factuurdatum = If(processReservering.Factuurdatum, Date.Now)
                    Case Else 'BepaalAanvullendeFactuurDatum.VandaagsDatum
                        varReservering.Factuurdatum = Date.Now
                End Select
            Else
                ' When a date was already stored, or there is no source reservation, the date is
                ' set to Date.Now, which replaces any earlier date.
                varReservering.Factuurdatum = Date.Now
            End If
        Else
            If varReservering.Factuurdatum Is Nothing Then
                ' GetFactuurDatum can return Nothing under FactuurdatumOvernemenVanFactuur,
                ' because Factuurdatum is empty here, so the date can stay empty.
                varReservering.Factuurdatum = GetFactuurDatum(varReservering)
            End If
            varReservering.Status = ReserveringStatus.Factuur
        End If
        ' The datum argument is only passed on in the notification. The invoice date comes from
        ' the logic above.
        Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "MaakFactuur()", datum))
    End Sub

    Public Sub BtwTarievenCorrigeren() Implements IReserveringBeheerController.BtwTarievenCorrigeren
        ' Rows are changed only when ControleerBtw finds at least one row whose rate differs from
        ' the valid rate for the invoice date.
        If Not ControleerBtw() Then
            ' A missing invoice date becomes Date.MinValue. This happens when the setting is
            ' BepaalFactuurdatum.FactuurdatumOvernemenVanFactuur and no date is stored yet, so rates are then looked
            ' up for Date.MinValue.
            Dim btwDatum = GetFactuurDatum(varReservering).GetValueOrDefault(Date.MinValue)
            Dim btwTarievenDict = _vatController.ValidPercentages(btwDatum)
            Try
                ' This flag stays set for the whole loop, and the Finally block clears it even
                ' when WijzigBtw throws.
                DisableBerekenKostenInHuur = True

                ' The loop uses an index because WijzigBtw addresses a row by its position.
                For inx = 0 To varReservering.ReserveringRegel.Count - 1
                    Dim regel = varReservering.ReserveringRegel(inx)
                    If regel.Btw <> btwTarievenDict(regel.Percentage).GeldigPercentage(btwDatum) Then
                        ' A locked row would block the rate change, so the lock is removed for the
                        ' WijzigBtw call and then restored to its earlier value.
                        Dim Lock = regel.Lock
                        regel.Lock = False
                        WijzigBtw(inx, btwTarievenDict(regel.Percentage))
                        regel.Lock = Lock
                    End If
                Next
            Finally
                DisableBerekenKostenInHuur = False
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Returns False at the first row whose rate differs from the rate valid on the invoice date.
    ''' Rows with Percentage 0 are skipped, and an empty row list gives True.
    ''' </summary>
    Public Function ControleerBtw() As Boolean Implements IReserveringBeheerController.ControleerBtw
        Dim btwDatum = GetFactuurDatum(varReservering).GetValueOrDefault(Date.MinValue)
        Dim btwTarievenDict = _vatController.ValidPercentages(btwDatum)

        For Each regel In varReservering.ReserveringRegel
            If regel.Percentage <> 0 AndAlso regel.Btw <> btwTarievenDict(regel.Percentage).GeldigPercentage(btwDatum) Then
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Keeps one empty text row at the end of the list for input. An empty list always gets a row.
    ''' </summary>
    Public Sub AddRegelIfNeeded() Implements IReserveringBeheerController.AddRegelIfNeeded
        If Not DisableAddEmptyRegel Then
            ' Is de laatste regel nog leeg (geen Omschrijving, geen Extrakosten, geen Accommodatie, geen PrijsInclusief),
            ' dan hoeft er geen lege regel te worden toegevoegd.
            If varReservering.ReserveringRegel.Any AndAlso
            String.IsNullOrWhiteSpace(varReservering.ReserveringRegel.Last.Omschrijving) AndAlso
            varReservering.ReserveringRegel.Last.Extrakosten Is Nothing AndAlso
            varReservering.ReserveringRegel.Last.Accommodatie Is Nothing AndAlso
            varReservering.ReserveringRegel.Last.PrijsInclusief = 0 Then Exit Sub
            DisableBerekenRegel = True
            Try
                ' Adding the helper row must not count as a user change, so the earlier NeedsSave1
                ' value is restored afterwards.
                Dim needsSave = NeedsSave1
                AddReserveringRegel(RegelSoort.Tekst)
                NeedsSave1 = needsSave
            Finally
                DisableBerekenRegel = False
            End Try
        End If
    End Sub

    ''' <summary>
    ''' A stored invoice date always wins. Otherwise the BepaalFactuurDatum setting chooses the
    ''' date.
    ''' </summary>
    Public Function GetFactuurDatum(reservering As Reservering) As Date? Implements IReserveringBeheerController.GetFactuurDatum
        If reservering.Factuurdatum IsNot Nothing Then Return reservering.Factuurdatum
        Dim uitvoerenOp As BepaalFactuurDatum = GetInstellingen.BepaalFactuurDatum
        Select Case uitvoerenOp
            Case BepaalFactuurdatum.AankomstdatumIsFactuurdatum
                Return reservering.Aankomstdatum
            Case BepaalFactuurdatum.VertrekdatumIsFactuurdatum
                Return reservering.Vertrekdatum
            Case BepaalFactuurdatum.FactuurdatumOvernemenVanFactuur
                ' Factuurdatum is known to be Nothing at this point, so this case returns Nothing.
                Return reservering.Factuurdatum
            Case Else
                ' Date.Now includes the time of day, unlike the arrival and departure dates.
                Return Date.Now
        End Select
    End Function

    ''' <summary>
    ''' Implements the interface member BepaalInstellingenVolgensEersteAccommodatie. Only the first
    ''' row whose accommodation can be loaded decides the outcome, and every path inside the loop
    ''' returns.
    ''' </summary>
    Public Sub BepaalVertrekDatumVolgensEersteAccommodatie() Implements IReserveringBeheerController.BepaalInstellingenVolgensEersteAccommodatie

        For Each regel In varReservering.ReserveringRegel
            If Not regel.Accommodatie Is Nothing Then

                Dim accommodatie = GetAccommodationById(regel.Accommodatie.Value, regel.RegelSoort = RegelSoort.Accommodatie)
                If accommodatie Is Nothing Then Continue For

                ' At least one adult is required, even when the accommodation has no minimum. The
                ' adult count is raised only when the total number of persons is below that
                ' minimum.
                Dim accoMinimumVolwassenen = Math.Max(1, accommodatie.MinAantalPersonen.GetValueOrDefault())
                If accoMinimumVolwassenen > varReservering.AantalPersonen Then WijzigAantalVolwassen(accoMinimumVolwassenen, False)

                ' Looks for an enabled, undeleted booking-table entry for this accommodation that
                ' starts on the arrival date. The entry with the fewest nights is preferred, then
                ' the one with the lowest minimum stay.
                Dim bt As Boekingstabel = _UnitOfWork.Boekingstabel.AsNoTracking.Where(Function(b) b.AccommodatieID = regel.Accommodatie _
                                                                                          AndAlso b.IsDeleted = Nothing _
                                                                                          AndAlso b.Datum = varReservering.Aankomstdatum.Date _
                                                                                          AndAlso b.Uitgeschakeld = False).OrderBy(Function(b) b.AantalNachten).ThenBy(Function(b) b.MinimumAantalNachten).FirstOrDefault
                ' Without a booking table the default stay of seven nights is used.
                If bt Is Nothing Then
                    ' Geen boekingstabel gevonden.
                    WijzigVertrekDatum(varReservering.Aankomstdatum.AddDays(7))
                    Return
                Else
                    ' A one-night entry with a minimum stay is extended. For example,
                    ' MinimumAantalNachten 3 gives EindDatum plus 2 days.
                    If bt.MinimumAantalNachten > 1 AndAlso bt.AantalNachten = 1 Then
                        WijzigVertrekDatum(bt.EindDatum.AddDays(bt.MinimumAantalNachten - 1))
                        Return
                    Else
                        WijzigVertrekDatum(bt.EindDatum)
                        Return
                    End If
                End If
            End If
        Next
        ' This is reached only when no row has an accommodation that can be loaded.
        WijzigVertrekDatum(varReservering.Aankomstdatum.AddDays(7))
    End Sub

    Public Sub MaakBevestiging(datum As Date) Implements IReserveringBeheerController.MaakBevestiging
        ' The same guard as in MaakFactuur, so cancelled or credited reservations cannot be
        ' confirmed either.
        If varReservering.Status = ReserveringStatus.Annulering OrElse
           varReservering.Status = ReserveringStatus.Creditering OrElse
           varReservering.Status = ReserveringStatus.GeannuleerdeFactuur OrElse
           varReservering.Status = ReserveringStatus.GecrediteerdeFactuur Then
            Throw New AnnuleringException(My.Resources.ControllerStrings.UKuntEenAnnuleringNietFactureren)
        End If

        ' Only Reservering moves to Bevestiging. Other allowed statuses are kept.
        If varReservering.Status = ReserveringStatus.Reservering Then
            varReservering.Status = ReserveringStatus.Bevestiging
        End If
        ' The first confirmation date is kept on later calls, so payment dates are worked out only
        ' once.
        If varReservering.Bevestigingdatum Is Nothing Then
            varReservering.Bevestigingdatum = datum
            BerekenBetaaldatums()
        End If
        Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "MaakBevestiging()", datum))
    End Sub

    Public Sub MaakCreditering(datum As Date) Implements IReserveringBeheerController.MaakCreditering
        ' A credit note is handled as a cancellation. It passes the date, 100D, three Nothing
        ' arguments and an empty string to MaakAnnulering.
        MaakAnnulering(datum, 100D, Nothing, Nothing, Nothing, "")
    End Sub

#End Region

#Region "Kortingsperioden"

    '''<summary>
    ''' Als ReserveringRegel actie heeft, indien er in de KortingsPeriode een aktie aanwezig is, dan bereken de korting percentage van de aktie in de prijs.
    ''' </summary>
    Private Shared Function BepaalKortingperiodeVoorDatum(regel As Accommodatie, datum As Date, kortingPerioden As List(Of Kortingperiode), actie As Actie, periode As BoekbaarPerioden?) As Kortingperiode
        ' Gathers every period whose Vanaf to TotEnMet range, inclusive, contains the date, with
        ' discount prices applied where an action covers that date.
        Dim returnList As New List(Of Kortingperiode)()
        Dim returnItem As Kortingperiode

        Dim zomerActie As Kortingperiode = Nothing
        ' The action's period (Kortingperiode1) decides whether the action applies. An action
        ' without such a period is ignored.
        If actie IsNot Nothing Then zomerActie = actie.Kortingperiode1

        For Each kp In kortingPerioden
            If kp.Vanaf <= datum.Date AndAlso kp.TotEnMet >= datum.Date Then
                ' KortingPeriode is geldig voor de te berekenen datum.
                returnItem = kp
                If actie Is Nothing OrElse zomerActie Is Nothing OrElse (zomerActie.Vanaf > datum.Date OrElse zomerActie.TotEnMet < datum.Date) Then
                    ' Er is geen actie, of de actie is niet geldig voor de meegestuurde datum.
                    ' De actie kan niet toegepast worden; de reguliere prijzen blijven staan.
                Else
                    ' In de ReserveringRegel is een actie aanwezig die geldig is voor de meegestuurde datum,
                    ' bereken de prijzen met actiekorting.
                    returnItem = New Kortingperiode

                    ' Regelnummer 0 means the action gives a percentage off every price. For
                    ' example, a Weekprijs of 500 with Percentage 20 gives 500 * (1 - 20 / 100) =
                    ' 400.
                    If zomerActie.Regelnummer = 0 Then
                        ' De opgegeven korting is een percentage in plaats van een prijs
                        returnItem.Dagprijs = kp.Dagprijs * (1 - zomerActie.Percentage / 100)
                        returnItem.Kortweekendprijs = kp.Kortweekendprijs * (1 - zomerActie.Percentage / 100)
                        returnItem.Prijs1 = kp.Prijs1 * (1 - zomerActie.Percentage / 100)
                        returnItem.Weekendprijs = kp.Weekendprijs * (1 - zomerActie.Percentage / 100)
                        returnItem.Midweekprijs = kp.Midweekprijs * (1 - zomerActie.Percentage / 100)
                        returnItem.Prijs2 = kp.Prijs2 * (1 - zomerActie.Percentage / 100)
                        returnItem.Weekprijs = kp.Weekprijs * (1 - zomerActie.Percentage / 100)
                        returnItem.PeriodePrijs = kp.PeriodePrijs * (1 - zomerActie.Percentage / 100)

                    Else
                        ' De korting prijzen worden overgenomen in plaats van de reguliere prijzen
                        returnItem.Dagprijs = If(zomerActie.Dagprijs > 0, zomerActie.Dagprijs, kp.Dagprijs)
                        returnItem.Kortweekendprijs = If(zomerActie.Kortweekendprijs > 0, zomerActie.Kortweekendprijs, kp.Kortweekendprijs)
                        returnItem.Prijs1 = If(zomerActie.Prijs1 > 0, zomerActie.Prijs1, kp.Prijs1)
                        returnItem.Weekendprijs = If(zomerActie.Weekendprijs > 0, zomerActie.Weekendprijs, kp.Weekendprijs)
                        returnItem.Midweekprijs = If(zomerActie.Midweekprijs > 0, zomerActie.Midweekprijs, kp.Midweekprijs)
                        returnItem.Prijs2 = If(zomerActie.Prijs2 > 0, zomerActie.Prijs2, kp.Prijs2)
                        returnItem.Weekprijs = If(zomerActie.Weekprijs > 0, zomerActie.Weekprijs, kp.Weekprijs)
                        returnItem.PeriodePrijs = If(zomerActie.PeriodePrijs > 0, zomerActie.PeriodePrijs, kp.PeriodePrijs)
                    End If
                End If

                returnList.Add(returnItem)
            End If
        Next

        ' A matching BoekbaarPerioden is preferred. Without a periode, or with no match, the first period
        ' covering the date is used, in kortingPerioden order. No covering period gives Nothing.
        If periode.HasValue Then
            ' Only entries whose BoekbaarPerioden equals periode pass this filter, so discounted
            ' items built above match only if their own field does.
            Dim prelist As IEnumerable(Of Kortingperiode) = returnList.Where(Function(p As Kortingperiode) p.BoekbaarPerioden = periode)
            Dim regelToUse As Kortingperiode = prelist.Select(Function(p) p).FirstOrDefault

            If regelToUse IsNot Nothing Then
                Return regelToUse
            End If
        End If

        Return returnList.FirstOrDefault
    End Function

#End Region

End Class
End Namespace
