namespace Garrofen.Shared.Enums
{
    /// <summary>
    /// A day's availability as 030's ReserveringenHerindelen reads and sets
    /// Beschikbaarheid.Beschikbaar, numbered as BeschikbaarHeidEnum: 0 (Vrij) is a free day, 1
    /// (Vertrek) the departure day of a stay alone (Bezet: freed when that stay is lifted off; a
    /// changeover day, where another stay arrives, stays taken) and 3 (Gereserveerd) a day fully
    /// taken by the regrouping itself (NietBeschikbaar).
    /// </summary>
    public enum BeschikbaarheidEnum
    {
        Beschikbaar = 0,
        Bezet = 1,
        NietBeschikbaar = 3,
    }
}
