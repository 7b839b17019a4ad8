''' <summary>
''' Reservation list selections numbered 0 to 10. The last five names are aliases that share values
''' with earlier members; for example, Openstaand equals ReserveringenOpenstaand (4). Code therefore
''' cannot tell an alias from its original, and ToString may return either name.
''' </summary>
Public Enum ReserveringLijstType
    AankomstlijstKlanten
    VertreklijstKlanten
    Aanwezigheidslijst
    AlleReserveringen
    ReserveringenOpenstaand
    OpenstaandMetBetaling
    ReserveringenZonderBetaling
    NietGefactureerd
    ReserveringenVervallen
    ReserveringenVervallenAanbetaling
    ReserveringenVervallenRestbetaling
    Openstaand = ReserveringenOpenstaand
    OpenstaandMetAanbetaling = OpenstaandMetBetaling
    OpenstaandZonderAanbetaling = ReserveringenZonderBetaling
    VervallenAanbetaling = ReserveringenVervallenAanbetaling
    VervallenRestbetaling = ReserveringenVervallenRestbetaling
End Enum
