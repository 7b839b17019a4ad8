''' <summary>
''' Columns of a promotion import (frmImport). Taal1Naam to Taal5Naam (10 to 14) are the descriptions in the languages by ID order.
''' </summary>
Public Enum TargetFieldsActie
    Naam
    Code
    AankomstVanaf
    AankomstTot
    ActieStart
    ActieEind
    MagCombineren
    OpTotaal
    VastePrijs
    IsKorting
    Taal1Naam
    Taal2Naam
    Taal3Naam
    Taal4Naam
    Taal5Naam
End Enum
