namespace Garrofen.Models.Partials
{
    /// <summary>
    /// One cancellation condition, the parsed form of Instelling.Annuleringsvoorwaarden.
    /// </summary>
    public class Annuleringsvoorwaarden
    {
    }
}
