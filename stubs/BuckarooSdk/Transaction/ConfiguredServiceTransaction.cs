// Stand-in for the Buckaroo .NET SDK (not served here): only the members this project calls.
using System;
using System.Globalization;
using System.Linq;
using System.Threading.Tasks;
using BuckarooSdk.DataTypes.Response;
using Newtonsoft.Json.Linq;

namespace BuckarooSdk.Transaction
{
    /// <summary>A complete transaction request: POSTed to {checkout}/json/Transaction.</summary>
    public class ConfiguredServiceTransaction
    {
        private readonly ConfiguredTransaction _transaction;
        private readonly string _service;
        private readonly string _action;
        private readonly object _parameters;

        internal ConfiguredServiceTransaction(ConfiguredTransaction transaction, string service, string action, object parameters)
        {
            _transaction = transaction;
            _service = service;
            _action = action;
            _parameters = parameters;
        }

        internal JObject Body()
        {
            var body = JObject.FromObject(_transaction.BasicFields);
            foreach (var p in body.Properties().Where(p => p.Value.Type == JTokenType.Null).ToList()) p.Remove();
            var parameters = new JArray(_parameters.GetType().GetProperties()
                .Select(p => new { p.Name, Value = p.GetValue(_parameters) })
                .Where(p => p.Value != null)
                .Select(p => new JObject { ["Name"] = p.Name, ["Value"] = p.Value is bool b ? (b ? "true" : "false") : Convert.ToString(p.Value, CultureInfo.InvariantCulture) }));
            body["Services"] = new JObject
            {
                ["ServiceList"] = new JArray(new JObject { ["Name"] = _service, ["Action"] = _action, ["Parameters"] = parameters })
            };
            return body;
        }

        public RequestResponse Execute() => Task.Run(ExecuteAsync).GetAwaiter().GetResult();

        public async Task<RequestResponse> ExecuteAsync() =>
            (await _transaction.Connection.SendAsync("POST", "json/Transaction", Body()).ConfigureAwait(false)).ToObject<RequestResponse>();
    }
}
