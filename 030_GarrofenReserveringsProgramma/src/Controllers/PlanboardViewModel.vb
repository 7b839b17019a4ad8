' Flat data carrier for one entry on the planning board, combining reservation, invoice,
' stay-period, guest-count, contact and display fields as auto-properties. Because it is Friend,
' it is visible only inside this assembly. Its public parameterless constructor lets callers fill
' it with an object initializer.
Namespace Controllers
Friend Class PlanboardViewModel
    Public Property ID() As Integer
    ''' <summary>
    ''' Nullable numbers and amounts can be Nothing when an entry has no such value, unlike the
    ''' plain Integer fields, which default to 0.
    ''' </summary>
    Public Property Reserveringnummer() As Integer?
    Public Property Factuurnummer() As Integer?
    Public Property Aankomstdatum As Date
    ''' <summary>
    ''' KostenVanaf and KostenTotEnMet are nullable DateTime values kept apart from Aankomstdatum
    ''' and Vertrekdatum, which are non-nullable Date.
    ''' </summary>
    Public Property KostenVanaf() As DateTime?
    Public Property KostenTotEnMet() As DateTime?
    Public Property Vertrekdatum As Date
    Public Property RegelSoort() As Data.Models.RegelSoort
    Public Property Accommodatie() As Integer?
    Public Property Status() As Integer
    Public Property Betaald() As Decimal?
    Public Property TotaalInclusiefBtw() As Decimal?
    Public Property Contactpersoon() As String
    Public Property TelefoonThuis() As String
    ''' <summary>
    ''' Guest counts per age group; each one starts at 0 when it is not set.
    ''' </summary>
    Public Property Volwassen() As Integer
    Public Property Kind() As Integer
    Public Property Baby() As Integer
    Public Property Jongeren() As Integer
    Public Property Senior() As Integer
    Public Property Bron() As String
    Public Property HideOnPrint() As Boolean
    Public Property Ingechecked() As Boolean
    Public Property EigenKenmerk() As String
    Public Property Vlag() As Integer?
    Public Property KlantType() As Integer?
    Public Property Kleur() As Integer?
    Public Property OpenstaandInclusiefSubReserveringen() As Decimal?
    Public Property Vrijveld1() As String
    Public Property Vrijveld2() As String
    Public Property Vrijveld3() As String
    Public Property Vrijveld4() As String
    Public Property Vrijveld5() As String
    Public Property AantalHuisdieren() As Integer?
    Public Property Datum() As DateTime?
    Public Property Bedrijfsnaam() As String
    Public Property TotaalInclusiefBtwAlleAccommodaties() As Decimal?
    Public Property BetaaldAlleAccommodaties() As Decimal?
    Public Property RegelID() As Integer?

    Public Sub New()
    End Sub

    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        Return TypeOf obj Is PlanboardViewModel
    End Function

    Public Overrides Function GetHashCode() As Integer
        Return 0
    End Function
End Class
End Namespace
