' Extension methods that turn reservations, discount periods, price-kind values and accommodations
' into display text, and that decide whether a stay may start or end on a given date. Booking
' checks run in layers: the Accommodatie overloads pick the KortingJaar for the date's year with
' FindByJaar. The KortingJaar overloads pick the first Kortingperiode covering the date through
' GetPeriodeVoorDatum. The Kortingperiode overloads then test the weekday against the allowed
' arrival days and the bookable stay types. Both of these come from the two OrDefault helpers,
' which treat an unset or zero value as "everything allowed".
Imports Garrofen.ReserveringsProgramma
Imports System.Runtime.CompilerServices
Imports Garrofen.Models
Imports Garrofen.Shared.Resources
Imports Garrofen.Utils
Imports Garrofen.ReserveringsProgramma.Controllers

Namespace Global.Garrofen.Data.Models
Public Module Extensions
    ''' <summary>
    ''' Maps each price kind to a localized label from the controller resources. Any value without
    ''' its own Case falls through to the enum member's name from ToString, so a new PrijsSoort
    ''' member still gets some text.
    ''' </summary>
    <Extension()>
    Public Function GetPrijsSoortText(prijssoort As PrijsSoort) As String
        Select Case prijssoort
            Case PrijsSoort.PerReservering : Return My.Resources.ControllerStrings.EuroPerReservering
            Case PrijsSoort.PerAccommodatie : Return My.Resources.ControllerStrings.EuroPerAccommodatie
            Case PrijsSoort.PerObject : Return "Euro per object"
            Case PrijsSoort.PerDag : Return My.Resources.ControllerStrings.EuroPerDag
            Case PrijsSoort.PerPersoon : Return My.Resources.ControllerStrings.EuroPerPersoon
            Case PrijsSoort.PerPesoonPerDag : Return My.Resources.ControllerStrings.EuroPerPersoonPerDag
            ' The manual-per-day label reuses the manual-entry resource and appends the
            ' untranslated " per dag".
            Case PrijsSoort.HandmatigPerDag : Return My.Resources.ControllerStrings.EuroAantalHandmatigInvoeren & " per dag"
            Case PrijsSoort.Handmatig : Return My.Resources.ControllerStrings.EuroAantalHandmatigInvoeren
            Case PrijsSoort.PercentageVanHuur : Return My.Resources.ControllerStrings.ProcentVanDeHuur
            Case PrijsSoort.PerVolwassene : Return My.Resources.ControllerStrings.EuroPerVolwassene
            Case PrijsSoort.PerKind : Return My.Resources.ControllerStrings.EuroPerKind
            Case PrijsSoort.PerBaby : Return My.Resources.ControllerStrings.EuroPerBaby
            Case PrijsSoort.PerVolwassenePerDag : Return My.Resources.ControllerStrings.EuroPerVolwassenePerDag
            Case PrijsSoort.PerAccommodatiePerDag : Return My.Resources.ControllerStrings.EuroPerAccommodatiePerDag
            Case PrijsSoort.PerKindPerDag : Return My.Resources.ControllerStrings.EuroPerKindPerDag
            Case PrijsSoort.PerBabyPerDag : Return My.Resources.ControllerStrings.EuroPerBabyPerDag
            Case PrijsSoort.PerSenior : Return My.Resources.ControllerStrings.EuroPerSenior
            Case PrijsSoort.PerSeniorPerDag : Return My.Resources.ControllerStrings.EuroPerSeniorPerDag
            Case PrijsSoort.PerHuisdier : Return My.Resources.ControllerStrings.EuroPerHuisdier
            Case PrijsSoort.PerHuisdierPerdag : Return My.Resources.ControllerStrings.EuroPerHuisdierPerDag
            Case PrijsSoort.PerXDagen : Return My.Resources.ControllerStrings.PerXDagen
            Case PrijsSoort.PerAccommodatiePerXDagen : Return My.Resources.ControllerStrings.PerAccommodatiePerXDagen
            Case PrijsSoort.PerBabyPerXDagen : Return My.Resources.ControllerStrings.PerBabyPerXDagen
            Case PrijsSoort.PerHuisdierPerXDagen : Return My.Resources.ControllerStrings.PerHuisdierPerXDagen
            Case PrijsSoort.PerKindPerXDagen : Return My.Resources.ControllerStrings.PerKindPerXDagen
            Case PrijsSoort.PerPesoonPerXDagen : Return My.Resources.ControllerStrings.PerPesoonPerXDagen
            Case PrijsSoort.PerSeniorPerXDagen : Return My.Resources.ControllerStrings.PerSeniorPerXDagen
            Case PrijsSoort.PerVolwassenePerXDagen : Return My.Resources.ControllerStrings.PerVolwassenePerXDagen
            Case Else : Return prijssoort.ToString
        End Select
    End Function

    ''' <summary>
    ''' Ignores the extraKosten argument and only forwards prijssoort; it exists so the label can be
    ''' called on an ExtraKosten instance, as PrijsSoortString does.
    ''' </summary>
    <Extension()>
    Public Function GetPrijsSoortText(extraKosten As ExtraKosten, prijssoort As PrijsSoort) As String
        Return GetPrijsSoortText(prijssoort)
    End Function
    ''' <summary>
    ''' Builds "accommodation names|departure day-month|customer name". For example, two
    ''' accommodation lines and a departure on day 6 of month 8 give "NameA NameB |6-8|" followed by
    ''' the surname; the "d-M" format drops leading zeros.
    ''' </summary>
    <Extension()>
    Public Function ToNuvoposCaption(reservering As Reservering) As String
        Dim accommodaties = String.Empty
        ' Lines without an Accommodatie id are skipped, and each remaining one costs a controller
        ' lookup by id. Every appended name carries a trailing space, including the last.
        For Each regel In reservering.ReserveringRegel
            If regel.Accommodatie IsNot Nothing Then
                accommodaties &= AccommodatieLijstController.InstanceGet.GetById(regel.Accommodatie.Value, Nothing).Naam & " "
            End If
        Next
        ' Falls back to Contactpersoon when Achternaam is Nothing, empty or only whitespace;
        ' ToNuvoposName uses the same rule.
        Dim klant As Klant = KlantLijstController.GetById(reservering.KlantID)
        If String.IsNullOrWhiteSpace(klant.Achternaam) Then
            Return $"{accommodaties}|{reservering.Vertrekdatum:d-M}|{klant.Contactpersoon}"
        Else
            Return $"{accommodaties}|{reservering.Vertrekdatum:d-M}|{klant.Achternaam}"
        End If
    End Function

    ''' <summary>
    ''' Same name loop as ToNuvoposCaption, so the result has a trailing space, or is empty when no
    ''' line has an accommodation.
    ''' </summary>
    <Extension()>
    Public Function ToNuvoposAccommodation(reservering As Reservering) As String
        Dim accommodaties = String.Empty
        For Each regel In reservering.ReserveringRegel
            If regel.Accommodatie IsNot Nothing Then
                accommodaties &= AccommodatieLijstController.InstanceGet.GetById(regel.Accommodatie.Value, Nothing).Naam & " "
            End If
        Next
        Return accommodaties
    End Function

    <Extension()>
    Public Function ToNuvoposName(reservering As Reservering) As String
        Dim klant As Klant = KlantLijstController.GetById(reservering.KlantID)
        If String.IsNullOrWhiteSpace(klant.Achternaam) Then
            Return klant.Contactpersoon
        Else
            Return klant.Achternaam
        End If
    End Function

    ''' <summary>
    ''' Linear search that returns the index of the first payment whose external id equals
    ''' externalId, or -1 when none matches or the list is empty.
    ''' </summary>
    <Extension()>
    Public Function FindBetalingIndexByExternalBookkeepingId(reservering As Reservering, externalId As String) As Integer
        For i = 0 To reservering.Betaling.Count - 1
            If reservering.Betaling(i).ExternalBookkeepingId = externalId Then
                Return i
            End If
        Next
        Return -1
    End Function


    ''' <summary>
    ''' Same first-match search as the external-id variant, but on the Journaalpost number; -1 means
    ''' not found.
    ''' </summary>
    <Extension()>
    Public Function FindBetalingIndexByJournaalpostID(reservering As Reservering, journaalpost As Integer) As Integer
        For i = 0 To reservering.Betaling.Count - 1
            If reservering.Betaling(i).Journaalpost = journaalpost Then
                Return i
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Unlike the caption methods, this one keeps only lines of kind Accommodatie that are not
    ''' hidden on print, and it uses the already loaded Accommodatie1 instead of a controller
    ''' lookup.
    ''' </summary>
    <Extension()>
    Public Function Accommodaties(reservering As Reservering) As String
        Dim accs As String = String.Empty
        For Each regel In reservering.ReserveringRegel
            If (regel.Accommodatie IsNot Nothing AndAlso regel.RegelSoort = Models.RegelSoort.Accommodatie AndAlso Not regel.HideOnPrint) Then
                ' When the navigation object is missing, the line's own Omschrijving is shown.
                ' Each entry gets a leading space, so two lines "A" and "B" give " A B".
                accs &= (" " & If(regel.Accommodatie1 Is Nothing, regel.Omschrijving, regel.Accommodatie1.Naam))
            End If
        Next
        Return accs
    End Function

    ''' <summary>
    ''' Number and stay of a reservation, e.g. "1024 01-06-2026 - 08-06-2026" (dates in the current culture).
    ''' </summary>
    <Extension()>
    Public Function ToCaption(reservering As Reservering) As String
        Return $"{reservering.Reserveringnummer} {reservering.Aankomstdatum:d} - {reservering.Vertrekdatum:d}"
    End Function

    ''' <summary>
    ''' Lists each price that is both filled in and bookable, prefixed by the discount text and
    ''' followed by the arrival days. If a weekend or midweek price is bookable while its required
    ''' arrival day is excluded, the whole caption is replaced by an error text.
    ''' </summary>
    <Extension()>
    Public Function ToCaption(periode As Models.Kortingperiode) As String
        Dim prijsStrings As New List(Of String)
        Dim hasPrijzen As Boolean = False

        ' Both helpers default unset values to "all", so a period with nothing configured shows
        ' every filled-in price except PeriodePrijs. The default flag set leaves out Periode.
        Dim boekbaarPeriodes As BoekbaarPerioden = periode.GetBoekbaarPeriodenOrDefault
        Dim aankomstdagen As DagenVanDeWeek = periode.GetAankomstDagenOrDefault
        Dim warningAankomstdagen As Boolean = False

        ' The format gives up to two decimals with group separators from the current culture. For
        ' example, 1250.5 becomes "€1,250.5" when the culture groups with commas.
        If periode.Dagprijs IsNot Nothing AndAlso ((boekbaarPeriodes And BoekbaarPerioden.Dag) <> 0) Then
            prijsStrings.Add(periode.Dagprijs.GetValueOrDefault.ToString("€###,###,##0.##"))
            hasPrijzen = True
        End If

        If periode.Kortweekendprijs IsNot Nothing AndAlso ((boekbaarPeriodes And BoekbaarPerioden.KortWeekend) <> 0) Then
            prijsStrings.Add(periode.Kortweekendprijs.GetValueOrDefault.ToString("€###,###,##0.##"))
            ' A short-weekend price needs Friday arrival; the flag is only OR-ed in, so once any
            ' check sets it, it stays set.
            warningAankomstdagen = warningAankomstdagen OrElse ((aankomstdagen And DagenVanDeWeek.Vrijdag) = 0)
            hasPrijzen = True
        End If

        ' Prijs1 is tied to the Saturday short weekend and needs Saturday arrival. Prijs2 further
        ' down is tied to the long midweek and needs Monday arrival.
        If periode.Prijs1 IsNot Nothing AndAlso ((boekbaarPeriodes And BoekbaarPerioden.KortWeekendZaterdag) <> 0) Then
            prijsStrings.Add(periode.Prijs1.GetValueOrDefault.ToString("€###,###,##0.##"))
            warningAankomstdagen = warningAankomstdagen OrElse ((aankomstdagen And DagenVanDeWeek.Zaterdag) = 0)
            hasPrijzen = True
        End If

        If periode.Weekendprijs IsNot Nothing AndAlso ((boekbaarPeriodes And BoekbaarPerioden.Weekend) <> 0) Then
            prijsStrings.Add(periode.Weekendprijs.GetValueOrDefault.ToString("€###,###,##0.##"))
            warningAankomstdagen = warningAankomstdagen OrElse ((aankomstdagen And DagenVanDeWeek.Vrijdag) = 0)
            hasPrijzen = True
        End If

        If periode.Midweekprijs IsNot Nothing AndAlso ((boekbaarPeriodes And BoekbaarPerioden.Midweek) <> 0) Then
            prijsStrings.Add(periode.Midweekprijs.GetValueOrDefault.ToString("€###,###,##0.##"))
            warningAankomstdagen = warningAankomstdagen OrElse ((aankomstdagen And DagenVanDeWeek.Maandag) = 0)
            hasPrijzen = True
        End If

        If periode.Prijs2 IsNot Nothing AndAlso ((boekbaarPeriodes And BoekbaarPerioden.LangeMidweek) <> 0) Then
            prijsStrings.Add(periode.Prijs2.GetValueOrDefault.ToString("€###,###,##0.##"))
            warningAankomstdagen = warningAankomstdagen OrElse ((aankomstdagen And DagenVanDeWeek.Maandag) = 0)
            hasPrijzen = True
        End If

        If periode.Weekprijs IsNot Nothing AndAlso ((boekbaarPeriodes And BoekbaarPerioden.Week) <> 0) Then
            prijsStrings.Add(periode.Weekprijs.GetValueOrDefault.ToString("€###,###,##0.##"))
            hasPrijzen = True
        End If

        If periode.PeriodePrijs IsNot Nothing AndAlso ((boekbaarPeriodes And BoekbaarPerioden.Periode) <> 0) Then
            prijsStrings.Add(periode.PeriodePrijs.GetValueOrDefault.ToString("€###,###,##0.##"))
            hasPrijzen = True
        End If

        Dim result As String = String.Empty
        Dim korting As String = String.Empty
        ' A zero Percentage gives no discount text; otherwise the resource format string receives
        ' the percentage as its only argument.
        If periode.Percentage <> 0 Then
            korting = String.Format(My.Resources.ControllerStrings.X0Korting, periode.Percentage)
        End If
        ' For example, 10 percent with Dagprijs 50 and Weekprijs 300 bookable gives the discount
        ' text, then "(€50, €300) ", then the arrival-day list, which is empty when Aankomstdagen
        ' is unset.
        If hasPrijzen Then
            result = $"{korting}({String.Join(", ", prijsStrings.ToArray)}) "
        Else
            result = korting
        End If
        result &= GetAankomstdagenString(periode)
        ' The error text overwrites everything built above, including the prices and the arrival
        ' days.
        If warningAankomstdagen Then
            result = My.Resources.ControllerStrings.FOUTAankomstNietMogelijkVoorPeriode
        End If
        Return result
    End Function


    ''' <summary>
    ''' Lists the allowed arrival days as short localized names, always in Monday-to-Sunday order,
    ''' inside parentheses.
    ''' </summary>
    <Extension()>
    Public Function GetAankomstdagenString(periode As Models.Kortingperiode) As String
        Dim aankomstDagen As DagenVanDeWeek = periode.GetAankomstDagenOrDefault
        ' Checks the raw field rather than the defaulted value, so an unset or zero Aankomstdagen
        ' returns "" instead of listing all seven days.
        If periode.Aankomstdagen IsNot Nothing AndAlso CInt(periode.Aankomstdagen) <> 0 Then
            Dim aankomst As New List(Of String)
            If ((aankomstDagen And DagenVanDeWeek.Maandag) <> 0) Then
                aankomst.Add(My.Resources.ControllerStrings.Ma)
            End If
            If ((aankomstDagen And DagenVanDeWeek.Dinsdag) <> 0) Then
                aankomst.Add(My.Resources.ControllerStrings.Di)
            End If
            If ((aankomstDagen And DagenVanDeWeek.Woensdag) <> 0) Then
                aankomst.Add(My.Resources.ControllerStrings.Wo)
            End If

            If ((aankomstDagen And DagenVanDeWeek.Donderdag) <> 0) Then
                aankomst.Add(My.Resources.ControllerStrings.Do_)
            End If
            If ((aankomstDagen And DagenVanDeWeek.Vrijdag) <> 0) Then
                aankomst.Add(My.Resources.ControllerStrings.Vr)
            End If
            If ((aankomstDagen And DagenVanDeWeek.Zaterdag) <> 0) Then
                aankomst.Add(My.Resources.ControllerStrings.Za)
            End If
            If ((aankomstDagen And DagenVanDeWeek.Zondag) <> 0) Then
                aankomst.Add(My.Resources.ControllerStrings.Zo)
            End If
            Return $"({String.Join(", ", aankomst.ToArray)})"
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' A null or zero BoekbaarPerioden means every stay type except Periode. A whole-period stay is
    ''' therefore only bookable when its flag is set explicitly.
    ''' </summary>
    <Extension>
    Public Function GetBoekbaarPeriodenOrDefault(periode As Models.Kortingperiode) As BoekbaarPerioden
        Dim result As BoekbaarPerioden = CType(periode.BoekbaarPerioden.GetValueOrDefault, BoekbaarPerioden)
        If result = 0 Then
            result = BoekbaarPerioden.Dag Or BoekbaarPerioden.Weekend Or BoekbaarPerioden.Midweek Or BoekbaarPerioden.Week Or BoekbaarPerioden.KortWeekend Or BoekbaarPerioden.KortWeekendZaterdag Or BoekbaarPerioden.LangeMidweek
        End If
        Return result
    End Function

    ''' <summary>
    ''' A null or zero Aankomstdagen is read as "arrival allowed on all seven days", so the weekday
    ''' checks never reject an unconfigured period.
    ''' </summary>
    <Extension>
    Public Function GetAankomstDagenOrDefault(periode As Models.Kortingperiode) As DagenVanDeWeek
        Dim result As DagenVanDeWeek = CType(periode.Aankomstdagen.GetValueOrDefault, DagenVanDeWeek)
        If result = 0 Then
            result = DagenVanDeWeek.Maandag Or DagenVanDeWeek.Dinsdag Or DagenVanDeWeek.Woensdag Or DagenVanDeWeek.Donderdag Or DagenVanDeWeek.Vrijdag Or DagenVanDeWeek.Zaterdag Or DagenVanDeWeek.Zondag
        End If
        Return result
    End Function

    ''' <summary>
    ''' Decides whether a stay may begin on start under this period's arrival-day and stay-type
    ''' rules.
    ''' </summary>
    <Extension>
    Public Function MagReserverenOpAankomstDatum(periode As Models.Kortingperiode, start As Date) As Boolean
        ' Dates before Vanaf or after TotEnMet are not restricted by this period. These
        ' comparisons include any time part of start, unlike the Periode check below.
        If periode.Vanaf > start Then
            Return True
        End If
        If periode.TotEnMet < start Then
            Return True
        End If
        Dim aankomstdagen As DagenVanDeWeek = periode.GetAankomstDagenOrDefault
        Dim boekbaarPeriode As BoekbaarPerioden = periode.GetBoekbaarPeriodenOrDefault
        ' A whole-period booking may always begin on the period's first day, whatever the weekday
        ' rules say.
        If ((boekbaarPeriode And BoekbaarPerioden.Periode) <> 0) Then
            If periode.Vanaf.Date = start.Date Then
                Return True
            End If
        End If

        ' Each weekday needs its own arrival flag plus at least one stay type that can start that
        ' day. Dag or Week is accepted on every day; Monday also accepts Midweek and LangeMidweek,
        ' Friday also accepts KortWeekend and Weekend, and Saturday also accepts LangeMidweek. For
        ' example, a Friday with only Midweek bookable returns False.
        Select Case start.DayOfWeek
            Case DayOfWeek.Sunday
                Return ((aankomstdagen And DagenVanDeWeek.Zondag) = DagenVanDeWeek.Zondag) AndAlso (((boekbaarPeriode And BoekbaarPerioden.Dag) <> 0) OrElse ((boekbaarPeriode And BoekbaarPerioden.Week) <> 0))
            Case DayOfWeek.Monday
                Return ((aankomstdagen And DagenVanDeWeek.Maandag) = DagenVanDeWeek.Maandag) AndAlso
                    (((boekbaarPeriode And BoekbaarPerioden.Dag) <> 0) OrElse       'Dagprijs
                    ((boekbaarPeriode And BoekbaarPerioden.Week) <> 0) OrElse       'Weekprijs
                    ((boekbaarPeriode And BoekbaarPerioden.Midweek) <> 0) OrElse    'Midweekprijs
                    ((boekbaarPeriode And BoekbaarPerioden.LangeMidweek) <> 0))     'Prijs2
            Case DayOfWeek.Tuesday
                Return ((aankomstdagen And DagenVanDeWeek.Dinsdag) = DagenVanDeWeek.Dinsdag) AndAlso (((boekbaarPeriode And BoekbaarPerioden.Dag) <> 0) OrElse ((boekbaarPeriode And BoekbaarPerioden.Week) <> 0))
            Case DayOfWeek.Wednesday
                Return ((aankomstdagen And DagenVanDeWeek.Woensdag) = DagenVanDeWeek.Woensdag) AndAlso (((boekbaarPeriode And BoekbaarPerioden.Dag) <> 0) OrElse ((boekbaarPeriode And BoekbaarPerioden.Week) <> 0))
            Case DayOfWeek.Thursday
                Return ((aankomstdagen And DagenVanDeWeek.Donderdag) = DagenVanDeWeek.Donderdag) AndAlso
                    (((boekbaarPeriode And BoekbaarPerioden.Dag) <> 0) OrElse ((boekbaarPeriode And BoekbaarPerioden.Week) <> 0))
            Case DayOfWeek.Friday
                Return ((aankomstdagen And DagenVanDeWeek.Vrijdag) = DagenVanDeWeek.Vrijdag) AndAlso
                (((boekbaarPeriode And BoekbaarPerioden.Dag) <> 0) OrElse
                ((boekbaarPeriode And BoekbaarPerioden.Week) <> 0) OrElse
                ((boekbaarPeriode And BoekbaarPerioden.KortWeekend) <> 0) OrElse
                ((boekbaarPeriode And BoekbaarPerioden.Weekend) <> 0))
            Case DayOfWeek.Saturday
                Return ((aankomstdagen And DagenVanDeWeek.Zaterdag) = DagenVanDeWeek.Zaterdag) AndAlso
                    ((boekbaarPeriode And BoekbaarPerioden.Dag) <> 0 OrElse                'Dagprijs
                    ((boekbaarPeriode And BoekbaarPerioden.Week) <> 0) OrElse              'Weekprijs
                    ((boekbaarPeriode And BoekbaarPerioden.LangeMidweek) <> 0))            'Prijs2
        End Select
        Return False
    End Function

    ''' <summary>
    ''' The departure counterpart. For each departure weekday it asks whether some stay type ending
    ''' that day is bookable and its arrival day is allowed.
    ''' </summary>
    <Extension>
    Public Function MagReserverenOpMetVertrekDatum(periode As Models.Kortingperiode, vertrek As Date) As Boolean
        If periode.Vanaf > vertrek Then
            Return True
        End If
        ' Outside Vanaf..TotEnMet the period imposes no restriction, the same as for arrival.
        If periode.TotEnMet < vertrek Then
            Return True
        End If
        Dim aankomstdagen As DagenVanDeWeek = periode.GetAankomstDagenOrDefault
        Dim boekbaarPeriode As BoekbaarPerioden = periode.GetBoekbaarPeriodenOrDefault
        ' A whole-period booking may always end on the period's last day.
        If ((boekbaarPeriode And BoekbaarPerioden.Periode) <> 0) Then
            If periode.TotEnMet.Date = vertrek.Date Then
                Return True
            End If
        End If

        Select Case vertrek.DayOfWeek
            ' Sunday departure is accepted for day or week stays when Sunday arrival is allowed,
            ' or for a short weekend, which needs Friday arrival. The arrival-day flags are tested
            ' because they describe when that stay started, not the departure day itself.
            Case DayOfWeek.Sunday
                Return (((aankomstdagen And DagenVanDeWeek.Zondag) = DagenVanDeWeek.Zondag) AndAlso
                    (((boekbaarPeriode And BoekbaarPerioden.Dag) <> 0) OrElse ((boekbaarPeriode And BoekbaarPerioden.Week) <> 0)) OrElse
                    (((aankomstdagen And DagenVanDeWeek.Vrijdag) <> 0) AndAlso ((boekbaarPeriode And BoekbaarPerioden.KortWeekend) <> 0))
                    )
            Case DayOfWeek.Monday
                ' AndAlso binds tighter than OrElse, so each arrival-day test pairs with its own
                ' flag. Monday departure is accepted for Dag/Week with Monday arrival, Weekend
                ' with Friday arrival, or the Saturday short weekend with Saturday arrival.
                Return ((aankomstdagen And DagenVanDeWeek.Maandag) = DagenVanDeWeek.Maandag) AndAlso
    (((boekbaarPeriode And BoekbaarPerioden.Dag) <> 0) OrElse
    ((boekbaarPeriode And BoekbaarPerioden.Week) <> 0)) OrElse
    (((aankomstdagen And DagenVanDeWeek.Vrijdag) <> 0) AndAlso
    ((boekbaarPeriode And BoekbaarPerioden.Weekend) <> 0)) OrElse
    (((aankomstdagen And DagenVanDeWeek.Zaterdag) <> 0) AndAlso
    ((boekbaarPeriode And BoekbaarPerioden.KortWeekendZaterdag) <> 0))
            Case DayOfWeek.Tuesday
                Return ((aankomstdagen And DagenVanDeWeek.Dinsdag) = DagenVanDeWeek.Dinsdag) AndAlso
                    (((boekbaarPeriode And BoekbaarPerioden.Dag) <> 0) OrElse ((boekbaarPeriode And BoekbaarPerioden.Week) <> 0))
            Case DayOfWeek.Wednesday
                Return ((aankomstdagen And DagenVanDeWeek.Woensdag) = DagenVanDeWeek.Woensdag) AndAlso
                    (((boekbaarPeriode And BoekbaarPerioden.Dag) <> 0) OrElse ((boekbaarPeriode And BoekbaarPerioden.Week) <> 0))
            Case DayOfWeek.Thursday
                Return ((aankomstdagen And DagenVanDeWeek.Donderdag) = DagenVanDeWeek.Donderdag) AndAlso
                    (((boekbaarPeriode And BoekbaarPerioden.Dag) <> 0) OrElse ((boekbaarPeriode And BoekbaarPerioden.Week) <> 0))
            ' Friday departure also closes a Midweek stay, which needs Monday arrival.
            Case DayOfWeek.Friday
                Return (((aankomstdagen And DagenVanDeWeek.Vrijdag) = DagenVanDeWeek.Vrijdag) AndAlso
                    (((boekbaarPeriode And BoekbaarPerioden.Dag) <> 0) OrElse ((boekbaarPeriode And BoekbaarPerioden.Week) <> 0))
                    ) OrElse (((aankomstdagen And DagenVanDeWeek.Maandag) <> 0) AndAlso ((boekbaarPeriode And BoekbaarPerioden.Midweek) <> 0)
)
            ' Saturday departure also closes a LangeMidweek stay, which likewise needs Monday
            ' arrival.
            Case DayOfWeek.Saturday
                Return (((aankomstdagen And DagenVanDeWeek.Zaterdag) = DagenVanDeWeek.Zaterdag) AndAlso
                    (((boekbaarPeriode And BoekbaarPerioden.Dag) <> 0) OrElse    'Dagprijs
                    ((boekbaarPeriode And BoekbaarPerioden.Week) <> 0))) OrElse       'Weekprijs
                    (((aankomstdagen And DagenVanDeWeek.Maandag) <> 0) AndAlso ((boekbaarPeriode And BoekbaarPerioden.LangeMidweek) <> 0))                 'Prijs2
        End Select
        Return False
    End Function

    ''' <summary>
    ''' Same day list as the Kortingperiode overload, but Aankomstdagen is cast without a null check
    ''' and zero yields "". For example, Monday and Friday give their two short names in that order
    ''' inside parentheses.
    ''' </summary>
    <Extension>
    Public Function GetAankomstdagenString(prijs As Models.Prijs) As String
        Dim aankomstDagen As DagenVanDeWeek = CType(prijs.Aankomstdagen, DagenVanDeWeek)
        If aankomstDagen <> 0 Then
            Dim aankomst As New List(Of String)
            If ((aankomstDagen And DagenVanDeWeek.Maandag) <> 0) Then
                aankomst.Add(My.Resources.ControllerStrings.Ma)
            End If
            If ((aankomstDagen And DagenVanDeWeek.Dinsdag) <> 0) Then
                aankomst.Add(My.Resources.ControllerStrings.Di)
            End If
            If ((aankomstDagen And DagenVanDeWeek.Woensdag) <> 0) Then
                aankomst.Add(My.Resources.ControllerStrings.Wo)
            End If

            If ((aankomstDagen And DagenVanDeWeek.Donderdag) <> 0) Then
                aankomst.Add(My.Resources.ControllerStrings.Do_)
            End If
            If ((aankomstDagen And DagenVanDeWeek.Vrijdag) <> 0) Then
                aankomst.Add(My.Resources.ControllerStrings.Vr)
            End If
            If ((aankomstDagen And DagenVanDeWeek.Zaterdag) <> 0) Then
                aankomst.Add(My.Resources.ControllerStrings.Za)
            End If
            If ((aankomstDagen And DagenVanDeWeek.Zondag) <> 0) Then
                aankomst.Add(My.Resources.ControllerStrings.Zo)
            End If
            Return $"({String.Join(", ", aankomst.ToArray)})"
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' Returns False when no period of the year covers the departure date; otherwise the covering
    ''' period's rules decide.
    ''' </summary>
    <Extension>
    Public Function MagReserverenOpMetVertrekDatum(kortingJaar As Models.KortingJaar, vertrek As Date) As Boolean
        Dim kortingsperiode As Models.Kortingperiode = kortingJaar.GetPeriodeVoorDatum(vertrek)
        If kortingsperiode IsNot Nothing Then
            Return kortingsperiode.MagReserverenOpMetVertrekDatum(vertrek)
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Gives the minimum number of nights for the period covering start. It returns 0 when no
    ''' period covers start or the period leaves Minimumnachten unset.
    ''' </summary>
    <Extension>
    Public Function MinimumAantalNachten(kortingJaar As Models.KortingJaar, start As Date) As Integer
        Dim kp As Models.Kortingperiode = kortingJaar.GetPeriodeVoorDatum(start)
        If kp IsNot Nothing Then
            Return kp.Minimumnachten.GetValueOrDefault(0)
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Returns the first period in collection order whose inclusive Vanaf..TotEnMet range contains
    ''' the date part of the argument, or Nothing. When periods overlap, the earlier one wins.
    ''' </summary>
    <Extension>
    Public Function GetPeriodeVoorDatum(kortingJaar As Models.KortingJaar, vertrek As Date) As Models.Kortingperiode
        For Each kortingsperiode In kortingJaar.Kortingperiode
            If kortingsperiode.Vanaf <= vertrek.Date AndAlso kortingsperiode.TotEnMet >= vertrek.Date Then
                Return kortingsperiode
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' A date not covered by any period of the year may not be used for arrival.
    ''' </summary>
    <Extension>
    Public Function MagReserverenOpAankomstDatum(kortingJaar As Models.KortingJaar, start As Date) As Boolean
        Dim kortingsperiode As Models.Kortingperiode = kortingJaar.GetPeriodeVoorDatum(start)
        If kortingsperiode IsNot Nothing Then
            Return kortingsperiode.MagReserverenOpAankomstDatum(start)
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' The discount year is chosen by the calendar year of start. A missing year makes arrival
    ''' impossible.
    ''' </summary>
    <Extension>
    Public Function MagReserverenOpAankomstDatum(accommodatie As Models.Accommodatie, start As Date) As Boolean
        Dim kortingJaar As Models.KortingJaar = accommodatie.KortingJaar.FindByJaar(start.Date.Year)
        If kortingJaar Is Nothing Then
            Return False
        End If
        Return kortingJaar.MagReserverenOpAankomstDatum(start)
    End Function

    <Extension>
    Public Function PrijsSoortString(extraKosten As ExtraKosten) As String
        Return extraKosten.GetPrijsSoortText(extraKosten.PrijsSoort)
    End Function
    ''' <summary>
    ''' Departure looks up the year of the departure date on its own, so a stay crossing a year
    ''' boundary is checked against two different years.
    ''' </summary>
    <Extension>
    Public Function MagReserverenOpMetVertrekDatum(accommodatie As Models.Accommodatie, vertrek As Date) As Boolean
        Dim kortingJaar As Models.KortingJaar = accommodatie.KortingJaar.FindByJaar(vertrek.Date.Year)
        If kortingJaar Is Nothing Then
            ' Unlike arrival, a missing discount year allows departure.
            Return True
        Else
            Return kortingJaar.MagReserverenOpMetVertrekDatum(vertrek)
        End If
    End Function
    ''' <summary>
    ''' No discount year for start's year means no minimum, reported as 0.
    ''' </summary>
    <Extension>
    Public Function MinimumAantalNachten(accommodatie As Models.Accommodatie, start As Date) As Integer
        Dim kortingJaar As Models.KortingJaar = accommodatie.KortingJaar.FindByJaar(start.Date.Year)
        If kortingJaar Is Nothing Then
            Return 0
        Else
            Return kortingJaar.MinimumAantalNachten(start)
        End If
    End Function
End Module

End Namespace
