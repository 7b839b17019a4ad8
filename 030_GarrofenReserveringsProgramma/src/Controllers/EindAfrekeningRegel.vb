' Holds one final-settlement line: reservation and accommodation details, rent with and without
' VAT, extras split over four VAT groups, and commission and tour-operator data. Most properties
' are plain stored values. The commission-derived properties are recomputed on every read, and
' their setters discard whatever is assigned. Each getter calls .Value on a lifted nullable
' result, so reading it throws InvalidOperationException while a Decimal? input it uses is
' Nothing.
Option Strict On
Option Explicit On


Namespace Controllers
    Public Class EindAfrekeningRegel
        Public Property Id As Integer
        Public Property Accommodatie As String
        Public Property Omschrijving As String
        Public Property AccommodatieAdres As String
        Public Property AccommodatiePostcode As String
        Public Property AccommodatiePlaats As String
        Public Property Arrangement As String
        Public Property Korting As Decimal?

        Public Property AccommodatieId As Integer
        Public Property Aankomst As Date
        Public Property Vertrek As Date
        Public Property AantalPersonen As Integer

        Public Property HuurExclusief As Decimal
        Public Property HuurInclusief As Decimal
        Public Property HuurBtw As Decimal
        Public Property HuurBtwPercentage As Decimal

        Public Property ProvisiePercentageWithTouroperator As Decimal
            Get
                ' Adds the own and tour-operator percentages, e.g. 10 + 2 gives 12.
                Return (ProvisiePercentage + TouroperatorProvisiePercentage).Value
            End Get
            Set(value As Decimal)

            End Set
        End Property
        Public Property ProvisieBedragWithTouroperator As Decimal
            Get
                ' Applies the same sum to amounts: a Provisie of 100 plus a tour-operator amount
                ' of 20 gives 120.
                Return (Provisie + TouroperatorProvisieBedrag).Value
            End Get
            Set(value As Decimal)

            End Set
        End Property

        Public Property HuurExProvisie As Decimal
            Get
                ' Deducts both commission amounts from the rent excluding VAT, e.g. 1000 - 100 -
                ' 20 = 880. Subtracting a Decimal? lifts the result to Decimal?, hence the .Value.
                Return (HuurExclusief - Provisie - TouroperatorProvisieBedrag).Value
            End Get
            Set(value As Decimal)
            End Set
        End Property

        Public Property HuurInclusiefExProvisie As Decimal
            Get
                ' Depends on HuurInclusiefExProvisie9Procent, so it throws under the same null
                ' conditions. With HuurInclusief 1210 and commissions of 100 + 20, it gives 1210 -
                ' 130.80 = 1079.20.
                Return HuurInclusief - HuurInclusiefExProvisie9Procent
            End Get
            Set(value As Decimal)
            End Set
        End Property

        Public Property HuurInclusiefExProvisie9Procent As Decimal
            Get
                ' Adds 9 percent to the combined commission: (100 + 20) × 1.09 = 130.80.
                Return (Provisie + TouroperatorProvisieBedrag).Value * 1.09D
            End Get
            Set(value As Decimal)
            End Set
        End Property

        Public Property HuurInclusiefExProvisie21Procent As Decimal
            Get
                ' Adds 21 percent to the same combined commission: 120 × 1.21 = 145.20.
                Return (Provisie + TouroperatorProvisieBedrag).Value * 1.21D
            End Get
            Set(value As Decimal)
            End Set
        End Property

        Public Property ExtraExclusief As Decimal
        Public Property ExtraInclusief As Decimal
        Public Property ExtraBtwNul As Decimal
        Public Property ExtraBtwA As Decimal
        Public Property ExtraBtwB As Decimal
        Public Property ExtraBtwC As Decimal
        Public Property ExtraGrondslagNul As Decimal
        Public Property ExtraGrondslagA As Decimal
        Public Property ExtraGrondslagB As Decimal
        Public Property ExtraGrondslagC As Decimal
        Public Property ExtraBtwPercentgeNul As Decimal
        Public Property ExtraBtwPercentgeA As Decimal
        Public Property ExtraBtwPercentgeB As Decimal
        Public Property ExtraBtwPercentgeC As Decimal
        Public Property Totaal As Decimal

        ''' <summary>
        ''' Provisie and TouroperatorProvisieBedrag must both hold a value before any
        ''' commission-derived property above is read.
        ''' </summary>
        Public Property Provisie As Decimal?
        Public Property TouroperatorProvisiePercentage As Decimal?
        Public Property TouroperatorProvisieBedrag As Decimal?
        Public Property ProvisieBtw As Decimal?
        Public Property ProvisiePercentage As Decimal?
        Public Property ProvisieExclusiefBtw As Decimal?
        Public Property ProvisieInclusiefBtw As Decimal?
        Public Property ProvisieBerekend As String

        Public Property Alert As Boolean

        Public Property TourOperator As String
        Public Property TourOperatorAdres As String
        Public Property TourOperatorPostcode As String
        Public Property TourOperatorPlaats As String
        Public Property Contactpersoon As String

        Public Property Reservering As ReserveringPlaceholder
    End Class
End Namespace
