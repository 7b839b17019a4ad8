/*
 * Returns the alert message unchanged; the factory picks it for every alert type without a
 * dedicated parser.
 */
using Garrofen.Business.Alerts;

namespace Garrofen.Business.Alerts.Parsers
{
    class DefaultAlertParser : IAlertMessageParser
    {
        public string TranslateToUserFiendlyMessage(string alertMessage, int? objectId)
        {
            return alertMessage;
        }
    }
}
