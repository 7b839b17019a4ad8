''' <summary>
''' Which list GarrofenServerModeSource queries.
''' </summary>
Public Enum QueryType
    KlantenEigenaren
    Eigenaren
    Klanten
    Reserveringen
End Enum
