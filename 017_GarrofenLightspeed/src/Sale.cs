namespace Garrofen.Lightspeed
{
    /// <summary>
    /// One sale (transaction) of a Lightspeed business location's day.
    /// </summary>
    public class Sale
    {
    }
}
