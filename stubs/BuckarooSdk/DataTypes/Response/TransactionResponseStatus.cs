// Stand-in for the Buckaroo .NET SDK (not served here): only the members this project calls.
using System;

namespace BuckarooSdk.DataTypes.Response
{
    public class TransactionResponseStatus
    {
        public StatusCode Code { get; set; }
        public StatusCode SubCode { get; set; }
        public DateTime DateTime { get; set; }
    }
}
