// Stand-in for the Buckaroo .NET SDK (not served here): only the members this project calls.
using System.Collections.Generic;

namespace BuckarooSdk.DataTypes.Response
{
    public class ResponseService
    {
        public string Name { get; set; }
        public string Action { get; set; }
        public List<ResponseParameter> Parameters { get; set; }
    }
}
