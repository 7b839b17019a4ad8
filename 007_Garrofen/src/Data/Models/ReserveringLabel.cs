namespace Garrofen.Data.Models
{
    /// <summary>
    /// Payment label of a reservation in 030's reservation list (ReserveringLijstItem.Label); worked
    /// out on display, never stored.
    /// </summary>
    public enum ReserveringLabel
    {
        Optie,
        Verzonden,
        NietBetaald,
        DeelBetaald,
        Betaald,
        Bevestigd
    }
}
