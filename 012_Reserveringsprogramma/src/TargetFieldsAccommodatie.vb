''' <summary>
''' Columns of an accommodation import (frmImport), in the order it reads them.
''' </summary>
Public Enum TargetFieldsAccommodatie
    ReserveringsGroep
    Naam
    Min
    Max
    Huisdieren
    HuisdierenMax
    OnlineTonen
    Eigenaar
    GrootboekrekeningNr
    Specificatiecode
    Kleur
    AanbetalingPercentage
    AanbetalingBedrag
    AankomstTijd
    VertrekTijd
    ExcludeFromReports
    OmzetTonen
    PouleAfrekenenMetEigenaar
    IsMaster
    Postcode
    Adres
    Plaats
    Land
    WebsiteURL
    GeoCode
    Locatie
    Memo
    VrijVeld1
    VrijVeld2
    VrijVeld3
    VrijVeld4
    VrijVeld5
End Enum
