' Turns one Garrofen.Data.Models.Reservering into list rows, one ReserveringLijstItem per non-text
' reservation line, and derives display values from those rows. ConvertToLijstItems copies
' reservation, customer, invoice customer and tour operator data onto each row. It also divides
' the reservation totals over the accommodation or object lines. Computed properties derive a
' status label, the outstanding amount, amounts bucketed by stay type, and code or name lists that
' are looked up through the controller singletons on every read. Beschrijving caches its text per
' item from a format string shared by all items. Clone and the two Create methods copy rows into
' new items.
Imports Garrofen.ReserveringsProgramma.Controllers

''' <summary>
''' List row for one reservation line. Derives from ReserveringBaseItem, which supplies the header
''' fields used here (Status, Aankomstdatum, HideOnPrint, the Is* stay-type counters and others);
''' ICloneable is implemented by Clone further down.
''' </summary>
Public Class ReserveringLijstItem
	Inherits ReserveringBaseItem
    Implements ICloneable

    ''' <summary>
    ''' Accommodatie is the ResourceIds XML fragment, not a name. The text therefore shows the raw
    ''' id markup, followed by both dates in the current culture's short-date ("d") pattern.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return $"{Accommodatie} - {Aankomstdatum:d} / {Vertrekdatum:d}"
    End Function

    ''' <summary>
    ''' Has no setter and nothing in this class assigns it, so every item reports 1, and a sum of
    ''' Aantal over a set of items gives the number of items.
    ''' </summary>
    Public ReadOnly Property Aantal As Integer = 1
    ''' <summary>
    ''' Strips the time part, so two items that arrive on the same day compare equal even when their
    ''' check-in times differ.
    ''' </summary>
    Public ReadOnly Property AankomstdatumDate As Date
        Get
            Return Aankomstdatum.Date
        End Get
    End Property
    ''' <summary>
    ''' Date-only counterpart of Vertrekdatum, for the same day-level comparisons as
    ''' AankomstdatumDate.
    ''' </summary>
    Public ReadOnly Property VertrekdatumDate As Date
        Get
            Return Vertrekdatum.Date
        End Get
    End Property

	Public Property Aanbetalingsdatum As DateTime?
	Public Property Aanbetalingbedrag As Decimal?
	Public Property PayOnArrival As Decimal?
	Public Property Betaaldatum As DateTime?

	''' <summary>
	''' Filled from the ReserveringRegel ID in ConvertToLijstItems. ID holds the reservation ID, so
	''' several items share an ID but differ in RegelID.
	''' </summary>
	Public Property RegelID As Integer
	Public Property Guid As System.Guid?

	Public Property OnlineBetalenID As String
	Public Property OnlineBetalenBedrag As Decimal
	Public Property ExtraReserveringenCount As Integer

    ''' <summary>
    ''' Order of checks matters: Optie status wins first, whatever the payments. Any non-zero
    ''' Openstaand counts as open, so an overpayment (negative) takes the open branch too. Example:
    ''' status neither Optie nor Verzonden, TotaalInclusiefBtw 500, Betaald 200, so Openstaand is
    ''' 300 and the label is DeelBetaald. With Betaald 0 it would be NietBetaald.
    ''' </summary>
    Public ReadOnly Property Label As Integer
        Get
            If Status = Garrofen.Data.Models.ReserveringStatus.Optie Then
                Return Garrofen.Data.Models.ReserveringLabel.Optie
            ElseIf Openstaand <> 0 Then
                ' Sent and still open: the label is Verzonden only while nothing has been paid.
                ' Once any amount is paid, the code returns the Optie label.
                If Status = Garrofen.Data.Models.ReserveringStatus.Verzonden Then
                    If Betaald = 0 Then
                        Return Garrofen.Data.Models.ReserveringLabel.Verzonden
                    Else
                        Return Garrofen.Data.Models.ReserveringLabel.Optie
                    End If
                Else
                    If Betaald = 0 Then
                        Return Garrofen.Data.Models.ReserveringLabel.NietBetaald
                    Else
                        Return Garrofen.Data.Models.ReserveringLabel.DeelBetaald
                    End If
                End If
            Else
                ' Nothing outstanding: a sent reservation is labelled Betaald, every other status
                ' Bevestigd.
                If Status = Garrofen.Data.Models.ReserveringStatus.Verzonden Then
                    Return Garrofen.Data.Models.ReserveringLabel.Betaald
                Else
                    Return Garrofen.Data.Models.ReserveringLabel.Bevestigd
                End If
            End If
        End Get
    End Property

    ''' <summary>
    ''' Yields TotaalInclusiefBtw only when the base class's IsMidWeek counter is positive,
    ''' otherwise 0. Per-stay-type columns can then be summed over all items. Example: an item with
    ''' IsMidWeek 1 and TotaalInclusiefBtw 420 contributes 420 here and 0 to each other stay-type
    ''' column whose counter is 0.
    ''' </summary>
    ReadOnly Property TotaalInclusiefMidWeek As Decimal
        Get
            ' An unassigned Decimal local starts at 0, so the property returns 0 when the
            ' stay-type check fails.
            Dim retval As Decimal
            If IsMidWeek > 0 Then
                retval = TotaalInclusiefBtw
            End If
            Return retval
        End Get
    End Property

	''' <summary>
	''' Same bucketing on IsWeek. If more than one Is* counter is positive, the same amount shows up
	''' in each of those columns.
	''' </summary>
	ReadOnly Property TotaalInclusiefWeek As Decimal
		Get
			Dim retval As Decimal
			If IsWeek > 0 Then
				retval = TotaalInclusiefBtw
			End If
            Return retval
        End Get
    End Property
    ''' <summary>
    ''' The credit card and expected check-in/out fields are copied from the reservation in
    ''' ConvertToLijstItems. Only CreateAccommodatieRegelItem passes them on; CreateRegelItem does
    ''' not.
    ''' </summary>
    Property CreditCardIsBusinessToBusiness As Boolean?
    Property CreditCardAuthorizedAmountLeft As Decimal?
    Property CreditCardBalance As Decimal?
    Property CreditCardName As String
    Property ExpectedCheckinTijd As DateTime?
    Property ExpectedCheckoutTijd As DateTime?

	''' <summary>
	''' Weekend bucket of TotaalInclusiefBtw, driven by IsWeekend.
	''' </summary>
	ReadOnly Property TotaalInclusiefWeekend As Decimal
		Get
			Dim retval As Decimal
			If IsWeekend > 0 Then
				retval = TotaalInclusiefBtw
			End If
            Return retval
        End Get
    End Property

    ''' <summary>
    ''' Bucket for stays marked IsLangerDanWeek; 0 when that counter is not positive.
    ''' </summary>
    ReadOnly Property TotaalInclusiefLangerDanWeek As Decimal
        Get
            Dim retval As Decimal
            If IsLangerDanWeek > 0 Then
                retval = TotaalInclusiefBtw
            End If
            Return retval
        End Get
    End Property
    ''' <summary>
    ''' Catch-all bucket on IsOverig, following the same rule as the other stay-type totals.
    ''' </summary>
    ReadOnly Property TotaalInclusiefOverig As Decimal
        Get
            Dim retval As Decimal
            If IsOverig > 0 Then
                retval = TotaalInclusiefBtw
            End If
            Return retval
        End Get
    End Property

	''' <summary>
	''' Rent-only buckets start here. They split HuurInclusief by stay type the same way the Totaal*
	''' properties split TotaalInclusiefBtw. For items built from cost lines HuurInclusief stays 0,
	''' so these are 0 as well.
	''' </summary>
	ReadOnly Property HuurInclusiefMidWeek As Decimal
		Get
            Dim retval As Decimal
            If IsMidWeek > 0 Then
                retval = HuurInclusief
            End If
            Return retval
        End Get
    End Property
	ReadOnly Property HuurInclusiefWeek As Decimal
		Get
			Dim retval As Decimal
			If IsWeek > 0 Then
				retval = HuurInclusief
			End If
            Return retval
        End Get
    End Property
	ReadOnly Property HuurInclusiefWeekend As Decimal
		Get
			Dim retval As Decimal
			If IsWeekend > 0 Then
				retval = HuurInclusief
			End If
            Return retval
        End Get
    End Property
    ReadOnly Property HuurInclusiefLangerDanWeek As Decimal
        Get
            Dim retval As Decimal
            If IsLangerDanWeek > 0 Then
                retval = HuurInclusief
            End If
            Return retval
        End Get
    End Property
    ReadOnly Property HuurInclusiefOverig As Decimal
        Get
            Dim retval As Decimal
            If IsOverig > 0 Then
                retval = HuurInclusief
            End If
            Return retval
        End Get
    End Property

    ''' <summary>
    ''' Rent excluding VAT, bucketed by the same Is* counters.
    ''' </summary>
    ReadOnly Property HuurExclusiefMidWeek As Decimal
        Get
            Dim retval As Decimal
            If IsMidWeek > 0 Then
                retval = HuurExclusief
            End If
            Return retval
        End Get
    End Property
    ReadOnly Property HuurExclusiefWeek As Decimal
		Get
			Dim retval As Decimal
			If IsWeek > 0 Then
				retval = HuurExclusief
			End If
            Return retval
        End Get
    End Property
    ReadOnly Property HuurExclusiefWeekend As Decimal
		Get
			Dim retval As Decimal
			If IsWeekend > 0 Then
				retval = HuurExclusief
			End If
            Return retval
        End Get
    End Property
    ReadOnly Property HuurExclusiefLangerDanWeek As Decimal
        Get
            Dim retval As Decimal
            If IsLangerDanWeek > 0 Then
                retval = HuurExclusief
            End If
            Return retval
        End Get
    End Property
    ReadOnly Property HuurExclusiefOverig As Decimal
        Get
            Dim retval As Decimal
            If IsOverig > 0 Then
                retval = HuurExclusief
            End If
            Return retval
        End Get
    End Property

	''' <summary>
	''' Cost buckets start here. KostenInclusief is only filled for lines that are neither
	''' accommodation nor object lines, so accommodation rows contribute 0 here.
	''' </summary>
	ReadOnly Property KostenInclusiefMidWeek As Decimal
		Get
            Dim retval As Decimal
            If IsMidWeek > 0 Then
                retval = KostenInclusief
            End If
            Return retval
        End Get
    End Property
	ReadOnly Property KostenInclusiefWeek As Decimal
		Get
			Dim retval As Decimal
			If IsWeek > 0 Then
				retval = KostenInclusief
			End If
            Return retval
        End Get
    End Property
	ReadOnly Property KostenInclusiefWeekend As Decimal
		Get
			Dim retval As Decimal
			If IsWeekend > 0 Then
				retval = KostenInclusief
			End If
            Return retval
        End Get
    End Property
    ReadOnly Property KostenInclusiefLangerDanWeek As Decimal
        Get
            Dim retval As Decimal
            If IsLangerDanWeek > 0 Then
                retval = KostenInclusief
            End If
            Return retval
        End Get
    End Property
    ReadOnly Property KostenInclusiefOverig As Decimal
        Get
            Dim retval As Decimal
            If IsOverig > 0 Then
                retval = KostenInclusief
            End If
            Return retval
        End Get
    End Property

    ''' <summary>
    ''' Cost amounts excluding VAT, bucketed by stay type like the groups above.
    ''' </summary>
    ReadOnly Property KostenExclusiefMidWeek As Decimal
        Get
            Dim retval As Decimal
            If IsMidWeek > 0 Then
                retval = KostenExclusief
            End If
            Return retval
        End Get
    End Property
    ReadOnly Property KostenExclusiefWeek As Decimal
        Get
            Dim retval As Decimal
            If IsWeek > 0 Then
                retval = KostenExclusief
            End If
            Return retval
        End Get
    End Property
    ReadOnly Property KostenExclusiefWeekend As Decimal
        Get
            Dim retval As Decimal
            If IsWeekend > 0 Then
                retval = KostenExclusief
            End If
            Return retval
        End Get
    End Property
    ReadOnly Property KostenExclusiefLangerDanWeek As Decimal
        Get
            Dim retval As Decimal
            If IsLangerDanWeek > 0 Then
                retval = KostenExclusief
            End If
            Return retval
        End Get
    End Property
    ReadOnly Property KostenExclusiefOverig As Decimal
        Get
            Dim retval As Decimal
            If IsOverig > 0 Then
                retval = KostenExclusief
            End If
            Return retval
        End Get
    End Property

    ''' <summary>
    ''' Difference between this item's total and payment, negative when overpaid. After
    ''' ConvertToLijstItems both values are the item's share. Example: total 900 and paid 300 over
    ''' three accommodation lines gives each item 300 − 100 = 200.
    ''' </summary>
    ReadOnly Property Openstaand As Decimal
        Get
            Return TotaalInclusiefBtw - Betaald
        End Get
    End Property

    ''' <summary>
    ''' Shared by every instance. The format receives arguments 0–9: Contactpersoon, TelefoonThuis,
    ''' a CrLf line break, AantalPersonen, TotaalInclusiefBtw, Betaald, the status text (or
    ''' EigenGebruik for internal customers), Openstaand, Bron and the item itself. Argument 9 and
    ''' the ReflectionFormatProvider let placeholders reach other members.
    ''' </summary>
    Public Shared Property BeschrijvingFormat As String

    ''' <summary>
    ''' Loads the resource text on first use and keeps it in the shared field. It reloads only while
    ''' the cached value is empty or whitespace.
    ''' </summary>
    Public Shared ReadOnly Property BeschrijvingFormatOrigional As String
        Get
            If String.IsNullOrWhiteSpace(_beschrijvingOriginal) Then
                _beschrijvingOriginal = My.Resources.ControllerStrings.X6X0X2AantalPersonenX3X2BedragX4C2X2Betaal
            End If
            Return _beschrijvingOriginal
        End Get
    End Property
    Private Shared _beschrijvingOriginal As String

    ''' <summary>
    ''' Leeg cachen van de beschrijving en rekenen opnieuw de beschrijving uit.
    ''' </summary>
    Public Sub ResetBeschrijving()
        ' Clearing first is required because the getter returns the cached value whenever it is
        ' not Nothing. The second line then rebuilds the cache at once with the current field
        ' values.
        varBeschrijving = Nothing
        varBeschrijving = Beschrijving
    End Sub

    ''' <summary>
    ''' Per-instance cache of the built description; Nothing means it has not been built yet.
    ''' </summary>
    Private varBeschrijving As String = Nothing
    Public ReadOnly Property Beschrijving() As String
        Get
            ' Once cached, later changes to amounts or contact data stay invisible until
            ' ResetBeschrijving is called.
            If varBeschrijving IsNot Nothing Then
                Return varBeschrijving
            End If
            ' Hidden lines get the blocked text with the reservation number. This value is not
            ' cached, so it is rebuilt on every read.
            If HideOnPrint Then
                Return String.Format(Garrofen.Dto.Resources.ResourceStrings.BlockedInReservationX, Reserveringnummer)
            End If
            Dim result As String = ""
            'Door de BeschrijvingFormat terwijl je leest aan te passen,
            'en je er een fout in schrijft crashed je programma... zo erg?
            'dan maar even snel opvangen.
            If String.IsNullOrWhiteSpace(BeschrijvingFormat) Then
                ' The fallback format is used without a Try, so a format error in the resource
                ' text itself propagates to the caller.
                result = String.Format(New ReflectionFormatProvider(), BeschrijvingFormatOrigional, Contactpersoon, TelefoonThuis, vbCrLf, AantalPersonen, TotaalInclusiefBtw, Betaald, If(KlantType = Garrofen.Data.Models.KlantType.Intern, My.Resources.ControllerStrings.EigenGebruik, StatusText), Openstaand, Bron, Me)
            Else
                Try
                    result = String.Format(New ReflectionFormatProvider(), BeschrijvingFormat, Contactpersoon, TelefoonThuis, vbCrLf, AantalPersonen, TotaalInclusiefBtw, Betaald, If(KlantType = Garrofen.Data.Models.KlantType.Intern, My.Resources.ControllerStrings.EigenGebruik, StatusText), Openstaand, Bron, Me)
                Catch mex As Exception
                    ' Clearing the shared format makes every later item in the process use the
                    ' original format. This return path skips the EigenKemerk prefix and the
                    ' cache, so this item builds again on its next read.
                    BeschrijvingFormat = ""
                    Return String.Format(New ReflectionFormatProvider(), BeschrijvingFormatOrigional, Contactpersoon, TelefoonThuis, vbCrLf, AantalPersonen, TotaalInclusiefBtw, Betaald, If(KlantType = Garrofen.Data.Models.KlantType.Intern, My.Resources.ControllerStrings.EigenGebruik, StatusText), Openstaand, Bron, Me)
                End Try
            End If
            ' A non-empty own reference is put on its own line above the formatted text.
            If Not String.IsNullOrWhiteSpace(EigenKemerk) Then
                result = $"{EigenKemerk}{vbCrLf}{result}"
            End If
            varBeschrijving = result
            Return result
        End Get
    End Property

    ''' <summary>
    ''' For each object ID this fetches the full object list and takes the first match. The code is
    ''' appended with ", ", and IDs with no match are skipped. Example: IDs 4 and 7 with codes A1
    ''' and B2 build "A1, B2, ", which the final Remove trims to "A1, B2".
    ''' </summary>
    Public ReadOnly Property ObjectCodes As String
        Get
			Dim result As String = ""
            For Each hit In ObjectID
                Dim obj = _
					Controllers.AccommodatieLijstController.
					InstanceGet.
					FetchAllOjects().
					FirstOrDefault(Function(a) a.ID = hit)
                If obj IsNot Nothing Then
                    result += $"{obj.Code}, "
                End If
            Next

            ' Without this guard an empty result would reach Remove(−2), which throws
            ' ArgumentOutOfRangeException. This covers both no IDs and no matches.
            If String.IsNullOrEmpty(result) Then
                Return ""
            End If
            Return result.Remove(result.Length - 2)
        End Get
    End Property

    ''' <summary>
    ''' Same join as ObjectCodes but over AccommodatieID, looked up in the accommodation list from
    ''' FetchAll.
    ''' </summary>
    Public ReadOnly Property AccommodatieCodes As String
        Get
            Dim resultaat As String = ""
            For Each hit In AccommodatieID
                Dim obj = _
                   Controllers.AccommodatieLijstController.
                   InstanceGet.
                   FetchAll().
                   FirstOrDefault(Function(a) a.ID = hit)
                If obj IsNot Nothing Then
                    resultaat += $"{obj.Code}, "
                End If
            Next

            If String.IsNullOrEmpty(resultaat) Then
                Return ""
            End If
            Return resultaat.Remove(resultaat.Length - 2)
        End Get
    End Property

    ''' <summary>
    ''' Joins object names. Unlike the code lists, an ID that is no longer found adds the
    ''' Verwijderd2 resource text in place of a name.
    ''' </summary>
    Public ReadOnly Property Objecten As String
        Get
            Dim resultaat As String = ""
            For Each hit In ObjectID
                Dim obj = _
                   Controllers.AccommodatieLijstController.
                   InstanceGet.
                   FetchAllOjects().
                   FirstOrDefault(Function(a) a.ID = hit)
                If obj IsNot Nothing Then
                    resultaat += $"{obj.Naam}, "
                Else
                    resultaat += My.Resources.ControllerStrings.Verwijderd2
                End If
            Next

            If String.IsNullOrEmpty(resultaat) Then
                Return ""
            End If
            Return resultaat.Remove(resultaat.Length - 2)
        End Get
    End Property
    ''' <summary>
    ''' Resolves RateplanIDs to names through RateplanLijstController. ConvertToLijstItems fills
    ''' only the single ToegepasteRateplan, so this list stays as Clone or a caller leaves it.
    ''' </summary>
    Public ReadOnly Property ToegepasteRateplans As String
        Get
            Dim resultaat As String = ""
            For Each hit In RateplanIDs
                Dim obj = _
                   RateplanLijstController.
                   InstanceGet.
                   FetchAll().
                   FirstOrDefault(Function(a) a.ID = hit)
                If obj IsNot Nothing Then
                    resultaat += $"{obj.Naam}, "
                Else
                    resultaat += My.Resources.ControllerStrings.Verwijderd2
                End If
            Next

            If String.IsNullOrEmpty(resultaat) Then
                Return ""
            End If
            Return resultaat.Remove(resultaat.Length - 2)
        End Get
    End Property
    ''' <summary>
    ''' Accommodation names for AccommodatieID, with Verwijderd2 standing in for IDs that are not
    ''' found.
    ''' </summary>
    Public ReadOnly Property Accommodaties As String
        Get
            Dim resultaat As String = ""
            For Each hit In AccommodatieID
                Dim obj = _
                   Controllers.AccommodatieLijstController.
                   InstanceGet.
                   FetchAll().
                   FirstOrDefault(Function(a) a.ID = hit)
                If obj IsNot Nothing Then
                    resultaat += $"{obj.Naam}, "
                Else
                    resultaat += My.Resources.ControllerStrings.Verwijderd2
                End If
            Next

            If String.IsNullOrEmpty(resultaat) Then
                Return ""
            End If
            Return resultaat.Remove(resultaat.Length - 2)
        End Get
    End Property

    ''' <summary>
    ''' Builds a ResourceIds XML fragment with object IDs first, then accommodation IDs, each
    ''' followed by a space. Example: ObjectID {3} and AccommodatieID {12} give
    ''' &lt;ResourceIds&gt;&lt;ResourceId Type="System.Int32" Value="3"/&gt; &lt;ResourceId
    ''' Type="System.Int32" Value="12"/&gt; &lt;/ResourceIds&gt;. With both lists empty the result
    ''' is the empty string.
    ''' </summary>
    Public ReadOnly Property Accommodatie As String
        Get

            Dim resultaat = ""
            If Not AccommodatieID.Any AndAlso Not ObjectID.Any Then
                resultaat = String.Empty
            Else
                Dim sb As New System.Text.StringBuilder
                sb.Append("<ResourceIds>")
                For Each a In ObjectID
                    sb.AppendFormat("<ResourceId Type=""System.Int32"" Value=""{0}""/> ", a)
                Next
                For Each a In AccommodatieID
                    sb.AppendFormat("<ResourceId Type=""System.Int32"" Value=""{0}""/> ", a)
                Next
                sb.Append("</ResourceIds>")
                resultaat = sb.ToString
            End If
            Return resultaat
        End Get
    End Property

	''' <summary>
	''' Copied from the reservation as-is, so every item of one reservation carries the same source
	''' IDs.
	''' </summary>
	Public Property BronAccommodatieID As Integer?
	Public Property BronReserveringID As Integer?
	''' <summary>
	''' Openstaand van de reservering, en subreserveringen excl. eventuele reserveringen op dezelfde accommodatie.
	''' </summary>
	Public Property OpenstaandInclusiefSubReserveringen As Decimal
	''' <summary>
	''' Whole-reservation value, never divided. ConvertToLijstItems sets it at the end next to the
	''' other AlleAccommodaties totals.
	''' </summary>
	Public Property OpenstaandInclusiefSubReserveringenAlleAccommodaties As Decimal
	''' <summary>
	''' After ConvertToLijstItems this holds the item's share of the reservation total, not the
	''' whole reservation amount. The full amount is in TotaalInclusiefBtwAlleAccommodaties.
	''' </summary>
	Public Property TotaalInclusiefBtw As Decimal
	''' <summary>
	''' Paid share of this item, divided with the same divisor as TotaalInclusiefBtw.
	''' </summary>
	Public Property Betaald As Decimal
	''' <summary>
	''' Filled from the line's EenheidPrijs, or 0 when that is missing.
	''' </summary>
	Public Property HuurInclusiefVoorKorting As Decimal

	''' <summary>
	''' The Huur pair is set for accommodation and object lines and the Kosten pair for all other
	''' lines. Each converted item therefore has only one of the two pairs filled.
	''' </summary>
	Public Property HuurInclusief As Decimal
	Public Property HuurExclusief As Decimal
	Public Property KostenInclusief As Decimal
	Public Property KostenExclusief As Decimal

	Public Property Ingechecked As Boolean
	Public Property GevondenVia As String
	Public Property ProvisieBedrag As Decimal

	Public Property KostenVanaf As DateTime?
	Public Property KostenTotEnMet As DateTime?

    ''' <summary>
    ''' Starts as an empty list, so the For Each loops in the code and name properties run zero
    ''' times instead of failing on a new item. The setter stores the given reference without
    ''' copying.
    ''' </summary>
    Private _objectID As New List(Of Integer)
    Public Property ObjectID As List(Of Integer)
        Get
            Return _objectID
        End Get
        Set(value As List(Of Integer))
            _objectID = value
        End Set
    End Property

	''' <summary>
	''' Same ownership rule as ObjectID: the setter takes the caller's list, which is why Clone
	''' assigns a fresh list before copying values in.
	''' </summary>
	Private _accommodatieID As New List(Of Integer)
	Public Property AccommodatieID As List(Of Integer)
        Get
            Return _accommodatieID
        End Get
        Set(value As List(Of Integer))
            _accommodatieID = value
        End Set
    End Property

    Public Property DatumTijdLaatstGewijzigd As DateTime?

	Public Property ID As Integer

	Public Property Aanhef As String
	Public Property Voornaam As String
	Public Property Tussenvoegsel As String
	Public Property Straat As String
	Public Property Huisnummer As String


	Public Property Adres2 As String
    Public Property HuisnummerToevoeging As String


    ''' <summary>
    ''' Undivided tour operator commission of the whole reservation. The per-item share lives in
    ''' TouroperatorProvisieBedrag on the base.
    ''' </summary>
    Property TouroperatorProvisieBedragAlleAccommodaties As Decimal?


    ''' <summary>
    ''' Bedrag van de provisie (prijs exclusief maal het provisiepercentage)
    ''' </summary>
    Public Property ProvisieBedragAlleAccommodaties As Decimal

    ''' <summary>
    ''' Huur inclusief van alle accommodaties.
    ''' </summary>
    Public Property TotaalInclusiefBtwAlleAccommodaties As Decimal
    ''' <summary>
    ''' Betaald bedrag van alle accommodaties.
    ''' </summary>
    Public Property BetaaldAlleAccommodaties As Decimal
    ''' <summary>
    ''' Bedrag dat via de iDeal site of Moneybird is betaald bij alle accommodaties.
    ''' </summary>
    Public Property OnlineBetalenBedragAlleAccommodaties As Decimal

	Public Property CatCodes As String

    Public Property ToegepasteRateplan As Integer?
    Private _RateplanIDs As New List(Of Integer)

    ''' <summary>
    ''' Setter stores the reference; Clone gives the copy its own list through this setter.
    ''' </summary>
    Public Property RateplanIDs As List(Of Integer)
        Get
            Return _RateplanIDs
        End Get
        Set(value As List(Of Integer))
            _RateplanIDs = value
        End Set
    End Property
    'alleen component in processing:
    Public Property HousekeepingText As String
	Public Property HousekeepingText2 As String
	Public Property HousekeepingText3 As String
	Public Property HousekeepingText4 As String
	Public Property HousekeepingText5 As String

	''' <summary>
	''' Copied straight from the reservation's HouseKeeping1–5 fields. Only
	''' CreateAccommodatieRegelItem passes them on.
	''' </summary>
	Public Property Housekeeping1 As Decimal
	Public Property Housekeeping2 As Decimal
	Public Property Housekeeping3 As Decimal
	Public Property Housekeeping4 As Decimal
    Public Property Housekeeping5 As Decimal
    Public Property KlantAlert As String
    ''' <summary>
    ''' Taken from the source line. ConvertToLijstItems never produces an item for Tekst lines.
    ''' </summary>
    Public Property RegelSoort As Garrofen.Data.Models.RegelSoort

    Public Property CancellationReason As String
	Public Property ProvisiePercentage As Decimal?

	Public Property AccommodatieNamen As String

    ''' <summary>
    ''' Copies the reservation header, customer, tour operator and housekeeping fields into a new
    ''' accommodation line item. Amounts, ID lists and RegelID are not among the copied fields, so
    ''' the new item keeps its defaults for those.
    ''' </summary>
    Public Function CreateAccommodatieRegelItem() As ReserveringAccommodatieRegelLijstItem
        Dim result = New ReserveringAccommodatieRegelLijstItem
        With result
            .Ingechecked = Ingechecked
            .CheckinTijd = CheckinTijd
            .CheckoutTijd = CheckoutTijd
            .Aankomstdatum = Aankomstdatum
            .Vertrekdatum = Vertrekdatum
            .Adres = Adres
            .HideOnPrint = HideOnPrint
            .AnnuleringDatum = AnnuleringDatum
            .Baby = Baby
            .BevestigingDatum = BevestigingDatum
            .Contactpersoon = Contactpersoon
            .Bedrijfsnaam = Bedrijfsnaam
            .RelatieCode = RelatieCode
            .Datum = Datum
            .EigenKemerk = EigenKemerk
            .Email = Email
            .Arrangement = Arrangement
            .CatCodes = CatCodes
            .ToegepasteRateplan = ToegepasteRateplan
            .HousekeepingText = HousekeepingText
            .Housekeeping1 = Housekeeping1
            .Housekeeping2 = Housekeeping2
            .Housekeeping3 = Housekeeping3
            .Housekeeping4 = Housekeeping4
            .Housekeeping5 = Housekeeping5
            .CreditCardAuthorizedAmountLeft = CreditCardAuthorizedAmountLeft
            .CreditCardBalance = CreditCardBalance
            .CreditCardIsBusinessToBusiness = CreditCardIsBusinessToBusiness
            .CreditCardName = CreditCardName
            .ExpectedCheckoutTijd = ExpectedCheckoutTijd
            .ExpectedCheckinTijd = ExpectedCheckinTijd
            .CancellationReason = CancellationReason
            .Bron = Bron
            .ExternReserveringnummer = ExternReserveringnummer
            .Mailen = Mailen
            .FactuurDatum = FactuurDatum
            .OptieVervaldatum = OptieVervaldatum
            .AantalHuisdieren = AantalHuisdieren
            .Factuurnummer = Factuurnummer
            .Kind = Kind
            .Jongeren = Jongeren
            .KlantID = KlantID
            .KlantType = KlantType
            .Kleur = Kleur
            .Land = Land
            .Plaats = Plaats
            .Postcode = Postcode
            .Reserveringnummer = Reserveringnummer
            .Status = Status
            .Taal = Taal
            .TelefoonThuis = TelefoonThuis
            .Vertrekdatum = Vertrekdatum
            .VervalDatum = VervalDatum
            .Touroperator = Touroperator
            .TouroperatorVrijveld1 = TouroperatorVrijveld1
            .TouroperatorVrijveld2 = TouroperatorVrijveld2
            .TouroperatorVrijveld3 = TouroperatorVrijveld3
            .TouroperatorVrijveld4 = TouroperatorVrijveld4
            .TouroperatorVrijveld5 = TouroperatorVrijveld5
            .Vlag = Vlag
            .Volwassen = Volwassen
            .Vrijveld1 = Vrijveld1
            .Vrijveld2 = Vrijveld2
            .Vrijveld3 = Vrijveld3
            .Vrijveld4 = Vrijveld4
            .Vrijveld5 = Vrijveld5
            .GevondenVia = GevondenVia

        End With
        Return result
    End Function
    ''' <summary>
    ''' Header copy for a cost line item. It has a smaller set than CreateAccommodatieRegelItem: no
    ''' check-in state, housekeeping, credit card or expected time fields.
    ''' </summary>
    Public Function CreateRegelItem() As ReserveringKostenRegelLijstItem
        Dim result = New ReserveringKostenRegelLijstItem
        With result
            .Aankomstdatum = Aankomstdatum
            .Vertrekdatum = Vertrekdatum
            .Adres = Adres
            .HideOnPrint = HideOnPrint
            .AnnuleringDatum = AnnuleringDatum
            .Baby = Baby
            .BevestigingDatum = BevestigingDatum
            .Contactpersoon = Contactpersoon
            .Bedrijfsnaam = Bedrijfsnaam
            .RelatieCode = RelatieCode
            .Datum = Datum
            .EigenKemerk = EigenKemerk
            .CatCodes = CatCodes
            .Email = Email
            .Arrangement = Arrangement
            .Bron = Bron
            .CancellationReason = CancellationReason
            .ExternReserveringnummer = ExternReserveringnummer
            .Mailen = Mailen
            .FactuurDatum = FactuurDatum
            .OptieVervaldatum = OptieVervaldatum
            .Factuurnummer = Factuurnummer
            .Kind = Kind
            .AantalHuisdieren = AantalHuisdieren
            .KlantID = KlantID
            .KlantType = KlantType
            .Kleur = Kleur
            .Land = Land
            .Plaats = Plaats
            .Postcode = Postcode
            .Reserveringnummer = Reserveringnummer
            .Status = Status
            .Taal = Taal
            .TouroperatorVrijveld1 = TouroperatorVrijveld1
            .TouroperatorVrijveld2 = TouroperatorVrijveld2
            .TouroperatorVrijveld3 = TouroperatorVrijveld3
            .TouroperatorVrijveld4 = TouroperatorVrijveld4
            .TouroperatorVrijveld5 = TouroperatorVrijveld5
            .Touroperator = Touroperator
            .TelefoonThuis = TelefoonThuis
            .Vertrekdatum = Vertrekdatum
            .VervalDatum = VervalDatum
            .Vlag = Vlag
            .Volwassen = Volwassen
            .Vrijveld1 = Vrijveld1
            .Vrijveld2 = Vrijveld2
            .Vrijveld3 = Vrijveld3
            .Vrijveld4 = Vrijveld4
            .Vrijveld5 = Vrijveld5
        End With
		Return result
	End Function

	''' <summary>
	''' Makes one item per non-text line. Amounts are split over accommodation or object lines.
	''' Example: two visible accommodation lines and one cost line with total 1000 give 500 on each
	''' accommodation item. The cost item keeps the full 1000 from the first total assignment,
	''' because an accommodation line exists and the cost branch's split does not apply.
	''' </summary>
	Public Shared Function ConvertToLijstItems(ByVal reservering As Garrofen.Data.Models.Reservering) As List(Of ReserveringLijstItem)
		Dim result As New List(Of ReserveringLijstItem)
		Dim rLijstItem As New ReserveringLijstItem
		For Each regel In reservering.ReserveringRegel
            ' Text lines carry no reservation data of their own and produce no item.
            If regel.RegelSoort = Garrofen.Data.Models.RegelSoort.Tekst Then
                Continue For
            End If
            ' A new instance per line, so items never share ID lists or the description cache.
            rLijstItem = New ReserveringLijstItem
            rLijstItem.RegelID = regel.ID
            rLijstItem.BronAccommodatieID = reservering.BronAccommodatieID
            rLijstItem.BronReserveringID = reservering.BronReserveringID
            rLijstItem.Status = reservering.Status
            rLijstItem.Datum = reservering.Datum
			rLijstItem.Aankomstdatum = reservering.Aankomstdatum
            rLijstItem.Vertrekdatum = reservering.Vertrekdatum
            rLijstItem.DatumTijdLaatstGewijzigd = reservering.DatumtijdLaatstGewijzigd
            rLijstItem.CatCodes = reservering.CatCodes
            If reservering.ArrangementID.HasValue Then
				' Looks up the arrangement through the controller singleton and copies its name
				' only when the reservation has an arrangement ID.
				rLijstItem.Arrangement = Controllers.ArrangementLijstController.InstanceGet.GetById(reservering.ArrangementID.Value, Nothing).Naam
			End If
            rLijstItem.ID = reservering.ID
            rLijstItem.Factuurnummer = reservering.Factuurnummer
            rLijstItem.CancellationReason = reservering.CancellationReason
            rLijstItem.FactuurDatum = reservering.Factuurdatum
            rLijstItem.OptieVervaldatum = reservering.OptieVervaldatum
            ' Missing values become defaults here: counts 0, reservation number 0, a transparent
            ' ARGB colour and flag −1.
            rLijstItem.AantalHuisdieren = If(reservering.Huisdier, 0)
            rLijstItem.BevestigingDatum = reservering.Bevestigingdatum
            rLijstItem.AnnuleringDatum = reservering.Annuleringdatum
            rLijstItem.VervalDatum = reservering.Vervaldatum
            rLijstItem.Reserveringnummer = If(reservering.Reserveringnummer, 0)
            rLijstItem.Kleur = If(reservering.Kleur, Color.Transparent.ToArgb())
            rLijstItem.Vlag = If(reservering.Vlag, -1)
            rLijstItem.EigenKemerk = reservering.EigenKenmerk
            rLijstItem.OnlineBetalenID = reservering.OnlineBetalenID
            rLijstItem.OnlineBetalenBedrag = If(reservering.OnlineBetalenBedrag, 0)
            rLijstItem.ProvisieBedrag = If(reservering.ProvisieBedrag, 0)
            rLijstItem.ProvisiePercentage = If(reservering.ProvisiePercentage, 0)
            rLijstItem.Ingechecked = reservering.Ingechecked
            rLijstItem.CheckinTijd = reservering.CheckinTijd
            rLijstItem.CheckoutTijd = reservering.CheckoutTijd
            rLijstItem.GevondenVia = reservering.GevondenVia
            rLijstItem.Vrijveld1 = reservering.Vrijveld1
            rLijstItem.Vrijveld2 = reservering.Vrijveld2
            rLijstItem.Vrijveld3 = reservering.Vrijveld3
            rLijstItem.Vrijveld4 = reservering.Vrijveld4
            rLijstItem.Vrijveld5 = reservering.Vrijveld5
            rLijstItem.HousekeepingText = reservering.HouseKeepingText
            rLijstItem.HousekeepingText2 = reservering.HousekeepingText2
            rLijstItem.HousekeepingText3 = reservering.HousekeepingText3
            rLijstItem.HousekeepingText4 = reservering.HousekeepingText4
            rLijstItem.HousekeepingText5 = reservering.HousekeepingText5
            rLijstItem.Housekeeping1 = reservering.HouseKeeping1
            rLijstItem.Housekeeping2 = reservering.HouseKeeping2
            rLijstItem.Housekeeping3 = reservering.HouseKeeping3
            rLijstItem.Housekeeping4 = reservering.HouseKeeping4
            rLijstItem.Housekeeping5 = reservering.HouseKeeping5
            rLijstItem.CreditCardAuthorizedAmountLeft = reservering.CreditCardAuthorizedAmountLeft
            rLijstItem.CreditCardBalance = reservering.CreditCardBalance
            rLijstItem.CreditCardIsBusinessToBusiness = reservering.CreditCardIsBusinessToBusiness
            rLijstItem.CreditCardName = reservering.CreditCardName
            rLijstItem.ExpectedCheckoutTijd = reservering.ExpectedCheckoutTijd
            rLijstItem.ExpectedCheckinTijd = reservering.ExpectedCheckinTijd
            rLijstItem.Bron = reservering.Bron
            rLijstItem.Volwassen = reservering.Volwassen
            rLijstItem.Kind = If(reservering.Kind, 0)
            rLijstItem.Baby = If(reservering.Baby, 0)
            rLijstItem.Jongeren = If(reservering.Jongeren, 0)
            rLijstItem.Senior = If(reservering.Senior, 0)
            rLijstItem.ExternReserveringnummer = reservering.ExternReserveringnummer

            'klantgegevens
            Try
                Dim klant = KlantBeheerController.FetchByID(reservering.KlantID)
                rLijstItem.TelefoonThuis = klant.TelefoonThuis
                rLijstItem.RelatieCode = klant.Code
                rLijstItem.Contactpersoon = klant.Contactpersoon
                rLijstItem.Bedrijfsnaam = klant.Bedrijfsnaam
                rLijstItem.Email = klant.Email
                rLijstItem.Adres = klant.Adres
                rLijstItem.Postcode = klant.Postcode
                rLijstItem.Plaats = klant.Woonplaats
                rLijstItem.Land = klant.Land
                rLijstItem.Taal = klant.Taal
                rLijstItem.Mailen = klant.Mailen
                rLijstItem.KlantID = reservering.KlantID
                ' A customer without a type is treated as a regular Klant.
                rLijstItem.KlantType = If(klant.KlantType, Garrofen.Data.Models.KlantType.Klant)
                ' The holiday lookup has its own Try, so a failure there leaves Vakantie empty
                ' without losing the customer fields already copied.
                Try
                    rLijstItem.Vakantie = Controllers.VakantieLijstController.InstanceGet.GetVakantie(reservering.Aankomstdatum, klant.Land)
                Catch ex As Exception
                End Try

            Catch ex As Exception
            End Try

            rLijstItem.Guid = reservering.GUID
            ' Full reservation totals first. The accommodation and object branches below overwrite
            ' them with a share; the cost branch overwrites them only when the reservation has no
            ' linked lines.
            rLijstItem.TotaalInclusiefBtw = If(reservering.TotaalInclusiefBtw, 0)
            rLijstItem.Betaald = If(reservering.Betaald, 0)
            rLijstItem.OpenstaandInclusiefSubReserveringen = If(reservering.OpenstaandInclusiefSubReserveringen, 0)
            ' With an invoice customer ID but no loaded invoice customer, the address fields show
            ' the Verwijderd text. FactuurKlantID, FactuurLand and FactuurTaal are not set in that
            ' case.
            If reservering.FactuurKlantID.HasValue Then
                Dim factuurklant = reservering.FactuurKlant
                If factuurklant IsNot Nothing Then
                    rLijstItem.FactuurAdres = factuurklant.Adres
                    rLijstItem.FactuurContactpersoon = factuurklant.Contactpersoon
                    rLijstItem.FactuurEmail = factuurklant.Email
                    rLijstItem.FactuurKlantID = reservering.FactuurKlantID
                    rLijstItem.FactuurLand = factuurklant.Land
                    rLijstItem.FactuurPlaats = factuurklant.Woonplaats
                    rLijstItem.FactuurPostcode = factuurklant.Postcode
                    rLijstItem.FactuurTaal = factuurklant.Taal
                    rLijstItem.FactuurTelefoonThuis = factuurklant.TelefoonThuis
                Else
                    rLijstItem.FactuurAdres = My.Resources.ControllerStrings.Verwijderd
                    rLijstItem.FactuurContactpersoon = My.Resources.ControllerStrings.Verwijderd
                    rLijstItem.FactuurEmail = My.Resources.ControllerStrings.Verwijderd
                    rLijstItem.FactuurPlaats = My.Resources.ControllerStrings.Verwijderd
                    rLijstItem.FactuurPostcode = My.Resources.ControllerStrings.Verwijderd
                    rLijstItem.FactuurTelefoonThuis = My.Resources.ControllerStrings.Verwijderd
                End If
            End If

            ' Tour operator name, VAT, ID and free fields come from the operator record. The
            ' commission percentage comes from the reservation.
            If reservering.TouroperatorID.HasValue Then
                Dim top = controllers.TouroperatorBeheerController.ReadTouroperator(reservering.TouroperatorID.Value)
                rLijstItem.Touroperator = top.Naam
                rLijstItem.TouroperatorBtwPercentage = top.BtwPercentage
                rLijstItem.TouroperatorID = top.ID
                rLijstItem.TouroperatorProvisiePercentage = reservering.TouroperatorProvisiePercentage

                rLijstItem.TouroperatorVrijveld1 = top.Vrijveld1
                rLijstItem.TouroperatorVrijveld2 = top.Vrijveld2
                rLijstItem.TouroperatorVrijveld3 = top.Vrijveld3
                rLijstItem.TouroperatorVrijveld4 = top.Vrijveld4
                rLijstItem.TouroperatorVrijveld5 = top.Vrijveld5
            End If

            rLijstItem.HideOnPrint = regel.HideOnPrint
            rLijstItem.RegelSoort = regel.RegelSoort
            ' Accommodation line: records its accommodation ID, rent amounts and applied rate
            ' plan, plus the reservation group name when the accommodation has one.
            If regel.RegelSoort = Garrofen.Data.Models.RegelSoort.Accommodatie AndAlso regel.Accommodatie.HasValue Then
                Dim obj = _
                        controllers.AccommodatieLijstController.InstanceGet.GetById(regel.Accommodatie.Value, Nothing)
                rLijstItem.AccommodatieID.Add(regel.Accommodatie.Value)
                rLijstItem.HuurInclusief = regel.PrijsInclusief
                rLijstItem.HuurExclusief = regel.PrijsExclusief
                rLijstItem.HuurInclusiefVoorKorting = If(regel.EenheidPrijs, 0)
                rLijstItem.ToegepasteRateplan = regel.ToegepasteRateplan
                If obj IsNot Nothing AndAlso obj.ReserveringGroep IsNot Nothing Then
                    rLijstItem.Groep = obj.ReserveringGroep.Naam
                End If
                'De rijen worden straks opgesplitst. Zo kan ik van elke afzonderlijk bedrag berekenen.
                'bovendien kan ik eenvoudig het totaalbedrag per rij berekenen.
                Dim aantalaccommodaties = reservering.ReserveringRegel.Where(Function(r) r.Accommodatie.HasValue AndAlso r.RegelSoort = Garrofen.Data.Models.RegelSoort.Accommodatie AndAlso Not r.HideOnPrint).Count
                ' When every accommodation line is hidden the count is 0. Setting 1 avoids the
                ' DivideByZeroException that Decimal division would throw.
                If aantalaccommodaties = 0 Then
                    'foutvangst
                    aantalaccommodaties = 1
                End If
                rLijstItem.TouroperatorProvisieBedrag = reservering.TouroperatorProvisieBedrag / aantalaccommodaties
                rLijstItem.ProvisieBedrag = If(reservering.ProvisieBedrag, 0) / aantalaccommodaties
                rLijstItem.TotaalInclusiefBtw = If(reservering.TotaalInclusiefBtw, 0) / aantalaccommodaties
                rLijstItem.Betaald = If(reservering.Betaald, 0) / aantalaccommodaties
                rLijstItem.OpenstaandInclusiefSubReserveringen = If(reservering.OpenstaandInclusiefSubReserveringen, 0) / aantalaccommodaties
                rLijstItem.OnlineBetalenBedrag = If(reservering.OnlineBetalenBedrag, 0) / aantalaccommodaties
                ' When the line has its own cost period, it replaces the item's arrival and
                ' departure dates. KostenTotEnMet.Value is read whenever KostenVanaf has a value.
                If regel.KostenVanaf.HasValue Then
                    rLijstItem.Aankomstdatum = regel.KostenVanaf.Value 'als dat aanwezig is
                    rLijstItem.Vertrekdatum = regel.KostenTotEnMet.Value 'als dat aanwezig is
                End If

            ElseIf regel.RegelSoort = Garrofen.Data.Models.RegelSoort.Object AndAlso regel.Accommodatie.HasValue Then
                'Datzelfde idem voor objecten als een accommodatie gekoppeld in zit de reserveringregel
                Dim obj = _
                        controllers.AccommodatieLijstController.InstanceGet.GetObjectById(regel.Accommodatie.Value)
                ' Object lines store their ID in ObjectID instead of AccommodatieID, so
                ' ObjectCodes and Objecten resolve them.
                rLijstItem.ObjectID.Add(regel.Accommodatie.Value)
                rLijstItem.HuurInclusief = regel.PrijsInclusief
                rLijstItem.HuurExclusief = regel.PrijsExclusief
                rLijstItem.HuurInclusiefVoorKorting = If(regel.EenheidPrijs, 0)
                If obj IsNot Nothing AndAlso obj.ReserveringGroep IsNot Nothing Then
                    rLijstItem.Groep = obj.ReserveringGroep.Naam
                End If
                ' This divisor counts every non-text line with an accommodation value,
                ' accommodation lines and hidden lines included. Example: one accommodation and
                ' one object line with total 600 give the object item 300. The accommodation item,
                ' whose divisor counts only accommodation lines, gets 600.
                Dim aantalaccommodaties = reservering.ReserveringRegel.Where(Function(r) r.Accommodatie.HasValue AndAlso Not r.RegelSoort = Garrofen.Data.Models.RegelSoort.Tekst).Count
                If aantalaccommodaties = 0 Then
                    'foutvangst
                    aantalaccommodaties = 1
                End If
                rLijstItem.TouroperatorProvisieBedrag = reservering.TouroperatorProvisieBedrag / aantalaccommodaties
                rLijstItem.ProvisieBedrag = If(reservering.ProvisieBedrag, 0) / aantalaccommodaties

                rLijstItem.TotaalInclusiefBtw = If(reservering.TotaalInclusiefBtw, 0) / aantalaccommodaties
                rLijstItem.Betaald = If(reservering.Betaald, 0) / aantalaccommodaties
                rLijstItem.OpenstaandInclusiefSubReserveringen = If(reservering.OpenstaandInclusiefSubReserveringen, 0) / aantalaccommodaties
                rLijstItem.OnlineBetalenBedrag = If(reservering.OnlineBetalenBedrag, 0) / aantalaccommodaties
                If regel.KostenVanaf.HasValue Then
                    rLijstItem.Aankomstdatum = regel.KostenVanaf.Value 'als dat aanwezig is
                    rLijstItem.Vertrekdatum = regel.KostenTotEnMet.Value 'als dat aanwezig is
                End If

            Else
                ' Cost lines keep their own line prices in the Kosten pair.
                rLijstItem.KostenInclusief = regel.PrijsInclusief
                rLijstItem.KostenExclusief = regel.PrijsExclusief
                'foutvangst
                If reservering.ReserveringRegel.Where(Function(r) r.Accommodatie.HasValue AndAlso Not r.RegelSoort = Garrofen.Data.Models.RegelSoort.Tekst).Count = 0 Then
                    Dim aantal = reservering.ReserveringRegel.Count
                    rLijstItem.TouroperatorProvisieBedrag = reservering.TouroperatorProvisieBedrag / aantal
                    rLijstItem.ProvisieBedrag = If(reservering.ProvisieBedrag, 0) / aantal
                    rLijstItem.TotaalInclusiefBtw = If(reservering.TotaalInclusiefBtw, 0) / aantal
                    rLijstItem.Betaald = If(reservering.Betaald, 0) / aantal
                    rLijstItem.OpenstaandInclusiefSubReserveringen = If(reservering.OpenstaandInclusiefSubReserveringen, 0) / aantal
                    rLijstItem.OnlineBetalenBedrag = If(reservering.OnlineBetalenBedrag, 0) / aantal
                End If
            End If
            ' Replaces the 0 default set earlier, so a reservation without a percentage ends up
            ' with Nothing here.
            rLijstItem.ProvisiePercentage = reservering.ProvisiePercentage
            ' The undivided reservation amounts are kept next to the per-item shares, so
            ' whole-reservation figures remain available on every row.
            rLijstItem.TouroperatorProvisieBedragAlleAccommodaties = reservering.TouroperatorProvisieBedrag
            rLijstItem.ProvisieBedragAlleAccommodaties = If(reservering.ProvisieBedrag, 0)
            rLijstItem.TotaalInclusiefBtwAlleAccommodaties = If(reservering.TotaalInclusiefBtw, 0)
            rLijstItem.BetaaldAlleAccommodaties = If(reservering.Betaald, 0)
            rLijstItem.OnlineBetalenBedragAlleAccommodaties = If(reservering.OnlineBetalenBedrag, 0)
            rLijstItem.OpenstaandInclusiefSubReserveringenAlleAccommodaties = If(reservering.OpenstaandInclusiefSubReserveringen, 0)
            result.Add(rLijstItem)
		Next
		Return result
	End Function

	''' <summary>
	''' MemberwiseClone copies every field, including the cached description. The three ID lists are
	''' then replaced by new lists with the same values, so adding to or removing from the copy's
	''' lists leaves the original unchanged.
	''' </summary>
	Public Overloads Function Clone() As Object Implements ICloneable.Clone
		Dim reserveringLijstItem As ReserveringLijstItem = DirectCast(MemberwiseClone(), ReserveringLijstItem)
		reserveringLijstItem.AccommodatieID = New List(Of Integer)
		reserveringLijstItem.AccommodatieID.AddRange(Me.AccommodatieID)
		reserveringLijstItem.ObjectID = New List(Of Integer)
		reserveringLijstItem.ObjectID.AddRange(Me.ObjectID)
		reserveringLijstItem.RateplanIDs = New List(Of Integer)
		reserveringLijstItem.RateplanIDs.AddRange(Me.RateplanIDs)
		Return reserveringLijstItem
	End Function
    ''' <summary>
    ''' 1 for a reservation that is marked deleted (status DTB_Deleted), else 0.
    ''' </summary>
    Public ReadOnly Property VerwijderdIndicator As Integer
        Get
            ' Returns an Integer instead of a Boolean so it can be summed over items to count
            ' deleted reservation rows.
            Return If(Status = Garrofen.Data.Models.ReserveringStatus.DTB_Deleted, 1, 0)
        End Get
    End Property
End Class
