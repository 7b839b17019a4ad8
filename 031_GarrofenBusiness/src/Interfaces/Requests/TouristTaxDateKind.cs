namespace Garrofen.Business.Interfaces.Requests;

/// <summary>
/// Chooses which date of a reservation tourist tax is counted by: arrival, departure or invoice
/// date.
/// </summary>
public enum TouristTaxDateKind
{
    Aankomstdatum,
    Vertrekdatum,
    Factuurdatum
}
