''' <summary>
''' Carries one customer record as plain auto-properties. These hold name parts, address, phone and
''' e-mail, bank and tax numbers, and several nullable numeric, date and flag settings; TimeStamp
''' holds raw bytes. Equality ignores every field: Equals is true for any other QueryableKlantItem,
''' including subclasses, and false for Nothing or other types. GetHashCode is always 0, so the two
''' stay consistent. For example, items with ID 1 and ID 2 compare equal, Distinct over three items
''' returns one, and adding both as keys to a Dictionary throws a duplicate-key error.
''' </summary>
Public Class QueryableKlantItem
    Public Property ID As Integer
    Public Property Contactpersoon As String
    Public Property Accommodatie As String
    Public Property Adres As String
    Public Property Postcode As String
    Public Property Woonplaats As String
    Public Property Land As Integer
    Public Property Bankrekeningnummer As String
    Public Property NaamRekeninghouder As String
    Public Property Code As String
    Public Property TelefoonThuis As String
    Public Property TelefoonMobiel As String
    Public Property Fax As String
    Public Property Email As String
    Public Property Btwnr As String
    Public Property Guid As System.Nullable(Of Guid)
    Public Property Taal As Integer
    Public Property DatumtijdLaatstGewijzigd As Date?
    Public Property IBAN As String
    Public Property BIC As String
    Public Property KlantType As System.Nullable(Of Integer)
    Public Property Wachtwoord As String
    Public Property Password As String
    Public Property Provisie As System.Nullable(Of Decimal)
    Public Property AantalDagenEigengebruik As System.Nullable(Of Integer)
    Public Property KortingEigengebruik As System.Nullable(Of Decimal)
    Public Property GrootboekrekeningEindafrekening As System.Nullable(Of Integer)
    Public Property Email2 As String
    Public Property IsDeleted As System.Nullable(Of Date)
    Public Property TimeStamp As Byte()
    Public Property Mailen As Boolean
    Public Property Adres2 As String
    Public Property Aanhef As String
    Public Property Voornaam As String
    Public Property Achternaam As String
    Public Property Tussenvoegsel As String
    Public Property Bedrijfsnaam As String
    Public Property Alert As String
    Public Property Straat As String
    Public Property Huisnummer As String
    Public Property HuisnummerToevoeging As String
    Public Property CreatedOn As System.Nullable(Of Date)
    Public Property OmzetEigenaarTonen As System.Nullable(Of Boolean)
    Public Property Vrijveld1 As String
    Public Property Vrijveld2 As String
    Public Property Vrijveld3 As String
    Public Property Vrijveld4 As String
    Public Property Vrijveld5 As String

    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        Return TypeOf obj Is QueryableKlantItem
    End Function
    Public Overrides Function GetHashCode() As Integer
        Return 0
    End Function
End Class
