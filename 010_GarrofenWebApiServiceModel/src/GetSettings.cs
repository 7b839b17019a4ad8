/*
 * Authenticated request for the /GetSettings route, answered with GetSettingsResponse.
 */
namespace Garrofen.Web.Api.ServiceModel
{
    using ServiceStack;

    [Route("/GetSettings")]
    [Authenticate]
    [OpenDatabase]
    public class GetSettings : IReturn<GetSettingsResponse>
    {
    }
}
