''' <summary>
''' Columns of a reservation import (frmImport), in the order it reads them: one row per accommodation line; rows with the same KostenOmschrijving form one reservation.
''' </summary>
Public Enum TargetFieldsReservering
    Accommodatie
    Klant
    Datum
    Aankomstdatum
    Vertrekdatum
    Volwassenen
    Memo
    MemoIntern
    Vrijveld1
    Vrijveld2
    Vrijveld3
    Vrijveld4
    Vrijveld5
    Bron
    KostenPrijs
    KostenCode
    KostenPerPersoon
    KostenTermijnen
    KostenOmschrijving
    KostenVanaf
    KostenTotEnMet
    KostenOpmerking
    Kleur
    Gasten
    StartExtraKosten
End Enum
