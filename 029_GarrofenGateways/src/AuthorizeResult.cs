namespace Garrofen.Gateways
{
    /// <summary>
    /// The JSON answer of Facility2's token request; the gateway reads only the bearer token.
    /// </summary>
    public class AuthorizeResult
    {
        public string access_token { get; set; }
    }
}
