/*
 * Wraps the settings in Result next to the ServiceStack error status.
 */
namespace Garrofen.Web.Api.ServiceModel
{
    using ServiceStack;

    public class GetSettingsResponse
    {
        public SettingsViewModel Result { get; set; }

        public ResponseStatus ResponseStatus { get; set; }
    }
}
