''' <summary>
''' Four invoice list selections, numbered 0 to 3 in declaration order.
''' </summary>
Public Enum FactuurLijstType
    AlleFacturen
    OpenstaandeFacturen
    VervallenFacturen
    Eindafrekeningen
End Enum
