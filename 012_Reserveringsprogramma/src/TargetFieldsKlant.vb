''' <summary>
''' Columns of a customer import (frmImport), in the order it reads them.
''' </summary>
Public Enum TargetFieldsKlant
    Contactpersoon
    Aanhef
    Voornaam
    Achternaam
    Tussenvoegsel
    Bedrijfsnaam
    Straat
    Huisnummer
    HuisnummerToevoeging
    Adres
    Adres2
    Postcode
    Woonplaats
    Land
    Klantnummer
    Telefoon
    Mobiel
    Email
    Email2
    Taal
    IBAN
    BIC
    Bedrijf
    Alert
    Mailen
    Memo
End Enum
