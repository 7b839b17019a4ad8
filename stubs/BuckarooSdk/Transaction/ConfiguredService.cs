// Stand-in for the Buckaroo .NET SDK (not served here): only the members this project calls.
namespace BuckarooSdk.Transaction
{
    /// <summary>One payment method; each action sends the request object's filled properties as the service parameters.</summary>
    public class ConfiguredService
    {
        private readonly ConfiguredTransaction _transaction;
        private readonly string _name;
        internal ConfiguredService(ConfiguredTransaction transaction, string name) { _transaction = transaction; _name = name; }

        private ConfiguredServiceTransaction Action(string action, object parameters) => new ConfiguredServiceTransaction(_transaction, _name, action, parameters);
        public ConfiguredServiceTransaction Pay(object request) => Action("Pay", request);
        public ConfiguredServiceTransaction Capture(object request) => Action("Capture", request);
        public ConfiguredServiceTransaction Refund(object request) => Action("Refund", request);
        public ConfiguredServiceTransaction PaymentInvitation(object request) => Action("PaymentInvitation", request);
    }
}
