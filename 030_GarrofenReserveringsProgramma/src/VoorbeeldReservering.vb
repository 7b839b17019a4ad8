Imports Garrofen.Data.Models

''' <summary>
''' A made-up confirmed stay (two adults and a child, one week from today, one accommodation line
''' and one extra cost) that fills the report layouts in the layout editor's preview. It is
''' never stored.
''' </summary>
Public Class VoorbeeldReservering
    Inherits Reservering

    Public Sub New()
        Reserveringnummer = 1001
        Factuurnummer = 2001
        Status = ReserveringStatus.Bevestiging
        Datum = Date.Today
        Bevestigingdatum = Date.Today
        Factuurdatum = Date.Today
        Vervaldatum = Date.Today.AddDays(14)
        Aankomstdatum = Date.Today.AddDays(7)
        Vertrekdatum = Date.Today.AddDays(14)
        Volwassen = 2
        Kind = 1
        TotaalInclusiefBtw = 725D
        Memo = "Voorbeeld"
        ' ReserveringPlaceholder reads the customer by KlantID: the sample's customer is the first
        ' stored one, the made-up one only while none is stored.
        KlantID = Controllers.KlantLijstController.GetKlantenIds().FirstOrDefault()
        Klant = If(Controllers.KlantLijstController.GetById(KlantID),
                   New Klant With {.Code = "1001", .Contactpersoon = "J. Jansen", .Voornaam = "Jan", .Achternaam = "Jansen", .Adres = "Dorpsstraat 1",
                                .Postcode = "1234 AB", .Woonplaats = "Voorbeeld", .TelefoonThuis = "012-3456789", .Email = "jan@voorbeeld.nl"})
        FactuurKlant = Klant
        Dim accommodatie As New Accommodatie With {.Naam = "Chalet 1"}
        ReserveringRegel.Add(New ReserveringRegel With {.Regelnummer = 1, .RegelSoort = RegelSoort.Accommodatie, .Omschrijving = "Chalet 1, 7 nachten",
                                                        .Accommodatie1 = accommodatie, .Aantal = 1, .EenheidPrijs = 700D, .Btw = 9D})
        ReserveringRegel.Add(New ReserveringRegel With {.Regelnummer = 2, .RegelSoort = RegelSoort.Kosten, .Omschrijving = "Eindschoonmaak",
                                                        .Aantal = 1, .EenheidPrijs = 25D, .Btw = 21D})
    End Sub
End Class
