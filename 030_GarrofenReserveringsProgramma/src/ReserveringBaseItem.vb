' Holds one reservation's customer, invoice, tour operator and stay data as plain properties, and
' derives person counts, nights and stay categories from them. Setting Contactpersoon also fills
' Achternaam from the last word of the name, so assignment order matters: whichever of the two is
' set last decides Achternaam. Night and guest-night totals come from the arrival and departure
' dates and the five age-group counts. The stay-type flags are integers 0 or 1 computed from the
' same day difference, and IsOverig is 1 exactly when the other four are 0.
#Region " Imports "

#End Region
Public Class ReserveringBaseItem
    Private _contactpersoon As String

    Public Property Reserveringnummer As Integer
    Public Property KlantID As Integer
    Public Property RelatieCode As String
    Public Property Bedrijfsnaam As String
    Public Property Contactpersoon As String
        Set(ByVal value As String)
            _contactpersoon = value
            ' _achternaam is the hidden backing field of the auto-property Achternaam, because
            ' Visual Basic names are case-insensitive, so this writes Achternaam directly. The
            ' last space-separated word is taken: "Jan de Vries" gives "Vries". A Nothing value
            ' leaves Achternaam Nothing through the ?. chain.
            _achternaam = _contactpersoon?.Split(" "c)?.Last()
        End Set
        Get
            Return _contactpersoon
        End Get
    End Property

    Public Property Achternaam As String
    Public Property HideOnPrint As Boolean
    Public Property Adres As String
    Public Property Postcode As String
    Public Property Plaats As String
    Public Property Land As Integer
    Public Property Taal As Integer
    Public Property TelefoonThuis As String
    Public Property TelefoonMobiel As String
    Public Property Email As String
    Public Property Arrangement As String

    'FACTUUR KLANT
    Public Property FactuurKlantID As Integer?
    Public Property FactuurContactpersoon As String
    Public Property FactuurAdres As String
    Public Property FactuurPostcode As String
    Public Property FactuurPlaats As String
    ''' <summary>
    ''' Land and Taal are nullable for the invoice customer, unlike the customer's own Land and
    ''' Taal.
    ''' </summary>
    Public Property FactuurLand As Integer?
    Public Property FactuurTaal As Integer?
    Public Property FactuurTelefoonThuis As String
    Public Property FactuurEmail As String

    Public Property KlantType As Garrofen.Data.Models.KlantType
    Public Property VervalDatum As Date?

    Public Property Datum As Date?
    Public Property OptieVervaldatum As Date?
    Public Property FactuurDatum As Date?
    Public Property BevestigingDatum As Date?
    Public Property AnnuleringDatum As Date?
    Public Property Vlag As Integer
    Public Property Factuurnummer As Integer?

    Public Property Volwassen As Integer
    Public Property Jongeren As Integer
    ''' <summary>
    ''' Sums all five age-group counts, including Kind, Baby and Senior, which are declared further
    ''' down.
    ''' </summary>
    Public ReadOnly Property AantalPersonen As Integer
        Get
            Return Volwassen + Kind + Baby + Senior + Jongeren
        End Get
    End Property

    ''' <summary>
    ''' For example, 2 adults and 1 child over 3 nights give 3 × 3 = 9 guest nights.
    ''' </summary>
    Public ReadOnly Property GastNachten As Integer
        Get
            Return AantalNachten * AantalPersonen
        End Get
    End Property
    Public Property AantalHuisdieren As Integer?

    Public Property CheckinTijd As Date?
    Public Property CheckoutTijd As Date?
    Public Property Vrijveld1 As String
    Public Property Vrijveld2 As String
    Public Property Vrijveld3 As String
    Public Property Vrijveld4 As String
    Public Property Vrijveld5 As String
    Public Property Bron As String
    Public Property ExternReserveringnummer As String
    Public Property Mailen As Boolean
    Public Property Senior As Integer
    Public Property Baby As Integer
    Public Property Kleur As Integer
    Public Property Groep As String
    Public Property Vakantie As String


    Public Property Touroperator As String


    Public Property TouroperatorBtwPercentage As Decimal?

    Public Property TouroperatorID As Integer?

    Public Property TouroperatorProvisieBedrag As Decimal?

    Public Property TouroperatorProvisiePercentage As Decimal?

    Public Property TouroperatorVrijveld1 As String


    Public Property TouroperatorVrijveld2 As String


    Public Property TouroperatorVrijveld3 As String


    Public Property TouroperatorVrijveld4 As String


    Public Property TouroperatorVrijveld5 As String


    Public ReadOnly Property StatusText As String
        Get
            ' Status is kept as a plain Integer and cast to the ReserveringStatus enum only to get
            ' display text. The cast itself does not reject values outside the enum.
            Return Garrofen.Data.Models.ExtionsionReserveringStatus.ToEnumString(CType(Me.Status, Garrofen.Data.Models.ReserveringStatus))
        End Get
    End Property

    Public Property Status As Integer
    Public Property Kind As Integer
    Public Property EigenKemerk As String
    Public Property Aankomstdatum As Date
    Public Property Vertrekdatum As Date

    Public ReadOnly Property AantalNachten As Integer
        Get
            ' Only the date parts are compared, so check-in times never add a day. Math.Abs gives
            ' the same count whichever date is earlier.
            Return Math.Abs(CInt(DateDiff(DateInterval.Day, CDate(Aankomstdatum).Date, CDate(Vertrekdatum).Date)))
        End Get
    End Property

    Public ReadOnly Property IsLangerDanWeek As Integer
        Get
            ' Converting True to Integer yields -1 in Visual Basic, so Math.Abs turns the flag
            ' into 1, while False stays 0. Unlike AantalNachten, the day difference here is
            ' signed.
            Return Math.Abs(CType(CInt(DateDiff(DateInterval.Day, CDate(Aankomstdatum).Date, CDate(Vertrekdatum).Date)) > 7, Integer))
        End Get
    End Property

    Public ReadOnly Property IsWeek As Integer
        Get
            Return Math.Abs(CType(CInt(DateDiff(DateInterval.Day, CDate(Aankomstdatum).Date, CDate(Vertrekdatum).Date)) = 7, Integer))
        End Get
    End Property

    Public ReadOnly Property IsWeekend As Integer
        Get
            ' Gives 1 only for a three-day stay from Friday to Monday. Thursday to Sunday is also
            ' three days, but it gives 0 here and 1 in IsOverig.
            Return Math.Abs(CType(CInt(DateDiff(DateInterval.Day, CDate(Aankomstdatum).Date, CDate(Vertrekdatum).Date)) = 3 AndAlso CDate(Aankomstdatum).DayOfWeek = DayOfWeek.Friday AndAlso CDate(Vertrekdatum).Date.DayOfWeek = DayOfWeek.Monday, Integer))
        End Get
    End Property

    Public ReadOnly Property IsMidWeek As Integer
        Get
            ' Gives 1 only for a four-day stay from Monday to Friday.
            Return Math.Abs(CType(CInt(DateDiff(DateInterval.Day, CDate(Aankomstdatum).Date, CDate(Vertrekdatum).Date)) = 4 AndAlso CDate(Aankomstdatum).DayOfWeek = DayOfWeek.Monday AndAlso CDate(Vertrekdatum).Date.DayOfWeek = DayOfWeek.Friday, Integer))
        End Get
    End Property
    Public ReadOnly Property IsOverig As Integer
        Get
            ' The day counts above 7, 7, 3 and 4 cannot overlap, so together with this flag
            ' exactly one of the five stay-type flags is 1 for any stay.
            Return Math.Abs(CType(IsLangerDanWeek = 0 AndAlso IsWeek = 0 AndAlso IsWeekend = 0 AndAlso IsMidWeek = 0, Integer))
        End Get
    End Property


End Class

#Region " Class "
#End Region
