namespace Garrofen.Business.Interfaces.Requests;

/// <summary>
/// Chooses which date of a reservation tourist tax is counted by: arrival, departure or invoice
/// date. The aangifte handler counts by departure or invoice date for AfreisdatumInPeriode and
/// FactuurdatumInPeriode, and by arrival date for every other value.
/// </summary>
public enum TouristTaxDateKind
{
    Aankomstdatum,
    AfreisdatumInPeriode,
    FactuurdatumInPeriode,
    PeriodeVanType,
    VertrekPlusCorrecties
}
