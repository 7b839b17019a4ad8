// Stand-in for the Buckaroo .NET SDK (not served here): only the members this project calls.
using System.Collections.Generic;

namespace BuckarooSdk.DataTypes.Response
{
    public class RequestErrors
    {
        public List<RequestError> ChannelErrors { get; set; }
        public List<RequestError> ServiceErrors { get; set; }
        public List<RequestError> ActionErrors { get; set; }
        public List<RequestError> ParameterErrors { get; set; }
        public List<RequestError> CustomParameterErrors { get; set; }
    }
}
