// Stand-in for the Buckaroo .NET SDK (not served here): only the members this project calls.
using BuckarooSdk.Configuration;
using BuckarooSdk.DataTypes.RequestBases;

namespace BuckarooSdk.Transaction
{
    /// <summary>The basic fields of a transaction; choosing a payment method gives its service, whose action makes the request.</summary>
    public class ConfiguredTransaction
    {
        internal ConfiguredTransaction(BuckarooConnection connection, TransactionBase basicFields) { Connection = connection; BasicFields = basicFields; }
        internal BuckarooConnection Connection { get; }
        internal TransactionBase BasicFields { get; }

        public ConfiguredService Visa() => new ConfiguredService(this, "visa");
        public ConfiguredService MasterCard() => new ConfiguredService(this, "mastercard");
        public ConfiguredService AmericanExpress() => new ConfiguredService(this, "amex");
        public ConfiguredService VPay() => new ConfiguredService(this, "vpay");
        public ConfiguredService Maestro() => new ConfiguredService(this, "maestro");
        public ConfiguredService Ideal() => new ConfiguredService(this, "ideal");
        public ConfiguredService PayPal() => new ConfiguredService(this, "paypal");
        public ConfiguredService Sofort() => new ConfiguredService(this, "sofortueberweisung");
        public ConfiguredService SimpleSepaDirectDebit() => new ConfiguredService(this, "sepadirectdebit");
        public ConfiguredService PayPerEmail() => new ConfiguredService(this, "payperemail");
    }
}
