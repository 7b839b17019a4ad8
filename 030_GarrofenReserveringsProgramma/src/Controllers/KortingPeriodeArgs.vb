' Carries the settings of one discount period as a value type: a year, a start and end date, a
' discount, several optional prices, allowed arrival days, bookable periods, an optional minimum
' stay and a not-included flag. The constructor copies each argument into a private field, and
' every property only reads one back. Once built, an instance cannot be changed, and assigning it
' or passing it as an argument copies all of these values.
Imports Garrofen.Data.Models

Imports Z.EntityFramework.Plus

Namespace Controllers

    Public Structure KortingPeriodeArgs
        ''' <summary>
        ''' Prijs1 and Prijs2 come between kortWeekendPrijs and weekendprijs, and all eight price
        ''' parameters share the type Decimal?. A swapped positional argument therefore still
        ''' compiles, so callers must follow this order exactly or use named arguments.
        ''' </summary>
        Sub New(ByVal jaar As Integer, ByVal vanaf As Date, ByVal totEnMet As Date,
                ByVal korting As Decimal, ByVal dagprijs As Decimal?, ByVal kortWeekendPrijs As Decimal?, ByVal Prijs1 As Decimal?, ByVal Prijs2 As Decimal?,
                ByVal weekendprijs As Decimal?, ByVal midweekprijs As Decimal?, ByVal weekprijs As Decimal?, ByVal periodePrijs As Decimal?,
                ByVal aankomstdagen As DagenVanDeWeek, ByVal boekbaarPerioden As BoekbaarPerioden,
                ByVal minimumAantalNachten As Integer?, ByVal nietInbegrepen As Boolean)

            Me.varJaar = jaar
            Me.varVanaf = vanaf
            Me.varTotEnMet = totEnMet
            Me.varKorting = korting
            Me.varDagprijs = dagprijs
            Me.varKortWeekendprijs = kortWeekendPrijs
            Me.varWeekendprijs = weekendprijs
            Me.varMidweekprijs = midweekprijs
            Me.varWeekprijs = weekprijs
            Me.varPeriodeprijs = periodePrijs
            Me.varAankomstdagen = aankomstdagen
            Me.varBoekbaarPerioden = boekbaarPerioden
            Me.varPrijs1 = Prijs1
            Me.varPrijs2 = Prijs2
            Me.varMinimumAantalNachten = minimumAantalNachten
            Me.varNietInbegrepen = nietInbegrepen

        End Sub

        ''' <summary>
        ''' No member writes these fields outside the constructor, so other values require a new
        ''' instance. New KortingPeriodeArgs() with no arguments yields year 0, Date.MinValue for
        ''' both dates, a zero discount, Nothing for every price and False for NietInbegrepen.
        ''' </summary>
        Private varJaar As Integer
        Private varNietInbegrepen As Boolean
        ''' <summary>
        ''' Nullable prices keep "no price given" (Nothing) apart from a price of zero, so readers
        ''' must check HasValue before using one.
        ''' </summary>
        Private varPrijs1 As Decimal?
        Private varPrijs2 As Decimal?
        Private varVanaf As Date
        Private varTotEnMet As Date
        Private varKorting As Decimal
        Private varDagprijs As Decimal?
        Private varWeekendprijs As Decimal?
        Private varKortWeekendprijs As Decimal?
        Private varMidweekprijs As Decimal?
        Private varWeekprijs As Decimal?
        Private varPeriodeprijs As Decimal?
        Private varAankomstdagen As DagenVanDeWeek
        Private varBoekbaarPerioden As BoekbaarPerioden
        ''' <summary>
        ''' Nothing means no minimum stay was supplied, which differs from a minimum of 0.
        ''' </summary>
        Private varMinimumAantalNachten As Integer?


        Public ReadOnly Property Jaar As Integer
            Get
                Return Me.varJaar
            End Get
        End Property
        Public ReadOnly Property Vanaf As Date
            Get
                Return Me.varVanaf
            End Get
        End Property

        Public ReadOnly Property NietInbegrepen As Boolean
            Get
                Return Me.varNietInbegrepen
            End Get
        End Property


        Public ReadOnly Property MinimumAantalNachten As Integer?
            Get
                Return Me.varMinimumAantalNachten
            End Get
        End Property

        Public ReadOnly Property TotEnMet As Date
            Get
                Return Me.varTotEnMet
            End Get
        End Property

        ''' <summary>
        ''' Unlike the prices, Korting is not nullable, so an absent discount can only be expressed
        ''' as 0.
        ''' </summary>
        Public ReadOnly Property Korting As Decimal
            Get
                Return Me.varKorting
            End Get
        End Property

        Public ReadOnly Property Dagprijs As Decimal?
            Get
                Return Me.varDagprijs
            End Get
        End Property
        Public ReadOnly Property KortWeekendprijs As Decimal?
            Get
                Return Me.varKortWeekendprijs
            End Get
        End Property
        Public ReadOnly Property Prijs1 As Decimal?
            Get
                Return Me.varPrijs1
            End Get
        End Property
        Public ReadOnly Property Prijs2 As Decimal?
            Get
                Return Me.varPrijs2
            End Get
        End Property
        Public ReadOnly Property Weekendprijs As Decimal?
            Get
                Return Me.varWeekendprijs
            End Get
        End Property

        Public ReadOnly Property Periodeprijs As Decimal?
            Get
                Return Me.varPeriodeprijs
            End Get
        End Property

        Public ReadOnly Property Midweekprijs As Decimal?
            Get
                Return Me.varMidweekprijs
            End Get
        End Property

        Public ReadOnly Property Weekprijs As Decimal?
            Get
                Return Me.varWeekprijs
            End Get
        End Property

        Public ReadOnly Property Aankomstdagen As DagenVanDeWeek
            Get
                Return Me.varAankomstdagen
            End Get

        End Property
        Public ReadOnly Property BoekbaarPerioden As BoekbaarPerioden
            Get
                Return Me.varBoekbaarPerioden
            End Get

        End Property
    End Structure

End Namespace
