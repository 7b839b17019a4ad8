// Stand-in for the Exact Online .NET client (not served here): only the members this project calls.
namespace ExactOnline.Client.Sdk.Delegates
{
    /// <summary>Gives a valid OAuth access token for the next request.</summary>
    public delegate string AccessTokenManagerDelegate();
}
