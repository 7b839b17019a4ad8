namespace Garrofen.Shared.Enums
{
    /// <summary>
    /// A day's availability as 030's ReserveringenHerindelen reads and sets
    /// Beschikbaarheid.Beschikbaar, numbered as BeschikbaarHeidEnum: 0 (Vrij) is a free day and
    /// 3 (Gereserveerd) a day fully taken, by a stay (Bezet) or by the regrouping itself
    /// (NietBeschikbaar).
    /// </summary>
    public enum BeschikbaarheidEnum
    {
        Beschikbaar = 0,
        Bezet = 3,
        NietBeschikbaar = 3,
    }
}
