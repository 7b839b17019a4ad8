' Holds the display values for one accommodation line in a reservation list, on top of the fields
' inherited from ReserveringBaseItem. Every property is a plain auto-property, so the item only
' carries data and computes nothing. Each monetary figure comes as an inclusive/exclusive pair.
Namespace Controllers
''' <summary>
''' De toegangkelijke eigenschappen voor een lijstitem
''' </summary>
Public Class ReserveringAccommodatieRegelLijstItem
    Inherits ReserveringBaseItem
    Public Property Accommodatie As Integer
    Public Property AccommodatieNaam As String

    ''' <summary>
    ''' The totals are stored independently of the huur and kosten pairs below. Nothing here keeps
    ''' them in step, so whoever fills the item must set every pair.
    ''' </summary>
    Public Property TotaalInclusief As Decimal
    Public Property TotaalExclusief As Decimal

    Public Property HuurInclusief As Decimal
    Public Property HuurExclusief As Decimal

    Public Property KostenInclusief As Decimal
    Public Property KostenExclusief As Decimal

    Public Property Ingechecked As Boolean

    Public Property GevondenVia As String

    Public Property CatCodes As String

    ''' <summary>
    ''' This is nullable, so Nothing means no value was set rather than zero.
    ''' </summary>
    Public Property ToegepasteRateplan As Integer?

    Public Property HousekeepingText() As String
    Public Property Housekeeping1() As Decimal
    Public Property Housekeeping2() As Decimal
    Public Property Housekeeping3() As Decimal
    Public Property Housekeeping4() As Decimal
    Public Property Housekeeping5() As Decimal

    ''' <summary>
    ''' These credit card values are nullable, so Nothing can mark card data that is absent rather
    ''' than a zero amount or a false flag.
    ''' </summary>
    Public Property CreditCardIsBusinessToBusiness As Boolean?
    Public Property CreditCardAuthorizedAmountLeft As Decimal?
    Public Property CreditCardBalance As Decimal?
    Public Property CreditCardName As String

    Public Property ExpectedCheckinTijd As DateTime?
    Public Property ExpectedCheckoutTijd As DateTime?

    Public Property CancellationReason As String
End Class
End Namespace
